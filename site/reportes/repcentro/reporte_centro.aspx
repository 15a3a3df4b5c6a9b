<%@ Page Language="vb" AutoEventWireup="false" Inherits="centro.reporte_centro" CodeBehind="reporte_centro.aspx.vb" %>
<%@ Register assembly="CrystalDecisions.Web" namespace="CrystalDecisions.Web" tagprefix="CR" %>
<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<HTML>
	<HEAD>
		<title id="TituloVentana" runat="server"></title>
	</HEAD>
	<body >
		<form id="forma" method="post" runat="server">
			<CR:CrystalReportViewer id="CrystalReportViewer1" runat="server" Height="50px" ReportSourceID="CrystalReportSource1" HasCrystalLogo="False"></CR:CrystalReportViewer>
    <CR:CrystalReportSource ID="CrystalReportSource1" runat="server" EnableViewState="False">
    </CR:CrystalReportSource>
		</form>
	</body>
</HTML>

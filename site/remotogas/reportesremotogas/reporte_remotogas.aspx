<%@ Page language="vb" AutoEventWireup="false" Inherits="centro.reporte_remotogas" CodeBehind="reporte_remotogas.aspx.vb" %>
<%@ Register Assembly="CrystalDecisions.Web" Namespace="CrystalDecisions.Web" TagPrefix="CR" %>

<HTML>
	<HEAD>
		
	</HEAD>
	<body>
		<form id="forma" method="post" runat="server">
			<CR:CRYSTALREPORTVIEWER id="CrystalReportViewer1" runat="server" Height="50px" HasCrystalLogo="False"
				ReportSourceID="CrystalReportSource1"></CR:CRYSTALREPORTVIEWER>
    <CR:CRYSTALREPORTSOURCE id="CrystalReportSource1" runat="server" EnableViewState="False"></CR:CRYSTALREPORTSOURCE>
		</form>
	</body>
</HTML>

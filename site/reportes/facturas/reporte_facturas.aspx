<%@ Page Language="VB" AutoEventWireup="false" CodeBehind="reporte_facturas.aspx.vb" Inherits="centro.reportes_facturas_reporte_facturas" %>
<%@ Register Assembly="CrystalDecisions.Web" Namespace="CrystalDecisions.Web" TagPrefix="CR" %>

<!DOCTYPE HTML PUBLIC "-//W3C//DTD HTML 4.0 Transitional//EN">
<html>
	<head>
		<title>Reporte de Facturas</title>
		<script>
			function subm()
			{
			}
		</script>
	</head>
	<body onload="subm()">
		<form id="forma" name="forma" method="post" runat="server">
			<CR:CrystalReportViewer ID="CrystalReportViewer1" runat="server" ReportSourceID="CrystalReportSource1" Height="50px" HasCrystalLogo="False" />
    <CR:CrystalReportSource ID="CrystalReportSource1" runat="server" EnableViewState="false">
    </CR:CrystalReportSource>
		</form>
	</body>
</html>

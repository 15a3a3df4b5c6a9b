<%@ Page Language="VB" AutoEventWireup="false" CodeFile="reporte_facturas.aspx.vb" Inherits="reportes_facturas_reporte_facturas" %>
<%@ Register Assembly="CrystalDecisions.Web, Version=13.0.2000.0, Culture=neutral, PublicKeyToken=692fbea5521e1304" Namespace="CrystalDecisions.Web" TagPrefix="CR" %>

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

<%@ Page language="vb" AutoEventWireup="false" Inherits="centro.reporte_remotogas" CodeFile="reporte_remotogas.aspx.vb" %>
<%@ Register Assembly="CrystalDecisions.Web, Version=10.2.3600.0, Culture=neutral, PublicKeyToken=692fbea5521e1304" Namespace="CrystalDecisions.Web" TagPrefix="CR" %>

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

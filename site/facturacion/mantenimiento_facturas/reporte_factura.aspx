<%@ Page Language="vb" CodeBehind="reporte_factura.aspx.vb" AutoEventWireup="false" Inherits="centro.facturacion_mantenimiento_facturas_reporte_factura" Debug="true" %>
<%@ Register Assembly="CrystalDecisions.Web" Namespace="CrystalDecisions.Web" TagPrefix="CR" %>

<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">
<head runat="server">
    <title></title>
</head>
<body>
    <form id="form1" runat="server">
    <div>
    <CR:CrystalReportViewer ID="CrystalReportViewer1" runat="server" Height="50px" ReportSourceID="CrystalReportSource1" HasCrystalLogo="False" />
    <CR:CrystalReportSource ID="CrystalReportSource1" runat="server" EnableViewState="False">
    </CR:CrystalReportSource> 
    </div>
    </form>
</body>
</html>

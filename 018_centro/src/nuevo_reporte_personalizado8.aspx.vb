' centro.nuevo_reporte_personalizado8, the base class of ASP/nuevo_reporte_personalizado8.aspx.vb, which no part holds: the control
' fields its page class sets, the only members it calls (the page's own behaviour is not in the parts).
Public Class nuevo_reporte_personalizado8
    Inherits System.Web.UI.Page
    Protected WithEvents BtnAceptar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents CDescripcion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumFormatoReporte As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents ChkDetallado As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents Condicion_reporte1 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte10 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte2 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte3 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte4 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte5 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte6 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte7 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte8 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents Condicion_reporte9 As Global.ASP.controles_condicion_reporte_ascx
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
End Class

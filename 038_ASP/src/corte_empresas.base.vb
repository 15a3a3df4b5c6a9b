' centro.corte_empresas, the base class of the ASP class facturacion_marcar_desmarcar_corte_empresas_aspx
' (corte_empresas.aspx.vb), which no part holds: the control fields that class builds. Its handlers are lost
' with it; nothing here adds them.
Namespace centro
    Public Class corte_empresas
        Inherits System.Web.UI.Page

        Protected WithEvents Mensaje As Global.BunnyBear.msgBox
        Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
        Protected WithEvents hdnOperacion As System.Web.UI.WebControls.HiddenField
        Protected WithEvents Titulo As System.Web.UI.WebControls.Label
        Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
        Protected WithEvents CNumSerie As System.Web.UI.WebControls.TextBox
        Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
        Protected WithEvents CNumCentro As System.Web.UI.WebControls.TextBox
        Protected WithEvents CImportePagoFacturas As System.Web.UI.WebControls.TextBox
        Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
        Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
        Protected WithEvents LSiglas As System.Web.UI.WebControls.Label
        Protected WithEvents LDireccion As System.Web.UI.WebControls.Label
        Protected WithEvents lblSaldo As System.Web.UI.WebControls.Label
        Protected WithEvents LRFC As System.Web.UI.WebControls.Label
        Protected WithEvents lblSaldoPorFacturar As System.Web.UI.WebControls.Label
        Protected WithEvents CFechaHasta As System.Web.UI.HtmlControls.HtmlInputText
        Protected WithEvents CHoraHasta As System.Web.UI.WebControls.TextBox
        Protected WithEvents BtnActualizar As System.Web.UI.WebControls.Button
        Protected WithEvents VHoraHasta As System.Web.UI.WebControls.RequiredFieldValidator
        Protected WithEvents VFechaHasta As System.Web.UI.WebControls.RequiredFieldValidator
        Protected WithEvents REFechaHasta As System.Web.UI.WebControls.CompareValidator
        Protected WithEvents REHoraHasta As System.Web.UI.WebControls.RegularExpressionValidator
        Protected WithEvents txtSaldoDeseado As System.Web.UI.WebControls.TextBox
        Protected WithEvents btnAjustarSaldoPorFacturar As System.Web.UI.WebControls.Button
        Protected WithEvents lblSaldoFacturado As System.Web.UI.WebControls.Label
        Protected WithEvents Range As System.Web.UI.WebControls.RangeValidator
        Protected WithEvents dgFacturasAUX As System.Web.UI.WebControls.DataGrid
        Protected WithEvents txtSaldoDeseadoFacturado As System.Web.UI.WebControls.TextBox
        Protected WithEvents BtnAjustarSaldoFacturado As System.Web.UI.WebControls.Button
        Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm
        Protected WithEvents dgFacturas As System.Web.UI.WebControls.DataGrid
    End Class
End Namespace

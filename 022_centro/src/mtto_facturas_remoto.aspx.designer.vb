Option Strict On
Option Explicit On


Partial Public Class mtto_facturas_remoto

	'''<summary>
	'''Control Titulo.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label

	'''<summary>
	'''Control CNumEmpresa.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CNumEmpresa As Global.System.Web.UI.WebControls.TextBox

	'''<summary>
	'''Control CNumCentro.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CNumCentro As Global.System.Web.UI.WebControls.TextBox

	'''<summary>
	'''Control Combo.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents Combo As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''Control Bandera.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents Bandera As Global.System.Web.UI.WebControls.TextBox

	'''<summary>
	'''Control LUsuario.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label

	'''<summary>
	'''Control CRazonSocial.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CRazonSocial As Global.System.Web.UI.WebControls.Label

	'''<summary>
	'''Control CSiglas.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CSiglas As Global.System.Web.UI.WebControls.Label

	'''<summary>
	'''Control CRFC.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CRFC As Global.System.Web.UI.WebControls.Label

	'''<summary>
	'''Control BtnCambiarEmpresa.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents BtnCambiarEmpresa As Global.System.Web.UI.HtmlControls.HtmlInputButton

	'''<summary>
	'''Control Table2.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents Table2 As Global.System.Web.UI.HtmlControls.HtmlTable

	'''<summary>
	'''Control CNumSerie.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CNumSerie As Global.System.Web.UI.WebControls.DropDownList

	'''<summary>
	'''Control CFacturaInicial.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CFacturaInicial As Global.System.Web.UI.WebControls.TextBox

	'''<summary>
	'''Control VFacturaInicial.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents VFacturaInicial As Global.System.Web.UI.WebControls.RequiredFieldValidator

	'''<summary>
	'''Control REFacturaInicial.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents REFacturaInicial As Global.System.Web.UI.WebControls.RangeValidator

	'''<summary>
	'''Control BtnBuscarFactura.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents BtnBuscarFactura As Global.System.Web.UI.WebControls.Button

	'''<summary>
	'''Control CFacturaFinal.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CFacturaFinal As Global.System.Web.UI.WebControls.TextBox

	'''<summary>
	'''Control VFacturaFinal.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents VFacturaFinal As Global.System.Web.UI.WebControls.RequiredFieldValidator

	'''<summary>
	'''Control REFacturaFinal.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents REFacturaFinal As Global.System.Web.UI.WebControls.RangeValidator

	'''<summary>
	'''Control CmpFacturas.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents CmpFacturas As Global.System.Web.UI.WebControls.CompareValidator

	'''<summary>
	'''Control DatosFacturas.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents DatosFacturas As Global.System.Web.UI.WebControls.DataGrid

	'''<summary>
	'''Control forma.
	'''</summary>
	'''<remarks>
	'''Campo generado automáticamente.
	'''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
	'''</remarks>
	Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
End Class

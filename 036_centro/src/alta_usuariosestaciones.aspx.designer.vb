Partial Public Class alta_usuariosestaciones

    '''<summary>
    '''Control idenvalidar.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control idenvalidar2.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control ad.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control na.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control ur.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control adaptador.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control opcion.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control Titulo.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control CNumUsuario.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control LUsuario.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Control CNombre.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents CNombre As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control VNombre.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents VNombre As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Control RENombre.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents RENombre As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''Control CNumEs.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents CNumEs As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control CSobreNombre.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents CSobreNombre As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control VSobreNombre.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents VSobreNombre As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Control RESobreNombre.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents RESobreNombre As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''Control CEstadoOper.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents CEstadoOper As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Control CCodAccesoRem.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents CCodAccesoRem As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control RCodAccesoRem.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents RCodAccesoRem As Global.System.Web.UI.WebControls.RequiredFieldValidator

    '''<summary>
    '''Control VCodAccesoRem.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents VCodAccesoRem As Global.System.Web.UI.WebControls.RegularExpressionValidator

    '''<summary>
    '''Control ChkPermisos.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents ChkPermisos As Global.System.Web.UI.WebControls.CheckBoxList

    '''<summary>
    '''Control BtnAceptar.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents BtnAceptar As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Control forma.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Modificación: mover la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
End Class

Option Strict On
Option Explicit On


Partial Public Class btnAceptar

    '''<summary>
    '''Control Btn1.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents Btn1 As Global.System.Web.UI.WebControls.Button

    '''<summary>
    '''Control Btn2.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Para modificarlo, mueva la declaración del campo del archivo del diseñador al archivo de código subyacente.
    '''</remarks>
    Protected WithEvents Btn2 As Global.System.Web.UI.WebControls.Button
End Class

Option Strict On
Option Explicit On


Partial Public Class asignar_folios_cr

    '''<summary>
    '''Control Form1.
    '''</summary>
    '''<remarks>
    '''Campo generado automáticamente.
    '''Cambie el valor predeterminado de declaración de campo para modificar el modificador de acceso del campo.
    '''</remarks>
    Protected WithEvents Form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class

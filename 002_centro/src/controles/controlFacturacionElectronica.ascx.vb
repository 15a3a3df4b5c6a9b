Namespace Global.ASP
    ''' <summary>
    ''' The invoice pages' electronic-invoice choice (~/controles/controlFacturacionElectronica.ascx):
    ''' 1 opens the invoice's PDF, 2 also sends it by e-mail, 3 does not open it.
    ''' </summary>
    Public Class controles_controlfacturacionelectronica_ascx
        Inherits System.Web.UI.UserControl

        Protected WithEvents Opcion As System.Web.UI.WebControls.RadioButtonList

        ''' <summary>Chooses whether the invoice goes by e-mail (2) or not (1).</summary>
        Public Sub Cambiar(ByVal EnviarCorreo As Boolean)
            Opcion.SelectedValue = If(EnviarCorreo, "2", "1")
        End Sub

        ''' <summary>The chosen value: 1, 2 or 3.</summary>
        Public Function DameValor() As Integer
            Return CInt(Opcion.SelectedValue)
        End Function
    End Class
End Namespace

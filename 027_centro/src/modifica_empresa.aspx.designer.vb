Partial Public Class modifica_empresa
    Inherits System.Web.UI.Page

    Public Sub New()
        MyBase.New()
    End Sub

    '''<summary>
    '''Control EstacionesDisp.
    '''</summary>
    Protected EstacionesDisp As New Global.System.Web.UI.HtmlControls.HtmlSelect()

End Class

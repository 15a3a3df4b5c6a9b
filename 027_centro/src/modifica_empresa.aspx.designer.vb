Partial Public Class modifica_empresa
    Inherits System.Web.UI.Page

    Public Sub New()
        MyBase.New()
    End Sub

End Class

Partial Public Class modifica_empresa
    Inherits Global.System.Web.UI.Page

End Class

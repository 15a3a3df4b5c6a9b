Imports System.Web.UI.WebControls

' The page class behind ASP/selvoto_remotogas.aspx.vb, missing from the part: the two labels its
' control tree builds, and the station's name that movil_remotogas.aspx keeps in session.
Public Class selvoto_remotogas
    Inherits System.Web.UI.Page

    Protected WithEvents LBienvenidos As Label
    Protected WithEvents LRazonSocialES As Label

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LRazonSocialES.Text = Server.HtmlEncode(Convert.ToString(Session("RazonSocialES")))
    End Sub
End Class

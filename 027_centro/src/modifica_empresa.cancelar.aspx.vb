Imports System.Data.OleDb
Imports System.Drawing.Imaging

Partial Public Class modifica_empresa
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Leaves the edit page without saving by sending the browser back to the company listing.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' The query string carries opcion=12 and the page's current idenvalidar value to the
        ' listing page.
        Response.Redirect("/centro/empresas/listar_empresas.aspx?opcion=12&idenvalidar=" + idenvalidar.Value.ToString())
    End Sub

End Class

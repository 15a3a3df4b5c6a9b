Partial Public Class index_remoto
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Assigned only by the derived page's tree build in FrameworkInitialize; Nothing before that
    ''' runs.
    ''' </summary>
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm
    ''' <summary>
    ''' The build sets no Text, so these labels render empty unless assigned later.
    ''' </summary>
    Protected WithEvents LNumEs As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRazonSocial As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LCiudad As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LTelefono As Global.System.Web.UI.WebControls.Label
    Protected WithEvents LFax As Global.System.Web.UI.WebControls.Label

End Class

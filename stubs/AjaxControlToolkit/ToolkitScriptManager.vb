' Stand-in for the outside AjaxControlToolkit.ToolkitScriptManager: the project only places it on
' a page, where it does the work of the ASP.NET AJAX ScriptManager it extends.
Public Class ToolkitScriptManager
    Inherits System.Web.UI.ScriptManager
End Class

Imports Microsoft.VisualBasic
Public Module Javascript
    Public Sub SetFocusControl(ByVal ControlName As String, ByVal Pagina As Web.UI.Page)
        Dim Focus As String = "<script language=""javascript"">" & _
        "  var control = document.getElementById(""" + ControlName + """);" & _
        "  if( control != null ){control.focus();}" & _
        "</script>"
        Pagina.ClientScript.RegisterStartupScript(Pagina.GetType(), "Focus", Focus)
    End Sub
End Module

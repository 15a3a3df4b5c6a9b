' Stand-in for the outside BunnyBear.msgBox web control (assembly msgBox): only alert and confirm,
' the members the project calls, rendered as plain browser script.
Imports System.Text
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace BunnyBear
    Public Class msgBox
        Inherits WebControl

        Private ReadOnly _script As New StringBuilder()

        ' The browser shows Text once, when the page of this request has loaded.
        Public Sub alert(ByVal Text As String)
            _script.Append("alert(""" & Literal(Text) & """);")
        End Sub

        ' The browser asks Text; the answer goes into the form field FieldName ("1" yes, "0" no)
        ' and the form posts back.
        Public Sub confirm(ByVal Text As String, ByVal FieldName As String)
            _script.Append("var f=document.forms[0],h=document.createElement('input');h.type='hidden';h.name=""" & Literal(FieldName) & _
                """;h.value=confirm(""" & Literal(Text) & """)?'1':'0';f.appendChild(h);f.submit();")
        End Sub

        ' The text goes inside a script string as the callers write it (their "\n" are line breaks there).
        Private Shared Function Literal(ByVal Text As String) As String
            Return ("" & Text).Replace("""", "\""").Replace(vbCr, "").Replace(vbLf, "\n").Replace("</", "<\/")
        End Function

        Protected Overrides Sub Render(ByVal writer As HtmlTextWriter)
            If _script.Length > 0 Then
                writer.Write("<script type=""text/javascript"">window.addEventListener('load',function(){" & _script.ToString() & "});</script>")
            End If
        End Sub
    End Class
End Namespace

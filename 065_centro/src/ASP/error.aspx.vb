' Builds and renders the error page at ~/comunes/error.aspx as a subclass of centro._error.
' FrameworkInitialize calls BuildControlTree. That method creates eight controls: seven labels and
' a form holding a download link. It stores each control in its inherited member and adds them to
' the page in a fixed order. RenderPage, installed as the page's render delegate, writes the
' surrounding HTML table as literal text and renders the controls by position, so the add order
' and the Controls indexes must stay in step. The script on the Aceptar button is chosen at render
' time from the "back" request value.
Imports centro
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
''' <summary>
''' The control members assigned below (Label1, IDSession, LError, LSQL, forma and the rest) are not
''' declared in this class, so they come from centro._error; this class creates the controls and
''' lays them out.
''' </summary>
Public Class comunes_error_aspx
    Inherits centro._error

    ''' <summary>
    ''' Records the page's app-relative path, so paths the page resolves relative to itself are
    ''' based on the comunes folder.
    ''' </summary>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/comunes/error.aspx"
    End Sub

    ''' <summary>
    ''' Returning False stops ASP.NET from wiring handlers such as Page_Load by name, so events must
    ''' be hooked up explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function BuildControlLabel1() As Label
        Dim etiqueta As New Label()
        Label1 = etiqueta
        ' The theme skin is applied before the properties below are set, so the values set here
        ' win over any skin value for the same property.
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "Label1"
        etiqueta.Font.Bold = True
        ' RGB 0, 0, 192 gives a dark blue for the bold, larger Verdana heading label.
        etiqueta.ForeColor = Color.FromArgb(0, 0, 192)
        etiqueta.Font.Size = FontUnit.Larger
        etiqueta.Font.Names = New String() {"Verdana"}
        Return etiqueta
    End Function

    Private Function BuildControlIDSession() As Label
        Dim etiqueta As New Label()
        IDSession = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "IDSession"
        etiqueta.Font.Bold = True
        Return etiqueta
    End Function

    Private Function BuildControlLabel2() As Label
        Dim etiqueta As New Label()
        Label2 = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "Label2"
        Return etiqueta
    End Function

    Private Function BuildControlLabel3() As Label
        Dim etiqueta As New Label()
        Label3 = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "Label3"
        Return etiqueta
    End Function

    Private Function BuildControlLabel4() As Label
        Dim etiqueta As New Label()
        Label4 = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "Label4"
        Return etiqueta
    End Function

    ''' <summary>
    ''' LError and the LSQL label built next are both shown in red, each in its own table row
    ''' further down.
    ''' </summary>
    Private Function BuildControlLError() As Label
        Dim etiqueta As New Label()
        LError = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LError"
        etiqueta.ForeColor = Color.Red
        Return etiqueta
    End Function

    Private Function BuildControlLSQL() As Label
        Dim etiqueta As New Label()
        LSQL = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LSQL"
        etiqueta.ForeColor = Color.Red
        Return etiqueta
    End Function

    ''' <summary>
    ''' Builds the link to TC.exe with the fixed text "Descargar Terminal VELLARO". The link is
    ''' nested inside the form rather than added to the page directly.
    ''' </summary>
    Private Function BuildControlBtnSupervisorLID() As HyperLink
        Dim enlace As New HyperLink()
        BtnSupervisorLID = enlace
        enlace.ApplyStyleSheetSkin(Me)
        enlace.ID = "BtnSupervisorLID"
        enlace.Visible = True
        enlace.NavigateUrl = "/centro/utilerias/TC.exe"
        Dim texto As New LiteralControl("Descargar Terminal VELLARO")
        ' Adding the literal as a parsed child makes it the link's inner text.
        DirectCast(enlace, IParserAccessor).AddParsedSubObject(texto)
        Return enlace
    End Function

    Private Function BuildControlforma() As HtmlForm
        Dim formulario As New HtmlForm()
        forma = formulario
        formulario.ID = "forma"
        formulario.Name = "forma"
        Dim contenedor As IParserAccessor = formulario
        ' The whitespace literals before and after the link only reproduce the indentation of the
        ' markup in the output.
        contenedor.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        contenedor.AddParsedSubObject(BuildControlBtnSupervisorLID())
        contenedor.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab))
        Return formulario
    End Function

    ''' <summary>
    ''' The order of these AddParsedSubObject calls fixes the Controls indexes 0 to 7 that
    ''' RenderPage reads: Label1, IDSession, Label2, Label3, Label4, LError, LSQL, forma. Inserting
    ''' or reordering a control here shifts every later index there.
    ''' </summary>
    Private Sub BuildControlTree(ByVal pagina As comunes_error_aspx)
        ' The culture is initialized before any control is created.
        InitializeCulture()
        Dim contenedor As IParserAccessor = pagina
        contenedor.AddParsedSubObject(BuildControlLabel1())
        contenedor.AddParsedSubObject(BuildControlIDSession())
        contenedor.AddParsedSubObject(BuildControlLabel2())
        contenedor.AddParsedSubObject(BuildControlLabel3())
        contenedor.AddParsedSubObject(BuildControlLabel4())
        contenedor.AddParsedSubObject(BuildControlLError())
        contenedor.AddParsedSubObject(BuildControlLSQL())
        contenedor.AddParsedSubObject(BuildControlforma())
        ' From here on the page renders through RenderPage instead of rendering its children one
        ' after another.
        pagina.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderPage))
    End Sub

    ''' <summary>
    ''' parameterContainer is the page itself. Static markup is written between the indexed
    ''' controls, and horizontal rules separate the groups of rows.
    ''' </summary>
    Private Sub RenderPage(ByVal w As HtmlTextWriter, ByVal parameterContainer As Control)
        w.Write(vbCrLf & "<html>" & vbCrLf &
                vbTab & "<head>" & vbCrLf &
                vbTab & vbTab & "<title></title>" & vbCrLf &
                vbTab & vbTab & "<script language=""javascript"">" & vbCrLf &
                vbTab & vbTab & vbTab & "var cont=2" & vbCrLf & vbCrLf &
                vbTab & vbTab & "</script>" & vbCrLf &
                vbTab & "</head>" & vbCrLf &
                vbTab & "<body bgcolor=""#14015f"" background=""/sylalio_/imagenes/imagenes/fondo.jpg"" ms_positioning=""GridLayout"">" & vbCrLf &
                vbTab & vbTab & "<table width=""100%"" height=""100%"">" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td height=""35"" SelectedStyleSheetFromProvider=""True"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab)
        parameterContainer.Controls(0).RenderControl(w)
        w.Write("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<hr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "    <td>ID Sesion: [")
        ' IDSession is rendered between the literal brackets that follow "ID Sesion:".
        parameterContainer.Controls(1).RenderControl(w)
        w.Write(vbCrLf & "                    ]</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>")
        parameterContainer.Controls(2).RenderControl(w)
        w.Write("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>")
        parameterContainer.Controls(3).RenderControl(w)
        w.Write("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>")
        parameterContainer.Controls(4).RenderControl(w)
        w.Write("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td><hr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>")
        parameterContainer.Controls(5).RenderControl(w)
        w.Write("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<hr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>")
        parameterContainer.Controls(6).RenderControl(w)
        w.Write("</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & "<hr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & vbTab & "<tr>" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "<td><font color=""red"">" & vbCrLf &
                vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<input onclick=""")
        ' A back value of exactly "0" sends the browser to /centro/selvoto.aspx instead of moving
        ' through the history.
        If Request("back") = "0" Then
            Response.Write("location='/centro/selvoto.aspx';")
        Else
            Dim pasos As Integer
            ' Any other integer becomes a history step. For example, back=-2 writes
            ' history.go(-2), and "00" parses to 0 and writes history.go(0).
            If Integer.TryParse(Request("back"), pasos) Then
                Response.Write("history.go(" & pasos.ToString() & ")")
            Else
                ' A missing or non-numeric back value writes history.go() with no argument. A
                ' missing value is Nothing, which fails both the "0" comparison and the parse.
                Response.Write("history.go()")
            End If
        End If
        w.Write(""" type=""button"" value=""Aceptar"" name=""Button1"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab)
        ' Index 7 is the form, so the download link appears after the button in the same red cell.
        parameterContainer.Controls(7).RenderControl(w)
        w.Write(vbCrLf &
                vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf &
                vbTab & vbTab & vbTab & "</tr>" & vbCrLf &
                vbTab & vbTab & "</table>" & vbCrLf &
                vbTab & "</body>" & vbCrLf &
                "</HTML>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Base initialization runs first, then the control tree is built, and only after that is
    ''' request validation switched on.
    ''' </summary>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        ' Marks the request collections for validation, so later reads such as Request("back")
        ' during rendering are checked for potentially dangerous input.
        Request.ValidateInput()
    End Sub

End Class
End Namespace

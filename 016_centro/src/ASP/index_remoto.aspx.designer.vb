Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class remoto_index_remoto_aspx
    Inherits centro.index_remoto

    Public Sub New()
        Me.AppRelativeVirtualPath = "~/remoto/index_remoto.aspx"
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    Private Shared Function NL(ByVal tabs As Integer) As String
        Return vbCrLf & New String(ControlChars.Tab, tabs)
    End Function

    Private Function BuildLiteralHead() As LiteralControl
        Return New LiteralControl(NL(0) & "<HTML>" & NL(1) & "<HEAD>" & NL(2) & "<TITLE>Sistema Selvoto 2009</TITLE>" & NL(2) & "<script>" &
            NL(2) & "function abrir(pagina, nombre)" & NL(2) & "{" & vbTab & vbTab &
            NL(3) & "window.open(pagina,nombre,'scrollbars=yes,resizable=no,width=1024,height=700,left=0,top=0');" & vbTab & vbTab & vbTab &
            NL(2) & "}" & NL(2) & NL(2) & "function abrirGrande(pagina, nombre)" & NL(2) & "{" &
            NL(3) & "window.open(pagina,nombre,'scrollbars=yes,fullscreen=yes');" & NL(2) & "}" & NL(2) & "</script>" & NL(1) & "</HEAD>" &
            NL(1) & "<BODY background=""/centro/design/fondoNuevo.gif"" leftMargin=""0"" topMargin=""0"">" & NL(2))
    End Function

    Private Function BuildLiteralTableStart() As LiteralControl
        Return New LiteralControl(NL(3) & "<table width=""100%"" height=""100%"" cellpadding=""0"" cellspacing=""0"">" &
            NL(4) & "<tr>" &
            NL(5) & "<td align=""middle""><FONT size=""6"" face=""Verdana""><STRONG>ACCESO REMOTO CLIENTES SELVOTO</STRONG></FONT></td>" &
            NL(4) & "</tr>" &
            NL(4) & "<tr>" &
            NL(5) & "<td>" &
            NL(6) & "<table id=""Table1"" width=""100%"" bgcolor=""#ffffff"" cellpadding=""0"" cellspacing=""0"">" &
            NL(7) & "<tr>" &
            NL(8) & "<td align=""middle"" valign=""top""><IMG style=""Z-INDEX: 0"" src=""/centro/design/pistola.gif""></td>" &
            NL(8) & "<td vAlign=""top"">" &
            NL(9) & "<table width=""100%"" background=""/centro/design/fondo.jpg"">" &
            NL(10) & "<tr>" &
            NL(11) & "<td width=""5%""></td>" &
            NL(11) & "<td width=""90%""><br>" &
            NL(12) & "<img src=""/centro/design/LetreroGasolinera.gif"">" &
            NL(11) & "</td>" &
            NL(11) & "<td width=""5%""></td>" &
            NL(10) & "</tr>" &
            NL(10) & "<tr>" &
            NL(11) & "<td width=""5%""></td>" &
            NL(11) & "<td width=""90%""><br>" &
            NL(12) & "<B><FONT size=""2"" face=""Verdana"">No. Centro.:</FONT>" &
            NL(13))
    End Function

    Private Function BuildLNumEs() As Label
        Dim etiqueta As New Label()
        LNumEs = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LNumEs"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterNumEs() As LiteralControl
        Return New LiteralControl("<br>" & NL(13))
    End Function

    Private Function BuildLRazonSocial() As Label
        Dim etiqueta As New Label()
        LRazonSocial = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LRazonSocial"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(12.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterRazonSocial() As LiteralControl
        Return New LiteralControl("&nbsp;(" & NL(13))
    End Function

    Private Function BuildLSiglas() As Label
        Dim etiqueta As New Label()
        LSiglas = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LSiglas"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterSiglas() As LiteralControl
        Return New LiteralControl(")<BR>" & NL(13))
    End Function

    Private Function BuildLDireccion() As Label
        Dim etiqueta As New Label()
        LDireccion = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LDireccion"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.ForeColor = System.Drawing.Color.Gray
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterDireccion() As LiteralControl
        Return New LiteralControl("<BR>" & NL(13))
    End Function

    Private Function BuildLCiudad() As Label
        Dim etiqueta As New Label()
        LCiudad = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LCiudad"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterCiudad() As LiteralControl
        Return New LiteralControl("<BR>" & NL(13) & "<FONT size=""2"" face=""Verdana"">RFC</FONT>" & NL(13))
    End Function

    Private Function BuildLRFC() As Label
        Dim etiqueta As New Label()
        LRFC = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LRFC"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterRFC() As LiteralControl
        Return New LiteralControl("&nbsp;&nbsp;&nbsp;" & NL(13) & "<FONT size=""2"" face=""Verdana"">Tel.:</FONT>" & NL(13))
    End Function

    Private Function BuildLTelefono() As Label
        Dim etiqueta As New Label()
        LTelefono = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LTelefono"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralAfterTelefono() As LiteralControl
        Return New LiteralControl("&nbsp;&nbsp;&nbsp;" & NL(13) & "<FONT size=""2"" face=""Verdana"">Fax.:</FONT>" & NL(13))
    End Function

    Private Function BuildLFax() As Label
        Dim etiqueta As New Label()
        LFax = etiqueta
        etiqueta.ApplyStyleSheetSkin(Me)
        etiqueta.ID = "LFax"
        etiqueta.Font.Bold = True
        etiqueta.Font.Names = New String() {"Verdana"}
        etiqueta.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
        etiqueta.ForeColor = System.Drawing.Color.Gray
        Return etiqueta
    End Function

    Private Function BuildLiteralTableEnd() As LiteralControl
        Return New LiteralControl("</B>" &
            NL(11) & "</td>" &
            NL(11) & "<td width=""5%""></td>" &
            NL(10) & "</tr>" &
            NL(9) & "</table>" &
            NL(8) & "</td>" &
            NL(8) & "<td align=""middle""><IMG src=""/centro/design/gasolinera.gif""></td>" &
            NL(7) & "</tr>" &
            NL(6) & "</table>" &
            NL(6) & "<table width=""100%"">" &
            NL(7) & "<tr>" &
            NL(8) & "<td colspan=""2"" align=""middle"">" &
            NL(9) & "<table width=""100%"">" &
            NL(10) & "<tr>" &
            NL(11) & "<td align=""middle""><IMG onclick=""abrir('/centro/remoto/selvoto_remoto.aspx','remoto')"" src=""/centro/design/selvoto.gif"" height=""90""></td>" &
            NL(11) & "<td align=""middle""></td>" &
            NL(10) & "</tr>" &
            NL(9) & "</table>" &
            NL(8) & "</td>" &
            NL(8) & "<td rowspan=""2"" width=""300""><iframe width=""300"" height=""200"" id=""FrameR"" src=""http://www.noticias-portal.example/portal/noticias_remoto_selvoto.aspx"" frameBorder=""0"" style=""Z-INDEX: 0""></iframe></td>" &
            NL(7) & "</tr>" &
            NL(7) & "<tr>" &
            NL(8) & "<td align=""middle""><IMG onclick=""abrir('/centro/utilerias/crystal.exe','descarga')"" src=""/centro/design/Btn_Crystal.gif""></td>" &
            NL(7) & "</tr>" &
            NL(6) & "</table>" &
            NL(5) & "</td>" &
            NL(4) & "</tr>" &
            NL(3) & "</table>" &
            NL(2))
    End Function

    Private Function BuildForma() As HtmlForm
        Dim formulario As New HtmlForm()
        forma = formulario
        formulario.ID = "forma"
        formulario.Method = "post"
        Dim parser As IParserAccessor = formulario
        parser.AddParsedSubObject(BuildLiteralTableStart())
        parser.AddParsedSubObject(BuildLNumEs())
        parser.AddParsedSubObject(BuildLiteralAfterNumEs())
        parser.AddParsedSubObject(BuildLRazonSocial())
        parser.AddParsedSubObject(BuildLiteralAfterRazonSocial())
        parser.AddParsedSubObject(BuildLSiglas())
        parser.AddParsedSubObject(BuildLiteralAfterSiglas())
        parser.AddParsedSubObject(BuildLDireccion())
        parser.AddParsedSubObject(BuildLiteralAfterDireccion())
        parser.AddParsedSubObject(BuildLCiudad())
        parser.AddParsedSubObject(BuildLiteralAfterCiudad())
        parser.AddParsedSubObject(BuildLRFC())
        parser.AddParsedSubObject(BuildLiteralAfterRFC())
        parser.AddParsedSubObject(BuildLTelefono())
        parser.AddParsedSubObject(BuildLiteralAfterTelefono())
        parser.AddParsedSubObject(BuildLFax())
        parser.AddParsedSubObject(BuildLiteralTableEnd())
        Return formulario
    End Function

    Private Function BuildLiteralBodyEnd() As LiteralControl
        Return New LiteralControl(NL(1) & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf)
    End Function

    Private Sub BuildControlTree(ByVal ctrl As remoto_index_remoto_aspx)
        InitializeCulture()
        Dim cabecera As LiteralControl = BuildLiteralHead()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(cabecera)
        parser.AddParsedSubObject(BuildForma())
        parser.AddParsedSubObject(BuildLiteralBodyEnd())
    End Sub

    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        Request.ValidateInput()
    End Sub

    Public Overrides Function GetTypeHashCode() As Integer
        Return 1078539096
    End Function

    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

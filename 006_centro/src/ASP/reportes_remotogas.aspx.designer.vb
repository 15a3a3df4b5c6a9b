Option Explicit On

Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class remotogas_reportesremotogas_reportes_remotogas_aspx
    Inherits centro.reportes_remotogas
    Implements System.Web.IHttpAsyncHandler

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/remotogas/reportesremotogas/reportes_remotogas.aspx"
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(remotogas_reportesremotogas_reportes_remotogas_aspx))
            Dim dependencies(13) As String
            dependencies(0) = "~/remotogas/comunesremotogas/session_remoto.asp"
            dependencies(1) = "~/remoto/comunesremoto/arriba.asp"
            dependencies(2) = "~/remotogas/reportesremotogas/reportes_remotogas.aspx"
            dependencies(3) = "~/remoto/comunesremoto/menu_arriba.asp"
            dependencies(4) = "~/remotogas/reportesremotogas/reportes_remotogas.aspx.vb"
            dependencies(5) = "~/remoto/selvoto_remoto.aspx.vb"
            dependencies(6) = "~/remoto/selvoto_remoto.aspx"
            dependencies(7) = "~/comunes/menu_arriba.asp"
            dependencies(8) = "~/remoto/comunesremoto/session_remoto.asp"
            dependencies(9) = "~/remotogas/comunesremotogas/arriba.asp"
            dependencies(10) = "~/comunes/sql.aspx.vb"
            dependencies(11) = "~/comunes/sql.aspx"
            dependencies(12) = "~/remotogas/comunesremotogas/menu_arriba.asp"
            dependencies(13) = "~/remoto/comunesremoto/cuadro_mensaje.asp"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
        Me.AspCompatMode = True
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlMensaje() As BunnyBear.msgBox
        Dim __ctrl As BunnyBear.msgBox
        __ctrl = New BunnyBear.msgBox()
        Me.Mensaje = __ctrl
        CType(__ctrl, Control).ApplyStyleSheetSkin(Me)
        CType(__ctrl, Control).ID = "Mensaje"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTitulo() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.Titulo = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "Titulo"
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(" Reportes de Gasolinera"))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCNumCentro() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.CNumCentro = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CNumCentro"
        __ctrl.Visible = False
        __ctrl.Columns = 1
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLUsuario() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LUsuario = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LUsuario"
        __ctrl.CssClass = "Labels"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLRazonSocialEs() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LRazonSocialEs = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LRazonSocialEs"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLSiglasEs() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LSiglasEs = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LSiglasEs"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLRFCEs() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LRFCEs = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LRFCEs"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLNumEs() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LNumEs = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LNumEs"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLRazonSocialCentro() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LRazonSocialCentro = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LRazonSocialCentro"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLSiglasCentro() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LSiglasCentro = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LSiglasCentro"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLRFCCentro() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.LRFCCentro = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LRFCCentro"
        __ctrl.Font.Bold = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As ListItem
        Dim __ctrl As ListItem
        __ctrl = New ListItem()
        __ctrl.Value = "0"
        __ctrl.Selected = True
        __ctrl.Text = "Movimientos Diarios"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As ListItem
        Dim __ctrl As ListItem
        __ctrl = New ListItem()
        __ctrl.Value = "1"
        __ctrl.Text = "Resumen Ventas"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
        Dim __item1 As ListItem = Me.__BuildControl__control3()
        __ctrl.Add(__item1)
        Dim __item2 As ListItem = Me.__BuildControl__control4()
        __ctrl.Add(__item2)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTipoReporte() As RadioButtonList
        Dim __ctrl As RadioButtonList
        __ctrl = New RadioButtonList()
        Me.TipoReporte = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "TipoReporte"
        __ctrl.CssClass = "Labels"
        __ctrl.AutoPostBack = True
        Me.__BuildControl__control2(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCFechaInicial() As HtmlInputText
        Dim __ctrl As HtmlInputText
        __ctrl = New HtmlInputText()
        Me.CFechaInicial = __ctrl
        __ctrl.ID = "CFechaInicial"
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        __ctrl.Size = 10
        __ctrl.Name = "CFechaInicial"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCHoraInicial() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.CHoraInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CHoraInicial"
        __ctrl.Columns = 1
        __ctrl.MaxLength = 4
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCFechaFinal() As HtmlInputText
        Dim __ctrl As HtmlInputText
        __ctrl = New HtmlInputText()
        Me.CFechaFinal = __ctrl
        __ctrl.ID = "CFechaFinal"
        CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        __ctrl.Size = 10
        __ctrl.Name = "CFechaInicial"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCHoraFinal() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.CHoraFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CHoraFinal"
        __ctrl.Columns = 1
        __ctrl.MaxLength = 4
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVFechaInicial() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator
        __ctrl = New RequiredFieldValidator()
        Me.VFechaInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VFechaInicial"
        __ctrl.ControlToValidate = "CFechaInicial"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVHoraInicial() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator
        __ctrl = New RequiredFieldValidator()
        Me.VHoraInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VHoraInicial"
        __ctrl.ControlToValidate = "CHoraInicial"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREFechaInicial() As CompareValidator
        Dim __ctrl As CompareValidator
        __ctrl = New CompareValidator()
        Me.REFechaInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REFechaInicial"
        __ctrl.ControlToValidate = "CFechaInicial"
        __ctrl.ErrorMessage = "dd-mm-aaaa"
        __ctrl.Type = ValidationDataType.Date
        __ctrl.ValueToCompare = "01-01-2003"
        __ctrl.Operator = ValidationCompareOperator.GreaterThan
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREHoraInicial() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator
        __ctrl = New RegularExpressionValidator()
        Me.REHoraInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REHoraInicial"
        __ctrl.ControlToValidate = "CHoraInicial"
        __ctrl.ErrorMessage = "hhmm"
        __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVFechaFinal() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator
        __ctrl = New RequiredFieldValidator()
        Me.VFechaFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VFechaFinal"
        __ctrl.ControlToValidate = "CFechaFinal"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVHoraFinal() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator
        __ctrl = New RequiredFieldValidator()
        Me.VHoraFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VHoraFinal"
        __ctrl.ControlToValidate = "CHoraFinal"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREFechaFinal() As CompareValidator
        Dim __ctrl As CompareValidator
        __ctrl = New CompareValidator()
        Me.REFechaFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REFechaFinal"
        __ctrl.ControlToValidate = "CFechaFinal"
        __ctrl.ErrorMessage = "dd-mm-aaaa"
        __ctrl.Type = ValidationDataType.Date
        __ctrl.ValueToCompare = "01-01-2003"
        __ctrl.Operator = ValidationCompareOperator.GreaterThan
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREHoraFinal() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator
        __ctrl = New RegularExpressionValidator()
        Me.REHoraFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REHoraFinal"
        __ctrl.ControlToValidate = "CHoraFinal"
        __ctrl.ErrorMessage = "hhmm"
        __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPanelFechas() As Panel
        Dim __ctrl As Panel
        __ctrl = New Panel()
        Me.PanelFechas = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "PanelFechas"
        Dim __fechaInicial As HtmlInputText
        Dim __vHoraFinal As RequiredFieldValidator
        Dim __reFechaFinal As CompareValidator
        Dim __reHoraFinal As RegularExpressionValidator
        Dim __horaInicial As TextBox
        Dim __fechaFinal As HtmlInputText
        Dim __horaFinal As TextBox
        Dim __vFechaInicial, __vHoraInicial As RequiredFieldValidator
        Dim __reFechaInicial As CompareValidator
        Dim __reHoraInicial As RegularExpressionValidator
        Dim __vFechaFinal As RequiredFieldValidator
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & StrDup(17, vbTab) & "<tr>" & vbCrLf & StrDup(18, vbTab) & "<td>Fecha Inicial</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __fechaInicial = Me.__BuildControlCFechaInicial()
        __parser.AddParsedSubObject(__fechaInicial)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab) & "&nbsp;" & vbCrLf & StrDup(19, vbTab)))
        __horaInicial = Me.__BuildControlCHoraInicial()
        __parser.AddParsedSubObject(__horaInicial)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(18, vbTab) & "<td>Fecha Final</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __fechaFinal = Me.__BuildControlCFechaFinal()
        __parser.AddParsedSubObject(__fechaFinal)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab) & "&nbsp;" & vbCrLf & StrDup(19, vbTab)))
        __horaFinal = Me.__BuildControlCHoraFinal()
        __parser.AddParsedSubObject(__horaFinal)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "</tr>" & vbCrLf & StrDup(17, vbTab) & "<tr>" & vbCrLf & StrDup(18, vbTab) & "<td colSpan=""2"" align=""middle"">" & vbCrLf & StrDup(19, vbTab)))
        __vFechaInicial = Me.__BuildControlVFechaInicial()
        __parser.AddParsedSubObject(__vFechaInicial)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
        __vHoraInicial = Me.__BuildControlVHoraInicial()
        __parser.AddParsedSubObject(__vHoraInicial)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
        __reFechaInicial = Me.__BuildControlREFechaInicial()
        __parser.AddParsedSubObject(__reFechaInicial)
        __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(19, vbTab)))
        __reHoraInicial = Me.__BuildControlREHoraInicial()
        __parser.AddParsedSubObject(__reHoraInicial)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(18, vbTab) & "<td colSpan=""2"" align=""middle"">" & vbCrLf & StrDup(19, vbTab)))
        __vFechaFinal = Me.__BuildControlVFechaFinal()
        __parser.AddParsedSubObject(__vFechaFinal)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
        __vHoraFinal = Me.__BuildControlVHoraFinal()
        __parser.AddParsedSubObject(__vHoraFinal)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
        __reFechaFinal = Me.__BuildControlREFechaFinal()
        __parser.AddParsedSubObject(__reFechaFinal)
        __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(19, vbTab)))
        __reHoraFinal = Me.__BuildControlREHoraFinal()
        __parser.AddParsedSubObject(__reHoraFinal)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "</TABLE>" & vbCrLf & StrDup(15, vbTab)))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCEmpresaInicial() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.CEmpresaInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CEmpresaInicial"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREEmpresaInicial() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator
        __ctrl = New RegularExpressionValidator()
        Me.REEmpresaInicial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REEmpresaInicial"
        __ctrl.ControlToValidate = "CEmpresaInicial"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCEmpresaFinal() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.CEmpresaFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CEmpresaFinal"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREEmpresaFinal() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator
        __ctrl = New RegularExpressionValidator()
        Me.REEmpresaFinal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REEmpresaFinal"
        __ctrl.ControlToValidate = "CEmpresaFinal"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPanelIntervaloEmpresas() As Panel
        Dim __ctrl As Panel
        __ctrl = New Panel()
        Me.PanelIntervaloEmpresas = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "PanelIntervaloEmpresas"
        Dim __empresaInicial As TextBox
        Dim __reEmpresaInicial As RegularExpressionValidator
        Dim __empresaFinal As TextBox
        Dim __reEmpresaFinal As RegularExpressionValidator
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAngosta"">" & vbCrLf & StrDup(17, vbTab) & "<tr>" & vbCrLf & StrDup(18, vbTab) & "<td>Empresa Inicial</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __empresaInicial = Me.__BuildControlCEmpresaInicial()
        __parser.AddParsedSubObject(__empresaInicial)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __reEmpresaInicial = Me.__BuildControlREEmpresaInicial()
        __parser.AddParsedSubObject(__reEmpresaInicial)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "</tr>" & vbCrLf & StrDup(17, vbTab) & "<tr>" & vbCrLf & StrDup(18, vbTab) & "<td>Empresa Final</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __empresaFinal = Me.__BuildControlCEmpresaFinal()
        __parser.AddParsedSubObject(__empresaFinal)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __reEmpresaFinal = Me.__BuildControlREEmpresaFinal()
        __parser.AddParsedSubObject(__reEmpresaFinal)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "</TABLE>" & vbCrLf & StrDup(15, vbTab)))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As ListItem
        Dim __ctrl As ListItem
        __ctrl = New ListItem()
        __ctrl.Value = "2"
        __ctrl.Selected = True
        __ctrl.Text = "Credito"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As ListItem
        Dim __ctrl As ListItem
        __ctrl = New ListItem()
        __ctrl.Value = "1"
        __ctrl.Text = "Debito"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As ListItemCollection)
        Dim __item1 As ListItem = Me.__BuildControl__control6()
        __ctrl.Add(__item1)
        Dim __item2 As ListItem = Me.__BuildControl__control7()
        __ctrl.Add(__item2)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCTipoEmpresa() As CheckBoxList
        Dim __ctrl As CheckBoxList
        __ctrl = New CheckBoxList()
        Me.CTipoEmpresa = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CTipoEmpresa"
        __ctrl.CssClass = "Labels"
        Me.__BuildControl__control5(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As ListItem
        Dim __ctrl As ListItem
        __ctrl = New ListItem()
        __ctrl.Value = "2"
        __ctrl.Selected = True
        __ctrl.Text = "Credito"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As ListItem
        Dim __ctrl As ListItem
        __ctrl = New ListItem()
        __ctrl.Value = "1"
        __ctrl.Text = "Debito"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control8(ByVal __ctrl As ListItemCollection)
        Dim __item1 As ListItem = Me.__BuildControl__control9()
        __ctrl.Add(__item1)
        Dim __item2 As ListItem = Me.__BuildControl__control10()
        __ctrl.Add(__item2)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCTipoEmpresa2() As RadioButtonList
        Dim __ctrl As RadioButtonList
        __ctrl = New RadioButtonList()
        Me.CTipoEmpresa2 = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CTipoEmpresa2"
        __ctrl.Visible = False
        __ctrl.CssClass = "Labels"
        Me.__BuildControl__control8(__ctrl.Items)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPanelTipoEmpresa() As Panel
        Dim __ctrl As Panel
        __ctrl = New Panel()
        Me.PanelTipoEmpresa = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "PanelTipoEmpresa"
        Dim __tipoEmpresa As CheckBoxList
        Dim __tipoEmpresa2 As RadioButtonList
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAngosta"">" & vbCrLf & StrDup(17, vbTab) & "<tr>" & vbCrLf & StrDup(18, vbTab) & "<td>Tipo Empresa&nbsp;&nbsp;" & vbCrLf & StrDup(18, vbTab) & "</td>" & vbCrLf & StrDup(18, vbTab) & "<td>" & vbCrLf & StrDup(19, vbTab)))
        __tipoEmpresa = Me.__BuildControlCTipoEmpresa()
        __parser.AddParsedSubObject(__tipoEmpresa)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
        __tipoEmpresa2 = Me.__BuildControlCTipoEmpresa2()
        __parser.AddParsedSubObject(__tipoEmpresa2)
        __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "</TABLE>" & vbCrLf & StrDup(15, vbTab)))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlChkDetallado() As CheckBox
        Dim __ctrl As CheckBox
        __ctrl = New CheckBox()
        Me.ChkDetallado = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "ChkDetallado"
        __ctrl.Checked = True
        __ctrl.Text = "Detallado"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlPanelDetallado() As Panel
        Dim __ctrl As Panel
        __ctrl = New Panel()
        Me.PanelDetallado = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "PanelDetallado"
        __ctrl.Visible = False
        Dim __detallado As CheckBox
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab)))
        __detallado = Me.__BuildControlChkDetallado()
        __parser.AddParsedSubObject(__detallado)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnAceptar() As Button
        Dim __ctrl As Button
        __ctrl = New Button()
        Me.BtnAceptar = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "BtnAceptar"
        __ctrl.Text = "Aceptar"
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnCancelar() As Button
        Dim __ctrl As Button
        __ctrl = New Button()
        Me.BtnCancelar = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "BtnCancelar"
        __ctrl.Text = "Cancelar"
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlforma() As HtmlForm
        Dim __ctrl As HtmlForm
        __ctrl = New HtmlForm()
        Me.forma = __ctrl
        __ctrl.ID = "forma"
        __ctrl.Name = "forma"
        CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        Dim __titulo As Label = Me.__BuildControlTitulo()
        Dim __rfcCentro As Label
        Dim __tipoReporte As RadioButtonList
        Dim __panelFechas, __panelIntervalo, __panelTipo, __panelDetallado As Panel
        Dim __aceptar, __cancelar As Button
        Dim __numCentro As TextBox
        Dim __usuario, __razonSocialEs, __siglasEs, __rfcEs, __numEs, __razonSocialCentro, __siglasCentro As Label
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__titulo)
        __numCentro = Me.__BuildControlCNumCentro()
        __parser.AddParsedSubObject(__numCentro)
        __usuario = Me.__BuildControlLUsuario()
        __parser.AddParsedSubObject(__usuario)
        __razonSocialEs = Me.__BuildControlLRazonSocialEs()
        __parser.AddParsedSubObject(__razonSocialEs)
        __siglasEs = Me.__BuildControlLSiglasEs()
        __parser.AddParsedSubObject(__siglasEs)
        __rfcEs = Me.__BuildControlLRFCEs()
        __parser.AddParsedSubObject(__rfcEs)
        __numEs = Me.__BuildControlLNumEs()
        __parser.AddParsedSubObject(__numEs)
        __razonSocialCentro = Me.__BuildControlLRazonSocialCentro()
        __parser.AddParsedSubObject(__razonSocialCentro)
        __siglasCentro = Me.__BuildControlLSiglasCentro()
        __parser.AddParsedSubObject(__siglasCentro)
        __rfcCentro = Me.__BuildControlLRFCCentro()
        __parser.AddParsedSubObject(__rfcCentro)
        __tipoReporte = Me.__BuildControlTipoReporte()
        __parser.AddParsedSubObject(__tipoReporte)
        __panelFechas = Me.__BuildControlPanelFechas()
        __parser.AddParsedSubObject(__panelFechas)
        __panelIntervalo = Me.__BuildControlPanelIntervaloEmpresas()
        __parser.AddParsedSubObject(__panelIntervalo)
        __panelTipo = Me.__BuildControlPanelTipoEmpresa()
        __parser.AddParsedSubObject(__panelTipo)
        __panelDetallado = Me.__BuildControlPanelDetallado()
        __parser.AddParsedSubObject(__panelDetallado)
        __aceptar = Me.__BuildControlBtnAceptar()
        __parser.AddParsedSubObject(__aceptar)
        __cancelar = Me.__BuildControlBtnCancelar()
        __parser.AddParsedSubObject(__cancelar)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Renderforma))
        Return __ctrl
    End Function

    Private Sub __Renderforma(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & StrDup(3, vbTab))
        __w.Write("<input type=""hidden"" name=""CNumEs"" value=""")
        __w.Write(Server.HtmlEncode(Request("CNumEs")))
        __w.Write("""> <input type=""hidden"" name=""CSobreNombre"" value=""")
        __w.Write(Server.HtmlEncode(Request("CSobreNombre")))
        __w.Write("""> <input type=""hidden"" name=""CCodAccesoRem"" value=""")
        __w.Write(Server.HtmlEncode(Request("CCodAccesoRem")))
        __w.Write(""">" & vbCrLf)
        If Session("NumUsuarioRemoto") <= 0 Then
            __w.Write(vbCrLf & vbTab & "<script>" & vbCrLf & vbTab & "location = '/centro/remotogas/movil_remotogas.aspx'" & vbCrLf & vbTab & "/*" & vbCrLf & vbTab & "var usuario_contrasena = window.showModalDialog('/centro/remotogas/comunesremotogas/validar_remoto.asp?ConexionAsp=")
            Me.WriteUTF8ResourceString(__w, 0, 475, True)
            __w.Write(Session("Action"))
            __w.Write("&Bandera=1""" & vbCrLf & StrDup(2, vbTab) & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & StrDup(2, vbTab) & "location='/centro/comunes/salir.asp';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
        End If
        __w.Write(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab))
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos Estacion de Servicio</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab))
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Raz&oacute;n Social</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Nombre Corto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>RFC</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>No. ES</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(6).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 475, 489, True)
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Nombre Corto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>RFC</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(9).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 964, 524, True)
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td vAlign=""top"" align=""left"">" & vbCrLf & StrDup(12, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab))
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab))
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab))
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab))
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(12, vbTab) & "</TABLE>" & vbCrLf & StrDup(11, vbTab) & "</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(15).RenderControl(__w)
        __w.Write("&nbsp;" & vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</TABLE>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</TABLE>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As remotogas_reportesremotogas_reportes_remotogas_aspx)
        Me.InitializeCulture()
        Dim __mensaje As BunnyBear.msgBox = Me.__BuildControlMensaje()
        Dim __forma As HtmlForm
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(__mensaje)
        __forma = Me.__BuildControlforma()
        __parser.AddParsedSubObject(__forma)
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "<HTML>" & vbCrLf & vbTab & "<HEAD>" & vbCrLf & StrDup(2, vbTab) & "<LINK href=""/centro/css/Estilo1.css"" rel=""stylesheet""></LINK>" & vbCrLf & StrDup(2, vbTab))
        Me.WriteUTF8ResourceString(__w, 1488, 6156, True)
        If Session("Reportes") = True Then
            __w.Write(vbCrLf & ",""<img src='/centro/design/menu_reporte2.gif'>&nbsp;Reportes&nbsp;&nbsp;"",""show-menu=reportes"",,"""",1" & vbCrLf)
        End If
        Me.WriteUTF8ResourceString(__w, 7644, 1214, True)
        Dim bAdministracion
        Dim bPagosFacturas
        Dim bFactAutomatica
        Dim bPagosCancelados
        Dim bAbonoCargo
        Dim cnn
        Dim bConfiguracion
        Dim bConsulta
        Dim bConsultaEstacion
        Dim bConsultaConductor
        Dim bResguardoFactura
        Dim bConsultaUsuario
        Dim bDepuracion
        Dim bModificacion
        Dim bModificaEstacion
        Dim bModificacionConductor
        Dim bModificacionUsuario
        Dim bBajaConductor
        Dim bBaja
        Dim bBajaEstacion
        Dim bBajaUsuario
        Dim bExportarId
        Dim bFacturas
        Dim bFacturaCredito
        Dim bFacturaDeposito
        Dim bFacturaRapida
        Dim manualmente
        Dim idenvalidar = Session("idenvalidar")
        cnn = CreateObject("Adodb.connection")
        Dim bListados
        Dim bProd
        Dim bCorteEmpresas
        Dim rsTemporal = CreateObject("Adodb.recordset")
        Dim rsTemporal2 = CreateObject("Adodb.recordset")
        cnn.ConnectionString = Application("ConexionAsp")
        Dim bPresupuestoConductor
        Dim bReimpresionfac
        Dim bReportesTep
        Dim bReportesEmpresa
        Dim bFormatosTexto
        Dim sql
        Dim bSuspendionConductor
        Dim bSuspendido
        Dim bSuspensionUsuario
        Dim bTransDepartamento
        cnn.Open()
        Try
        'obtiene los datos de opcionesaut y los pone una a una en variables, si un usuario tiene que ver el menu y no puede hacerlo
        'es una consecuencia de no haber cargado la aplicacion principal
        sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(idenvalidar), "'", "''") & "'"
        rsTemporal.Open(sql, cnn, 2, 3)
        While Not rsTemporal.EOF
            ' ver si el usuario tiene asignada la aplicacio, es decir, cuenta con la tabla TopcionesAut
            Select Case If(IsDBNull(rsTemporal("opcion").value), 0, rsTemporal("opcion").value)
                'empresas
                Case 11
                    bBaja = True
                Case 12
                    bModificacion = True
                Case 13
                    bAbonoCargo = True
                Case 14
                    bSuspendido = True
                Case 15
                    bConsulta = True
                'conductores
                Case 31
                    bBajaConductor = True
                Case 32
                    bModificacionConductor = True
                Case 93
                    bPresupuestoConductor = True
                Case 33
                    bSuspendionConductor = True
                Case 34
                    bConsultaConductor = True
                'usuarios
                Case 41
                    bBajaUsuario = True
                Case 42
                    bModificacionUsuario = True
                Case 43
                    bSuspensionUsuario = True
                Case 44
                    bConsultaUsuario = True
                Case 69
                    bProd = True
                Case 65
                    manualmente = True
                Case 95
                    bTransDepartamento = True
                Case 51
                    bDepuracion = True
                Case 91
                    bConfiguracion = True
                Case 107
                    bCorteEmpresas = True
                'estaciones
                Case 111
                    bBajaEstacion = True
                Case 112
                    bModificaEstacion = True
                Case 113
                    bConsultaEstacion = True
                Case 57
                    bReportesEmpresa = True
                Case 59
                    bReportesTep = True
                Case 97
                    bExportarId = True
                'reportes
                Case 61
                    bListados = True
                Case 63
                    bFormatosTexto = True
                'facturacion
                Case 73
                    bFacturas = True
                Case 75
                    bFacturaDeposito = True
                Case 77
                    bFacturaCredito = True
                Case 79
                    bFacturaRapida = True
                Case 81
                    bFactAutomatica = True
                Case 83
                    bReimpresionfac = True
                Case 85
                    bPagosCancelados = True
                Case 87
                    bPagosFacturas = True
                Case 89
                    bResguardoFactura = True
            End Select
            rsTemporal.movenext()
        End While
        rsTemporal.close()
        sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
        Session("FacturacionElectronica") = "0"
        rsTemporal2.Open(sql, cnn, 2, 3)
        While Not rsTemporal2.EOF
            If rsTemporal2("FE").Value = "1" Or rsTemporal2("FE").Value = "2" Then
                Session("FacturacionElectronica") = "1"
                If rsTemporal2("FE").Value = "1" Then
                    Session("MetodoFacturacionE") = "BUZONFISCAL"
                Else
                    Session("MetodoFacturacionE") = "" 'Aqui se asigna el siguiente medio
                End If
            Else
                Session("FacturacionElectronica") = "0"
                Session("MetodoFacturacionE") = "" 'Un medio debe ser asignado al valor por defecto
            End If
            rsTemporal2.movenext()
        End While
        rsTemporal2.close()
        bAdministracion = True
        If bProd = False And bTransDepartamento = False And bDepuracion = False Then
            bAdministracion = False
        End If
        Finally
            cnn.close()
        End Try
        Me.WriteUTF8ResourceString(__w, 8858, 3100, True)
        If bModificacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
        End If
        If bBaja = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
        End If
        If bConsulta = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
        End If
        If bModificacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
        End If
        If bSuspendido = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
        End If
        If bAbonoCargo = True Then
            __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
        End If
        If bBajaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If bConsultaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If bPresupuestoConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If bSuspendionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
        End If
        If bBajaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If bConsultaConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If bPresupuestoConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If bSuspendionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bModificacionUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
        End If
        If bBajaUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
        End If
        If bConsultaUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
        End If
        If bModificacionUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
        End If
        If bSuspensionUsuario = True Then
            __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bAdministracion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
        If bConfiguracion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bProd = True Then
            __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
        End If
        If bTransDepartamento = True Then
            __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
        End If
        If bModificacionConductor = True Then
            __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
        End If
        If bDepuracion = True Then
            __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
        End If
        If bCorteEmpresas = True Then
            __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If bExportarId = True Then
            __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
        End If
        If bTransDepartamento = True Then
            'si se tiene acceso a las claves, si se puede implementar su pantalla
            Me.WriteUTF8ResourceString(__w, 11958, 443, True)
        End If
        If bConsultaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & StrDup(2, vbTab) & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bModificaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
        End If
        If bBajaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
        If bModificaEstacion = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
        End If
        Me.WriteUTF8ResourceString(__w, 12401, 2563, True)
        If bAbonoCargo = True Then
            Me.WriteUTF8ResourceString(__w, 14964, 739, True)
        End If
        If manualmente = True Then
            __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
        End If
        If bPagosFacturas = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        If bPagosCancelados = True Then
            __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bReportesEmpresa = True Then
            __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If bReportesTep = True Then
            __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
        End If
        If bListados = True Then
            __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
        End If
        If bFormatosTexto = True Then
            __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
        End If
        If bFacturas = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & StrDup(2, vbTab) & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If bFacturaRapida = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
        End If
        If bFacturaCredito = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
        End If
        If bFacturaDeposito = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
        End If
        If bFacturas = True Or bFacturaDeposito = True Or bFacturaCredito = True Or bFacturaRapida = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
        End If
        If bReimpresionfac = True Then
            __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
        End If
        If bPagosFacturas = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        If bFacturas = True Or bFacturaDeposito = True Or bFacturaCredito = True Or bFacturaRapida = True Or bFactAutomatica = True Or bReimpresionfac = True Or bPagosCancelados = True Or bPagosFacturas = True Or bResguardoFactura = True Then
            Me.WriteUTF8ResourceString(__w, 15703, 693, True)
        End If
        Me.WriteUTF8ResourceString(__w, 16396, 597, True)
        __w.Write(vbCrLf & StrDup(2, vbTab) & "<SCRIPT language=""JavaScript"" src=""/centro/js/Calendar.js""></SCRIPT>" & vbCrLf & StrDup(2, vbTab) & "<script>" & vbCrLf & StrDup(2, vbTab) & "function subm()" & vbCrLf & StrDup(2, vbTab) & "{" & vbCrLf & StrDup(3, vbTab) & vbCrLf & StrDup(2, vbTab) & "}" & vbCrLf & StrDup(2, vbTab) & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & StrDup(2, vbTab))
        __w.Write("<div id=""Div1"" style=""LEFT: 5px; POSITION: absolute; TOP: 40px""><img src=""/centro/design/radeccentro2.gif""></div>" & vbCrLf & vbCrLf)
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write("<br>" & vbCrLf & StrDup(2, vbTab) & "<br>" & vbCrLf & StrDup(2, vbTab))
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 303361828
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
        Return Me.AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
        Me.AsyncPageEndProcessRequest(ar)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

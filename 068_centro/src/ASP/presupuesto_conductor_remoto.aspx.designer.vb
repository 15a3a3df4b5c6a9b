Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class remoto_conductoresremoto_presupuesto_conductor_remoto_aspx
    Inherits centro.presupuesto_conductor_remoto
    Implements System.Web.IHttpAsyncHandler

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/remoto/conductoresremoto/presupuesto_conductor_remoto.aspx"
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(remoto_conductoresremoto_presupuesto_conductor_remoto_aspx))
            Dim dependencies(5) As String
            dependencies(0) = "~/remoto/conductoresremoto/presupuesto_conductor_remoto.aspx"
            dependencies(1) = "~/remoto/conductoresremoto/presupuesto_conductor_remoto.aspx.vb"
            dependencies(2) = "~/remoto/comunesremoto/menu_arriba.asp"
            dependencies(3) = "~/remoto/comunesremoto/arriba.asp"
            dependencies(4) = "~/remoto/comunesremoto/session_remoto.asp"
            dependencies(5) = "~/remoto/comunesremoto/session_remoto_depto.asp"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Server.ScriptTimeout = 30000000
        AspCompatMode = True
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTitulo() As Label
        Dim ctrl As New Label()
        Titulo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Titulo"
        ctrl.EnableViewState = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Presupuesto Disponible a Conductores"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCNumEmpresa() As TextBox
        Dim ctrl As New TextBox()
        CNumEmpresa = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumEmpresa"
        ctrl.Visible = False
        ctrl.Columns = 1
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCNumConductor() As TextBox
        Dim ctrl As New TextBox()
        CNumConductor = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumConductor"
        ctrl.Visible = False
        ctrl.Columns = 1
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCTipoSaldo() As TextBox
        Dim ctrl As New TextBox()
        CTipoSaldo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CTipoSaldo"
        ctrl.Columns = 1
        ctrl.Visible = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCNumDepto() As TextBox
        Dim ctrl As New TextBox()
        CNumDepto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumDepto"
        ctrl.Columns = 1
        ctrl.Visible = False
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLUsuario() As Label
        Dim ctrl As New Label()
        LUsuario = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LUsuario"
        ctrl.CssClass = "Labels"
        ctrl.EnableViewState = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("REMOTO"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLIdentificador() As Label
        Dim ctrl As New Label()
        LIdentificador = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LIdentificador"
        ctrl.Font.Bold = True
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLEstadoOper() As Label
        Dim ctrl As New Label()
        LEstadoOper = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LEstadoOper"
        ctrl.Font.Bold = True
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLNombre() As Label
        Dim ctrl As New Label()
        LNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LNombre"
        ctrl.Font.Bold = True
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLTipoSaldo() As Label
        Dim ctrl As New Label()
        LTipoSaldo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LTipoSaldo"
        ctrl.Font.Bold = True
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLSobreNombre() As Label
        Dim ctrl As New Label()
        LSobreNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LSobreNombre"
        ctrl.Font.Bold = True
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLPresupuesto() As Label
        Dim ctrl As New Label()
        LPresupuesto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LPresupuesto"
        ctrl.Font.Bold = True
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlNoAplica() As Label
        Dim ctrl As New Label()
        NoAplica = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "NoAplica"
        ctrl.Visible = False
        ctrl.Font.Bold = True
        ctrl.ForeColor = System.Drawing.Color.Red
        ctrl.EnableViewState = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("No Aplica"))
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLDepto() As Label
        Dim ctrl As New Label()
        LDepto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LDepto"
        ctrl.Font.Bold = True
        ctrl.EnableViewState = False
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLCreditoMax() As Label
        Dim ctrl As New Label()
        LCreditoMax = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LCreditoMax"
        ctrl.Font.Bold = True
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLDisponible1() As Label
        Dim ctrl As New Label()
        LDisponible1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LDisponible1"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLDisponible2() As Label
        Dim ctrl As New Label()
        LDisponible2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LDisponible2"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCPresupuestoManual() As TextBox
        Dim ctrl As New TextBox()
        CPresupuestoManual = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CPresupuestoManual"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
        ctrl.Columns = 8
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLUnidadDeSaldo() As TextBox
        Dim ctrl As New TextBox()
        LUnidadDeSaldo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LUnidadDeSaldo"
        ctrl.Columns = 1
        ctrl.ReadOnly = True
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCUnidadDeSaldo() As DropDownList
        Dim ctrl As New DropDownList()
        CUnidadDeSaldo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CUnidadDeSaldo"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVCreditoMax() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        VCreditoMax = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VCreditoMax"
        ctrl.ControlToValidate = "CPresupuestoManual"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRECreditoMax() As RangeValidator
        Dim ctrl As New RangeValidator()
        RECreditoMax = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "RECreditoMax"
        ctrl.ControlToValidate = "CPresupuestoManual"
        ctrl.ErrorMessage = "5600.99"
        ctrl.Type = ValidationDataType.Double
        ctrl.MaximumValue = "922337203685477.5807"
        ctrl.MinimumValue = "-922337203685477.5807"
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlChkImprimir() As CheckBox
        Dim ctrl As New CheckBox()
        ChkImprimir = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "ChkImprimir"
        ctrl.Text = "Imprimir Comprobante"
        ctrl.Checked = True
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnAceptar() As Button
        Dim ctrl As New Button()
        BtnAceptar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnAceptar"
        ctrl.Text = "Aceptar"
        ctrl.Width = New Unit(70.0, UnitType.Pixel)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnCancelar() As Button
        Dim ctrl As New Button()
        BtnCancelar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnCancelar"
        ctrl.Text = "Cancelar"
        ctrl.Width = New Unit(70.0, UnitType.Pixel)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlforma() As HtmlForm
        Dim ctrl As New HtmlForm()
        forma = ctrl
        ctrl.ID = "forma"
        ctrl.Name = "forma"
        CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        Dim titleLabel As Label = __BuildControlTitulo()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(titleLabel)
        parser.AddParsedSubObject(__BuildControlCNumEmpresa())
        parser.AddParsedSubObject(__BuildControlCNumConductor())
        parser.AddParsedSubObject(__BuildControlCTipoSaldo())
        parser.AddParsedSubObject(__BuildControlCNumDepto())
        parser.AddParsedSubObject(__BuildControlLUsuario())
        parser.AddParsedSubObject(__BuildControlLIdentificador())
        parser.AddParsedSubObject(__BuildControlLEstadoOper())
        parser.AddParsedSubObject(__BuildControlLNombre())
        parser.AddParsedSubObject(__BuildControlLTipoSaldo())
        parser.AddParsedSubObject(__BuildControlLSobreNombre())
        parser.AddParsedSubObject(__BuildControlLPresupuesto())
        parser.AddParsedSubObject(__BuildControlNoAplica())
        parser.AddParsedSubObject(__BuildControlLDepto())
        parser.AddParsedSubObject(__BuildControlLCreditoMax())
        parser.AddParsedSubObject(__BuildControlLDisponible1())
        parser.AddParsedSubObject(__BuildControlLDisponible2())
        parser.AddParsedSubObject(__BuildControlCPresupuestoManual())
        parser.AddParsedSubObject(__BuildControlLUnidadDeSaldo())
        parser.AddParsedSubObject(__BuildControlCUnidadDeSaldo())
        parser.AddParsedSubObject(__BuildControlVCreditoMax())
        parser.AddParsedSubObject(__BuildControlRECreditoMax())
        parser.AddParsedSubObject(__BuildControlChkImprimir())
        parser.AddParsedSubObject(__BuildControlBtnAceptar())
        parser.AddParsedSubObject(__BuildControlBtnCancelar())
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Renderforma))
        Return ctrl
    End Function

    Private Sub __Renderforma(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & vbTab & vbTab & vbTab)
        __w.Write("<input type=""hidden"" name=""CRFC"" value=""")
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CRFC")))
        __w.Write("""> <input type=""hidden"" name=""CCodAccesoRem"" value=""")
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CCodAccesoRem")))
        __w.Write(""">" & vbCrLf)
        If Session("Empresa_Remoto") <= 0 Then
            Me.WriteUTF8ResourceString(__w, 17640, 694, True)
            __w.Write(Session("Action"))
            __w.Write("&Bandera=1""" & vbCrLf & vbTab & vbTab & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & vbTab & vbTab & "location='/centro/comunes/salir.asp';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
        End If
        __w.Write("<input type=""hidden"" name=""CDepto"" value=""")
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CDepto")))
        __w.Write("""> <input type=""hidden"" name=""CCodAccesoRemDepto"" value=""")
        __w.Write(HttpUtility.HtmlAttributeEncode(Request("CCodAccesoRemDepto")))
        __w.Write(""">" & vbCrLf)
        If Session("Depto_Remoto") <= 0 Then
            __w.Write(vbCrLf & vbTab & "<script>" & vbCrLf & vbTab & "location='/centro/remoto/movil_depto.aspx';" & vbCrLf & vbTab & "/*" & vbCrLf & vbTab & "var usuario_contrasena = window.showModalDialog('/centro/remoto/comunesremoto/validar_remoto_depto.asp?ConexionAsp=")
            __w.Write("&NumEmpresa=")
            __w.Write(Session("Empresa_Remoto"))
            Me.WriteUTF8ResourceString(__w, 18334, 563, True)
            __w.Write(Session("Action"))
            __w.Write("&Bandera=2""" & vbCrLf & vbTab & vbTab & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & vbTab & vbTab & "alert(""Necesario Proporcionar los Datos"")" & vbCrLf & vbTab & vbTab & "location = '/centro/remoto/selvoto_remoto.aspx';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
        End If
        __w.Write(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab) & "&nbsp;&nbsp;&nbsp;" & vbCrLf & StrDup(6, vbTab))
        parameterContainer.Controls(1).RenderControl(__w)
        parameterContainer.Controls(2).RenderControl(__w)
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & StrDup(6, vbTab))
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos Generales</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab))
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" id=""Table1"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Identificador</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Estado Operacion</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Nombre</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Tipo Presupuesto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Nombre Corto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Presupuesto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Departamento</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Presupuesto Total Disponible</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(14).RenderControl(__w)
        Me.WriteUTF8ResourceString(__w, 18897, 298, True)
        parameterContainer.Controls(15).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td>" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""3"">&nbsp;</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
        parameterContainer.Controls(17).RenderControl(__w)
        parameterContainer.Controls(18).RenderControl(__w)
        parameterContainer.Controls(19).RenderControl(__w)
        parameterContainer.Controls(20).RenderControl(__w)
        parameterContainer.Controls(21).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td width=""50%""></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""3"">" & vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(22).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colspan=""2""></td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(23).RenderControl(__w)
        __w.Write("&nbsp;" & vbCrLf & StrDup(12, vbTab))
        parameterContainer.Controls(24).RenderControl(__w)
        __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As remoto_conductoresremoto_presupuesto_conductor_remoto_aspx)
        InitializeCulture()
        Dim form As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19195, 419, True))
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19614, 5308, True))
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab))
        parser.AddParsedSubObject(New LiteralControl("<br /><br /><br /><div id=""Div1"" style=""LEFT: 130px; POSITION: absolute; TOP: 50px""><img src=""/centro/design/radeccentro2.gif""></div>" & vbCrLf & vbCrLf))
        form = __BuildControlforma()
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & vbTab & "document.forma.CPresupuestoManual.focus();" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -777488940
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
        Return AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
        AsyncPageEndProcessRequest(ar)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

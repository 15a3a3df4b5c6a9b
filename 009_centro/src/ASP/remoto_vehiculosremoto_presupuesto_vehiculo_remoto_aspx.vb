Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
    ''' <summary>
    ''' Serves the remote vehicle budget page by building its whole control tree in code and
    ''' rendering it around one server form. The first instance reads a shared string resource and a
    ''' list of eleven dependency paths into static fields; every instance then uses them in
    ''' FrameworkInitialize to set the resource pointer, build the tree and attach the dependencies.
    ''' Each per-control builder creates a control, stores it in the base-class field of the same
    ''' name and returns it, and __BuildControlforma adds twenty-five of them to the form in a fixed
    ''' order. __Renderforma writes HTML around those children by their position in the form's
    ''' Controls collection, so that order and the indices used there must stay in step. Requests go
    ''' through the inherited page pipeline, either directly through ProcessRequest or through the
    ''' async begin/end pair.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class remoto_vehiculosremoto_presupuesto_vehiculo_remoto_aspx
        Inherits centro.presupuesto_vehiculo_remoto
        Implements IHttpAsyncHandler

        ''' <summary>
        ''' Shared by all instances of the type, so the resource read and dependency setup in the
        ''' constructor run once rather than on every request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Handle to the type's string resource, read once in the constructor. FrameworkInitialize
        ''' passes it to SetStringResourcePointer, and every offset/length pair given to
        ''' WriteUTF8ResourceString or CreateResourceBasedLiteralControl reads from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the eleven dependency paths. It is built once and added to each page
        ''' instance in FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()> _
        Public Sub New()
            ' Set on every construction because it is an instance property, unlike the shared
            ' fields filled in the block below.
            Me.AppRelativeVirtualPath = "~/remoto/vehiculosremoto/presupuesto_vehiculo_remoto.aspx"
            ' Only the first construction takes this branch; later instances reuse
            ' __stringResource and __fileDependencies as they are.
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(remoto_vehiculosremoto_presupuesto_vehiculo_remoto_aspx))
                ' An upper bound of 10 gives eleven slots, indices 0 through 10, and all eleven
                ' are filled below.
                Dim dependencies(10) As String
                dependencies(0) = "~/remoto/comunesremoto/session_remoto_depto.asp"
                dependencies(1) = "~/remoto/comunesremoto/arriba.asp"
                dependencies(2) = "~/remoto/vehiculosremoto/presupuesto_vehiculo_remoto.aspx"
                dependencies(3) = "~/remoto/selvoto_remoto.aspx.vb"
                dependencies(4) = "~/remoto/selvoto_remoto.aspx"
                dependencies(5) = "~/remoto/comunesremoto/session_remoto.asp"
                dependencies(6) = "~/comunes/sql.aspx.vb"
                dependencies(7) = "~/comunes/sql.aspx"
                dependencies(8) = "~/remoto/comunesremoto/menu_arriba.asp"
                dependencies(9) = "~/remoto/vehiculosremoto/presupuesto_vehiculo_remoto.aspx.vb"
                dependencies(10) = "~/remoto/comunesremoto/cuadro_mensaje.asp"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is raised only after both shared fields have been assigned, so the skip
                ' path never runs with them still unset on this thread.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so 30000000 allows about 347 days (30000000 / 86400 ≈
            ' 347.2) before the request is cut off.
            Me.Server.ScriptTimeout = 30000000
            ' ASP compatibility mode runs the request on a single-threaded apartment thread.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' Returning False stops methods named Page_* from being wired automatically. The base
        ''' class's Page_Load still runs because it is bound with Handles MyBase.Load.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each builder below follows the same steps: it creates the control, assigns it to the
        ''' field before skinning, sets ID and properties, and returns it for __BuildControlforma to
        ''' add. This one gives the heading label fixed text as a parsed literal child.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As New Label()
            Titulo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Presupuesto Disponible a Vehiculos"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim ctrl As New TextBox()
            CNumEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumEmpresa"
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        ''' <summary>
        ''' This hidden box gets the vehicle number in Page_Load. An invisible TextBox renders no
        ''' input, so its Text can reach the postback branch only through view state.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlCNumVehiculo() As TextBox
            Dim ctrl As New TextBox()
            CNumVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumVehiculo"
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        ''' <summary>
        ''' This box holds the raw Tipo value from the query. On postback that value is forwarded as
        ''' TSaldo.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlCTipoSaldo() As TextBox
            Dim ctrl As New TextBox()
            CTipoSaldo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipoSaldo"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCNumDepto() As TextBox
            Dim ctrl As New TextBox()
            CNumDepto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumDepto"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        ''' <summary>
        ''' The CssClass of this label differs from the bold styling of the data labels. Page_Load
        ''' fills it with the session name and the encoded department.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As New Label()
            LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLIdentificador() As Label
            Dim ctrl As New Label()
            LIdentificador = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LIdentificador"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLEstadoOper() As Label
            Dim ctrl As New Label()
            LEstadoOper = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LEstadoOper"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLDescripcion() As Label
            Dim ctrl As New Label()
            LDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDescripcion"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLTipoSaldo() As Label
            Dim ctrl As New Label()
            LTipoSaldo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LTipoSaldo"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLPlacas() As Label
            Dim ctrl As New Label()
            LPlacas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LPlacas"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLPresupuesto() As Label
            Dim ctrl As New Label()
            LPresupuesto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LPresupuesto"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlNoAplica() As Label
            Dim ctrl As New Label()
            NoAplica = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "NoAplica"
            ctrl.Visible = False
            ctrl.Font.Bold = True
            ctrl.ForeColor = System.Drawing.Color.Red
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("No Aplica"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLDepto() As Label
            Dim ctrl As New Label()
            LDepto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDepto"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Page_Load shows the credit maximum here with two decimals. On postback the same Text is
        ''' the upper limit and fallback for the typed amount.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlLCreditoMax() As Label
            Dim ctrl As New Label()
            LCreditoMax = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LCreditoMax"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLDisponible1() As Label
            Dim ctrl As New Label()
            LDisponible1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDisponible1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLDisponible2() As Label
            Dim ctrl As New Label()
            LDisponible2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDisponible2"
            Return ctrl
        End Function

        ''' <summary>
        ''' This is the amount the user may type. The inline style right-aligns the figures, and a
        ''' script written after the form gives the box focus when the page loads.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlCPresupuestoManual() As TextBox
            Dim ctrl As New TextBox()
            CPresupuestoManual = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CPresupuestoManual"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            ctrl.Columns = 8
            Return ctrl
        End Function

        ''' <summary>
        ''' This TextBox is read-only, so the user cannot edit it. Page_Load fills it from the
        ''' UnidadDeSaldo column.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlLUnidadDeSaldo() As TextBox
            Dim ctrl As New TextBox()
            LUnidadDeSaldo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUnidadDeSaldo"
            ctrl.Columns = 1
            ctrl.ReadOnly = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCUnidadDeSaldo() As DropDownList
            Dim ctrl As New DropDownList()
            CUnidadDeSaldo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CUnidadDeSaldo"
            Return ctrl
        End Function

        ''' <summary>
        ''' Blocks submission while CPresupuestoManual is empty and shows a single asterisk next to
        ''' the box.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlVCreditoMax() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VCreditoMax = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VCreditoMax"
            ctrl.ControlToValidate = "CPresupuestoManual"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        ''' <summary>
        ''' Type Double with bounds of ±922337203685477.5807, the range of the SQL money type, so
        ''' almost any number passes. A value that cannot be read as a Double fails the check, while
        ''' empty input is left to VCreditoMax.
        ''' </summary>
        <DebuggerNonUserCode()> _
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

        ''' <summary>
        ''' Starts checked. A checked HTML checkbox posts "on" under its name, so CBandera in the
        ''' redirect is "on" when ticked and empty when not.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlChkImprimir() As CheckBox
            Dim ctrl As New CheckBox()
            ChkImprimir = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ChkImprimir"
            ctrl.Text = "Imprimir Comprobante"
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' No click handler is attached here. The postback it causes is handled by the IsPostBack
        ''' branch of Page_Load.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlBtnAceptar() As Button
            Dim ctrl As New Button()
            BtnAceptar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnAceptar"
            ctrl.Text = "Aceptar"
            ctrl.Width = New Unit(70.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlBtnCancelar() As Button
            Dim ctrl As New Button()
            BtnCancelar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCancelar"
            ctrl.Text = "Cancelar"
            ctrl.Width = New Unit(70.0, UnitType.Pixel)
            Return ctrl
        End Function

        ''' <summary>
        ''' The browser's submit event calls subm(), which the page header defines with an empty
        ''' body.
        ''' </summary>
        <DebuggerNonUserCode()> _
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As New HtmlForm()
            forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            ' Children are added in the order 0 Titulo through 24 BtnCancelar. __Renderforma
            ' addresses them by these indices, so inserting, removing or reordering one shifts
            ' every later slot in the rendered layout.
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(__BuildControlTitulo())
            parser.AddParsedSubObject(__BuildControlCNumEmpresa())
            parser.AddParsedSubObject(__BuildControlCNumVehiculo())
            parser.AddParsedSubObject(__BuildControlCTipoSaldo())
            parser.AddParsedSubObject(__BuildControlCNumDepto())
            parser.AddParsedSubObject(__BuildControlLUsuario())
            parser.AddParsedSubObject(__BuildControlLIdentificador())
            parser.AddParsedSubObject(__BuildControlLEstadoOper())
            parser.AddParsedSubObject(__BuildControlLDescripcion())
            parser.AddParsedSubObject(__BuildControlLTipoSaldo())
            parser.AddParsedSubObject(__BuildControlLPlacas())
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
            ' Replaces the default child rendering, so the form's children appear only where
            ' __Renderforma writes them.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Renderforma))
            Return ctrl
        End Function

        ''' <summary>
        ''' Writes the form body in three stages: hidden fields that echo request values, session
        ''' guards that may emit client script, and nested layout tables with each child rendered at
        ''' a fixed index.
        ''' </summary>
        Private Sub __Renderforma(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & StrDup(3, vbTab))
            __w.Write("<input type=""hidden"" name=""CRFC"" value=""")
            ' Request searches query string, form, cookies and server variables. HtmlEncode turns
            ' a double quote into &quot;, so the value cannot end the attribute early.
            __w.Write(HttpUtility.HtmlEncode(Request("CRFC")))
            __w.Write("""> <input type=""hidden"" name=""CCodAccesoRem"" value=""")
            __w.Write(HttpUtility.HtmlEncode(Request("CCodAccesoRem")))
            __w.Write(""">" & vbCrLf)
            ' Session values are compared as numbers. A missing entry is Nothing, which the
            ' late-bound comparison treats as 0, so an absent Empresa_Remoto also takes this
            ' branch.
            If Session("Empresa_Remoto") <= 0 Then
                ' Writes the resource span at offset 24981 of length 694, then the session's
                ' Action value and the script text that follows it.
                Me.WriteUTF8ResourceString(__w, 24981, 694, True)
                __w.Write(Session("Action"))
                __w.Write("&Bandera=1""" & vbCrLf & StrDup(2, vbTab) & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & StrDup(2, vbTab) & "location='/centro/comunes/salir.asp';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
            End If
            __w.Write("<input type=""hidden"" name=""CDepto"" value=""")
            __w.Write(HttpUtility.HtmlEncode(Request("CDepto")))
            __w.Write("""> <input type=""hidden"" name=""CCodAccesoRemDepto"" value=""")
            __w.Write(HttpUtility.HtmlEncode(Request("CCodAccesoRemDepto")))
            __w.Write(""">" & vbCrLf)
            If Session("Depto_Remoto") <= 0 Then
                __w.Write(vbCrLf & vbTab & "<script>" & vbCrLf & vbTab & "location='/centro/remoto/movil_depto.aspx';" & vbCrLf & vbTab & "/*" & vbCrLf & vbTab & "var usuario_contrasena = window.showModalDialog('/centro/remoto/comunesremoto/validar_remoto_depto.asp?ConexionAsp=")
                __w.Write("&NumEmpresa=")
                __w.Write(Session("Empresa_Remoto"))
                Me.WriteUTF8ResourceString(__w, 25675, 563, True)
                __w.Write(Session("Action"))
                __w.Write("&Bandera=2""" & vbCrLf & StrDup(2, vbTab) & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & StrDup(2, vbTab) & "alert(""Necesario Proporcionar los Datos"")" & vbCrLf & StrDup(2, vbTab) & "location = '/centro/remoto/selvoto_remoto.aspx';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
            End If
            ' From here on the output has the same structure for every request: nested tables with
            ' each child placed in a fixed cell.
            __w.Write(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">")
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab) & "&nbsp;&nbsp;&nbsp;" & vbCrLf & StrDup(6, vbTab))
            ' Controls 1 to 4 are the hidden TextBoxes. With Visible False they write nothing,
            ' leaving only the surrounding whitespace.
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
            __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Tipo Presupuesto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Placas</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Presupuesto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            ' LPresupuesto and the NoAplica label at index 12 share one table cell.
            parameterContainer.Controls(11).RenderControl(__w)
            __w.Write(vbCrLf & StrDup(12, vbTab))
            parameterContainer.Controls(12).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Departamento</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            parameterContainer.Controls(13).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Presupuesto Total Disponible</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            ' Index 14 is LCreditoMax, shown under "Presupuesto Total Disponible". Then comes the
            ' resource span at offset 26238 of length 298, then LDisponible1 at index 15.
            parameterContainer.Controls(14).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 26238, 298, True)
            parameterContainer.Controls(15).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td>" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""3"">&nbsp;</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            parameterContainer.Controls(16).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>")
            ' Indices 17 to 21 place the amount box, its unit fields and both validators in one
            ' cell, so validator messages appear beside the box.
            parameterContainer.Controls(17).RenderControl(__w)
            parameterContainer.Controls(18).RenderControl(__w)
            parameterContainer.Controls(19).RenderControl(__w)
            parameterContainer.Controls(20).RenderControl(__w)
            parameterContainer.Controls(21).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(11, vbTab) & "<td width=""50%""></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""3"">&nbsp;" & vbCrLf & StrDup(12, vbTab))
            ' Index 22 is the print checkbox, and the two buttons follow at 23 and 24.
            parameterContainer.Controls(22).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colspan=""2""></td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab))
            parameterContainer.Controls(23).RenderControl(__w)
            __w.Write("&nbsp;" & vbCrLf & StrDup(12, vbTab))
            parameterContainer.Controls(24).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab))
        End Sub

        <DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As remoto_vehiculosremoto_presupuesto_vehiculo_remoto_aspx)
            ' Culture is set up before any control is added.
            Me.InitializeCulture()
            Dim parser As IParserAccessor = __ctrl
            ' Two resource spans, at offsets 26536 and 26955, make up the start of the document.
            ' They come before the literal that closes the HEAD element.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26536, 419, True))
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26955, 5308, True))
            ' Defines subm(), the form's submit hook, with an empty body.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(2, vbTab) & "<script>" & vbCrLf & StrDup(2, vbTab) & "function subm()" & vbCrLf & StrDup(2, vbTab) & "{" & vbCrLf & vbCrLf & StrDup(2, vbTab) & "}" & vbCrLf & StrDup(2, vbTab) & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & StrDup(2, vbTab)))
            parser.AddParsedSubObject(New LiteralControl("<br /><br /><br /><div id=""Div1"" style=""LEFT: 130px; POSITION: absolute; TOP: 50px""><img src=""/centro/design/radeccentro2.gif""></div>" & vbCrLf & vbCrLf))
            parser.AddParsedSubObject(__BuildControlforma())
            ' Placed after the form so the CPresupuestoManual element already exists when the
            ' focus call runs.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(2, vbTab) & "<script>" & vbCrLf & StrDup(3, vbTab) & "document.forma.CPresupuestoManual.focus();" & vbCrLf & StrDup(2, vbTab) & "</script>" & vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs first. The resource pointer must then be set before
            ' __BuildControlTree, because the resource-based literals read their text from it by
            ' offset.
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Marks the request collections for validation. The check happens when they are first
            ' read, so Page_Load's reads of Request.Form raise an error if posted values look like
            ' markup.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 743080424
        End Function

        <DebuggerNonUserCode()> _
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' Delegates to the page's async pipeline, so the page also runs when invoked as an
            ' asynchronous handler.
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <DebuggerNonUserCode()> _
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            ' Completes the request started by BeginProcessRequest.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' Synchronous entry point; it runs the base page lifecycle unchanged.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

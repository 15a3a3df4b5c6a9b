Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
    ''' <summary>
    ''' This is the page class for modifica_conductor_remoto.aspx. Nothing in it reads or saves
    ''' driver data. It creates every control, assigns each one to the field of the same name
    ''' inherited from centro.modifica_conductor_remoto, and draws them through __Renderforma.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class remoto_conductoresremoto_modifica_conductor_remoto_aspx
        Inherits centro.modifica_conductor_remoto
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Set once by the constructor and then only read. The field is Shared, so one value serves
        ''' every instance of the page in the application domain and outlives any single request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's embedded string resource. FrameworkInitialize installs it with
        ''' SetStringResourcePointer on each request. Every WriteUTF8ResourceString call in
        ''' __Renderforma and every CreateResourceBasedLiteralControl call in __BuildControlTree
        ''' then reads its offset-and-length slice from this one object.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Holds the wrapped list of eleven files built in the constructor. FrameworkInitialize
        ''' passes it to AddWrappedFileDependencies on every request, so the array is converted once
        ''' and reused.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' A new page instance is created for each request, so this constructor runs on every
        ''' request. Only the block guarded by __initialized runs just once per application domain.
        ''' DebuggerNonUserCode makes the debugger step over this and every other member marked with
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' The page's own virtual path is set first, before anything else. Path-relative work
            ' done later by the page, such as resolving URLs, uses ~/remoto/conductoresremoto/ as
            ' its base.
            Me.AppRelativeVirtualPath = "~/remoto/conductoresremoto/modifica_conductor_remoto.aspx"
            ' The shared fields are filled by the first instance only. Every later request in the
            ' same application domain reuses them without rereading the resource or rebuilding the
            ' dependency list.
            If Not __initialized Then
                ' ReadStringResource loads the resource stored with this type. All offsets used
                ' later, from 0 in __Renderforma up to 9490+664 in __BuildControlTree, are
                ' positions inside this one resource.
                __stringResource = ReadStringResource(GetType(remoto_conductoresremoto_modifica_conductor_remoto_aspx))
                ' In Visual Basic the number in parentheses is the last index, so (10) gives 11
                ' slots, 0 through 10. Adding a dependency means raising this bound too, or the
                ' extra assignment fails with an index error.
                Dim dependencies(10) As String
                ' Entries 3 and 7 are the page itself and its code file, so editing either one
                ' also invalidates the page. The remaining nine are the .asp and .htm files the
                ' page markup draws on.
                dependencies(0) = "~/remoto/comunesremoto/arriba.asp"
                dependencies(1) = "~/remoto/comunesremoto/session_remoto_depto.asp"
                dependencies(2) = "~/comunes/productos.htm"
                dependencies(3) = "~/remoto/conductoresremoto/modifica_conductor_remoto.aspx"
                dependencies(4) = "~/comunes/mes2.htm"
                dependencies(5) = "~/comunes/opcionesConVeh.htm"
                dependencies(6) = "~/comunes/semana2.htm"
                dependencies(7) = "~/remoto/conductoresremoto/modifica_conductor_remoto.aspx.vb"
                dependencies(8) = "~/comunes/horas1.htm"
                dependencies(9) = "~/remoto/comunesremoto/session_remoto.asp"
                dependencies(10) = "~/remoto/comunesremoto/menu_arriba.asp"
                ' GetWrappedFileDependencies turns the plain string array into the object form
                ' that AddWrappedFileDependencies takes. Doing it here means the conversion
                ' happens once rather than on every request.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                ' The flag is set last, after both shared fields have been assigned. From then on,
                ' new instances skip the whole block.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds. 30,000,000 s is about 347 days (30,000,000 /
            ' 86,400 ≈ 347.2).
            Server.ScriptTimeout = 30000000
            ' AspCompatMode asks for a single-threaded apartment thread.
            ' BeginProcessRequest and EndProcessRequest below go through the AsyncPage entry
            ' points, which do not give one.
            AspCompatMode = True
        End Sub

        ''' <summary>
        ''' With automatic events off, handlers such as Page_Load are not bound by their names. The
        ''' base class must attach them itself, for example with Handles clauses. Otherwise they
        ''' never run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each __BuildControl function follows the same pattern. It creates one control, stores it
        ''' in the inherited field so the base class code can reach it, sets its properties and
        ''' returns it for the form to add.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            ' A Web Label renders as a span whose id comes from ID. Titulo is drawn alone in the
            ' heading cell at index 0 of the form.
            Dim ctrl As New Label()
            ' Titulo is the inherited field. Assigning it here is the only link between this
            ' control and the code in the base class.
            Titulo = ctrl
            ' The skin is applied before the explicit settings below, so those settings override
            ' whatever the skin sets.
            ctrl.ApplyStyleSheetSkin(Me)
            ' ID is the name that validators' ControlToValidate and client script use to find a
            ' control. For Titulo it also becomes the id of the rendered span.
            ctrl.ID = "Titulo"
            ' Turning view state off keeps this label out of the page's view state field. Only
            ' what code sets during the current request is rendered, besides the built-in text.
            ctrl.EnableViewState = False
            ' Label handles a LiteralControl passed through AddParsedSubObject by copying its text
            ' into Text instead of adding a child control. Titulo therefore ends up with no
            ' children.
            Dim parser As IParserAccessor = ctrl
            ' The literal becomes the label's initial text. With view state off, text set by
            ' server code is not kept across postbacks, and the label falls back to this value on
            ' the next request.
            parser.AddParsedSubObject(New LiteralControl("Modificar Conductores"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the first of five hidden inputs, drawn at indexes 1 to 5 of the form. Nothing
        ''' here gives it a value, so on the first render it carries an empty value. On a postback
        ''' it holds whatever value the field had when the form was submitted.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVarHorasAutorizadas() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            VarHorasAutorizadas = ctrl
            ctrl.ID = "VarHorasAutorizadas"
            ' HtmlInputHidden fields are posted, so a value changed in the browser reaches the
            ' server under the name set below.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "VarHorasAutorizadas"
            Return ctrl
        End Function

        ''' <summary>
        ''' This hidden input follows the same pattern as VarHorasAutorizadas and differs only in ID
        ''' and name. It sits at index 2, next to the weekly field at index 3.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVarDiasAutorizadosMensual() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            VarDiasAutorizadosMensual = ctrl
            ctrl.ID = "VarDiasAutorizadosMensual"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "VarDiasAutorizadosMensual"
            Return ctrl
        End Function

        ''' <summary>
        ''' This is the weekly counterpart of VarDiasAutorizadosMensual, at index 3. __Renderforma
        ''' writes a non-breaking space directly after it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVarDiasAutorizadosSemanal() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            VarDiasAutorizadosSemanal = ctrl
            ctrl.ID = "VarDiasAutorizadosSemanal"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "VarDiasAutorizadosSemanal"
            Return ctrl
        End Function

        ''' <summary>
        ''' This sits at index 4 and, like the other Var fields, starts empty. Its value comes only
        ''' from what the form posts.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVarDiasFacturacionMensual() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            VarDiasFacturacionMensual = ctrl
            ctrl.ID = "VarDiasFacturacionMensual"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "VarDiasFacturacionMensual"
            Return ctrl
        End Function

        ''' <summary>
        ''' This sits at index 5, the last of the Var hidden inputs. Indexes 6 onward are the
        ''' invisible text boxes and CCargaMaxPeriodo2.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVarDiasFacturacionSemanal() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            VarDiasFacturacionSemanal = ctrl
            ctrl.ID = "VarDiasFacturacionSemanal"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "VarDiasFacturacionSemanal"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the invisible box at index 6. Columns only sets the size attribute, which never
        ''' reaches the page while Visible is False. Any value code puts in Text must therefore be
        ''' set again in each request that reads it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim ctrl As New TextBox()
            CNumEmpresa = ctrl
            ' ApplyStyleSheetSkin applies the matching skin from the page's StyleSheetTheme, if
            ' one is configured, and does nothing otherwise. The HTML controls in this page, such
            ' as the hidden and checkbox inputs, never call it, so no skin reaches them.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumEmpresa"
            ctrl.Columns = 1
            ' A control with Visible = False renders nothing, so the browser never posts it. With
            ' view state also off, its Text lasts only for the current request. CNumConductor,
            ' CNumDepto and DiasAutorizados behave the same way.
            ctrl.Visible = False
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' This box sits at index 7 with the same settings as CNumEmpresa: invisible, one column
        ''' and no view state. Its Text is empty at the start of every request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumConductor() As TextBox
            Dim ctrl As New TextBox()
            CNumConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumConductor"
            ctrl.Columns = 1
            ctrl.Visible = False
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCProducto() As TextBox
            Dim ctrl As New TextBox()
            CProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CProducto"
            ctrl.Columns = 1
            ' This box is hidden like CNumEmpresa, but view state stays on. Text set on one
            ' request is therefore still there on the next postback, even though it is never
            ' posted.
            ctrl.Visible = False
            Return ctrl
        End Function

        ''' <summary>
        ''' This box sits at index 9. Its properties are set in a different order from CNumEmpresa,
        ''' but the end state is the same: invisible, one column and no view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumDepto() As TextBox
            Dim ctrl As New TextBox()
            CNumDepto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumDepto"
            ctrl.Visible = False
            ctrl.Columns = 1
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' This control sits at index 10. It is a hidden input, not an invisible TextBox, so unlike
        ''' the invisible boxes around it its value is actually written into the page and posted
        ''' back. Values that must make the round trip through the browser belong here rather than
        ''' in those boxes.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCCargaMaxPeriodo2() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            CCargaMaxPeriodo2 = ctrl
            ctrl.ID = "CCargaMaxPeriodo2"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "CCargaMaxPeriodo2"
            Return ctrl
        End Function

        ''' <summary>
        ''' This box sits at index 11, the last control written before the Datos Generales table.
        ''' Its view state stays on, so its Text reaches the next postback only through the page's
        ''' view state field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCCreditoMaxAnt() As TextBox
            Dim ctrl As New TextBox()
            CCreditoMaxAnt = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CCreditoMaxAnt"
            ' CCreditoMaxAnt behaves like CProducto. It is invisible and never posted, and its
            ' Text survives postbacks only through view state.
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        ''' <summary>
        ''' LUsuario is drawn at index 12, in the header cell beside "Usuario:". CssClass Labels
        ''' becomes the class attribute of its span. The same class is used by RECargaMaxPeriodo.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As New Label()
            LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            ctrl.EnableViewState = False
            Dim parser As IParserAccessor = ctrl
            ' LUsuario follows the same default-text rule as Titulo.
            parser.AddParsedSubObject(New LiteralControl("REMOTO"))
            Return ctrl
        End Function

        ''' <summary>
        ''' CIdentificador is drawn at index 13 in the Identificador cell. Columns 30 sets its
        ''' visible width, and MaxLength 16 becomes the maxlength attribute written into the markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCIdentificador() As TextBox
            Dim ctrl As New TextBox()
            CIdentificador = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CIdentificador"
            ctrl.Columns = 30
            ctrl.MaxLength = 16
            ' A read-only TextBox ignores the posted value. With view state also off, nothing
            ' restores it, so after a postback Text holds only what server code sets during that
            ' request.
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CEstadoOper is drawn at index 14 in the Estado Operación cell. Nothing here adds items,
        ''' so until a data source is bound the list renders with no options and posts no selection.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCEstadoOper() As DropDownList
            Dim ctrl As New DropDownList()
            CEstadoOper = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CEstadoOper"
            ' View state stays on for this list, so items bound from a data source survive
            ' postbacks without being bound again. DataValueField and DataTextField name the
            ' columns read when binding happens.
            ctrl.DataValueField = "EstadoOper"
            ctrl.DataTextField = "Descripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' CNombre is drawn at index 15, with VNombre and RENombre right after it. With view state
        ''' off, the Text held before post data is loaded is the empty default. Any non-empty posted
        ''' name therefore counts as a change when the posted value is compared with the previous
        ''' one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNombre() As TextBox
            Dim ctrl As New TextBox()
            CNombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNombre"
            ctrl.Columns = 30
            ' MaxLength only renders a maxlength attribute for the browser. Text longer than 30
            ' characters is still accepted on the server if it arrives.
            ctrl.MaxLength = 30
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' The check trims the input and compares it with InitialValue, which is empty by default.
        ''' A name made only of spaces is trimmed to empty and rejected as well. With no Text of its
        ''' own, the validator shows its ErrorMessage "*" inline.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVNombre() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VNombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VNombre"
            ' An empty name passes RENombre, because every validator except RequiredFieldValidator
            ' skips empty input. This validator is what rejects a blank name.
            ctrl.ControlToValidate = "CNombre"
            ctrl.ErrorMessage = "*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Worked examples: "Juan Pérez" passes, since each letter is in the class and the space
        ''' matches \s. "O'Brien" fails on the apostrophe, and "Müller" fails because ü is not in
        ''' the class. When client script is enabled, the browser runs the same pattern before
        ''' submitting, and the server checks again on postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRENombre() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            RENombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RENombre"
            ctrl.ControlToValidate = "CNombre"
            ctrl.ErrorMessage = "Error"
            ' A RegularExpressionValidator requires the whole input to match, not just part of it.
            ' The character class accepts letters, the accented vowels, ñ and Ñ, digits,
            ' underscore, dot, hyphen, '#' and '['. The leading '[' sits inside the class.
            ' Whitespace is also accepted.
            ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CSobreNombre is drawn at index 18, with its validators at 19 and 20. Unlike CNombre it
        ''' keeps view state, so its previous Text is available to compare with the newly posted
        ''' one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCSobreNombre() As TextBox
            Dim ctrl As New TextBox()
            CSobreNombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CSobreNombre"
            ctrl.Columns = 13
            ' The box shows 13 columns but allows 15 characters, so the last two scroll inside the
            ' field.
            ctrl.MaxLength = 15
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVSobreNombre() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VSobreNombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VSobreNombre"
            ' The same split applies to the short name. This validator rejects blanks, and
            ' RESobreNombre checks the characters only when there is text.
            ctrl.ControlToValidate = "CSobreNombre"
            ctrl.ErrorMessage = "*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRESobreNombre() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            RESobreNombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RESobreNombre"
            ctrl.ControlToValidate = "CSobreNombre"
            ctrl.ErrorMessage = "Error"
            ' This uses the same pattern as RENombre, with the same whole-input match, applied to
            ' the short name.
            ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' DropDepto is drawn at index 21 in the Departamento cell. Its selected value comes from
        ''' the NumDepto column of the bound source, and Descripcion supplies the visible text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlDropDepto() As DropDownList
            Dim ctrl As New DropDownList()
            DropDepto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DropDepto"
            ' For DropDepto the posted selection is matched against NumDepto values. An item
            ' missing after a postback cannot be selected.
            ctrl.DataValueField = "NumDepto"
            ctrl.DataTextField = "Descripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' CSecDespCond is drawn at index 22, after the resource slice that follows DropDepto. If
        ''' the bound data source lacks a SecDespacho or Descripcion column, DataBind throws instead
        ''' of leaving the list empty.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCSecDespCond() As DropDownList
            Dim ctrl As New DropDownList()
            CSecDespCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CSecDespCond"
            ctrl.DataValueField = "SecDespacho"
            ctrl.DataTextField = "Descripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' CTipoSaldo is drawn at index 23, in the Tipo Presupuesto row of the TPresupuestos table.
        ''' That row is the only one of the table without class Oculto.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCTipoSaldo() As DropDownList
            Dim ctrl As New DropDownList()
            CTipoSaldo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipoSaldo"
            ctrl.DataValueField = "TipoSaldo"
            ctrl.DataTextField = "Descripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' CTipoPeriodo is drawn at index 24 and opens the first Oculto row, Presupuesto.
        ''' CTipoSaldo, CTipoPeriodo and CUnidadDeSaldo all show the Descripcion column as their
        ''' text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCTipoPeriodo() As DropDownList
            Dim ctrl As New DropDownList()
            CTipoPeriodo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipoPeriodo"
            ctrl.DataValueField = "TipoPeriodo"
            ctrl.DataTextField = "Descripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' CCargaMaxPeriodo is drawn at index 25. Columns 8 shows eight characters, while MaxLength
        ''' 10 lets ten be typed. The style attribute right-aligns the figures. VCargaMaxPeriodo and
        ''' RECargaMaxPeriodo check it and are drawn in the cell after CUnidadDeSaldo.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCCargaMaxPeriodo() As TextBox
            Dim ctrl As New TextBox()
            CCargaMaxPeriodo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CCargaMaxPeriodo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            ctrl.Columns = 8
            ctrl.MaxLength = 10
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CUnidadDeSaldo is drawn at index 26, between CCargaMaxPeriodo and that box's two
        ''' validators. Their messages therefore appear after the unit list, in a cell of their own.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCUnidadDeSaldo() As DropDownList
            Dim ctrl As New DropDownList()
            CUnidadDeSaldo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CUnidadDeSaldo"
            ctrl.DataValueField = "UnidadDeSaldo"
            ctrl.DataTextField = "Descripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' This is index 27. It fails when the trimmed amount is empty, so a value of only spaces
        ''' is also reported with "*".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVCargaMaxPeriodo() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VCargaMaxPeriodo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VCargaMaxPeriodo"
            ' RECargaMaxPeriodo skips empty input, so this validator is what makes the amount
            ' required.
            ctrl.ControlToValidate = "CCargaMaxPeriodo"
            ctrl.ErrorMessage = "*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Worked examples under a culture with a dot as decimal separator: "1500.75" passes, and
        ''' "-200" passes because the minimum is negative. "1,500" fails, because the Double type
        ''' accepts no group separator, and "abc" fails as not a number. Each failure shows the same
        ''' fixed message.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRECargaMaxPeriodo() As RangeValidator
            Dim ctrl As New RangeValidator()
            RECargaMaxPeriodo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RECargaMaxPeriodo"
            ' Labels is written as the class of this validator's span. RECargaMax, its counterpart
            ' for CCargaMax, sets no class.
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CCargaMaxPeriodo"
            ' ErrorMessage is shown exactly as written when the value is out of range or not a
            ' number.
            ctrl.ErrorMessage = "5600.99"
            ' The check compares as Double, which holds about 15 to 16 significant digits, so the
            ' last decimals of these 19-digit bounds are not exact. MaxLength 10 keeps typed
            ' values far inside the range: the largest 10-character entry is 9999999999, the
            ' smallest -999999999.
            ctrl.MinimumValue = "-922337203685477.5807"
            ctrl.MaximumValue = "922337203685477.5807"
            ' Double input is parsed with the current culture's decimal separator. A value written
            ' with the other separator fails the check.
            ctrl.Type = ValidationDataType.Double
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CPresupuestoManual is drawn at index 29, in the Presupuesto Extra row beside
        ''' TUnidadDeSaldo2 at index 30. Columns 8 and MaxLength 10 match CCargaMaxPeriodo.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCPresupuestoManual() As TextBox
            Dim ctrl As New TextBox()
            CPresupuestoManual = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CPresupuestoManual"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            ctrl.Columns = 8
            ctrl.MaxLength = 10
            ' CPresupuestoManual follows the same read-only rule as CIdentificador. The displayed
            ' figure is not read back from the post and must be set again on every request.
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' TUnidadDeSaldo2 is drawn at index 30, a one-column box placed right after the figure it
        ''' accompanies in the Presupuesto Extra row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTUnidadDeSaldo2() As TextBox
            Dim ctrl As New TextBox()
            TUnidadDeSaldo2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "TUnidadDeSaldo2"
            ctrl.Columns = 1
            ' TUnidadDeSaldo2, like the other TUnidadDeSaldo boxes, is read-only with view state
            ' off. Its Text is empty on a postback unless server code sets it in that request.
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CVentasUltimoPeriodo is drawn at index 31 in the Ventas Ult. Periodo row. It is
        ''' right-aligned and sized like the other figures.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCVentasUltimoPeriodo() As TextBox
            Dim ctrl As New TextBox()
            CVentasUltimoPeriodo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CVentasUltimoPeriodo"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            ctrl.Columns = 8
            ctrl.MaxLength = 10
            ' CVentasUltimoPeriodo is also read-only with view state off. Its value lasts only for
            ' the request that sets it.
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' TUnidadDeSaldo3 is drawn at index 32 and shares the Ventas Ult. Periodo cell with
        ''' CVentasUltimoPeriodo.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTUnidadDeSaldo3() As TextBox
            Dim ctrl As New TextBox()
            TUnidadDeSaldo3 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "TUnidadDeSaldo3"
            ctrl.Columns = 1
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CCreditoMax is drawn at index 33. It is an HtmlInputText, not a TextBox, so no skin
        ''' reaches it, and its width comes only from the inline style: 56px, right-aligned.
        ''' MaxLength 10 becomes its maxlength attribute.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCCreditoMax() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            CCreditoMax = ctrl
            ' A readonly input is still posted by the browser, unlike a disabled one, so
            ' CCreditoMax's value reaches the server.
            CType(ctrl, IAttributeAccessor).SetAttribute("readonly", "readonly")
            ctrl.ID = "CCreditoMax"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "text")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right; width: 56px;")
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        ''' <summary>
        ''' TUnidadDeSaldo1 is built straight after CCreditoMax so that the two land in the
        ''' Presupuesto Total Disponible cell at indexes 33 and 34.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTUnidadDeSaldo1() As TextBox
            Dim ctrl As New TextBox()
            TUnidadDeSaldo1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "TUnidadDeSaldo1"
            ctrl.Columns = 1
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CCargaMax is drawn at index 35, followed by Litros at 36 and its two validators at 37
        ''' and 38. Of the two checked amounts, it is the one whose range starts at zero.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCCargaMax() As TextBox
            Dim ctrl As New TextBox()
            CCargaMax = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CCargaMax"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            ctrl.Columns = 8
            ctrl.MaxLength = 10
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLitros() As TextBox
            Dim ctrl As New TextBox()
            Litros = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Litros"
            ctrl.Columns = 1
            ctrl.ReadOnly = True
            ctrl.EnableViewState = False
            ' Here Text is set while the control is built, so the read-only rule does not empty
            ' this box; it always shows "Litros".
            ctrl.Text = "Litros"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVCargaMax() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VCargaMax = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VCargaMax"
            ' RECargaMax skips empty input, so this validator is the one that makes the maximum
            ' load required.
            ctrl.ControlToValidate = "CCargaMax"
            ctrl.ErrorMessage = "*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Worked examples under a dot-decimal culture: "0" passes because both bounds are
        ''' inclusive, "12.5" passes, and "-1" fails. The bounds are strings, converted with the
        ''' same Double rules as the input before comparing.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRECargaMax() As RangeValidator
            Dim ctrl As New RangeValidator()
            RECargaMax = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RECargaMax"
            ctrl.ControlToValidate = "CCargaMax"
            ctrl.ErrorMessage = "5600.99"
            ' This is the same range as CCargaMaxPeriodo except that the minimum is 0. Negative
            ' amounts are rejected here while they pass there.
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CFechaCaducidad is drawn at index 39. Its title attribute shows DD-MM-YYYY as a tooltip,
        ''' and a click calls the page's displayCalendar function with the input itself. Size 10
        ''' fits the ten characters of that format.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCFechaCaducidad() As HtmlInputText
            Dim ctrl As New HtmlInputText()
            CFechaCaducidad = ctrl
            ctrl.ID = "CFechaCaducidad"
            CType(ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            ctrl.Size = 10
            ctrl.Name = "CFechaInicial"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVFechaCaducidad() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VFechaCaducidad = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VFechaCaducidad"
            ' An empty date passes REFechaCaducidad, so this validator rejects a blank expiry
            ' date.
            ctrl.ControlToValidate = "CFechaCaducidad"
            ctrl.ErrorMessage = "*"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' Worked examples under a day-first culture: "15-03-2004" is a valid date after the
        ''' reference, so it passes. "31-12-2002" is valid but earlier, so it fails. "31-02-2005" is
        ''' not a date and fails with the same dd-mm-aaaa message. Empty input is left to
        ''' VFechaCaducidad.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidad() As CompareValidator
            Dim ctrl As New CompareValidator()
            REFechaCaducidad = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REFechaCaducidad"
            ctrl.ControlToValidate = "CFechaCaducidad"
            ctrl.ErrorMessage = "dd-mm-aaaa"
            ' The Date comparison takes the day, month and year order from the current culture.
            ' The "DD-MM-YYYY" hint on the input therefore validates as day-first only under a
            ' day-first culture. The reference "01-01-2003" reads the same in either order.
            ' GreaterThan makes 1 January 2003 itself invalid, so only later dates pass.
            ctrl.Type = ValidationDataType.Date
            ctrl.ValueToCompare = "01-01-2003"
            ctrl.Operator = ValidationCompareOperator.GreaterThan
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        ''' <summary>
        ''' ChkImprimir is drawn at index 42 in a cell spanning two columns. As a Web CheckBox, its
        ''' Text renders as a label tied to the box, and a configured skin applies.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlChkImprimir() As CheckBox
            Dim ctrl As New CheckBox()
            ChkImprimir = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ChkImprimir"
            ctrl.Text = "Imprimir Comprobante"
            ' The box starts checked. With view state on, the user's choice is kept across
            ' postbacks.
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' RadioDiasAutorizados1 is drawn at index 43. HtmlInputRadioButton writes Value as the
        ''' value attribute, so the group posts "31" when this option is the chosen one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadioDiasAutorizados1() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            RadioDiasAutorizados1 = ctrl
            ctrl.Value = "31"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ' Both radios share the name RadioDiasAutorizados, which makes them one group, and
            ' only the checked one posts its value. The value 31 pairs with the 31 day-of-month
            ' boxes M21 to M231.
            ctrl.Name = "RadioDiasAutorizados"
            ctrl.ID = "RadioDiasAutorizados1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRadioDiasAutorizados2() As HtmlInputRadioButton
            Dim ctrl As New HtmlInputRadioButton()
            RadioDiasAutorizados2 = ctrl
            ' The value 7 pairs with the seven weekday boxes S21 to S27. This is the option
            ' selected when the page is first built.
            ctrl.Value = "7"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "radio")
            ctrl.Name = "RadioDiasAutorizados"
            ctrl.ID = "RadioDiasAutorizados2"
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' BtnDiasAutorizados, BtnHorasAutorizadas and BtnProductosAutorizados are drawn at indexes
        ''' 45 to 47, one per centered cell of the Días Autorizados row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnDiasAutorizados() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            BtnDiasAutorizados = ctrl
            ' With type "button" this input does not submit the form by itself.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "BtnDiasAutorizados"
            ctrl.Value = "Dias Autorizados Semanal"
            CType(ctrl, IAttributeAccessor).SetAttribute("CssClass", "BtnTransparente")
            Return ctrl
        End Function

        ''' <summary>
        ''' The spaces around the caption are part of Value and render inside the button face,
        ''' widening it. BtnProductosAutorizados is padded the same way.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnHorasAutorizadas() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            BtnHorasAutorizadas = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "BtnHorasAutorizadas"
            ctrl.Value = "    Horas Autorizadas    "
            CType(ctrl, IAttributeAccessor).SetAttribute("CssClass", "BtnTransparente")
            Return ctrl
        End Function

        ''' <summary>
        ''' This is index 47, the third of the type-button inputs. Like the other two, it does not
        ''' submit the form by being clicked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnProductosAutorizados() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            BtnProductosAutorizados = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.ID = "BtnProductosAutorizados"
            ctrl.Value = "   Productos Autorizados   "
            CType(ctrl, IAttributeAccessor).SetAttribute("CssClass", "BtnTransparente")
            ctrl.Name = "BtnProductosAutorizados"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlDiasAutorizados() As TextBox
            Dim ctrl As New TextBox()
            DiasAutorizados = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DiasAutorizados"
            ctrl.Columns = 1
            ctrl.Visible = False
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTodosS2() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            TodosS2 = ctrl
            ctrl.ID = "TodosS2"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "NingunoS2.checked=false;SeleccionarTodos(2)")
            ctrl.Name = "TodosS2"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSemana2() As Label
            Dim ctrl As New Label()
            LSemana2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSemana2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlNingunoS2() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            NingunoS2 = ctrl
            ctrl.ID = "NingunoS2"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "TodosS2.checked=false;QuitarTodos(2)")
            ctrl.Name = "NingunoS2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS21() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S21 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S21"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S21"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS22() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S22 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S22"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S22"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS23() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S23 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S23"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S23"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS24() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S24 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S24"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S24"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS25() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S25 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S25"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S25"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS26() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S26 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S26"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S26"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlS27() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            S27 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "2"
            ctrl.Name = "S27"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            ctrl.ID = "S27"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTodosM2() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            TodosM2 = ctrl
            ctrl.ID = "TodosM2"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "NingunoM2.checked=false;SeleccionarTodos(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Name = "TodosM2"
            Return ctrl
        End Function

        ''' <summary>
        ''' LMes2 is drawn at index 60 and, like LSemana2, has no text of its own.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLMes2() As Label
            Dim ctrl As New Label()
            LMes2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LMes2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlNingunoM2() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            NingunoM2 = ctrl
            ctrl.ID = "NingunoM2"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "TodosM2.checked=false;QuitarTodos(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Name = "NingunoM2"
            Return ctrl
        End Function

        ''' <summary>
        ''' M21 to M231 follow one pattern: Value "4", Verificar(4), and a name equal to the ID. The
        ''' form index is the day plus 61, so M21 is day 1 at index 62, M215 is day 15 at index 76,
        ''' and M231 is day 31 at index 92.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlM21() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M21 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M21"
            ctrl.ID = "M21"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM22() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M22 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M22"
            ctrl.ID = "M22"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM23() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M23 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M23"
            ctrl.ID = "M23"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM24() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M24 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M24"
            ctrl.ID = "M24"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM25() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M25 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M25"
            ctrl.ID = "M25"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM26() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M26 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M26"
            ctrl.ID = "M26"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM27() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M27 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M27"
            ctrl.ID = "M27"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM28() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M28 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M28"
            ctrl.ID = "M28"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM29() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M29 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M29"
            ctrl.ID = "M29"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM210() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M210 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M210"
            ctrl.ID = "M210"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM211() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M211 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M211"
            ctrl.ID = "M211"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM212() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M212 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M212"
            ctrl.ID = "M212"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM213() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M213 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M213"
            ctrl.ID = "M213"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM214() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M214 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M214"
            ctrl.ID = "M214"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM215() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M215 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M215"
            ctrl.ID = "M215"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM216() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M216 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M216"
            ctrl.ID = "M216"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM217() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M217 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M217"
            ctrl.ID = "M217"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM218() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M218 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M218"
            ctrl.ID = "M218"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM219() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M219 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M219"
            ctrl.ID = "M219"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM220() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M220 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M220"
            ctrl.ID = "M220"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM221() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M221 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M221"
            ctrl.ID = "M221"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM222() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M222 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M222"
            ctrl.ID = "M222"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM223() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M223 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M223"
            ctrl.ID = "M223"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM224() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M224 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M224"
            ctrl.ID = "M224"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM225() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M225 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M225"
            ctrl.ID = "M225"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM226() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M226 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M226"
            ctrl.ID = "M226"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM227() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M227 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M227"
            ctrl.ID = "M227"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM228() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M228 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M228"
            ctrl.ID = "M228"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM229() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M229 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M229"
            ctrl.ID = "M229"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM230() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M230 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M230"
            ctrl.ID = "M230"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlM231() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            M231 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Value = "4"
            ctrl.Name = "M231"
            ctrl.ID = "M231"
            Return ctrl
        End Function

        ''' <summary>
        ''' ProductosDisp is drawn at index 93. Size 6 shows six rows at once. Nothing here adds
        ''' options, so the list starts empty unless code fills Items.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlProductosDisp() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            ProductosDisp = ctrl
            ctrl.ID = "ProductosDisp"
            ' HtmlSelect matches posted values only against options already in Items. An option
            ' inserted by client script is ignored on the server. With Multiple on, several
            ' selected options post under the same name.
            ctrl.Multiple = True
            ctrl.Size = 6
            Return ctrl
        End Function

        ''' <summary>
        ''' ProductosAut is drawn at index 94, shaped like ProductosDisp. The browser posts only
        ''' options that are selected when the form is submitted, so an option that is merely listed
        ''' sends nothing.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlProductosAut() As HtmlSelect
            Dim ctrl As New HtmlSelect()
            ProductosAut = ctrl
            ctrl.ID = "ProductosAut"
            ctrl.Multiple = True
            ctrl.Size = 6
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTodosH1() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            TodosH1 = ctrl
            ctrl.ID = "TodosH1"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "NingunoH1.checked=false;SeleccionarTodos(5)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Name = "TodosH1"
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' LHoras1 is drawn at index 96, an empty label between Todas and Ninguna.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLHoras1() As Label
            Dim ctrl As New Label()
            LHoras1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LHoras1"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlNingunoH1() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            NingunoH1 = ctrl
            ctrl.ID = "NingunoH1"
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "TodosH1.checked=false;QuitarTodos(5)")
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            ctrl.Name = "NingunoH1"
            Return ctrl
        End Function

        ''' <summary>
        ''' H11 to H124 post Value "5" and call Verificar(5). The form index is the hour plus 98.
        ''' For example, H118 is hour 17 at index 115 and is labelled 17:00 - 17:59, while H124 is
        ''' hour 23 at index 121.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlH11() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H11 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H11"
            ctrl.ID = "H11"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH12() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H12 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H12"
            ctrl.ID = "H12"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH13() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H13 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H13"
            ctrl.ID = "H13"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH14() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H14 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H14"
            ctrl.ID = "H14"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH15() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H15 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H15"
            ctrl.ID = "H15"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH16() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H16 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H16"
            ctrl.ID = "H16"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH17() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H17 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H17"
            ctrl.ID = "H17"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH18() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H18 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H18"
            ctrl.ID = "H18"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH19() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H19 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H19"
            ctrl.ID = "H19"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH110() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H110 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H110"
            ctrl.ID = "H110"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH111() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H111 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H111"
            ctrl.ID = "H111"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH112() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H112 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H112"
            ctrl.ID = "H112"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH113() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H113 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H113"
            ctrl.ID = "H113"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH114() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H114 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H114"
            ctrl.ID = "H114"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH115() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H115 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H115"
            ctrl.ID = "H115"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH116() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H116 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H116"
            ctrl.ID = "H116"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH117() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H117 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H117"
            ctrl.ID = "H117"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH118() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H118 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H118"
            ctrl.ID = "H118"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH119() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H119 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H119"
            ctrl.ID = "H119"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH120() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H120 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H120"
            ctrl.ID = "H120"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH121() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H121 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H121"
            ctrl.ID = "H121"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH122() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H122 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H122"
            ctrl.ID = "H122"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH123() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H123 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H123"
            ctrl.ID = "H123"
            ctrl.Checked = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlH124() As HtmlInputCheckBox
            Dim ctrl As New HtmlInputCheckBox()
            H124 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            ctrl.Value = "5"
            ctrl.Name = "H124"
            ctrl.ID = "H124"
            ctrl.Checked = True
            Return ctrl
        End Function

        ''' <summary>
        ''' A Web Button renders as a submit input with its own name. The server raises its Click
        ''' only when that name is in the post, so a submit triggered by another element does not
        ''' raise it. BtnAceptar is drawn at index 122.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim ctrl As New Button()
            BtnAceptar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnAceptar"
            ' This Button submits the form. Because CausesValidation defaults to true, the page
            ' validators run first.
            ctrl.Text = "Aceptar"
            ctrl.EnableViewState = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelar() As HtmlInputButton
            Dim ctrl As New HtmlInputButton()
            BtnCancelar = ctrl
            ctrl.ID = "BtnCancelar"
            ' With type "button", Cancelar does not submit the form on its own.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
            ctrl.Value = "Cancelar"
            ctrl.Name = "BtnCancelar"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the form and its 124 children, indexes 0 to 123. The local variables exist only
        ''' to hand each control to AddParsedSubObject. Every control also stays reachable through
        ''' its inherited field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As New HtmlForm()
            ' forma is the page's only server form, which fits ASP.NET's limit of one visible
            ' server-side form per page.
            forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            ' subm() runs on every submit of this form, whichever button triggers it.
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            ' The order of the AddParsedSubObject calls below fixes each control's index in the
            ' form's Controls collection, and __Renderforma depends on those indexes. Keep both
            ' lists in step. Inserting one control moves every index after it up by one.
            Dim ctlTitulo As Label = __BuildControlTitulo()
            ' For a form, AddParsedSubObject appends the control to Controls. __Renderforma later
            ' reads that collection by position.
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(ctlTitulo)
            Dim ctlVarHorasAutorizadas As HtmlInputHidden = __BuildControlVarHorasAutorizadas()
            parser.AddParsedSubObject(ctlVarHorasAutorizadas)
            Dim ctlVarDiasAutorizadosMensual As HtmlInputHidden = __BuildControlVarDiasAutorizadosMensual()
            parser.AddParsedSubObject(ctlVarDiasAutorizadosMensual)
            Dim ctlVarDiasAutorizadosSemanal As HtmlInputHidden = __BuildControlVarDiasAutorizadosSemanal()
            parser.AddParsedSubObject(ctlVarDiasAutorizadosSemanal)
            Dim ctlVarDiasFacturacionMensual As HtmlInputHidden = __BuildControlVarDiasFacturacionMensual()
            parser.AddParsedSubObject(ctlVarDiasFacturacionMensual)
            Dim ctlVarDiasFacturacionSemanal As HtmlInputHidden = __BuildControlVarDiasFacturacionSemanal()
            parser.AddParsedSubObject(ctlVarDiasFacturacionSemanal)
            ' Indexes 6 to 11 begin here: four invisible text boxes, the hidden CCargaMaxPeriodo2
            ' and CCreditoMaxAnt.
            Dim ctlCNumEmpresa As TextBox = __BuildControlCNumEmpresa()
            parser.AddParsedSubObject(ctlCNumEmpresa)
            Dim ctlCNumConductor As TextBox = __BuildControlCNumConductor()
            parser.AddParsedSubObject(ctlCNumConductor)
            Dim ctlCProducto As TextBox = __BuildControlCProducto()
            parser.AddParsedSubObject(ctlCProducto)
            Dim ctlCNumDepto As TextBox = __BuildControlCNumDepto()
            parser.AddParsedSubObject(ctlCNumDepto)
            Dim ctlCCargaMaxPeriodo2 As HtmlInputHidden = __BuildControlCCargaMaxPeriodo2()
            parser.AddParsedSubObject(ctlCCargaMaxPeriodo2)
            Dim ctlCCreditoMaxAnt As TextBox = __BuildControlCCreditoMaxAnt()
            parser.AddParsedSubObject(ctlCCreditoMaxAnt)
            ' From index 12 on come the controls shown in the Datos Generales table, starting with
            ' LUsuario and CIdentificador.
            Dim ctlLUsuario As Label = __BuildControlLUsuario()
            parser.AddParsedSubObject(ctlLUsuario)
            Dim ctlCIdentificador As TextBox = __BuildControlCIdentificador()
            parser.AddParsedSubObject(ctlCIdentificador)
            Dim ctlCEstadoOper As DropDownList = __BuildControlCEstadoOper()
            parser.AddParsedSubObject(ctlCEstadoOper)
            Dim ctlCNombre As TextBox = __BuildControlCNombre()
            parser.AddParsedSubObject(ctlCNombre)
            Dim ctlVNombre As RequiredFieldValidator = __BuildControlVNombre()
            parser.AddParsedSubObject(ctlVNombre)
            Dim ctlRENombre As RegularExpressionValidator = __BuildControlRENombre()
            parser.AddParsedSubObject(ctlRENombre)
            Dim ctlCSobreNombre As TextBox = __BuildControlCSobreNombre()
            parser.AddParsedSubObject(ctlCSobreNombre)
            Dim ctlVSobreNombre As RequiredFieldValidator = __BuildControlVSobreNombre()
            parser.AddParsedSubObject(ctlVSobreNombre)
            Dim ctlRESobreNombre As RegularExpressionValidator = __BuildControlRESobreNombre()
            parser.AddParsedSubObject(ctlRESobreNombre)
            Dim ctlDropDepto As DropDownList = __BuildControlDropDepto()
            parser.AddParsedSubObject(ctlDropDepto)
            Dim ctlCSecDespCond As DropDownList = __BuildControlCSecDespCond()
            parser.AddParsedSubObject(ctlCSecDespCond)
            Dim ctlCTipoSaldo As DropDownList = __BuildControlCTipoSaldo()
            parser.AddParsedSubObject(ctlCTipoSaldo)
            Dim ctlCTipoPeriodo As DropDownList = __BuildControlCTipoPeriodo()
            parser.AddParsedSubObject(ctlCTipoPeriodo)
            ' Indexes 25 to 28: the amount box, its unit list, then its required and range
            ' validators, in the order they appear in one cell row.
            Dim ctlCCargaMaxPeriodo As TextBox = __BuildControlCCargaMaxPeriodo()
            parser.AddParsedSubObject(ctlCCargaMaxPeriodo)
            Dim ctlCUnidadDeSaldo As DropDownList = __BuildControlCUnidadDeSaldo()
            parser.AddParsedSubObject(ctlCUnidadDeSaldo)
            Dim ctlVCargaMaxPeriodo As RequiredFieldValidator = __BuildControlVCargaMaxPeriodo()
            parser.AddParsedSubObject(ctlVCargaMaxPeriodo)
            Dim ctlRECargaMaxPeriodo As RangeValidator = __BuildControlRECargaMaxPeriodo()
            parser.AddParsedSubObject(ctlRECargaMaxPeriodo)
            Dim ctlCPresupuestoManual As TextBox = __BuildControlCPresupuestoManual()
            parser.AddParsedSubObject(ctlCPresupuestoManual)
            Dim ctlTUnidadDeSaldo2 As TextBox = __BuildControlTUnidadDeSaldo2()
            parser.AddParsedSubObject(ctlTUnidadDeSaldo2)
            Dim ctlCVentasUltimoPeriodo As TextBox = __BuildControlCVentasUltimoPeriodo()
            parser.AddParsedSubObject(ctlCVentasUltimoPeriodo)
            Dim ctlTUnidadDeSaldo3 As TextBox = __BuildControlTUnidadDeSaldo3()
            parser.AddParsedSubObject(ctlTUnidadDeSaldo3)
            Dim ctlCCreditoMax As HtmlInputText = __BuildControlCCreditoMax()
            parser.AddParsedSubObject(ctlCCreditoMax)
            Dim ctlTUnidadDeSaldo1 As TextBox = __BuildControlTUnidadDeSaldo1()
            parser.AddParsedSubObject(ctlTUnidadDeSaldo1)
            Dim ctlCCargaMax As TextBox = __BuildControlCCargaMax()
            parser.AddParsedSubObject(ctlCCargaMax)
            Dim ctlLitros As TextBox = __BuildControlLitros()
            parser.AddParsedSubObject(ctlLitros)
            Dim ctlVCargaMax As RequiredFieldValidator = __BuildControlVCargaMax()
            parser.AddParsedSubObject(ctlVCargaMax)
            Dim ctlRECargaMax As RangeValidator = __BuildControlRECargaMax()
            parser.AddParsedSubObject(ctlRECargaMax)
            ' Indexes 39 to 41: the expiry date input followed by its two validators. Validators
            ' added before the control they check would still work, because ControlToValidate is
            ' looked up by ID.
            Dim ctlCFechaCaducidad As HtmlInputText = __BuildControlCFechaCaducidad()
            parser.AddParsedSubObject(ctlCFechaCaducidad)
            Dim ctlVFechaCaducidad As RequiredFieldValidator = __BuildControlVFechaCaducidad()
            parser.AddParsedSubObject(ctlVFechaCaducidad)
            Dim ctlREFechaCaducidad As CompareValidator = __BuildControlREFechaCaducidad()
            parser.AddParsedSubObject(ctlREFechaCaducidad)
            Dim ctlChkImprimir As CheckBox = __BuildControlChkImprimir()
            parser.AddParsedSubObject(ctlChkImprimir)
            ' Indexes 43 to 48: the two radios, the three type-button inputs and the invisible
            ' DiasAutorizados box.
            Dim ctlRadioDiasAutorizados1 As HtmlInputRadioButton = __BuildControlRadioDiasAutorizados1()
            parser.AddParsedSubObject(ctlRadioDiasAutorizados1)
            Dim ctlRadioDiasAutorizados2 As HtmlInputRadioButton = __BuildControlRadioDiasAutorizados2()
            parser.AddParsedSubObject(ctlRadioDiasAutorizados2)
            Dim ctlBtnDiasAutorizados As HtmlInputButton = __BuildControlBtnDiasAutorizados()
            parser.AddParsedSubObject(ctlBtnDiasAutorizados)
            Dim ctlBtnHorasAutorizadas As HtmlInputButton = __BuildControlBtnHorasAutorizadas()
            parser.AddParsedSubObject(ctlBtnHorasAutorizadas)
            Dim ctlBtnProductosAutorizados As HtmlInputButton = __BuildControlBtnProductosAutorizados()
            parser.AddParsedSubObject(ctlBtnProductosAutorizados)
            Dim ctlDiasAutorizados As TextBox = __BuildControlDiasAutorizados()
            parser.AddParsedSubObject(ctlDiasAutorizados)
            Dim ctlTodosS2 As HtmlInputCheckBox = __BuildControlTodosS2()
            parser.AddParsedSubObject(ctlTodosS2)
            Dim ctlLSemana2 As Label = __BuildControlLSemana2()
            parser.AddParsedSubObject(ctlLSemana2)
            Dim ctlNingunoS2 As HtmlInputCheckBox = __BuildControlNingunoS2()
            parser.AddParsedSubObject(ctlNingunoS2)
            Dim ctlS21 As HtmlInputCheckBox = __BuildControlS21()
            parser.AddParsedSubObject(ctlS21)
            Dim ctlS22 As HtmlInputCheckBox = __BuildControlS22()
            parser.AddParsedSubObject(ctlS22)
            Dim ctlS23 As HtmlInputCheckBox = __BuildControlS23()
            parser.AddParsedSubObject(ctlS23)
            Dim ctlS24 As HtmlInputCheckBox = __BuildControlS24()
            parser.AddParsedSubObject(ctlS24)
            Dim ctlS25 As HtmlInputCheckBox = __BuildControlS25()
            parser.AddParsedSubObject(ctlS25)
            Dim ctlS26 As HtmlInputCheckBox = __BuildControlS26()
            parser.AddParsedSubObject(ctlS26)
            Dim ctlS27 As HtmlInputCheckBox = __BuildControlS27()
            parser.AddParsedSubObject(ctlS27)
            Dim ctlTodosM2 As HtmlInputCheckBox = __BuildControlTodosM2()
            parser.AddParsedSubObject(ctlTodosM2)
            Dim ctlLMes2 As Label = __BuildControlLMes2()
            parser.AddParsedSubObject(ctlLMes2)
            Dim ctlNingunoM2 As HtmlInputCheckBox = __BuildControlNingunoM2()
            parser.AddParsedSubObject(ctlNingunoM2)
            Dim ctlM21 As HtmlInputCheckBox = __BuildControlM21()
            parser.AddParsedSubObject(ctlM21)
            Dim ctlM22 As HtmlInputCheckBox = __BuildControlM22()
            parser.AddParsedSubObject(ctlM22)
            Dim ctlM23 As HtmlInputCheckBox = __BuildControlM23()
            parser.AddParsedSubObject(ctlM23)
            Dim ctlM24 As HtmlInputCheckBox = __BuildControlM24()
            parser.AddParsedSubObject(ctlM24)
            Dim ctlM25 As HtmlInputCheckBox = __BuildControlM25()
            parser.AddParsedSubObject(ctlM25)
            Dim ctlM26 As HtmlInputCheckBox = __BuildControlM26()
            parser.AddParsedSubObject(ctlM26)
            Dim ctlM27 As HtmlInputCheckBox = __BuildControlM27()
            parser.AddParsedSubObject(ctlM27)
            Dim ctlM28 As HtmlInputCheckBox = __BuildControlM28()
            parser.AddParsedSubObject(ctlM28)
            Dim ctlM29 As HtmlInputCheckBox = __BuildControlM29()
            parser.AddParsedSubObject(ctlM29)
            Dim ctlM210 As HtmlInputCheckBox = __BuildControlM210()
            parser.AddParsedSubObject(ctlM210)
            Dim ctlM211 As HtmlInputCheckBox = __BuildControlM211()
            parser.AddParsedSubObject(ctlM211)
            Dim ctlM212 As HtmlInputCheckBox = __BuildControlM212()
            parser.AddParsedSubObject(ctlM212)
            Dim ctlM213 As HtmlInputCheckBox = __BuildControlM213()
            parser.AddParsedSubObject(ctlM213)
            Dim ctlM214 As HtmlInputCheckBox = __BuildControlM214()
            parser.AddParsedSubObject(ctlM214)
            Dim ctlM215 As HtmlInputCheckBox = __BuildControlM215()
            parser.AddParsedSubObject(ctlM215)
            Dim ctlM216 As HtmlInputCheckBox = __BuildControlM216()
            parser.AddParsedSubObject(ctlM216)
            Dim ctlM217 As HtmlInputCheckBox = __BuildControlM217()
            parser.AddParsedSubObject(ctlM217)
            Dim ctlM218 As HtmlInputCheckBox = __BuildControlM218()
            parser.AddParsedSubObject(ctlM218)
            Dim ctlM219 As HtmlInputCheckBox = __BuildControlM219()
            parser.AddParsedSubObject(ctlM219)
            Dim ctlM220 As HtmlInputCheckBox = __BuildControlM220()
            parser.AddParsedSubObject(ctlM220)
            Dim ctlM221 As HtmlInputCheckBox = __BuildControlM221()
            parser.AddParsedSubObject(ctlM221)
            Dim ctlM222 As HtmlInputCheckBox = __BuildControlM222()
            parser.AddParsedSubObject(ctlM222)
            Dim ctlM223 As HtmlInputCheckBox = __BuildControlM223()
            parser.AddParsedSubObject(ctlM223)
            Dim ctlM224 As HtmlInputCheckBox = __BuildControlM224()
            parser.AddParsedSubObject(ctlM224)
            Dim ctlM225 As HtmlInputCheckBox = __BuildControlM225()
            parser.AddParsedSubObject(ctlM225)
            Dim ctlM226 As HtmlInputCheckBox = __BuildControlM226()
            parser.AddParsedSubObject(ctlM226)
            Dim ctlM227 As HtmlInputCheckBox = __BuildControlM227()
            parser.AddParsedSubObject(ctlM227)
            Dim ctlM228 As HtmlInputCheckBox = __BuildControlM228()
            parser.AddParsedSubObject(ctlM228)
            Dim ctlM229 As HtmlInputCheckBox = __BuildControlM229()
            parser.AddParsedSubObject(ctlM229)
            Dim ctlM230 As HtmlInputCheckBox = __BuildControlM230()
            parser.AddParsedSubObject(ctlM230)
            Dim ctlM231 As HtmlInputCheckBox = __BuildControlM231()
            parser.AddParsedSubObject(ctlM231)
            ' Indexes 93 and 94 are the two product lists. Indexes 95 to 121 form the hours block
            ' that follows.
            Dim ctlProductosDisp As HtmlSelect = __BuildControlProductosDisp()
            parser.AddParsedSubObject(ctlProductosDisp)
            Dim ctlProductosAut As HtmlSelect = __BuildControlProductosAut()
            parser.AddParsedSubObject(ctlProductosAut)
            Dim ctlTodosH1 As HtmlInputCheckBox = __BuildControlTodosH1()
            parser.AddParsedSubObject(ctlTodosH1)
            Dim ctlLHoras1 As Label = __BuildControlLHoras1()
            parser.AddParsedSubObject(ctlLHoras1)
            Dim ctlNingunoH1 As HtmlInputCheckBox = __BuildControlNingunoH1()
            parser.AddParsedSubObject(ctlNingunoH1)
            Dim ctlH11 As HtmlInputCheckBox = __BuildControlH11()
            parser.AddParsedSubObject(ctlH11)
            Dim ctlH12 As HtmlInputCheckBox = __BuildControlH12()
            parser.AddParsedSubObject(ctlH12)
            Dim ctlH13 As HtmlInputCheckBox = __BuildControlH13()
            parser.AddParsedSubObject(ctlH13)
            Dim ctlH14 As HtmlInputCheckBox = __BuildControlH14()
            parser.AddParsedSubObject(ctlH14)
            Dim ctlH15 As HtmlInputCheckBox = __BuildControlH15()
            parser.AddParsedSubObject(ctlH15)
            Dim ctlH16 As HtmlInputCheckBox = __BuildControlH16()
            parser.AddParsedSubObject(ctlH16)
            Dim ctlH17 As HtmlInputCheckBox = __BuildControlH17()
            parser.AddParsedSubObject(ctlH17)
            Dim ctlH18 As HtmlInputCheckBox = __BuildControlH18()
            parser.AddParsedSubObject(ctlH18)
            Dim ctlH19 As HtmlInputCheckBox = __BuildControlH19()
            parser.AddParsedSubObject(ctlH19)
            Dim ctlH110 As HtmlInputCheckBox = __BuildControlH110()
            parser.AddParsedSubObject(ctlH110)
            Dim ctlH111 As HtmlInputCheckBox = __BuildControlH111()
            parser.AddParsedSubObject(ctlH111)
            Dim ctlH112 As HtmlInputCheckBox = __BuildControlH112()
            parser.AddParsedSubObject(ctlH112)
            Dim ctlH113 As HtmlInputCheckBox = __BuildControlH113()
            parser.AddParsedSubObject(ctlH113)
            Dim ctlH114 As HtmlInputCheckBox = __BuildControlH114()
            parser.AddParsedSubObject(ctlH114)
            Dim ctlH115 As HtmlInputCheckBox = __BuildControlH115()
            parser.AddParsedSubObject(ctlH115)
            Dim ctlH116 As HtmlInputCheckBox = __BuildControlH116()
            parser.AddParsedSubObject(ctlH116)
            Dim ctlH117 As HtmlInputCheckBox = __BuildControlH117()
            parser.AddParsedSubObject(ctlH117)
            Dim ctlH118 As HtmlInputCheckBox = __BuildControlH118()
            parser.AddParsedSubObject(ctlH118)
            Dim ctlH119 As HtmlInputCheckBox = __BuildControlH119()
            parser.AddParsedSubObject(ctlH119)
            Dim ctlH120 As HtmlInputCheckBox = __BuildControlH120()
            parser.AddParsedSubObject(ctlH120)
            Dim ctlH121 As HtmlInputCheckBox = __BuildControlH121()
            parser.AddParsedSubObject(ctlH121)
            Dim ctlH122 As HtmlInputCheckBox = __BuildControlH122()
            parser.AddParsedSubObject(ctlH122)
            Dim ctlH123 As HtmlInputCheckBox = __BuildControlH123()
            parser.AddParsedSubObject(ctlH123)
            Dim ctlH124 As HtmlInputCheckBox = __BuildControlH124()
            parser.AddParsedSubObject(ctlH124)
            ' The two buttons close the list at indexes 122 and 123. A new control appended after
            ' them would get index 124 and would not appear until __Renderforma writes it.
            Dim ctlBtnAceptar As Button = __BuildControlBtnAceptar()
            parser.AddParsedSubObject(ctlBtnAceptar)
            Dim ctlBtnCancelar As HtmlInputButton = __BuildControlBtnCancelar()
            parser.AddParsedSubObject(ctlBtnCancelar)
            ' This delegate replaces the form's default child rendering. The children appear only
            ' where __Renderforma writes them, in the order it writes them.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Renderforma))
            Return ctrl
        End Function

        ''' <summary>
        ''' This method writes the form's markup directly. It places each child control by its index
        ''' in parameterContainer.Controls. That index is the position at which __BuildControlforma
        ''' added the control: 0 is Titulo, 13 CIdentificador, 39 CFechaCaducidad, 52 to 58 are S21
        ''' to S27, 62 to 92 are M21 to M231, 98 to 121 are H11 to H124, and 123 is BtnCancelar. If
        ''' a control is added, removed or moved there, every later index here shifts and the wrong
        ''' control lands in the wrong cell. Only the indexes written here are output, so a control
        ''' added to the form but not named here never appears in the page.
        ''' </summary>
        Private Sub __Renderforma(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' HtmlForm writes its own opening tag and the page's hidden state fields before
            ' calling this delegate. Everything written from here on is the body of the form.
            __w.Write(vbCrLf & vbTab & vbTab & vbTab)
            ' CRFC and CCodAccesoRem are written as plain markup, not as server controls. They are
            ' not in the form's Controls, so they shift no index. Their only job is to repeat the
            ' incoming values in the next post.
            __w.Write("<input type=""hidden"" name=""CRFC"" value=""")
            ' Request(...) searches the query string, form, cookies and server variables in that
            ' order, so the carried value can come from any of them. It is HTML-attribute-encoded
            ' because it is written inside a quoted value attribute. An absent key encodes to
            ' nothing, so the hidden field is written with an empty value.
            __w.Write(HttpUtility.HtmlAttributeEncode(Request("CRFC")))
            __w.Write("""> <input type=""hidden"" name=""CCodAccesoRem"" value=""")
            __w.Write(HttpUtility.HtmlAttributeEncode(Request("CCodAccesoRem")))
            __w.Write(""">" & vbCrLf)
            ' Session values are typed Object, so this comparison is late-bound. A missing entry
            ' (Nothing) compares as 0 and takes this branch. A string that cannot convert to a
            ' number throws InvalidCastException here.
            If Session("Empresa_Remoto") <= 0 Then
                ' This writes a slice of the page's embedded UTF-8 string resource, given as
                ' offset and length; here it is 0 through 693. The slices used in this class run
                ' back to back: 0+694=694, 694+563=1257, 1257+561=1818, 1818+311=2129, and so on
                ' up to 9490+664=10154. Editing the resource means recomputing every offset after
                ' the edited point.
                Me.WriteUTF8ResourceString(__w, 0, 694, True)
                ' HtmlTextWriter.Write(Object) writes the value's text, and a missing Action entry
                ' writes nothing at this point.
                __w.Write(Session("Action"))
                ' This fixed tail, ending in Bandera=1 and the closing script tag, completes the
                ' text that the resource slice began. The department branch below ends the same
                ' way with Bandera=2.
                __w.Write("&Bandera=1""" & vbCrLf & vbTab & vbTab & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & vbTab & vbTab & "location='/centro/comunes/salir.asp';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
            End If
            ' Like CRFC and CCodAccesoRem, these two inputs are literal markup outside the
            ' Controls collection, so they leave the index table untouched.
            __w.Write("<input type=""hidden"" name=""CDepto"" value=""")
            ' This carries CDepto and CCodAccesoRemDepto into the next post the same way as CRFC
            ' and CCodAccesoRem above. The same lookup order and encoding apply.
            __w.Write(HttpUtility.HtmlAttributeEncode(Request("CDepto")))
            __w.Write("""> <input type=""hidden"" name=""CCodAccesoRemDepto"" value=""")
            __w.Write(HttpUtility.HtmlAttributeEncode(Request("CCodAccesoRemDepto")))
            __w.Write(""">" & vbCrLf)
            ' This is the same late-bound test, applied to the department. A missing entry also
            ' counts as 0. The script written below moves the browser to movil_depto.aspx. The
            ' server does not stop at that point and goes on rendering the rest of the form after
            ' the script block.
            If Session("Depto_Remoto") <= 0 Then
                ' The department branch opens its own script block. It writes
                ' Session("Empresa_Remoto") after NumEmpresa=, then the resource slice 694–1256,
                ' then Action and the fixed tail.
                __w.Write(vbCrLf & vbTab & "<script>" & vbCrLf & vbTab & "location='/centro/remoto/movil_depto.aspx';" & vbCrLf & vbTab & "/*" & vbCrLf & vbTab & "var usuario_contrasena = window.showModalDialog('/centro/remoto/comunesremoto/validar_remoto_depto.asp?ConexionAsp=")
                __w.Write("&NumEmpresa=")
                __w.Write(Session("Empresa_Remoto"))
                Me.WriteUTF8ResourceString(__w, 694, 563, True)
                __w.Write(Session("Action"))
                __w.Write("&Bandera=2""" & vbCrLf & vbTab & vbTab & "document.forma.submit();" & vbCrLf & vbTab & "}" & vbCrLf & vbTab & "else" & vbCrLf & vbTab & "{" & vbCrLf & vbTab & vbTab & "alert(""Necesario Proporcionar los Datos"")" & vbCrLf & vbTab & vbTab & "location = '/centro/remoto/selvoto_remoto.aspx';" & vbCrLf & vbTab & "}*/" & vbCrLf & vbTab & "</script>" & vbCrLf)
            End If
            ' The main table starts here whether or not either session branch wrote a script
            ' first. The script blocks come before it in the output.
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            ' Control 0 is Titulo, drawn alone in the heading cell.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<hr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' Controls 1 to 5 and 10 are hidden inputs. Controls 6 to 9 and 11 are invisible text
            ' boxes that write nothing, so only the hidden inputs appear in the output here.
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(2).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(3).RenderControl(__w)
            ' The non-breaking space after index 3 is the only spacer among the hidden fields, and
            ' it renders as a visible space in this cell.
            __w.Write("&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(4).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(5).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' Indexes 6 to 8 are written back to back with no whitespace between them. Since all
            ' three are invisible, nothing appears for them.
            parameterContainer.Controls(6).RenderControl(__w)
            parameterContainer.Controls(7).RenderControl(__w)
            parameterContainer.Controls(8).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(9).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(10).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(11).RenderControl(__w)
            ' The Datos Generales table opens here. Its dark header row carries the section title
            ' on the left and the user label, at 20% width, on the right.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr bgColor=""#000099"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Datos Generales</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td width=""20%"">Usuario:" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' Control 12 is LUsuario, drawn in the header beside "Usuario:".
            parameterContainer.Controls(12).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""2"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaAncha"" id=""Table1"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Identificador</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Index 13 is CIdentificador in the Identificador cell. Index 14, CEstadoOper, goes in
            ' the Estado Operación cell of the same row.
            parameterContainer.Controls(13).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Estado Operaci&oacute;n</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            parameterContainer.Controls(14).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Nombre</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            parameterContainer.Controls(15).RenderControl(__w)
            ' Each validator is drawn straight after the box it checks, so its "*" or "Error" text
            ' appears next to that box.
            parameterContainer.Controls(16).RenderControl(__w)
            parameterContainer.Controls(17).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Nombre Corto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Index 18 is CSobreNombre, followed directly by its validators at 19 and 20 in the
            ' Nombre Corto cell.
            parameterContainer.Controls(18).RenderControl(__w)
            parameterContainer.Controls(19).RenderControl(__w)
            parameterContainer.Controls(20).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Departamento</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Index 21 is DropDepto in the Departamento cell.
            parameterContainer.Controls(21).RenderControl(__w)
            ' The resource slice 1257 to 1817 sits between the department list (21) and
            ' CSecDespCond (22).
            Me.WriteUTF8ResourceString(__w, 1257, 561, True)
            parameterContainer.Controls(22).RenderControl(__w)
            ' The TPresupuestos table sits in a cell with rowSpan 4, so it stands beside the
            ' Departamento row and the rows that follow it.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td vAlign=""top"" rowSpan=""4"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaAncha"" id=""TPresupuestos"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Tipo Presupuesto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Control 23 is CTipoSaldo. The rows with class Oculto that follow hold controls 24 to
            ' 38.
            parameterContainer.Controls(23).RenderControl(__w)
            ' Rows with class Oculto depend on the stylesheet for how they display. The controls
            ' inside them are still rendered and their inputs still post.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Presupuesto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Indexes 24 to 28 fill one four-cell row: CTipoPeriodo, CCargaMaxPeriodo,
            ' CUnidadDeSaldo, then both validators together in the last cell.
            parameterContainer.Controls(24).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            parameterContainer.Controls(25).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            parameterContainer.Controls(26).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            parameterContainer.Controls(27).RenderControl(__w)
            parameterContainer.Controls(28).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Presupuesto Extra</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Presupuesto Extra row: CPresupuestoManual at 29 and TUnidadDeSaldo2 at 30 share one
            ' cell.
            parameterContainer.Controls(29).RenderControl(__w)
            parameterContainer.Controls(30).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Ventas Ult. Periodo</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Ventas Ult. Periodo row: CVentasUltimoPeriodo at 31 and TUnidadDeSaldo3 at 32 share
            ' one cell.
            parameterContainer.Controls(31).RenderControl(__w)
            parameterContainer.Controls(32).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Presupuesto Total Disponible</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & "                                                            ")
            ' Presupuesto Total Disponible row: CCreditoMax at 33 and TUnidadDeSaldo1 at 34, then
            ' the resource slice, then the CCargaMax group.
            parameterContainer.Controls(33).RenderControl(__w)
            parameterContainer.Controls(34).RenderControl(__w)
            ' The resource slice 1818 to 2128 sits between TUnidadDeSaldo1 (34) and CCargaMax
            ' (35). Controls 35 to 38 are CCargaMax, Litros and its two validators.
            Me.WriteUTF8ResourceString(__w, 1818, 311, True)
            parameterContainer.Controls(35).RenderControl(__w)
            parameterContainer.Controls(36).RenderControl(__w)
            parameterContainer.Controls(37).RenderControl(__w)
            parameterContainer.Controls(38).RenderControl(__w)
            ' The Fecha de Caducidad row follows the TPresupuestos cell.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Fecha de Caducidad</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>")
            ' Control 39 is the expiry date input, followed by its required and compare validators
            ' at 40 and 41.
            parameterContainer.Controls(39).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(40).RenderControl(__w)
            parameterContainer.Controls(41).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colspan=""2"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' Index 42, ChkImprimir, fills a cell spanning two columns.
            parameterContainer.Controls(42).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' The Días Autorizados table is nested in a cell spanning three columns. Its markup is
            ' written as literal strings around the radios and buttons.
            __w.Write("<table class=""TablaAncha"" width=""100%"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td>D&iacute;as Autorizados</td>" & vbCrLf & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(43).RenderControl(__w)
            ' Control 43 is the monthly option (value 31) and 44 is the weekly one (value 7).
            __w.Write("<font size=""2"">Mensual " & vbCrLf & vbTab & vbTab & vbTab & vbTab & "&oacute;</font><br>" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(44).RenderControl(__w)
            __w.Write("<font size=""2"">Semanal</font></td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            ' Indexes 45 to 47 are the three type-button inputs, each in its own centered cell.
            parameterContainer.Controls(45).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(46).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(47).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
            ' Control 48, DiasAutorizados, is invisible and writes nothing. Removing it would
            ' still shift every later index down by one.
            parameterContainer.Controls(48).RenderControl(__w)
            ' The row id DiasAutorizadosSemana is literal markup, as are DiasAutorizadosMes,
            ' Productos and Horas below. These rows are not server controls, so server code cannot
            ' look them up. Only client code can address them by id.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"" id=""DiasAutorizadosSemana"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            __w.Write("<table class=""TablaAncha"" align=""center"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(49).RenderControl(__w)
            __w.Write("Todos&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td colSpan=""5"" align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(50).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(51).RenderControl(__w)
            __w.Write("Ninguno</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            ' Control 52 is S21, drawn next to Domingo. The weekdays run Sunday to Saturday
            ' through control 58.
            parameterContainer.Controls(52).RenderControl(__w)
            __w.Write("Domingo</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            ' Indexes 53 to 58 continue the week from Lunes to Sabado. The day names are literal
            ' text, so reordering the S boxes would not move their labels.
            parameterContainer.Controls(53).RenderControl(__w)
            __w.Write("Lunes</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(54).RenderControl(__w)
            __w.Write("Martes</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(55).RenderControl(__w)
            __w.Write("Miercoles</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(56).RenderControl(__w)
            __w.Write("Jueves</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(57).RenderControl(__w)
            __w.Write("Viernes</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(58).RenderControl(__w)
            __w.Write("Sabado&nbsp;</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
            ' The DiasAutorizadosMes row holds the day-of-month table.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"" id=""DiasAutorizadosMes"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' The month table is eleven columns wide. The header cell spans 11, the first two day
            ' rows have ten boxes plus an empty cell each, and the third row has eleven boxes,
            ' days 21 to 31.
            __w.Write("<table class=""TablaAncha"" align=""center"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colSpan=""11"">" & vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaAncha"" width=""100%"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(59).RenderControl(__w)
            __w.Write("Todos&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(60).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(61).RenderControl(__w)
            __w.Write("Ninguno</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            ' Control 62 (M21) is day 1. Days 1 to 10, 11 to 20 and 21 to 31 fill three rows.
            parameterContainer.Controls(62).RenderControl(__w)
            __w.Write("1&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(63).RenderControl(__w)
            __w.Write("2&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(64).RenderControl(__w)
            __w.Write("3&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(65).RenderControl(__w)
            __w.Write("4&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(66).RenderControl(__w)
            __w.Write("5&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(67).RenderControl(__w)
            __w.Write("6&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(68).RenderControl(__w)
            __w.Write("7&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(69).RenderControl(__w)
            __w.Write("8&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(70).RenderControl(__w)
            __w.Write("9&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(71).RenderControl(__w)
            ' This empty cell pads row one to eleven columns. Row two ends with the same empty
            ' cell after day 20.
            __w.Write("10</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle""></td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(72).RenderControl(__w)
            __w.Write("11</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(73).RenderControl(__w)
            __w.Write("12</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(74).RenderControl(__w)
            __w.Write("13</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(75).RenderControl(__w)
            __w.Write("14</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(76).RenderControl(__w)
            __w.Write("15</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(77).RenderControl(__w)
            __w.Write("16</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(78).RenderControl(__w)
            __w.Write("17</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(79).RenderControl(__w)
            __w.Write("18</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(80).RenderControl(__w)
            __w.Write("19</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(81).RenderControl(__w)
            __w.Write("20</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle""></td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            ' Index 82 is M221, day 21. The third row needs no padding because days 21 to 31 are
            ' already eleven cells.
            parameterContainer.Controls(82).RenderControl(__w)
            __w.Write("21</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(83).RenderControl(__w)
            __w.Write("22</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(84).RenderControl(__w)
            __w.Write("23</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(85).RenderControl(__w)
            __w.Write("24</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(86).RenderControl(__w)
            __w.Write("25</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(87).RenderControl(__w)
            __w.Write("26</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(88).RenderControl(__w)
            __w.Write("27</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(89).RenderControl(__w)
            __w.Write("28</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(90).RenderControl(__w)
            __w.Write("29</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(91).RenderControl(__w)
            __w.Write("30</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">")
            parameterContainer.Controls(92).RenderControl(__w)
            __w.Write("31</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
            ' The Productos row is centered and spans three columns. The two product lists are
            ' placed inside it between resource slices.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"" id=""Productos"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"" colSpan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' The resource slices 2129 to 2404 and 2405 to 3262 frame the two product lists,
            ' controls 93 and 94.
            Me.WriteUTF8ResourceString(__w, 2129, 276, True)
            parameterContainer.Controls(93).RenderControl(__w)
            Me.WriteUTF8ResourceString(__w, 2405, 858, True)
            parameterContainer.Controls(94).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
            ' The Horas row holds the hour table.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"" id=""Horas"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            __w.Write("<table class=""TablaAncha"" align=""center"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(95).RenderControl(__w)
            __w.Write("Todas</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(96).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab)
            parameterContainer.Controls(97).RenderControl(__w)
            ' In the hours table each checkbox cell is paired with a label cell, so each row has
            ' sixteen cells for eight hours.
            __w.Write("Ninguna</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colspan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & "<table CLASS=""TablaAncha"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' Control 98 (H11) is 00:00 to 00:59. Eight hours fill each row, and three rows cover
            ' controls 98 to 121.
            parameterContainer.Controls(98).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>00:00 - 00:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(99).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>01:00 - 01:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(100).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>02:00 - 02:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(101).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>03:00 - 03:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(102).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>04:00 - 04:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(103).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>05:00 - 05:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(104).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>06:00 - 06:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(105).RenderControl(__w)
            ' The row breaks after index 105, 07:00. The second row runs from 106 to 113, 08:00 to
            ' 15:00, and the third from 114 to 121.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>07:00 - 07:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(106).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>08:00 - 08:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(107).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>09:00 - 09:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(108).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>10:00 - 10:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(109).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>11:00 - 11:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(110).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>12:00 - 12:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(111).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>13:00 - 13:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(112).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>14:00 - 14:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(113).RenderControl(__w)
            ' The row breaks after index 113, 15:00. The last row runs from index 114, 16:00, to
            ' index 121, 23:00.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>15:00 - 15:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(114).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>16:00 - 16:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(115).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>17:00 - 17:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(116).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>18:00 - 18:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(117).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>19:00 - 19:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(118).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>20:00 - 20:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(119).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>21:00 - 21:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(120).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>22:00 - 22:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(121).RenderControl(__w)
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>23:00 - 23:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
            ' The last row has two empty cells, and a third cell holds the two buttons separated
            ' by a non-breaking space.
            __w.Write("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            ' Controls 122 and 123 are BtnAceptar and BtnCancelar, the last children of the form.
            parameterContainer.Controls(122).RenderControl(__w)
            __w.Write("&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
            parameterContainer.Controls(123).RenderControl(__w)
            ' The resource slice 3263 to 3762 ends the form's content. The next slice starts at
            ' 3763 in __BuildControlTree.
            Me.WriteUTF8ResourceString(__w, 3263, 500, True)
        End Sub

        ''' <summary>
        ''' Builds the page's top-level tree in this order: three resource-based literals, the logo
        ''' literal, the form, then the closing tags. FrameworkInitialize calls it once per request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As remoto_conductoresremoto_modifica_conductor_remoto_aspx)
            ' The culture is set before any control is created. Controls and validators built
            ' afterwards, such as the date and number checks, parse input with the culture chosen
            ' here.
            InitializeCulture()
            ' For the page, AddParsedSubObject appends each object to the page's Controls in call
            ' order, and the page renders them in that same order.
            Dim parser As IParserAccessor = __ctrl
            ' These three literals are the resource slices 3763–4181, 4182–9489 and 9490–10153.
            ' They continue directly from the last slice written in __Renderforma (3263+500=3763).
            ' They are added before the form, so they render ahead of it.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3763, 419, True))
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4182, 5308, True))
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9490, 664, True))
            ' The logo div is absolutely positioned, 130px from the left and 50px from the top, so
            ' the offsets place it rather than its spot in the flow.
            parser.AddParsedSubObject(New LiteralControl("<br /><br /><br /><div id=""Div1"" style=""LEFT: 130px; POSITION: absolute; TOP: 50px""><img src=""/centro/design/radeccentro2.gif""></div>" & vbCrLf & vbCrLf))
            ' The form is added after the leading literals and before the closing body and html
            ' tags. Its place in the page tree then matches its place in the markup.
            Dim ctlForma As HtmlForm = __BuildControlforma()
            ' The form is built only now, after the three literals, so all of its controls are
            ' created after InitializeCulture has run.
            parser.AddParsedSubObject(ctlForma)
            ' This last literal closes body and html. Anything added after it would render past
            ' the closing tags.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' ASP.NET calls this before the Init stage to build the control tree. Every control
        ''' therefore exists before any base class event handler runs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base call runs first, so the page's own framework setup comes before the
            ' resource pointer and the tree below.
            MyBase.FrameworkInitialize()
            ' The string resource pointer must be set before __BuildControlTree runs.
            ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString read their slices
            ' through it and would have nothing to read before this call.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Runs only after the resource pointer has been set. Both the literals created here
            ' and the later render delegate read their slices through that pointer.
            __BuildControlTree(Me)
            ' This registers the eleven files listed in the constructor. A change to any of them
            ' invalidates this page, so the shared object built once in the constructor is reused
            ' on every request.
            AddWrappedFileDependencies(__fileDependencies)
            ' This turns on request validation for the request. The check runs the first time a
            ' collection is read. Request("CRFC") and the other reads during rendering therefore
            ' throw HttpRequestValidationException if a value looks like markup.
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' This constant identifies this page's control hierarchy. View state validation uses
            ' it, so it must stay the same for as long as the control tree does.
            Return -839070445
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' The class implements IHttpAsyncHandler, so ASP.NET calls this pair instead of
            ' ProcessRequest. Both calls go through the AsyncPage wrappers (Mono has no AspCompat ones).
            Return AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Completes a request started by BeginProcessRequest. The IAsyncResult passed in must be
        ''' the one that call returned.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            AsyncPageEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' This is reached only when the page is invoked synchronously. It forwards to the base
            ' unchanged.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports msgBox

Namespace Global.ASP

    ''' <summary>
    ''' The page class served for ~/usuarios/modifica_usuario.aspx. FrameworkInitialize builds a
    ''' single form holding the hidden inputs, the user-edit fields with their validators, and the
    ''' two option lists. __BuildControlTree then hands rendering to __Render__control1. That method
    ''' writes static markup from string-resource slices and reads the signed-in session's option
    ''' rows from the database to decide which menu entries appear. It then renders the form and
    ''' closes the document. Requests arrive through the IHttpAsyncHandler pair or through
    ''' ProcessRequest.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class usuarios_modifica_usuario_aspx
        Inherits centro.modifica_usuario
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' These are shared by every instance of the page in the application domain. The resource
        ''' and dependency list are loaded once and reused.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the static markup and script for the page. Every offset passed to
        ''' WriteUTF8ResourceString and CreateResourceBasedLiteralControl is measured from the start
        ''' of this one object, because FrameworkInitialize points each instance at it with offset
        ''' 0.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Filled once from the seven paths listed in the constructor. FrameworkInitialize then
        ''' adds it to every new instance, so all instances report the same dependency set.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Each request gets a new page object, so everything in this constructor runs once per
        ''' request. The exception is the block guarded by __initialized, which runs on first
        ''' construction only.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Set on every instance rather than inside the one-time block, because the path is an
            ' instance value that each new page object needs for itself.
            Me.AppRelativeVirtualPath = "~/usuarios/modifica_usuario.aspx"
            ' Runs only while __initialized is False, which is on the first construction in the
            ' application domain.
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(usuarios_modifica_usuario_aspx))
                ' The upper bound 6 gives seven slots, 0 to 6. Adding a dependency means raising
                ' the bound.
                Dim dependencies(6) As String
                ' Paths use the same application-relative ~/ form as AppRelativeVirtualPath. Index
                ' 0 repeats that exact path for the page itself, and index 3 names its code file.
                dependencies(0) = "~/usuarios/modifica_usuario.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/usuarios/modifica_usuario.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' GetWrappedFileDependencies turns the string array into the object form that
                ' AddWrappedFileDependencies accepts later in FrameworkInitialize.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set only after both shared values are filled, so a later instance that sees True
                ' finds the resource and the dependency list already in place.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. 30000000 s is about 347 days (30000000 / 86400).
            Me.Server.ScriptTimeout = 30000000
            ' AspCompat asks for a single-threaded apartment thread; the AsyncPage entry points below
            ' do not give one. The ADO objects made with CreateObject need none.
            Me.AspCompatMode = True
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' Page event handlers are not bound by name, so a method such as Page_Load runs
                ' only if wired explicitly with Handles.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Every hidden-input builder has this shape. It creates the control and stores it in the
        ''' page field, so page code reaches the same object that goes into the form. It then forces
        ''' type="hidden" and gives ID and Name the same text. Name is the key the browser posts, so
        ''' on postback the value comes back under "idenvalidar".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same shape as the idenvalidar builder. Only the posted name differs, so the two values
        ''' arrive under separate form keys and never overwrite each other.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        ''' <summary>
        ''' This hidden field posts under the form key "opcion". It is separate from the opcion
        ''' query-string parameter carried by the menu URLs written during rendering.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' ApplyStyleSheetSkin runs before ID and content are set, so any theme skin supplies
        ''' defaults that the following lines can still override. The title text is added as a
        ''' parsed literal child, the same way text written inside the label's markup would be.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label = New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(" Modificar Usuarios"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Columns 1 makes the box one character wide. Because the box is not rendered, the width
        ''' matters only if page code later turns Visible on.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            ' This box is not rendered, so the browser never posts a value for it. The hidden
            ' inputs, by contrast, are rendered and posted with the form.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Unlike CNumUsuario, this is a rendered hidden input. Whatever value it holds is written
        ''' into the page and posted back on submit.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCIdentificadorAnt() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.CIdentificadorAnt = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "CIdentificadorAnt"
            __ctrl.Name = "CIdentificadorAnt"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Like CIdentificadorAnt, this value travels to the browser and back with each submit.
        ''' Nothing on the page lets the user edit it directly.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCLocalizacion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.CLocalizacion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "CLocalizacion"
            __ctrl.Name = "CLocalizacion"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuarioMaster() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumUsuarioMaster = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuarioMaster"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Uses the same Columns and MaxLength as CClave, 13 and 10, so a value that fits one box
        ''' fits the other.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCClaveAnt() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CClaveAnt = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CClaveAnt"
            __ctrl.Columns = 13
            __ctrl.MaxLength = 10
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' "Undefined" is the label's starting content. Until page code replaces it, the Usuario:
        ''' cell in the Datos Generales header shows that word.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Undefined"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' VIdentificador and REIdentificador both find this box by the ID string "CIdentificador".
        ''' Changing this ID means changing ControlToValidate in both validators as well.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCIdentificador() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CIdentificador = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CIdentificador"
            __ctrl.Columns = 30
            __ctrl.MaxLength = 16
            Return __ctrl
        End Function

        ''' <summary>
        ''' The required check trims whitespace before comparing with the empty initial value. A box
        ''' holding only spaces therefore still shows the "*" message.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVIdentificador() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VIdentificador = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VIdentificador"
            __ctrl.ControlToValidate = "CIdentificador"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREIdentificador() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            Me.REIdentificador = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REIdentificador"
            __ctrl.ControlToValidate = "CIdentificador"
            __ctrl.ErrorMessage = "Error"
            ' Accepts hex digits only, of any length, and the whole value must match. "0A1F"
            ' passes and "0G" fails. MaxLength 16 caps the input, and an empty box is left to
            ' VIdentificador.
            __ctrl.ValidationExpression = "([a-fA-F0-9]*)*"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnLeer() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnLeer = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnLeer"
            __ctrl.Text = "Leer"
            ' Reading skips validation, so an identifier can be loaded even while the name, short
            ' name, days or hour fields are empty or invalid.
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' A data source bound to this list must expose columns named EstadoOper and Descripcion.
        ''' Each item takes its value from EstadoOper and its displayed text from Descripcion, and
        ''' DataBind fails if either column is absent.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCEstadoOper() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.CEstadoOper = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CEstadoOper"
            __ctrl.DataValueField = "EstadoOper"
            __ctrl.DataTextField = "Descripcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' MaxLength 30 limits typing in the browser. The RENombre pattern has no length limit of
        ''' its own, so this is the only cap on the name.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNombre() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNombre"
            __ctrl.Columns = 30
            __ctrl.MaxLength = 30
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVNombre() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VNombre"
            __ctrl.ControlToValidate = "CNombre"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRENombre() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            Me.RENombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RENombre"
            __ctrl.ControlToValidate = "CNombre"
            __ctrl.ErrorMessage = "Error"
            ' Accepts letters including accented vowels and ñ, digits, underscore, dot, hyphen, #
            ' and whitespace. The second "[" sits inside the class, so "[" is accepted as well.
            __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' This is the Nombre Corto box, limited to 10 characters. Like CNombre, it is checked both
        ''' for presence and against the shared character pattern.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCSobreNombre() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CSobreNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CSobreNombre"
            __ctrl.Columns = 13
            __ctrl.MaxLength = 10
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVSobreNombre() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VSobreNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VSobreNombre"
            __ctrl.ControlToValidate = "CSobreNombre"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRESobreNombre() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            Me.RESobreNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RESobreNombre"
            __ctrl.ControlToValidate = "CSobreNombre"
            __ctrl.ErrorMessage = "Error"
            ' This is the same pattern as RENombre; keep the two in step.
            __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The inline style right-aligns the number. MaxLength 10 allows more digits than the range
        ''' permits, so a long entry such as "1000" is refused by RangeValidator2 rather than by the
        ''' box.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCDias() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CDias = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDias"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            __ctrl.Columns = 1
            __ctrl.MaxLength = 10
            ' The default of 30 lies inside RangeValidator2's range of 0 to 365.
            __ctrl.Text = "30"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVCDias() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VCDias = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VCDias"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CDias"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Because Type is Integer, the bounds and the input are compared as numbers. Compared as
        ''' strings, "40" would sort after "365" and be rejected, even though 40 lies inside the
        ''' range.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRangeValidator2() As RangeValidator
            Dim __ctrl As RangeValidator = New RangeValidator()
            Me.RangeValidator2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RangeValidator2"
            __ctrl.ErrorMessage = "0 Dias - 365 Dias"
            __ctrl.MinimumValue = "0"
            ' The range is inclusive, 0 to 365, as integers. "30" passes, while "366" and "3.5"
            ' fail. An empty box is left to VCDias.
            __ctrl.MaximumValue = "365"
            __ctrl.ControlToValidate = "CDias"
            __ctrl.Type = ValidationDataType.Integer
            Return __ctrl
        End Function

        ''' <summary>
        ''' No validator names this box in ControlToValidate, so any text up to 10 characters is
        ''' accepted on submit. The Z-INDEX style only affects stacking order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCOpcionesRemoto() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.COpcionesRemoto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "COpcionesRemoto"
            __ctrl.Columns = 13
            __ctrl.MaxLength = 10
            Return __ctrl
        End Function

        ''' <summary>
        ''' MaxLength 4 equals the length REHoraInicial demands, so the browser cannot take a fifth
        ''' digit, as in "09300".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCHoras() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CHoras = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHoras"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            __ctrl.Columns = 1
            __ctrl.MaxLength = 4
            ' The default "0000" passes REHoraInicial, so a form left untouched still validates.
            __ctrl.Text = "0000"
            Return __ctrl
        End Function

        ''' <summary>
        ''' An expression validator passes empty input, so this required check is what rejects an
        ''' empty box. Together the two reject both "" and "9:30".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVHoras() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VHoras = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoras"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHoras"
            Return __ctrl
        End Function

        ''' <summary>
        ''' "hhmm" is the text shown when the pattern fails, naming the format the box expects.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREHoraInicial() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            Me.REHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHoraInicial"
            __ctrl.ErrorMessage = "hhmm"
            __ctrl.ControlToValidate = "CHoras"
            ' Requires exactly four digits in hhmm form, from 0000 to 2359. "0930" passes, while
            ' "2400", "930" and "12:30" fail. The minute alternatives cover 00 to 59.
            __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
            Return __ctrl
        End Function

        ''' <summary>
        ''' CClave has no validator of its own, so an empty password box does not stop BtnAceptar
        ''' from posting.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCClave() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CClave = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CClave"
            __ctrl.Columns = 13
            __ctrl.MaxLength = 10
            ' Password mode does not write Text back into the rendered box, so after a postback it
            ' is empty unless typed again.
            __ctrl.TextMode = TextBoxMode.Password
            Return __ctrl
        End Function

        ''' <summary>
        ''' An HtmlInputButton of type "button" does not submit the form, so clicking it only runs
        ''' its onclick script. The script receives 'T1', which is the id given to the inner field
        ''' table in the literal written after LUsuario.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnOpcionesAutorizadas() As HtmlInputButton
            Dim __ctrl As HtmlInputButton = New HtmlInputButton()
            Me.BtnOpcionesAutorizadas = __ctrl
            __ctrl.ID = "BtnOpcionesAutorizadas"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "Opciones Autorizadas"
            __ctrl.Name = "BtnOpcionesAutorizadas"
            CType(__ctrl, IAttributeAccessor).SetAttribute("CssClass", "BtnTransparente")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "ver('T1',8);")
            Return __ctrl
        End Function

        ''' <summary>
        ''' CausesValidation keeps its default of True here. Clicking Aceptar therefore runs every
        ''' validator on the page, unlike BtnLeer.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Aceptar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' No options are added in this builder. Any items the list shows must come from page code
        ''' or client script.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlOpcionesDisp() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.OpcionesDisp = __ctrl
            __ctrl.Size = 15
            __ctrl.ID = "OpcionesDisp"
            __ctrl.Name = "OpcionesDisp"
            ' Allows multiple selection with 15 visible rows. The browser posts only the options
            ' that are selected at submit time.
            __ctrl.Multiple = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same size and multiple mode as OpcionesDisp. Both lists sit between resource-based
        ''' literals, so the markup around them lives in the string resource rather than in inline
        ''' strings.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlOpcionesAut() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.OpcionesAut = __ctrl
            __ctrl.Size = 15
            __ctrl.ID = "OpcionesAut"
            __ctrl.Name = "OpcionesAut"
            __ctrl.Multiple = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' The onsubmit attribute calls the client function subm() each time the browser submits
        ''' this form. This form is the only direct child the page receives.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            __ctrl.Name = "forma"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Children render in the order they are added. These build calls fix the field order
            ' in the HTML, with the hidden inputs first inside the form.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            ' Each control is built and attached in one step, with a LiteralControl of line breaks
            ' and tabs between them. Those literals only shape the HTML source and leave the
            ' layout unchanged.
            Dim idenvalidarCtrl As HtmlInputHidden = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(idenvalidarCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim idenvalidar2Ctrl As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(idenvalidar2Ctrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim adCtrl As HtmlInputHidden = Me.__BuildControlad()
            __parser.AddParsedSubObject(adCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim naCtrl As HtmlInputHidden = Me.__BuildControlna()
            __parser.AddParsedSubObject(naCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim urCtrl As HtmlInputHidden = Me.__BuildControlur()
            __parser.AddParsedSubObject(urCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim adaptadorCtrl As HtmlInputHidden = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(adaptadorCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim opcionCtrl As HtmlInputHidden = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(opcionCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Opens the outer TablaPrincipal table. The first cell, centred with align="middle",
            ' holds the Titulo label.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">"))
            Dim tituloCtrl As Label = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(tituloCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            ' The invisible text boxes placed in this cell produce no HTML. Only the two hidden
            ' inputs here reach the browser.
            Dim numUsuarioCtrl As TextBox = Me.__BuildControlCNumUsuario()
            __parser.AddParsedSubObject(numUsuarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim identificadorAntCtrl As HtmlInputHidden = Me.__BuildControlCIdentificadorAnt()
            __parser.AddParsedSubObject(identificadorAntCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim localizacionCtrl As HtmlInputHidden = Me.__BuildControlCLocalizacion()
            __parser.AddParsedSubObject(localizacionCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim numUsuarioMasterCtrl As TextBox = Me.__BuildControlCNumUsuarioMaster()
            __parser.AddParsedSubObject(numUsuarioMasterCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Dim claveAntCtrl As TextBox = Me.__BuildControlCClaveAnt()
            __parser.AddParsedSubObject(claveAntCtrl)
            ' Closes the first cell and starts the TablaSecAzul table with its Datos Generales
            ' header row. The literal ends inside the cell labelled "Usuario:", where LUsuario is
            ' attached next.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr bgColor=""#000099"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Datos Generales</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td width=""20%"">Usuario:" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim usuarioCtrl As Label = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(usuarioCtrl)
            ' The inner table opened here gets id T1, the same id that BtnOpcionesAutorizadas
            ' passes to its onclick script. Renaming one without the other breaks that link.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""2"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaAncha"" id=""T1"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Identificador</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            Dim identificadorCtrl As TextBox = Me.__BuildControlCIdentificador()
            __parser.AddParsedSubObject(identificadorCtrl)
            ' Validators are attached right after the box they check, so their "*" and "Error"
            ' messages render in the same table cell beside the field.
            Dim vIdentificadorCtrl As RequiredFieldValidator = Me.__BuildControlVIdentificador()
            __parser.AddParsedSubObject(vIdentificadorCtrl)
            Dim reIdentificadorCtrl As RegularExpressionValidator = Me.__BuildControlREIdentificador()
            __parser.AddParsedSubObject(reIdentificadorCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            ' BtnLeer shares the identifier's cell, so the read button appears directly after the
            ' box and its two validators.
            Dim leerCtrl As Button = Me.__BuildControlBtnLeer()
            __parser.AddParsedSubObject(leerCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Estado Operaci&oacute;n</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            Dim estadoOperCtrl As DropDownList = Me.__BuildControlCEstadoOper()
            __parser.AddParsedSubObject(estadoOperCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Nombre</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            Dim nombreCtrl As TextBox = Me.__BuildControlCNombre()
            __parser.AddParsedSubObject(nombreCtrl)
            Dim vNombreCtrl As RequiredFieldValidator = Me.__BuildControlVNombre()
            __parser.AddParsedSubObject(vNombreCtrl)
            Dim reNombreCtrl As RegularExpressionValidator = Me.__BuildControlRENombre()
            __parser.AddParsedSubObject(reNombreCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Nombre Corto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            Dim sobreNombreCtrl As TextBox = Me.__BuildControlCSobreNombre()
            __parser.AddParsedSubObject(sobreNombreCtrl)
            Dim vSobreNombreCtrl As RequiredFieldValidator = Me.__BuildControlVSobreNombre()
            __parser.AddParsedSubObject(vSobreNombreCtrl)
            Dim reSobreNombreCtrl As RegularExpressionValidator = Me.__BuildControlRESobreNombre()
            __parser.AddParsedSubObject(reSobreNombreCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colspan=""4""><hr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Facturar Movimientos</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            ' The "Dias" literal written after the box is the unit text shown beside it. The two
            ' validators for the box follow in the same cell.
            Dim diasCtrl As TextBox = Me.__BuildControlCDias()
            __parser.AddParsedSubObject(diasCtrl)
            __parser.AddParsedSubObject(New LiteralControl("Dias" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim vDiasCtrl As RequiredFieldValidator = Me.__BuildControlVCDias()
            __parser.AddParsedSubObject(vDiasCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim rangoDiasCtrl As RangeValidator = Me.__BuildControlRangeValidator2()
            __parser.AddParsedSubObject(rangoDiasCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Opciones Remoto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim opcionesRemotoCtrl As TextBox = Me.__BuildControlCOpcionesRemoto()
            __parser.AddParsedSubObject(opcionesRemotoCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "Anteriores a</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
            ' The literal after this box adds "Horas con Minutos". With "Anteriores a" before the
            ' box, the row reads as a time of day in hhmm form.
            Dim horasCtrl As TextBox = Me.__BuildControlCHoras()
            __parser.AddParsedSubObject(horasCtrl)
            __parser.AddParsedSubObject(New LiteralControl("Horas " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "con Minutos&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim vHorasCtrl As RequiredFieldValidator = Me.__BuildControlVHoras()
            __parser.AddParsedSubObject(vHorasCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim reHoraInicialCtrl As RegularExpressionValidator = Me.__BuildControlREHoraInicial()
            __parser.AddParsedSubObject(reHoraInicialCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Clave</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & "                                                "))
            ' The password box sits alone in its cell, with no validator after it, unlike the
            ' other editable fields.
            Dim claveCtrl As TextBox = Me.__BuildControlCClave()
            __parser.AddParsedSubObject(claveCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colspan=""4""><hr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"" colSpan=""2"">"))
            ' The opcionesAutorizadas button sits in a cell spanning two columns. The Aceptar
            ' button follows in a separate cell after an empty one.
            Dim opcionesAutorizadasCtrl As HtmlInputButton = Me.__BuildControlBtnOpcionesAutorizadas()
            __parser.AddParsedSubObject(opcionesAutorizadasCtrl)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            Dim aceptarCtrl As Button = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(aceptarCtrl)
            ' The three slices around the lists are contiguous too: 23216 + 2784 = 26000, 26000 +
            ' 377 = 26377, and 26377 + 543 = 26920, where the render method's first slice starts.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23216, 2784, True))
            Dim opcionesDispCtrl As HtmlSelect = Me.__BuildControlOpcionesDisp()
            __parser.AddParsedSubObject(opcionesDispCtrl)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26000, 377, True))
            Dim opcionesAutCtrl As HtmlSelect = Me.__BuildControlOpcionesAut()
            __parser.AddParsedSubObject(opcionesAutCtrl)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26377, 543, True))
            ' The form comes back with every child attached. __BuildControlTree then adds it to
            ' the page.
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the page's tree as a single form that is the only parsed child. It also installs
        ''' a render delegate that replaces the page's default child rendering.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As usuarios_modifica_usuario_aspx)
            ' Culture is set before any control is built.
            Me.InitializeCulture()
            ' The form is built completely first, so every field control already exists, and has
            ' its page field assigned, when the form joins the page.
            Dim formaCtrl As HtmlForm = Me.__BuildControlforma()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(formaCtrl)
            ' The page renders through __Render__control1 instead of its default child rendering.
            ' The form appears only where that method calls RenderControl.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole response. Static slices from the string resource and dynamic menu items
        ''' from __w.Write interleave in a fixed order, and the client script's block structure
        ''' depends on that order. parameterContainer is the page itself, as set through
        ''' SetRenderMethodDelegate, so its first child is the form.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Markup and script are written as slices of the page's string resource, given as
            ' offset and length. The slices are contiguous: 26920 + 403 = 27323, 27323 + 3100 =
            ' 30423, and so on up to 35937 + 941 = 36878. Changing one length shifts every later
            ' offset.
            Me.WriteUTF8ResourceString(__w, 26920, 403, True)
            ' Every permission flag starts as Nothing. The tests below compare with "= True" and
            ' "= False" under late binding, where Nothing compares equal to False and unequal to
            ' True. A flag the loop never sets therefore hides its menu items and counts as not
            ' granted.
            Dim administracion, pagosCuenta, opcion81, cancPagos, abonoCargo As Object
            ' Declared as Object rather than Boolean, so each flag goes through late binding. The
            ' loop only ever sets flags to True, and nothing sets them back.
            Dim configuracion, consultaEmpresa, consultaEstacion, consultaConductor, opcion89, consultaUsuario, depuracion, modificaEmpresa, modificaEstacion, modificaConductor, modificaUsuario, bajaConductor, bajaEmpresa, bajaEstacion, bajaUsuario, exportarId, reporteFacturas, facturaCredito, facturaDeposito, facturaRapida, finalizaVenta As Object
            ' Menu permissions come from the session value idenvalidar, not from the hidden
            ' idenvalidar field or from the account being edited on this page.
            Dim identificador As Object = Session("idenvalidar")
            ' CreateObject creates the ADO connection and recordsets as COM objects by name. Every
            ' later call on them is late bound, so a misspelled member surfaces only at run time.
            Dim conexion As Object = CreateObject("Adodb.connection")
            Dim listados, productos, corteEmpresas As Object
            Dim rsOpciones As Object = CreateObject("Adodb.recordset")
            Dim rsConfig As Object = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, reporteCentro, reporteEmpresa, formatosTexto, sql, suspendeConductor, suspendeEmpresa, suspendeUsuario, transfiereDepto As Object
            ' One connection, taken from the ConexionAsp application value, serves both queries
            ' below.
            conexion.ConnectionString = Application("ConexionAsp")
            ' The connection must be open before either recordset opens on it. It stays open
            ' through both queries and the flag logic.
            conexion.Open()
            ' Quotes in the session identifier are doubled so the value stays inside the SQL
            ' string literal. Each returned row carries one option number, so a user with several
            ' options yields several rows.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            ' Cursor type 2 and lock type 3 are ADO's adOpenDynamic and adLockOptimistic. The rows
            ' are only read here.
            rsOpciones.Open(sql, conexion, 2, 3)
            ' For a session identifier such as ab'c, the query text holds 'ab''c', so the quote
            ' does not end the literal early. An identifier that matches no user returns no rows,
            ' the loop body never runs, and every flag stays Nothing. The left outer join keeps a
            ' user who has no options as one row with no option number.
            Do While Not rsOpciones.EOF
                ' Option numbers with no Case are ignored. A repeated number only sets the same
                ' flag again, so row order and duplicates do not change the result.
                Select Case rsOpciones("opcion").value
                    Case 11
                        bajaEmpresa = True
                    Case 12
                        modificaEmpresa = True
                    Case 13
                        abonoCargo = True
                    Case 14
                        suspendeEmpresa = True
                    Case 15
                        consultaEmpresa = True
                    Case 31
                        bajaConductor = True
                    Case 32
                        modificaConductor = True
                    ' Case order does not matter, because each option number appears in exactly
                    ' one Case. Listing 93 between 32 and 33 behaves the same as numeric order.
                    Case 93
                        presupuesto = True
                    Case 33
                        suspendeConductor = True
                    Case 34
                        consultaConductor = True
                    Case 41
                        bajaUsuario = True
                    Case 42
                        modificaUsuario = True
                    Case 43
                        suspendeUsuario = True
                    Case 44
                        consultaUsuario = True
                    Case 69
                        productos = True
                    Case 65
                        finalizaVenta = True
                    Case 95
                        transfiereDepto = True
                    Case 51
                        depuracion = True
                    Case 91
                        configuracion = True
                    Case 107
                        corteEmpresas = True
                    Case 111
                        bajaEstacion = True
                    Case 112
                        modificaEstacion = True
                    Case 113
                        consultaEstacion = True
                    Case 57
                        reporteEmpresa = True
                    Case 59
                        reporteCentro = True
                    Case 97
                        exportarId = True
                    Case 61
                        listados = True
                    Case 63
                        formatosTexto = True
                    Case 73
                        reporteFacturas = True
                    Case 75
                        facturaDeposito = True
                    Case 77
                        facturaCredito = True
                    Case 79
                        facturaRapida = True
                    ' opcion81 is read in only one place: the condition that writes the extra
                    ' facturacion resource slice. It adds no menu entry by itself.
                    Case 81
                        opcion81 = True
                    Case 83
                        reimpresion = True
                    Case 85
                        cancPagos = True
                    Case 87
                        pagosCuenta = True
                    ' Like opcion81, opcion89 only feeds the facturacion slice condition.
                    Case 89
                        opcion89 = True
                End Select
                ' movenext is what advances the recordset toward EOF. Without it the loop would
                ' read the first row forever.
                rsOpciones.movenext()
            Loop
            ' Closing here releases the first recordset before the configuration query opens a
            ' second one on the same connection.
            rsOpciones.close()
            ' SUBSTRING is 1-based, so FE is the 13th character of Valor. Top 1 means the loop
            ' below runs at most once.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Set to "0" before the query so electronic invoicing stays off when no CodigoProducto
            ' row exists. MetodoFacturacionE is written only when a row is read, so with no row it
            ' keeps whatever the session already held.
            Session("FacturacionElectronica") = "0"
            rsConfig.Open(sql, conexion, 2, 3)
            Do While Not rsConfig.EOF
                ' Both "1" and "2" turn electronic invoicing on, but only "1" sets a method; "2"
                ' leaves it empty. Any other value turns it off, including the empty FE that a
                ' Valor shorter than 13 characters produces.
                If rsConfig("FE").Value = "1" Or rsConfig("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsConfig("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rsConfig.movenext()
            Loop
            rsConfig.close()
            ' administracion starts True, no Case ever sets it, and only the next test can switch
            ' it off.
            administracion = True
            ' Administracion is hidden only when none of options 69, 95 or 51 is granted. For
            ' example, with only depuracion granted: True And True And False gives False, so the
            ' entry stays. Items that other flags later write into the administracion menu do not
            ' count here.
            If productos = False And transfiereDepto = False And depuracion = False Then
                administracion = False
            End If
            ' Both recordsets are closed before the connection. Nothing below touches the
            ' database, so the menu is built from the flags alone.
            conexion.close()
            ' The items written next land inside the block that the text at 724 closes, so this
            ' slice must end with a menu block open.
            Me.WriteUTF8ResourceString(__w, 27323, 3100, True)
            ' Option 12 grants both Alta here and Modificacion at 715.
            If modificaEmpresa = True Then
                ' Each aI call is one menu entry in the client script: text= gives the label and
                ' url= the target page. The doubled quotes in the VB literal come out as single
                ' double quotes in the written script.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEmpresa = True Then
                ' Baja and Consulta both point to listar_empresas.aspx and differ only in the
                ' opcion value. That value equals the option that granted the entry: 11 for Baja,
                ' 15 for Consulta, and likewise 12, 14 and 13 below.
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consultaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If modificaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If suspendeEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If abonoCargo = True Then
                ' This write begins with a tab before the line break, unlike its neighbours. The
                ' tab only changes whitespace in the written script.
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Each menu block is closed and the next one opened unconditionally, so a block with
            ' no granted items is still declared, just empty. Braces must stay balanced when items
            ' are added or moved.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modificaConductor = True Then
                ' Option 32 also grants the driver Alta, the vehicle Alta and Modificacion
                ' entries, and Asignar ID in administracion at 799.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                ' Driver entries go to listar_empresas_conductor.aspx with opcion equal to the
                ' granting option. For example, option 31 gives opcion=31 here.
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                ' Presupuesto follows option 93 and passes opcion=93, keeping the same rule that
                ' the opcion value names the granting option.
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspendeConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            ' Modificacion and Modificacion Masiva both follow option 32; the bulk entry differs
            ' only by M=1 in the URL.
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes the conductores block with a "}" indented less than in the other closers.
            ' Only whitespace differs, and the brace count is unchanged.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Vehicle items reuse the driver flags (options 31, 32, 33, 34 and 93). No separate
            ' vehicle permission is read.
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                ' Vehicle URLs mirror the driver ones, using listar_empresas_vehiculo.aspx in
                ' place of listar_empresas_conductor.aspx with the same opcion values.
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspendeConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modificaUsuario = True Then
                ' Option 42 grants both Alta and Modificacion for users.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaUsuario = True Then
                ' User entries share listar_usuarios.aspx and are told apart by opcion values 41,
                ' 44, 42 and 43, each equal to its granting option.
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consultaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If modificaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If suspendeUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' The centro block holds only showmenu entries. Each one names another menuname block
            ' to open as a submenu rather than linking to a page.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If administracion = True Then
                ' Written only when the earlier test left administracion True, meaning at least
                ' one of options 69, 95 or 51 is granted.
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is always listed, regardless of flags.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            ' Configuracion follows option 91 alone. No other flag adds or removes this entry.
            If configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Opens the administracion block that the showmenu entry above refers to. It is still
            ' declared, possibly empty, when that entry is hidden.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If productos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                ' Asignar ID follows option 32, not an administration option. With only option 32
                ' granted, administracion is False and the Administracion entry is hidden, yet
                ' this item is still written into the block.
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corteEmpresas = True Then
                ' Corte a Empresas de Credito follows option 107. It sits in the administracion
                ' block even though its URL lies under /centro/facturacion.
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                ' With option 95, an extra resource slice is written here, after Exportar ID and
                ' before the Estaciones entry.
                Me.WriteUTF8ResourceString(__w, 30423, 443, True)
            End If
            ' Only this entry, which opens the estaciones menu, depends on option 113. The
            ' Consulta item at 824 is written for everyone.
            If consultaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Closes the administracion block and opens estaciones, which the Estaciones showmenu
            ' entry just above refers to.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modificaEstacion = True Then
                ' Option 112 grants Alta here as well as Modificacion further down. The two
                ' estaciones flags each control more than one entry.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If modificaEstacion = True Then
                ' Option 112 adds both Modificacion and the link to the usuariosestaciones
                ' submenu.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Resource offsets are absolute. When the optional 30423 slice is skipped, this slice
            ' still starts at 30866 (30423 + 443), so skipping one slice never shifts another.
            Me.WriteUTF8ResourceString(__w, 30866, 2563, True)
            If abonoCargo = True Then
                ' The 739-character slice at 33429 is written only with option 13, the same flag
                ' that adds Abono/Cargo to the empresas block.
                Me.WriteUTF8ResourceString(__w, 33429, 739, True)
            End If
            If finalizaVenta = True Then
                ' Follows option 65. This is the only place finalizaVenta is read.
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                ' Option 87 also adds Pagos a Facturas in the facturacion block, so a user with 87
                ' sees both payment entries.
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If cancPagos = True Then
                ' Follows option 85. cancPagos also counts toward the facturacion slice condition.
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is always written. The same write closes the current block
            ' and opens reportes, so new operation items must go before it.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If reporteEmpresa = True Then
                ' Empresa follows option 57 and links to the company report list.
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If reporteCentro = True Then
                ' Option 59 grants two entries, Centro and Personalizados.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If listados = True Then
                ' Listados follows option 61, and Formatos Texto next follows option 63. Each flag
                ' gives one entry.
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatosTexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If reporteFacturas = True Then
                ' Option 73 adds this Facturas report and also turns on Facturacion Automatica in
                ' the facturacion block.
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Closes reportes and opens the facturacion block. The items written next land inside
            ' it.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If facturaRapida = True Then
                ' Each factura entry goes to listar_empresas_factura.aspx with an opcion value of
                ' that page's own (4, 3, 6, 2, 7), not the granting option. Factura Rapida comes
                ' from option 79 but passes opcion=4.
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If facturaCredito = True Then
                ' Option 77 grants two entries, Factura Credito and Factura Credito Tickets.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facturaDeposito = True Then
                ' Option 75 grants two entries, Factura Deposito and Factura Debito.
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica appears with any one of options 73, 75, 77 or 79.
            If reporteFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
                ' With only option 75 granted, the block gets Factura Deposito, Factura Debito and
                ' this Facturacion Automatica entry.
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                ' ReImpresion Facturas follows option 83, which also counts toward the facturacion
                ' slice condition.
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            ' Pagos a Facturas shares option 87 with Pagos a la Cuenta in the operations menu at
            ' 835.
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' This slice is written when any of the nine options 73, 75, 77, 79, 81, 83, 85, 87 or
            ' 89 is granted.
            If reporteFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or opcion81 = True Or reimpresion = True Or cancPagos = True Or pagosCuenta = True Or opcion89 = True Then
                ' With only option 81 granted, no facturacion entry is written, yet this slice
                ' still is, because opcion81 appears only in this condition.
                Me.WriteUTF8ResourceString(__w, 34168, 693, True)
            End If
            ' These three slices are written for every user, after all the conditional menu
            ' content.
            Me.WriteUTF8ResourceString(__w, 34861, 597, True)
            Me.WriteUTF8ResourceString(__w, 35458, 479, True)
            Me.WriteUTF8ResourceString(__w, 35937, 941, True)
            ' Two line breaks separate the written script and markup from the form that follows.
            __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' The form is the only child added to the page at 584, so Controls(0) is the form. The
            ' closing body and HTML tags follow it.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Written after the form, so anything added after this call would land after the
            ' closing HTML tag.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' The order inside is required. The base runs first, then the resource pointer is set,
        ''' then the tree is built from that resource, then dependencies are added, and input
        ''' validation is enabled last.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the tree is built, because the
            ' resource-based literals and WriteUTF8ResourceString read from it.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Me is passed as the container, so the form becomes the page's own child and
            ' Controls(0) during rendering.
            Me.__BuildControlTree(Me)
            ' Adds the shared dependency object filled by the constructor to this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Marks the request input for validation, which runs when form, query string or cookie
            ' values are first read.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed constant, so every instance of this page type reports the same code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -549727336
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' Requests go through the AsyncPage begin and end pair (Mono has no AspCompat pair),
            ' so AspCompatMode has no effect.
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Ends what BeginProcessRequest started. ar must be the IAsyncResult that call returned.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' Synchronous callers take this path. It adds nothing to the base implementation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

' Builds and renders a form page titled "Alta de Usuarios". The constructor loads a shared string
' resource and a dependency list once. FrameworkInitialize then points the page at that resource
' and builds a control tree whose only child is the form, and a render delegate writes the HTML
' around it. The form holds hidden fields, validated text boxes, buttons and two multi-select
' lists. At render time the page reads, through ADO, the option codes granted to the identifier in
' Session("idenvalidar"), writes a menu script whose items depend on those codes, and stores
' electronic-invoicing flags in session before rendering the form.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class usuarios_alta_usuario_aspx
    Inherits centro.alta_usuario
    Implements System.Web.IHttpAsyncHandler

    ''' <summary>
    ''' Shared by every instance of the page, so the resource and dependency setup in the
    ''' constructor runs only while this is still False; nothing resets it afterwards.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the string resource that FrameworkInitialize hands to SetStringResourcePointer.
    ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString later read slices of it by
    ''' offset and length.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped list of the files the page depends on, built once in the constructor and attached to
    ''' each instance in FrameworkInitialize.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Sets the page's virtual path on every instance. Only the first instance fills the shared
    ''' resource and dependency fields, guarded by __initialized.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        ' Set before the shared setup so the page knows its own app-relative location; the same
        ' path is the first entry of the dependency list.
        Me.AppRelativeVirtualPath = "~/usuarios/alta_usuario.aspx"
        ' The first construction loads the resource and dependencies; later constructions skip
        ' straight to the per-instance settings below.
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(usuarios_alta_usuario_aspx))
            ' In VB the bound 6 is the upper index, so the array has seven slots, 0 through 6,
            ' which the next seven lines fill exactly; adding a file means raising this bound too.
            Dim dependencies As String() = New String(6) {}
            dependencies(0) = "~/usuarios/alta_usuario.aspx"
            dependencies(1) = "~/comunes/sql.aspx"
            dependencies(2) = "~/comunes/sql.aspx.vb"
            dependencies(3) = "~/usuarios/alta_usuario.aspx.vb"
            dependencies(4) = "~/comunes/menu_arriba.asp"
            dependencies(5) = "~/comunes/arriba.asp"
            dependencies(6) = "~/comunes/idents.asp"
            ' Converted once into the wrapped form that AddWrappedFileDependencies expects, then
            ' cached in the shared field.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' Set only after both shared fields are filled, so a later instance never sees the
            ' flag without the resource.
            __initialized = True
        End If
        ' ScriptTimeout is measured in seconds and is set per instance, every time a page is
        ' constructed.
        Me.Server.ScriptTimeout = 30000000
        ' ASP compatibility mode asks for an STA thread. The ADO objects created with
        ' CreateObject in the render method need none. BeginProcessRequest routes
        ' through the AsyncPage path, which gives none.
        Me.AspCompatMode = True
    End Sub

    ''' <summary>
    ''' Returning False turns off name-based wiring of handlers such as Page_Load, so any event
    ''' handler for this page must be attached explicitly, for example with Handles in the base
    ''' class.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Each __BuildControl function creates one control, stores it in the matching field inherited
    ''' from the base class, sets its ID and attributes, and returns it so the form builder can add
    ''' it in order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar() As HtmlInputHidden
        ' Hidden input whose Name is what the browser posts back; ID and Name are kept equal so
        ' server-side lookup and the posted key match.
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.idenvalidar = ctrl
        ' The type attribute is written explicitly so the rendered tag is a hidden input.
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar"
        ctrl.Name = "idenvalidar"
        Return ctrl
    End Function

    ''' <summary>
    ''' Second hidden field, built like idenvalidar; both are posted with the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar2() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.idenvalidar2 = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar2"
        ctrl.Name = "idenvalidar2"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field named "ad", rendered inside the form next to the other hidden values.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlad() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.ad = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ad"
        ctrl.Name = "ad"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field named "na"; its value only travels with a postback.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlna() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.na = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "na"
        ctrl.Name = "na"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field named "ur", posted with the form like the others.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlur() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.ur = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ur"
        ctrl.Name = "ur"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field named "adaptador", carried through postbacks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControladaptador() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.adaptador = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "adaptador"
        ctrl.Name = "adaptador"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field named "opcion", carried through postbacks.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlopcion() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.opcion = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "opcion"
        ctrl.Name = "opcion"
        Return ctrl
    End Function

    ''' <summary>
    ''' The page heading; the literal added as a parsed child becomes the label's text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlTitulo() As Label
        Dim ctrl As Label = New Label()
        Me.Titulo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Titulo"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' The leading space is part of the rendered title text.
        parser.AddParsedSubObject(New LiteralControl(" Alta de Usuarios"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden holder for a previous identifier value, posted back with the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCIdentificadorAnt() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.CIdentificadorAnt = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "CIdentificadorAnt"
        ctrl.Name = "CIdentificadorAnt"
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden field named CLocalizacion, posted back with the form.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCLocalizacion() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.CLocalizacion = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "CLocalizacion"
        ctrl.Name = "CLocalizacion"
        Return ctrl
    End Function

    ''' <summary>
    ''' Visible=False means ASP.NET writes no HTML for this box at all, so its value survives only
    ''' through view state and not through a browser field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumUsuarioMaster() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CNumUsuarioMaster = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumUsuarioMaster"
        ctrl.Visible = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Hidden server-side like CNumUsuarioMaster: not rendered, sized to the same 10-character
    ''' limit as CClave.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCClaveAnt() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CClaveAnt = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CClaveAnt"
        ctrl.Columns = 13
        ctrl.MaxLength = 10
        ctrl.Visible = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Shows "Undefined" until server code sets its Text; the CssClass picks the "Labels" style.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLUsuario() As Label
        Dim ctrl As Label = New Label()
        Me.LUsuario = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LUsuario"
        ctrl.CssClass = "Labels"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl("Undefined"))
        Return ctrl
    End Function

    ''' <summary>
    ''' Accepts up to 16 characters, and the two validators below check that it is present and
    ''' hexadecimal.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCIdentificador() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CIdentificador = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CIdentificador"
        ctrl.Columns = 30
        ctrl.MaxLength = 16
        Return ctrl
    End Function

    ''' <summary>
    ''' Rejects an empty CIdentificador. The regular-expression validator below passes empty input,
    ''' so without this check a blank identifier would be accepted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlVIdentificador() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VIdentificador = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VIdentificador"
        ctrl.ControlToValidate = "CIdentificador"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    ''' <summary>
    ''' ASP.NET requires the whole value to match, so only hex digits are allowed: "1A2b" passes and
    ''' "12G" fails. Together with MaxLength that means at most 16 hex characters.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlREIdentificador() As RegularExpressionValidator
        Dim ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.REIdentificador = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REIdentificador"
        ctrl.ControlToValidate = "CIdentificador"
        ctrl.ErrorMessage = "Error"
        ctrl.ValidationExpression = "([a-fA-F0-9]*)*"
        Return ctrl
    End Function

    ''' <summary>
    ''' CausesValidation=False lets this button post back while other required fields are still
    ''' empty. Reading an identifier therefore doesn't trigger the "*" messages.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnLeer() As Button
        Dim ctrl As Button = New Button()
        Me.BtnLeer = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnLeer"
        ctrl.Text = "Leer"
        ctrl.CausesValidation = False
        Return ctrl
    End Function

    ''' <summary>
    ''' When data is bound to this list, the EstadoOper column supplies each item's value and
    ''' Descripcion its displayed text.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCEstadoOper() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.CEstadoOper = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CEstadoOper"
        ctrl.DataValueField = "EstadoOper"
        ctrl.DataTextField = "Descripcion"
        Return ctrl
    End Function

    ''' <summary>
    ''' Up to 30 characters, checked for presence and allowed characters by the next two validators.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCNombre() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNombre"
        ctrl.Columns = 30
        ctrl.MaxLength = 30
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVNombre() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VNombre"
        ctrl.ControlToValidate = "CNombre"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRENombre() As RegularExpressionValidator
        ' Allows letters including Spanish accented ones and ñ, digits, underscore, dot, hyphen, #
        ' and whitespace. "Juan Pérez 2" matches, and anything containing "@" fails the
        ' whole-value match.
        Dim ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.RENombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "RENombre"
        ctrl.ControlToValidate = "CNombre"
        ctrl.ErrorMessage = "Error"
        ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
        Return ctrl
    End Function

    ''' <summary>
    ''' Short name of up to 10 characters, shown in 13 columns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCSobreNombre() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CSobreNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CSobreNombre"
        ctrl.Columns = 13
        ctrl.MaxLength = 10
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVSobreNombre() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VSobreNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VSobreNombre"
        ctrl.ControlToValidate = "CSobreNombre"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRESobreNombre() As RegularExpressionValidator
        Dim ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.RESobreNombre = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "RESobreNombre"
        ctrl.ControlToValidate = "CSobreNombre"
        ctrl.ErrorMessage = "Error"
        ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
        Return ctrl
    End Function

    ''' <summary>
    ''' Defaults to "30" and is right-aligned by inline style; the range validator below limits what
    ''' may be posted.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCDias() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CDias = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CDias"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
        ctrl.Columns = 1
        ctrl.MaxLength = 10
        ctrl.Text = "30"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVCDias() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VCDias = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VCDias"
        ctrl.ErrorMessage = "*"
        ctrl.ControlToValidate = "CDias"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRangeValidator2() As RangeValidator
        Dim ctrl As RangeValidator = New RangeValidator()
        Me.RangeValidator2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "RangeValidator2"
        ctrl.ErrorMessage = "0 Dias - 365 Dias"
        ctrl.MinimumValue = "0"
        ctrl.MaximumValue = "365"
        ctrl.ControlToValidate = "CDias"
        ctrl.Type = ValidationDataType.Integer
        Return ctrl
    End Function

    ''' <summary>
    ''' Defaults to ten zeros, exactly filling MaxLength 10, and has no validator attached.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCOpcionesRemoto() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.COpcionesRemoto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "COpcionesRemoto"
        ctrl.MaxLength = 10
        ctrl.Columns = 13
        ctrl.Text = "0000000000"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCHoras() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CHoras = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CHoras"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
        ctrl.Columns = 1
        ctrl.MaxLength = 4
        ctrl.Text = "0000"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVHoras() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VHoras = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VHoras"
        ctrl.ErrorMessage = "*"
        ctrl.ControlToValidate = "CHoras"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlREHoraInicial() As RegularExpressionValidator
        Dim ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.REHoraInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REHoraInicial"
        ctrl.ErrorMessage = "hhmm"
        ctrl.ControlToValidate = "CHoras"
        ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCClave() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CClave = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CClave"
        ctrl.Columns = 13
        ctrl.MaxLength = 10
        ctrl.TextMode = TextBoxMode.Password
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnOpcionesAutorizadas() As HtmlInputButton
        Dim ctrl As HtmlInputButton = New HtmlInputButton()
        Me.BtnOpcionesAutorizadas = ctrl
        ctrl.ID = "BtnOpcionesAutorizadas"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "button")
        ctrl.Value = "Opciones Autorizadas"
        ctrl.Name = "BtnOpcionesAutorizadas"
        CType(ctrl, IAttributeAccessor).SetAttribute("CssClass", "BtnTransparente")
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "ver('T1',8);")
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnAceptar() As Button
        Dim ctrl As Button = New Button()
        Me.BtnAceptar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnAceptar"
        ctrl.Text = "Aceptar"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOpcionesDisp() As HtmlSelect
        Dim ctrl As HtmlSelect = New HtmlSelect()
        Me.OpcionesDisp = ctrl
        ctrl.Size = 15
        ctrl.ID = "OpcionesDisp"
        ctrl.Name = "OpcionesDisp"
        ctrl.Multiple = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlOpcionesAut() As HtmlSelect
        Dim ctrl As HtmlSelect = New HtmlSelect()
        Me.OpcionesAut = ctrl
        ctrl.Size = 15
        ctrl.ID = "OpcionesAut"
        ctrl.Name = "OpcionesAut"
        ctrl.Multiple = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlforma() As HtmlForm
        Dim ctrl As HtmlForm = New HtmlForm()
        Me.forma = ctrl
        ctrl.ID = "forma"
        ctrl.Name = "forma"
        ' The browser runs the client-side subm() before the form is submitted.
        CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' Each LiteralControl holds fixed markup or whitespace that renders exactly between the
        ' neighboring controls.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
        Dim ctlIdenvalidar As HtmlInputHidden = Me.__BuildControlidenvalidar()
        parser.AddParsedSubObject(ctlIdenvalidar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlIdenvalidar2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
        parser.AddParsedSubObject(ctlIdenvalidar2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlAd As HtmlInputHidden = Me.__BuildControlad()
        parser.AddParsedSubObject(ctlAd)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlNa As HtmlInputHidden = Me.__BuildControlna()
        parser.AddParsedSubObject(ctlNa)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlUr As HtmlInputHidden = Me.__BuildControlur()
        parser.AddParsedSubObject(ctlUr)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlAdaptador As HtmlInputHidden = Me.__BuildControladaptador()
        parser.AddParsedSubObject(ctlAdaptador)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlOpcion As HtmlInputHidden = Me.__BuildControlopcion()
        parser.AddParsedSubObject(ctlOpcion)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        ' Opens the outer layout table and the title cell; the closing tags come from later
        ' literals.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">"))
        Dim ctlTitulo As Label = Me.__BuildControlTitulo()
        parser.AddParsedSubObject(ctlTitulo)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlCIdentificadorAnt As HtmlInputHidden = Me.__BuildControlCIdentificadorAnt()
        parser.AddParsedSubObject(ctlCIdentificadorAnt)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlCLocalizacion As HtmlInputHidden = Me.__BuildControlCLocalizacion()
        parser.AddParsedSubObject(ctlCLocalizacion)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlCNumUsuarioMaster As TextBox = Me.__BuildControlCNumUsuarioMaster()
        parser.AddParsedSubObject(ctlCNumUsuarioMaster)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        Dim ctlCClaveAnt As TextBox = Me.__BuildControlCClaveAnt()
        parser.AddParsedSubObject(ctlCClaveAnt)
        ' Closes the hidden-values cell and opens the blue section table with the "Usuario:"
        ' header, where LUsuario is placed.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr bgColor=""#000099"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Datos Generales</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td width=""20%"">Usuario:" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlLUsuario As Label = Me.__BuildControlLUsuario()
        parser.AddParsedSubObject(ctlLUsuario)
        ' Opens the inner table with id T1, the same id the options button passes to ver.
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colSpan=""2"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<table class=""TablaAncha"" id=""T1"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Identificador</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
        Dim ctlCIdentificador As TextBox = Me.__BuildControlCIdentificador()
        parser.AddParsedSubObject(ctlCIdentificador)
        ' Each validator is added right after its text box so its error text renders next to that
        ' field.
        Dim ctlVIdentificador As RequiredFieldValidator = Me.__BuildControlVIdentificador()
        parser.AddParsedSubObject(ctlVIdentificador)
        Dim ctlREIdentificador As RegularExpressionValidator = Me.__BuildControlREIdentificador()
        parser.AddParsedSubObject(ctlREIdentificador)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlBtnLeer As Button = Me.__BuildControlBtnLeer()
        parser.AddParsedSubObject(ctlBtnLeer)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Estado Operaci&oacute;n</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
        Dim ctlCEstadoOper As DropDownList = Me.__BuildControlCEstadoOper()
        parser.AddParsedSubObject(ctlCEstadoOper)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Nombre</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
        Dim ctlCNombre As TextBox = Me.__BuildControlCNombre()
        parser.AddParsedSubObject(ctlCNombre)
        Dim ctlVNombre As RequiredFieldValidator = Me.__BuildControlVNombre()
        parser.AddParsedSubObject(ctlVNombre)
        Dim ctlRENombre As RegularExpressionValidator = Me.__BuildControlRENombre()
        parser.AddParsedSubObject(ctlRENombre)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Nombre Corto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
        Dim ctlCSobreNombre As TextBox = Me.__BuildControlCSobreNombre()
        parser.AddParsedSubObject(ctlCSobreNombre)
        Dim ctlVSobreNombre As RequiredFieldValidator = Me.__BuildControlVSobreNombre()
        parser.AddParsedSubObject(ctlVSobreNombre)
        Dim ctlRESobreNombre As RegularExpressionValidator = Me.__BuildControlRESobreNombre()
        parser.AddParsedSubObject(ctlRESobreNombre)
        ' Adds a horizontal rule row before the days and hours section.
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colspan=""4""><hr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Facturar Movimientos</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
        Dim ctlCDias As TextBox = Me.__BuildControlCDias()
        parser.AddParsedSubObject(ctlCDias)
        parser.AddParsedSubObject(New LiteralControl("Dias" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlVCDias As RequiredFieldValidator = Me.__BuildControlVCDias()
        parser.AddParsedSubObject(ctlVCDias)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlRangeValidator2 As RangeValidator = Me.__BuildControlRangeValidator2()
        parser.AddParsedSubObject(ctlRangeValidator2)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Opciones Remoto</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlCOpcionesRemoto As TextBox = Me.__BuildControlCOpcionesRemoto()
        parser.AddParsedSubObject(ctlCOpcionesRemoto)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "Anteriores a</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>"))
        Dim ctlCHoras As TextBox = Me.__BuildControlCHoras()
        parser.AddParsedSubObject(ctlCHoras)
        parser.AddParsedSubObject(New LiteralControl("Horas " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "con Minutos&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlVHoras As RequiredFieldValidator = Me.__BuildControlVHoras()
        parser.AddParsedSubObject(ctlVHoras)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlREHoraInicial As RegularExpressionValidator = Me.__BuildControlREHoraInicial()
        parser.AddParsedSubObject(ctlREHoraInicial)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>Clave</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & "                                                "))
        Dim ctlCClave As TextBox = Me.__BuildControlCClave()
        parser.AddParsedSubObject(ctlCClave)
        ' Closes the password row, adds a second rule, and opens the cell that holds the options
        ' button.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td colspan=""4""><hr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"" colSpan=""2"">"))
        Dim ctlBtnOpcionesAutorizadas As HtmlInputButton = Me.__BuildControlBtnOpcionesAutorizadas()
        parser.AddParsedSubObject(ctlBtnOpcionesAutorizadas)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
        Dim ctlBtnAceptar As Button = Me.__BuildControlBtnAceptar()
        parser.AddParsedSubObject(ctlBtnAceptar)
        ' Markup between the controls is taken from the string resource by offset and length
        ' instead of from an inline string, so it works only after SetStringResourcePointer has
        ' run.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9759, 2784, True))
        Dim ctlOpcionesDisp As HtmlSelect = Me.__BuildControlOpcionesDisp()
        parser.AddParsedSubObject(ctlOpcionesDisp)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12543, 377, True))
        Dim ctlOpcionesAut As HtmlSelect = Me.__BuildControlOpcionesAut()
        parser.AddParsedSubObject(ctlOpcionesAut)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12920, 543, True))
        ' Returns the form with its whole subtree; the field assignments in each builder have
        ' already given the base class access to every control.
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As usuarios_alta_usuario_aspx)
        ' Applies culture settings before any control is created.
        Me.InitializeCulture()
        Dim formControl As HtmlForm = Me.__BuildControlforma()
        Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        parser.AddParsedSubObject(formControl)
        ' Replaces the default child rendering with __Render__control1, which writes the HTML
        ' around the form itself.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the head of the page, reads the current identifier's granted option codes from the
    ''' database, writes a menu script whose items depend on those codes, and then renders the form
    ''' and closes the document.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Opening HTML from the string resource, written before any database work, so it is
        ' emitted even if the queries below throw.
        Me.WriteUTF8ResourceString(__w, 13463, 403, True)
        Dim listo As Object
        ' Each flag is an Object left as Nothing unless a matching option row is found. With late
        ' binding, Nothing compares equal to False, so a code that was never granted makes "opNN =
        ' True" false.
        Dim op11, op12, op13, op14, op15, op31, op32, op33, op34, op41, op42, op43, op44 As Object
        Dim op51, op57, op59, op61, op63, op65, op69, op73, op75, op77, op79, op81, op83, op85, op87, op89 As Object
        Dim op91, op93, op95, op97, op107, op111, op112, op113 As Object
        ' The identifier whose options decide the menu; CStr turns a missing session value into an
        ' empty string before it is quoted into the SQL below.
        Dim iden As Object = Session("idenvalidar")
        ' Late-bound ADO objects created through COM; they are used only in this method and the
        ' connection is closed before the menu is written.
        Dim con As Object = CreateObject("Adodb.connection")
        Dim R As Object = CreateObject("Adodb.recordset")
        Dim R1 As Object = CreateObject("Adodb.recordset")
        Dim SqlString As Object
        ' The connection string is read from application state under the key "ConexionAsp".
        con.ConnectionString = Application("ConexionAsp") 'tomo los datos de la aplicacion
        con.Open()
        ' The outer join returns one row per granted option for users whose identifier matches.
        ' Single quotes in the identifier are doubled so they stay inside the SQL string literal.
        SqlString = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(iden), "'", "''") & "'"
        ' The 2 and 3 are ADO's adOpenDynamic cursor type and adLockOptimistic lock type; the
        ' recordset is only read forward here.
        R.Open(SqlString, con, 2, 3)
        ' Each row's opcion value sets the flag with the same number. Codes not listed are
        ' ignored, and a repeated code just sets the same flag again.
        While Not R.EOF
            Select Case R("opcion").value
                Case 11
                    op11 = True
                Case 12
                    op12 = True
                Case 13
                    op13 = True
                Case 14
                    op14 = True
                Case 15
                    op15 = True
                Case 31
                    op31 = True
                Case 32
                    op32 = True
                Case 93
                    op93 = True
                Case 33
                    op33 = True
                Case 34
                    op34 = True
                Case 41
                    op41 = True
                Case 42
                    op42 = True
                Case 43
                    op43 = True
                Case 44
                    op44 = True
                Case 69
                    op69 = True
                Case 65
                    op65 = True
                Case 95
                    op95 = True
                Case 51
                    op51 = True
                Case 91
                    op91 = True
                Case 107
                    op107 = True
                Case 111
                    op111 = True
                Case 112
                    op112 = True
                Case 113
                    op113 = True
                Case 57
                    op57 = True
                Case 59
                    op59 = True
                Case 97
                    op97 = True
                Case 61
                    op61 = True
                Case 63
                    op63 = True
                Case 73
                    op73 = True
                Case 75
                    op75 = True
                Case 77
                    op77 = True
                Case 79
                    op79 = True
                Case 81
                    op81 = True
                Case 83
                    op83 = True
                Case 85
                    op85 = True
                Case 87
                    op87 = True
                Case 89
                    op89 = True
            End Select
            R.movenext()
        End While
        ' Closed before the connection is reused for the configuration query on R1.
        R.close()
        'Facturacion Electronica
        SqlString = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
        ' Defaults to "0", so the flag is off when no configuration row exists; MetodoFacturacionE
        ' is then left unchanged.
        Session("FacturacionElectronica") = "0"
        R1.Open(SqlString, con, 2, 3)
        While Not R1.EOF
            ' "1" gives FacturacionElectronica "1" with method "BUZONFISCAL", "2" gives "1" with
            ' an empty method, and any other character gives "0" with an empty method.
            If R1("FE").Value = "1" Or R1("FE").Value = "2" Then
                Session("FacturacionElectronica") = "1"
                If R1("FE").Value = "1" Then Session("MetodoFacturacionE") = "BUZONFISCAL" Else Session("MetodoFacturacionE") = ""
            Else
                Session("FacturacionElectronica") = "0"
                Session("MetodoFacturacionE") = ""
            End If
            R1.movenext()
        End While
        R1.close()
        'Facturacion Electronica
        listo = True
        ' The Administracion entry is shown when at least one of options 69, 95 or 51 is granted;
        ' only when all three are unset does listo become False.
        If op69 = False And op95 = False And op51 = False Then
            listo = False
        End If
        ' All database reads are done here; everything below only writes script text based on the
        ' flags already set.
        con.close()
        ' Script preamble from the string resource, written before the first conditional menu
        ' items.
        Me.WriteUTF8ResourceString(__w, 13866, 3100, True)
        ' Each aI call adds one menu item. Option 12 gates both Alta and Modificacion in this
        ' menu, so one grant shows both.
        If op12 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
        End If
        If op11 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
        End If
        If op15 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
        End If
        If op12 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
        End If
        If op14 = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
        End If
        If op13 = True Then
            __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
        End If
        ' Closes the preceding menu block and opens the "conductores" menu; items are emitted only
        ' between such open and close fragments.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        ' Option 32 gates Alta, Modificacion and Modificacion Masiva here, and the same three in
        ' the vehicles menu plus the ID-assignment item under administration.
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
        End If
        If op31 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If op34 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If op93 = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If op33 = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' Opens the "vehiculos" menu, which uses the same option codes as the conductores menu
        ' with different URLs.
        __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
        End If
        If op31 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If op34 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If op93 = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If op33 = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' Opens the "usuarios" menu; option 42 gates both Alta and Modificacion.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If op42 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
        End If
        If op41 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
        End If
        If op44 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
        End If
        If op42 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
        End If
        If op43 = True Then
            __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
        End If
        ' Opens the top-level "centro" menu. Consultas is always listed, while Administracion
        ' depends on listo and Configuracion on option 91.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If listo = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
        If op91 = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
        End If
        ' Opens the "administracion" menu, whose items each depend on one option code.
        __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If op69 = True Then
            __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
        End If
        If op95 = True Then
            __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
        End If
        If op32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
        End If
        If op51 = True Then
            __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
        End If
        If op107 = True Then
            __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If op97 = True Then
            __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
        End If
        ' Option 95 also adds a block of menu script taken from the string resource, after the
        ' Exportar ID item.
        If op95 = True Then
            Me.WriteUTF8ResourceString(__w, 16966, 443, True)
        End If
        If op113 = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
        End If
        ' Opens the "estaciones" menu. Its Consulta item is written unconditionally, while Alta,
        ' Baja and Modificacion depend on options 112 and 111.
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If op112 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
        End If
        If op111 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
        If op112 = True Then
            ' Option 112 adds both the Modificacion item and the Usuarios submenu link.
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
        End If
        ' Unconditional script from the string resource, followed by an option-13 block from the
        ' same resource.
        Me.WriteUTF8ResourceString(__w, 17409, 2563, True)
        If op13 = True Then
            Me.WriteUTF8ResourceString(__w, 19972, 739, True)
        End If
        If op65 = True Then
            __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
        End If
        If op87 = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        If op85 = True Then
            __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        ' Captura de Kilometraje is always listed, with no option check; this fragment then closes
        ' the block and opens the "reportes" menu.
        __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If op57 = True Then
            __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If op59 = True Then
            ' Option 59 adds two report items at once.
            __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
        End If
        If op61 = True Then
            __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
        End If
        If op63 = True Then
            __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
        End If
        If op73 = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' Opens the "facturacion" menu; options 77 and 75 each add two invoice items.
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If op79 = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
        End If
        If op77 = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
        End If
        If op75 = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
        End If
        ' Facturacion Automatica appears if any of options 73, 75, 77 or 79 is granted: for
        ' example, holding only 79 is enough.
        If op73 = True Or op75 = True Or op77 = True Or op79 = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
        End If
        If op83 = True Then
            __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
        End If
        If op87 = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' This resource block is written when any one of the nine listed invoice-related options
        ' is granted.
        If op73 = True Or op75 = True Or op77 = True Or op79 = True Or op81 = True Or op83 = True Or op85 = True Or op87 = True Or op89 = True Then
            Me.WriteUTF8ResourceString(__w, 20711, 693, True)
        End If
        ' Three unconditional resource blocks finish the script and page head before the form
        ' markup.
        Me.WriteUTF8ResourceString(__w, 21404, 597, True)
        Me.WriteUTF8ResourceString(__w, 22001, 274, True)
        Me.WriteUTF8ResourceString(__w, 22275, 941, True)
        __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
        ' Renders the first child of the page, which __BuildControlTree made the form; this is
        ' where every control built above reaches the output.
        parameterContainer.Controls(0).RenderControl(__w)
        ' Closes body and html after the form, so nothing rendered later can land inside the
        ' document.
        __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Must come before __BuildControlTree, because the resource-based literals created while
        ' building the form read from this pointer.
        Me.SetStringResourcePointer(__stringResource, 0)
        ' Passes the page itself, so the form becomes the page's own child and the render delegate
        ' is set on the page.
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on ASP.NET request validation, so form, query string and cookie values that look
        ' like markup raise an error when they are read.
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' Returns a fixed value rather than computing one from the instance.
        Return 417792989
    End Function

    <DebuggerNonUserCode()>
    Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
        ' Requests are handled through the AsyncPage path (Mono has no ASP compatibility path).
        Return Me.AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    <DebuggerNonUserCode()>
    Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
        Me.AsyncPageEndProcessRequest(ar)
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

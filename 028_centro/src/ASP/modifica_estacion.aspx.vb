Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    ''' <summary>
    ''' The page handler for station modification. The constructor fills the shared resource and
    ''' dependency data once. FrameworkInitialize builds the control tree from the __BuildControl
    ''' functions and installs __Render__control1 as the render delegate. That method writes the
    ''' whole HTML document: static markup from the string resource, then a menu script whose items
    ''' depend on the option codes stored for the session's user, and finally the Mensaje control
    ''' and the form. Requests arrive either through ProcessRequest or through the
    ''' BeginProcessRequest and EndProcessRequest pair.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_administracion_estaciones_modifica_estacion_aspx
        Inherits centro.modifica_centro
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by all instances in the application domain. It becomes True only after both
        ''' __stringResource and __fileDependencies hold values, so a True flag means
        ''' FrameworkInitialize has both objects ready to use.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the resource read once for this page type. Every offset and length pair passed to
        ''' WriteUTF8ResourceString and CreateResourceBasedLiteralControl indexes into this single
        ''' block. A pair is therefore meaningful only against this resource, and copying one to
        ''' another page would read unrelated text.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the seven dependency paths listed in the constructor. Each new instance
        ''' registers it again through AddWrappedFileDependencies in FrameworkInitialize, so the
        ''' list built by the first instance is reused on every request.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' ASP.NET creates a fresh page object for each request, so this constructor runs every
        ''' time. Per-instance settings such as the virtual path, the script timeout and the
        ''' compatibility mode therefore sit outside the initialization check, while the shared work
        ''' sits inside it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/jalvero/administracion/estaciones/modifica_estacion.aspx"
            ' The shared fields are filled by the first instance in the application domain. Later
            ' instances reuse the same resource and dependency objects.
            If Not __initialized Then
                ' The lookup is keyed by this page's type. Both the resource and the dependency
                ' list are assigned before __initialized is set, so a failure in either call
                ' leaves the flag False.
                __stringResource = ReadStringResource(GetType(jalvero_administracion_estaciones_modifica_estacion_aspx))
                ' New String(6) holds seven elements, indices 0 through 6. A new dependency needs
                ' a larger bound as well as a new assignment.
                Dim dependencies As String() = New String(6) {}
                ' The list names the page itself and its code file, a shared sql page and its code
                ' file, and three classic ASP include files.
                dependencies(0) = "~/jalvero/administracion/estaciones/modifica_estacion.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/administracion/estaciones/modifica_estacion.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' The page depends on these files so that it is reloaded when any of them changes.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' This is set last. If ReadStringResource or GetWrappedFileDependencies throws,
                ' the flag stays False, and the next instance runs the whole block again instead
                ' of using half-filled shared fields.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds, so this gives the request an effectively unlimited run
            ' time.
            Me.Server.ScriptTimeout = 30000000
            ' ASP compatibility mode asks for a single-threaded apartment thread. The
            ' render method creates ADODB objects through CreateObject. BeginProcessRequest
            ' and EndProcessRequest route requests through the AsyncPage calls, which give none.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' With auto events off, handlers such as Page_Load are not wired up by name. Handlers need
        ''' an explicit Handles clause or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each builder below follows one pattern. It creates the control, stores it in the page
        ''' field so page code can reach it, applies the page's theme skin where used, sets
        ''' properties, and returns it to a caller that adds it to a parent. Builders never add the
        ''' control to the tree themselves, so a builder that is never called leaves its field as
        ''' Nothing.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlMensaje() As BunnyBear.msgBox
            Dim control As New BunnyBear.msgBox()
            Mensaje = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "Mensaje"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            ' None of the seven hidden inputs gets a Value here. Each one renders empty unless
            ' page code or client script fills it before the form is submitted. Unlike the web
            ' controls further down, these inputs are not given the theme skin.
            Dim control As New HtmlInputHidden()
            idenvalidar = control
            ' The type attribute is set explicitly so the input renders as a hidden field.
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "idenvalidar"
            ' Name is set equal to the ID, so the key posted in the form matches the server ID.
            ' CFechaConexion is the one input whose Name is set to something different.
            control.Name = "idenvalidar"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            idenvalidar2 = control
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "idenvalidar2"
            control.Name = "idenvalidar2"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            ad = control
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "ad"
            control.Name = "ad"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            na = control
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "na"
            control.Name = "na"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            ur = control
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "ur"
            control.Name = "ur"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            adaptador = control
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "adaptador"
            control.Name = "adaptador"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim control As New HtmlInputHidden()
            opcion = control
            CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
            control.ID = "opcion"
            control.Name = "opcion"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            ' The heading is added as a parsed child LiteralControl rather than through the Text
            ' property. A Label with child controls renders those children as its content, so the
            ' span shows this fixed text.
            Dim control As New Label()
            Titulo = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "Titulo"
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl("Modificacion de Estaciones de Servicio"))
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim control As New TextBox()
            CNumUsuario = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CNumUsuario"
            ' Hidden controls are not sent to the browser. Their Text survives postbacks only
            ' through view state.
            control.Columns = 1
            control.Visible = False
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumEsAnt() As TextBox
            Dim control As New TextBox()
            ' Also hidden and carried only in view state, like CNumUsuario.
            CNumEsAnt = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CNumEsAnt"
            control.Visible = False
            control.Columns = 1
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim control As New Label()
            LUsuario = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "LUsuario"
            ' No Text is assigned here, so the label renders empty unless page code sets it.
            ' CssClass Labels is the only styling given to it directly.
            control.CssClass = "Labels"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCRazonSocial() As TextBox
            Dim control As New TextBox()
            CRazonSocial = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CRazonSocial"
            ' MaxLength is sent to the browser as the maxlength attribute. The server does not
            ' trim a longer posted value, so the 60-character limit holds only for input typed
            ' through the rendered page.
            control.MaxLength = 60
            control.Columns = 40
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRRazonSocial() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RRazonSocial = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RRazonSocial"
            ' The asterisk appears in the validator's place when the field is empty. The pattern
            ' validator next to it shows Error instead, so the user can tell which of the two
            ' checks failed.
            control.ErrorMessage = "*"
            ' Regular-expression validators skip empty input, so each text field gets a
            ' required-field validator alongside its pattern validator.
            control.ControlToValidate = "CRazonSocial"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VRazonSocial = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VRazonSocial"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CRazonSocial"
            ' The whole value must match. The set accepts letters including ñ and accented vowels,
            ' digits, underscore, dot, hyphen, # and whitespace. For example, Av. Juarez #120
            ' passes, while Calle 5, Centro fails on the comma, and a slash or an apostrophe fails
            ' in the same way.
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCSiglas() As TextBox
            Dim control As New TextBox()
            CSiglas = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CSiglas"
            ' No Columns value is set, so the box uses the browser's default width while still
            ' accepting at most 10 characters.
            control.MaxLength = 10
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRSiglas() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RSiglas = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RSiglas"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CSiglas"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVSiglas() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VSiglas = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VSiglas"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CSiglas"
            ' The same pattern string is repeated in seven validators: razon social, siglas,
            ' direccion, ciudad, colonia and both IP fields. Changing the accepted characters
            ' means editing every copy.
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDireccion() As TextBox
            Dim control As New TextBox()
            CDireccion = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CDireccion"
            control.MaxLength = 50
            control.Columns = 40
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRDireccion() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RDireccion = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RDireccion"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CDireccion"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVDireccion() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VDireccion = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VDireccion"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CDireccion"
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCCiudad() As TextBox
            Dim control As New TextBox()
            CCiudad = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CCiudad"
            control.MaxLength = 20
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRCiudad() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RCiudad = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RCiudad"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CCiudad"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVCiudad() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VCiudad = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VCiudad"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CCiudad"
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCColonia() As TextBox
            Dim control As New TextBox()
            CColonia = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CColonia"
            control.MaxLength = 40
            control.Columns = 40
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRColonia() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RColonia = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RColonia"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CColonia"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVColonia() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VColonia = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VColonia"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CColonia"
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCEstado() As DropDownList
            Dim control As New DropDownList()
            ' The list is created with no items. With nothing selected, its value is the empty
            ' string, so REstado fails until items are loaded and one with a non-empty value is
            ' chosen.
            CEstado = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CEstado"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlREstado() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            REstado = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "REstado"
            control.ErrorMessage = "*"
            ' Fails when the selected value equals InitialValue, which defaults to the empty
            ' string.
            control.ControlToValidate = "CEstado"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCCodigoPostal() As TextBox
            Dim control As New TextBox()
            CCodigoPostal = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CCodigoPostal"
            ' Leading zeros count as digits, so 01000 passes. Code that converts this value to a
            ' number would lose the zeros.
            control.MaxLength = 5
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRCodigoPostal() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RCodigoPostal = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RCodigoPostal"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CCodigoPostal"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVCodigoPostal() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VCodigoPostal = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VCodigoPostal"
            control.ErrorMessage = "5 Numeros"
            control.ControlToValidate = "CCodigoPostal"
            ' The validator requires the whole value to match, so exactly five digits pass.
            ' MaxLength 5 on the text box matches this.
            control.ValidationExpression = "\d{5}"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCRFC() As TextBox
            Dim control As New TextBox()
            CRFC = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CRFC"
            ' RRFC rejects empty input and MaxLength caps the box at 18, so an accepted value has
            ' between 1 and 18 letters, digits or underscores.
            control.MaxLength = 18
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRRFC() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RRFC = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RRFC"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CRFC"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVRFC() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VRFC = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VRFC"
            ' The error text is a sample of the expected format rather than a description of the
            ' problem. It is shown when VRFC rejects the value.
            control.ErrorMessage = "ABCD800101AB1"
            control.ControlToValidate = "CRFC"
            ' \w* accepts letters, digits and underscore only. A value such as ABCD800101AB1 (the
            ' error text shown) passes, and hyphens or spaces fail.
            control.ValidationExpression = "\w*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCTelefono() As TextBox
            Dim control As New TextBox()
            CTelefono = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CTelefono"
            ' Fifteen characters leave room for the 13-character sample 555-000-00-00 shown by the
            ' pattern validator, with two to spare.
            control.MaxLength = 15
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRTelefono() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RTelefono = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RTelefono"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CTelefono"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVTelefono() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VTelefono = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VTelefono"
            control.ErrorMessage = "555-000-00-00"
            control.ControlToValidate = "CTelefono"
            ' Only digits and hyphens pass. For example, 555-000-00-00 passes and "555 000" fails.
            control.ValidationExpression = "((-)*\d*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCFax() As TextBox
            Dim control As New TextBox()
            CFax = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CFax"
            control.MaxLength = 15
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRFax() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            RFax = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RFax"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CFax"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVFax() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            VFax = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VFax"
            control.ErrorMessage = "555-000-00-00"
            control.ControlToValidate = "CFax"
            ' Same rule as the phone field: digits and hyphens only.
            control.ValidationExpression = "((-)*\d*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDireccionIP() As TextBox
            Dim control As New TextBox()
            CDireccionIP = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CDireccionIP"
            control.MaxLength = 30
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVIP() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            ' From here on the prefixes swap. VIP, VPuerto and VNumEs are the required-field
            ' validators, while REIP, REPuerto and RENumEs check the patterns. Earlier fields use
            ' R for required and V for the pattern.
            VIP = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VIP"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CDireccionIP"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlREIP() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            REIP = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "REIP"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CDireccionIP"
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCPuerto() As TextBox
            Dim control As New TextBox()
            CPuerto = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CPuerto"
            control.MaxLength = 5
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVPuerto() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            VPuerto = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VPuerto"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CPuerto"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlREPuerto() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            REPuerto = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "REPuerto"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CPuerto"
            ' Digits only. With MaxLength 5, the largest value that can be entered is 99999.
            control.ValidationExpression = "\d*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDirIPConexion() As TextBox
            Dim control As New TextBox()
            CDirIPConexion = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CDirIPConexion"
            ' This field has the same 30-character limit and text pattern as Direccion IP, so a
            ' host name is accepted just as readily as a dotted address.
            control.MaxLength = 30
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredfieldvalidator1() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            Requiredfieldvalidator1 = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "Requiredfieldvalidator1"
            control.ControlToValidate = "CDirIPConexion"
            control.ErrorMessage = "*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRegularexpressionvalidator1() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            Regularexpressionvalidator1 = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "Regularexpressionvalidator1"
            control.ControlToValidate = "CDirIPConexion"
            control.ErrorMessage = "Error"
            control.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumEs() As TextBox
            Dim control As New TextBox()
            CNumEs = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CNumEs"
            control.MaxLength = 5
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVNumEs() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            VNumEs = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "VNumEs"
            control.ErrorMessage = "*"
            control.ControlToValidate = "CNumEs"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRENumEs() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            RENumEs = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "RENumEs"
            control.ErrorMessage = "Error"
            control.ControlToValidate = "CNumEs"
            ' Digits only, up to five from MaxLength.
            control.ValidationExpression = "\d*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCFechaConexion() As HtmlInputText
            ' Unlike the other inputs, this one has no skin applied and no validators attached.
            Dim control As New HtmlInputText()
            ' As an HtmlInputText, its contents come back through the Value property, not Text. It
            ' is the only visible input with no skin and no validator.
            CFechaConexion = control
            control.ID = "CFechaConexion"
            ' The tooltip tells the user to type dates as DD-MM-YYYY. No validator checks this
            ' field.
            CType(control, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            CType(control, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            ' A size of 10 fits the ten characters of the DD-MM-YYYY format given in the tooltip.
            control.Size = 10
            ' The posted name (CFechaInicial) differs from the control ID. Code that reads this
            ' field from the raw form data must use the name, not the ID.
            control.Name = "CFechaInicial"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCOpciones() As TextBox
            Dim control As New TextBox()
            COpciones = control
            control.ApplyStyleSheetSkin(Me)
            ' The inline z-index is written out as a style attribute. In CSS it has no visual
            ' effect unless the element is positioned.
            CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            control.ID = "COpciones"
            ' Up to 20 characters are allowed, and the pattern validator limits them to digits. A
            ' long value such as twenty digits passes both checks.
            control.MaxLength = 20
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredfieldvalidator2() As RequiredFieldValidator
            Dim control As New RequiredFieldValidator()
            Requiredfieldvalidator2 = control
            control.ApplyStyleSheetSkin(Me)
            CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            control.ID = "Requiredfieldvalidator2"
            control.ControlToValidate = "COpciones"
            control.ErrorMessage = "*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRegularexpressionvalidator2() As RegularExpressionValidator
            Dim control As New RegularExpressionValidator()
            Regularexpressionvalidator2 = control
            control.ApplyStyleSheetSkin(Me)
            CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            control.ID = "Regularexpressionvalidator2"
            control.ControlToValidate = "COpciones"
            control.ErrorMessage = "Error"
            ' Digits only, although MaxLength allows up to 20 of them.
            control.ValidationExpression = "\d*"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim control As New Button()
            BtnAceptar = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "BtnAceptar"
            ' The caption is also the value the button posts under its name. ASP.NET raises Click
            ' for whichever button's name appears in the posted form.
            control.Text = "Aceptar"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelar() As Button
            Dim control As New Button()
            BtnCancelar = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "BtnCancelar"
            control.Text = "Cancelar"
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim control As New HtmlForm()
            forma = control
            control.ID = "forma"
            ' This is the page's server form. Every input, validator and button built in this
            ' function lives inside it, so all of them post back together.
            control.Name = "forma"
            ' subm() is defined in the script written at 1205.
            CType(control, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            ' Posting puts view state and the field values in the request body. The hidden text
            ' boxes CNumUsuario and CNumEsAnt depend on that view state to keep their values.
            control.Method = "post"
            Dim parser As IParserAccessor = control
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            ' The seven hidden inputs are placed first inside the form, ahead of the layout table,
            ' in the order they are added here.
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
            ' Controls and literal markup are added in page order. Moving an AddParsedSubObject
            ' call moves that control into a different table cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim ctlTitulo As Label = Me.__BuildControlTitulo()
            parser.AddParsedSubObject(ctlTitulo)
            ' A rule follows the title row. The two invisible text boxes share the next cell, and
            ' because they are not visible they add no markup there.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
            Dim ctlCNumUsuario As TextBox = Me.__BuildControlCNumUsuario()
            parser.AddParsedSubObject(ctlCNumUsuario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            Dim ctlCNumEsAnt As TextBox = Me.__BuildControlCNumEsAnt()
            parser.AddParsedSubObject(ctlCNumEsAnt)
            ' Opens the blue section table. Its header row carries the Datos Generales caption and
            ' a Usuario cell, and the LUsuario label is placed into that cell next.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td width=""80%"">Datos Generales</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            Dim ctlLUsuario As Label = Me.__BuildControlLUsuario()
            parser.AddParsedSubObject(ctlLUsuario)
            ' Opens the inner table T1. Each row holds two label and field pairs: a caption cell,
            ' then a cell with the input and its validators.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" id=""T1"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">Raz&oacute;n Social</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">"))
            Dim ctlCRazonSocial As TextBox = Me.__BuildControlCRazonSocial()
            ' Each input is followed directly by its required-field validator and then its pattern
            ' validator, all in the same cell. The asterisk and Error messages therefore appear
            ' right beside the field they check.
            parser.AddParsedSubObject(ctlCRazonSocial)
            Dim ctlRRazonSocial As RequiredFieldValidator = Me.__BuildControlRRazonSocial()
            parser.AddParsedSubObject(ctlRRazonSocial)
            Dim ctlVRazonSocial As RegularExpressionValidator = Me.__BuildControlVRazonSocial()
            parser.AddParsedSubObject(ctlVRazonSocial)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">Nombre Corto</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">"))
            Dim ctlCSiglas As TextBox = Me.__BuildControlCSiglas()
            parser.AddParsedSubObject(ctlCSiglas)
            Dim ctlRSiglas As RequiredFieldValidator = Me.__BuildControlRSiglas()
            parser.AddParsedSubObject(ctlRSiglas)
            Dim ctlVSiglas As RegularExpressionValidator = Me.__BuildControlVSiglas()
            parser.AddParsedSubObject(ctlVSiglas)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Direcci&oacute;n</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCDireccion As TextBox = Me.__BuildControlCDireccion()
            parser.AddParsedSubObject(ctlCDireccion)
            Dim ctlRDireccion As RequiredFieldValidator = Me.__BuildControlRDireccion()
            parser.AddParsedSubObject(ctlRDireccion)
            Dim ctlVDireccion As RegularExpressionValidator = Me.__BuildControlVDireccion()
            parser.AddParsedSubObject(ctlVDireccion)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Ciudad</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCCiudad As TextBox = Me.__BuildControlCCiudad()
            parser.AddParsedSubObject(ctlCCiudad)
            Dim ctlRCiudad As RequiredFieldValidator = Me.__BuildControlRCiudad()
            parser.AddParsedSubObject(ctlRCiudad)
            Dim ctlVCiudad As RegularExpressionValidator = Me.__BuildControlVCiudad()
            parser.AddParsedSubObject(ctlVCiudad)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Colonia</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCColonia As TextBox = Me.__BuildControlCColonia()
            parser.AddParsedSubObject(ctlCColonia)
            Dim ctlRColonia As RequiredFieldValidator = Me.__BuildControlRColonia()
            parser.AddParsedSubObject(ctlRColonia)
            Dim ctlVColonia As RegularExpressionValidator = Me.__BuildControlVColonia()
            parser.AddParsedSubObject(ctlVColonia)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Estado</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCEstado As DropDownList = Me.__BuildControlCEstado()
            parser.AddParsedSubObject(ctlCEstado)
            Dim ctlREstado As RequiredFieldValidator = Me.__BuildControlREstado()
            parser.AddParsedSubObject(ctlREstado)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>C&oacute;digo Postal</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCCodigoPostal As TextBox = Me.__BuildControlCCodigoPostal()
            parser.AddParsedSubObject(ctlCCodigoPostal)
            Dim ctlRCodigoPostal As RequiredFieldValidator = Me.__BuildControlRCodigoPostal()
            parser.AddParsedSubObject(ctlRCodigoPostal)
            Dim ctlVCodigoPostal As RegularExpressionValidator = Me.__BuildControlVCodigoPostal()
            parser.AddParsedSubObject(ctlVCodigoPostal)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>RFC</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCRFC As TextBox = Me.__BuildControlCRFC()
            parser.AddParsedSubObject(ctlCRFC)
            Dim ctlRRFC As RequiredFieldValidator = Me.__BuildControlRRFC()
            parser.AddParsedSubObject(ctlRRFC)
            Dim ctlVRFC As RegularExpressionValidator = Me.__BuildControlVRFC()
            parser.AddParsedSubObject(ctlVRFC)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Tel&eacute;fono</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCTelefono As TextBox = Me.__BuildControlCTelefono()
            parser.AddParsedSubObject(ctlCTelefono)
            Dim ctlRTelefono As RequiredFieldValidator = Me.__BuildControlRTelefono()
            parser.AddParsedSubObject(ctlRTelefono)
            Dim ctlVTelefono As RegularExpressionValidator = Me.__BuildControlVTelefono()
            parser.AddParsedSubObject(ctlVTelefono)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Fax</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctlCFax As TextBox = Me.__BuildControlCFax()
            parser.AddParsedSubObject(ctlCFax)
            Dim ctlRFax As RequiredFieldValidator = Me.__BuildControlRFax()
            parser.AddParsedSubObject(ctlRFax)
            Dim ctlVFax As RegularExpressionValidator = Me.__BuildControlVFax()
            parser.AddParsedSubObject(ctlVFax)
            ' From the Direccion IP row on, line breaks sit between each input and its validators.
            ' The browser renders that whitespace as a single space.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Direccion IP</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCDireccionIP As TextBox = Me.__BuildControlCDireccionIP()
            parser.AddParsedSubObject(ctlCDireccionIP)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlVIP As RequiredFieldValidator = Me.__BuildControlVIP()
            parser.AddParsedSubObject(ctlVIP)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlREIP As RegularExpressionValidator = Me.__BuildControlREIP()
            parser.AddParsedSubObject(ctlREIP)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Puerto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCPuerto As TextBox = Me.__BuildControlCPuerto()
            parser.AddParsedSubObject(ctlCPuerto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlVPuerto As RequiredFieldValidator = Me.__BuildControlVPuerto()
            parser.AddParsedSubObject(ctlVPuerto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlREPuerto As RegularExpressionValidator = Me.__BuildControlREPuerto()
            parser.AddParsedSubObject(ctlREPuerto)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Direccion IP Clientes</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCDirIPConexion As TextBox = Me.__BuildControlCDirIPConexion()
            parser.AddParsedSubObject(ctlCDirIPConexion)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlRequiredfieldvalidator1 As RequiredFieldValidator = Me.__BuildControlRequiredfieldvalidator1()
            parser.AddParsedSubObject(ctlRequiredfieldvalidator1)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlRegularexpressionvalidator1 As RegularExpressionValidator = Me.__BuildControlRegularexpressionvalidator1()
            parser.AddParsedSubObject(ctlRegularexpressionvalidator1)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>No. ES</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCNumEs As TextBox = Me.__BuildControlCNumEs()
            parser.AddParsedSubObject(ctlCNumEs)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlVNumEs As RequiredFieldValidator = Me.__BuildControlVNumEs()
            parser.AddParsedSubObject(ctlVNumEs)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlRENumEs As RegularExpressionValidator = Me.__BuildControlRENumEs()
            parser.AddParsedSubObject(ctlRENumEs)
            ' This row holds the date field and the Opciones field. The date field is added with
            ' no validator after it.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Fecha Act.</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & StrDup(12, vbTab) & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCFechaConexion As HtmlInputText = Me.__BuildControlCFechaConexion()
            parser.AddParsedSubObject(ctlCFechaConexion)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Opciones</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlCOpciones As TextBox = Me.__BuildControlCOpciones()
            parser.AddParsedSubObject(ctlCOpciones)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlRequiredfieldvalidator2 As RequiredFieldValidator = Me.__BuildControlRequiredfieldvalidator2()
            parser.AddParsedSubObject(ctlRequiredfieldvalidator2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(12, vbTab)))
            Dim ctlRegularexpressionvalidator2 As RegularExpressionValidator = Me.__BuildControlRegularexpressionvalidator2()
            parser.AddParsedSubObject(ctlRegularexpressionvalidator2)
            ' The markup between the last validator and the Aceptar button comes from the string
            ' resource.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19340, 268, True))
            Dim ctlBtnAceptar As Button = Me.__BuildControlBtnAceptar()
            parser.AddParsedSubObject(ctlBtnAceptar)
            ' A non-breaking space separates Aceptar and Cancelar inside the same cell.
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
            Dim ctlBtnCancelar As Button = Me.__BuildControlBtnCancelar()
            parser.AddParsedSubObject(ctlBtnCancelar)
            ' Closes the nested tables in reverse order of opening: T1, then the blue section
            ' table, then TablaPrincipal. The closing tags here must stay in step with the opening
            ' tags in the literals above.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab)))
            Return control
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_administracion_estaciones_modifica_estacion_aspx)
            ' The culture is set before any control is built, so any culture-dependent defaults
            ' applied while the builders run already follow the page's culture.
            Me.InitializeCulture()
            ' Mensaje is added before the form, which makes it Controls(0) for the render method.
            Dim ctlMensaje As BunnyBear.msgBox = Me.__BuildControlMensaje()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(ctlMensaje)
            Dim ctlForma As HtmlForm = Me.__BuildControlforma()
            parser.AddParsedSubObject(ctlForma)
            ' Once a render delegate is set, the page draws its output through __Render__control1
            ' instead of rendering its children in sequence. Mensaje and the form appear only
            ' where that method renders them explicitly.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Produces the entire response body. It opens an ADO connection and reads the user's
        ''' option codes into local flags. It then reads one configuration character into session
        ''' state and closes the connection. After that it writes the menu script item by item
        ''' according to the flags, writes the end of the head and the start of the body, and
        ''' renders Mensaje and the form last.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The page's opening markup comes from the string resource at the given offset and
            ' length. Everything written later follows it in order.
            Me.WriteUTF8ResourceString(__w, 19608, 435, True)
            ' Each permission local maps to exactly one opcion code in the Select below. Many
            ' names do not describe the menu item they end up gating, so always trace a flag by
            ' its code.
            Dim permiso_configuracion
            Dim permiso_abono_cargo
            Dim permiso_pagomultiple
            Dim permiso_usuariosdeestacion
            Dim permiso_centro
            Dim permiso_menu_configuracion
            Dim permiso_empresa
            Dim permiso_menu_estaciones
            Dim permiso_pagocuenta
            Dim permiso_proveedores
            Dim permiso_reportes
            Dim permiso_estacion
            Dim permiso_alta
            Dim permiso_modifica_estacion
            Dim permiso_facturas
            Dim permiso_reportecentro
            Dim permiso_conductores
            Dim permiso_baja
            Dim permiso_baja_estacion
            Dim permiso_usuario
            Dim permiso_exportacion_id
            Dim permiso_carta_porte
            Dim opciones
            Dim permiso_formatos_texto
            Dim bandera_carta_porte
            Dim permiso_administracion
            ' The user identifier comes from the session, not from the posted idenvalidar field.
            Dim usuario = Session("idenvalidar")
            ' These are late-bound ADO objects. Calls such as Open, EOF and movenext are resolved
            ' at run time, so a misspelled member fails only when that line runs.
            Dim iConn = CreateObject("Adodb.connection")
            Dim permiso_reporte_listados
            Dim permiso_listados
            Dim permiso_corte_empresas
            ' Each recordset is used for a single query: icConexionQuery for the option rows and
            ' prsBase for the configuration row.
            Dim icConexionQuery = CreateObject("Adodb.recordset")
            Dim prsBase = CreateObject("Adodb.recordset")
            Dim permiso_pagofacturas
            Dim permiso_canc_pagos_cuenta
            Dim permiso_manualmente
            Dim permiso_facturacion
            Dim permiso_facturacion_automatica
            Dim iResultado
            Dim permiso_vehiculos
            Dim permiso_depto
            Dim permiso_objetosolvados
            Dim Permiso_Exportar_Id

            ' The connection string is read from application state.
            iConn.ConnectionString = Application("ConexionAsp")
            ' Open happens before the Try. If it throws, the Finally block never runs and no close
            ' is attempted. Once the connection is open, Finally closes it even if a query or a
            ' loop throws.
            iConn.Open()
            Try

            ' Doubling single quotes keeps the session identifier inside one SQL string literal.
            ' The left outer join returns one row per option assigned to the user. An identifier
            ' with no Tusuarios row returns nothing, and every flag stays unset.
            iResultado = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(usuario), "'", "''") & "'"

            ' In ADO, 2 is adOpenDynamic and 3 is adLockOptimistic. The same pair is used for the
            ' configuration query at 1004.
            icConexionQuery.Open(iResultado, iConn, 2, 3)

            ' A flag is only ever set to True, never cleared. Duplicate option rows have no
            ' effect, and codes with no Case are ignored.
            While Not (icConexionQuery.EOF)
                ' A user with a Tusuarios row but no options gets one joined row with a null
                ' opcion. It becomes 0 here, matches no Case, and leaves every flag unset.
                Select Case If(IsDBNull(icConexionQuery("opcion").value), 0, icConexionQuery("opcion").value)
                    Case 11
                        permiso_baja = True
                    Case 12
                        permiso_alta = True
                    Case 13
                        permiso_centro = True
                    Case 14
                        permiso_depto = True
                    Case 15
                        permiso_empresa = True
                    Case 31
                        permiso_conductores = True
                    Case 32
                        permiso_facturas = True
                    ' Case order has no effect, because each code appears only once. Code 93 sits
                    ' among the 3x codes, and its flag gates the Presupuesto items that appear
                    ' next to them in the menus.
                    Case 93
                        permiso_pagofacturas = True
                    Case 33
                        permiso_vehiculos = True
                    Case 34
                        permiso_pagocuenta = True
                    Case 41
                        permiso_usuario = True
                    Case 42
                        permiso_reportecentro = True
                    Case 43
                        permiso_objetosolvados = True
                    Case 44
                        permiso_reportes = True
                    Case 69
                        permiso_listados = True
                    Case 65
                        permiso_administracion = True
                    ' Code 95 sets Permiso_Exportar_Id and code 97 sets permiso_exportacion_id.
                    ' These are two separate variables and drive different menu entries (1121,
                    ' 1136 versus 1133).
                    Case 95
                        Permiso_Exportar_Id = True
                    Case 51
                        permiso_estacion = True
                    Case 91
                        permiso_menu_configuracion = True
                    Case 107
                        permiso_corte_empresas = True
                    Case 111
                        permiso_baja_estacion = True
                    Case 112
                        permiso_modifica_estacion = True
                    Case 113
                        permiso_menu_estaciones = True
                    Case 57
                        permiso_facturacion = True
                    Case 59
                        permiso_manualmente = True
                    Case 97
                        permiso_exportacion_id = True
                    Case 61
                        permiso_reporte_listados = True
                    Case 63
                        permiso_facturacion_automatica = True
                    Case 73
                        permiso_carta_porte = True
                    Case 75
                        permiso_formatos_texto = True
                    Case 77
                        opciones = True
                    Case 79
                        bandera_carta_porte = True
                    Case 81
                        permiso_pagomultiple = True
                    Case 83
                        permiso_canc_pagos_cuenta = True
                    Case 85
                        permiso_usuariosdeestacion = True
                    Case 87
                        permiso_abono_cargo = True
                    Case 89
                        permiso_proveedores = True
                End Select
                ' Advances the cursor. Without it, EOF would never become true and the loop would
                ' not end.
                icConexionQuery.movenext()
            End While
            ' Closed before the second recordset opens on the same connection.
            icConexionQuery.close()

            ' Reads one character, the 13th of Valor (SQL SUBSTRING counts from 1), from the
            ' CodigoProducto row. TOP 1 means the loop below runs at most once. If Valor is
            ' shorter than 13 characters, FE comes back empty and falls to the Else branch.
            iResultado = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Reset before the query, so if no CodigoProducto row exists the session ends up at
            ' "0". MetodoFacturacionE is not touched in that case and keeps whatever an earlier
            ' request stored.
            Session("FacturacionElectronica") = "0"
            ' This recordset opens on the same connection only after the first one has closed.
            prsBase.open(iResultado, iConn, 2, 3)

            While Not (prsBase.EOF)

                ' FE is compared as a string. "1" and "2" both switch electronic invoicing on; any
                ' other value switches it off.
                If (prsBase("FE").Value = "1") Or (prsBase("FE").Value = "2") Then
                    Session("FacturacionElectronica") = "1"
                    ' Only "1" stores BUZONFISCAL. "2" enables invoicing with an empty method, so
                    ' callers must not treat an empty method as "disabled"; FacturacionElectronica
                    ' is the flag for that.
                    If prsBase("FE").Value = "1" Then
                        ' Session keys hold strings. Callers compare FacturacionElectronica
                        ' against "1" or "0" and MetodoFacturacionE against BUZONFISCAL or the
                        ' empty string.
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    ' A value of "0" or an empty FE overwrites both keys. Any method stored by an
                    ' earlier request in the same session is cleared.
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""

                End If

                prsBase.movenext()
            End While
            ' The recordset is closed here, before the connection itself closes in Finally.
            prsBase.close()
            ' Starts as True and is cleared only by the check below.
            permiso_configuracion = True
            ' The flags are untyped Objects that start as Nothing. Late-bound comparison treats
            ' Nothing as False, so a flag never set passes "= False" and fails "= True". The
            ' Administracion entry is therefore hidden only when none of codes 69, 95 or 51 was
            ' found.
            If permiso_listados = False And Permiso_Exportar_Id = False And permiso_estacion = False Then
                ' For example, a user whose only code is 51 keeps permiso_configuracion True. That
                ' user sees the Administracion link, and the administracion block then holds
                ' Depuracion de Movimientos among its flag-gated items.
                permiso_configuracion = False
            End If

            ' The connection closes before any menu script is written. Every menu decision below
            ' uses only the flags and session values read above.
            Finally
            ' Any exception from the queries still propagates once this close runs, so that
            ' request writes no menu and no page body.
            iConn.close()
            End Try
            ' This resource block opens the menu script. Each If below adds one aI(...) item to
            ' the menuname block currently open, so the writes must stay in this order.
            Me.WriteUTF8ResourceString(__w, 20043, 3100, True)
            If permiso_alta = True Then
                ' Each item is a JavaScript aI call whose argument holds text and url pairs
                ' separated by semicolons. The doubled quotes inside the VB string become single
                ' quotes in the output.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_baja = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If permiso_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            ' The empresas Modificacion item uses the same flag as Alta (code 12), not a flag of
            ' its own.
            If permiso_alta = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If permiso_depto = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If permiso_centro = True Then
                ' The leading tab only adds whitespace to the script and has no effect on the
                ' menu.
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the empresas block and opens "conductores". The items below are gated by
            ' flags whose names differ from the menu they feed, so each If must be matched by its
            ' opcion code.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In the conductores block, Alta, Modificacion and Modificacion Masiva all depend on
            ' code 32. For example, a user with only code 32 gets those three items here and the
            ' same three in vehiculos, plus Asignar ID in administracion.
            If permiso_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_conductores = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If permiso_pagocuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If permiso_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If permiso_pagofacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If permiso_vehiculos = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If permiso_facturas = True Then
                ' This item has the same opcion 32 as Modificacion. The extra M=1 parameter is the
                ' only thing that tells the target page to run the mass version.
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes "conductores" and opens "vehiculos". The items use the same flags and order
            ' as the conductores block.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If permiso_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_conductores = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If permiso_pagocuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If permiso_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If permiso_pagofacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If permiso_vehiculos = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If permiso_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes "vehiculos" and opens "usuarios".
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In the usuarios block, Alta and Modificacion both depend on code 42. Baja uses 41,
            ' Consulta uses 44 and Suspender uses 43.
            If permiso_reportecentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_usuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If permiso_reportes = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If permiso_reportecentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If permiso_objetosolvados = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' Closes "usuarios" and opens "centro", which holds only submenu links.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' This uses the value computed after the queries. The Administracion link appears when
            ' any of codes 69, 95 or 51 was found.
            If permiso_configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is always shown. Administracion and Configuracion depend on flags.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            ' The Configuracion link depends on code 91 alone.
            If permiso_menu_configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Opens the "administracion" block that the link at 1111 points to.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In administracion, Manejo de Productos needs code 69 and Transferir needs 95.
            ' Asignar ID needs 32, Depuracion needs 51, Corte needs 107 and Exportar ID needs 97.
            If permiso_listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If Permiso_Exportar_Id = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_estacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_corte_empresas = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_exportacion_id = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 95 also writes an extra resource block after Exportar ID, in addition to the
            ' Transferir item at 1121.
            If Permiso_Exportar_Id = True Then
                Me.WriteUTF8ResourceString(__w, 23143, 443, True)
            End If
            ' Code 113 adds the link to the estaciones submenu. That submenu's Consulta item is
            ' written regardless, even when this link is not.
            If permiso_menu_estaciones = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Opens the "estaciones" block that the link at 1140 points to.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In the estaciones menu, Alta uses the same flag as Modificacion (code 112).
            ' permiso_alta only affects the empresas menu.
            If permiso_modifica_estacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_baja_estacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' Consulta is written for every user, whatever their options.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If permiso_modifica_estacion = True Then
                ' One flag adds both the Modificacion item and the Usuarios submenu link.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' This resource block is written for every user. The items that follow, through
            ' Captura de Kilometraje, join whichever menu block it leaves open.
            Me.WriteUTF8ResourceString(__w, 23586, 2563, True)
            If permiso_centro = True Then
                ' This resource block is included only for code 13.
                Me.WriteUTF8ResourceString(__w, 26149, 739, True)
            End If
            ' Code 65 adds the manual sale finalization item.
            If permiso_administracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 87 adds Pagos a la Cuenta here and Pagos a Facturas in the facturacion block.
            ' It is also one of the nine codes that enable the final facturacion resource block.
            If permiso_abono_cargo = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 85 adds cancellation of account payments. It also counts toward the nine-code
            ' check near the end of the facturacion block.
            If permiso_usuariosdeestacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is written for every user. The same write closes the current
            ' block and opens "reportes".
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In reportes, Empresa needs code 57, and code 59 adds two items at once. Listados
            ' needs 61, Formatos Texto needs 63, and Facturas needs 73.
            If permiso_facturacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_manualmente = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_reporte_listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_facturacion_automatica = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_carta_porte = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Closes "reportes" and opens "facturacion".
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Code 79 adds Factura Rapida, code 77 adds both credit invoice items, and code 75
            ' adds Deposito and Debito.
            If bandera_carta_porte = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If opciones = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If permiso_formatos_texto = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica is shown if any one of the four invoice-type flags (codes 73,
            ' 75, 77, 79) is set.
            If permiso_carta_porte = True Or permiso_formatos_texto = True Or opciones = True Or bandera_carta_porte = True Then
                ' For example, a user whose only invoicing code is 73 gets no invoice-type item
                ' above, but still gets this item, because 73 is in the check.
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 83 adds the invoice reprint item.
            If permiso_canc_pagos_cuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If permiso_abono_cargo = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' This resource block is written if any of nine flags is set, including the four from
            ' 1192.
            If permiso_carta_porte = True Or permiso_formatos_texto = True Or opciones = True Or bandera_carta_porte = True Or permiso_pagomultiple = True Or permiso_canc_pagos_cuenta = True Or permiso_usuariosdeestacion = True Or permiso_abono_cargo = True Or permiso_proveedores = True Then
                ' For example, a user whose only code is 89 gets this block even though no other
                ' facturacion item is written for them, because permiso_proveedores is used only
                ' in this check.
                Me.WriteUTF8ResourceString(__w, 26888, 693, True)
            End If
            ' This resource block is written for every user and comes right before the script that
            ' ends the head.
            Me.WriteUTF8ResourceString(__w, 27581, 597, True)
            ' Loads Calendar.js, which supplies displayCalendar for the date field's onclick
            ' (626). It also defines subm(), which the form's onsubmit (694) calls, and ends the
            ' head.
            __w.Write(vbCrLf & vbTab & vbTab & "<SCRIPT language=""JavaScript"" src=""/centro/js/Calendar.js""></SCRIPT>" & vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbTab & vbTab & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
            ' This block opens the visible body content. It is written before Mensaje, so its
            ' markup appears above the message.
            Me.WriteUTF8ResourceString(__w, 28178, 941, True)
            ' Controls(0) is Mensaje and Controls(1) is forma, because __BuildControlTree adds
            ' them in that order. Adding or reordering top-level controls shifts these indices.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Two line breaks separate the message from the form.
            __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            parameterContainer.Controls(1).RenderControl(__w)
            ' Closes the body and the document. Nothing is written after this point.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs first. The resource pointer, the control tree and the
            ' dependencies then build on it in the order shown.
            MyBase.FrameworkInitialize()
            ' Must run before __BuildControlTree. CreateResourceBasedLiteralControl (847) and
            ' WriteUTF8ResourceString read from the string resource this sets.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Registers the dependency list built once in the constructor with this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on ASP.NET request validation for this page. Form, query string and cookie
            ' values are checked when they are first read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a constant, so every instance of this page reports the same value.
            Return 796826342
        End Function

        ''' <summary>
        ''' ASP.NET calls this instead of ProcessRequest because the class implements
        ''' IHttpAsyncHandler. Once processing finishes, cb is invoked, and EndProcessRequest must
        ''' then receive the returned IAsyncResult.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' Begins AsyncPage processing (Mono has no ASP-compatible processing).
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Must be given the IAsyncResult returned by BeginProcessRequest for the same request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            ' Completes the request started by BeginProcessRequest.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' The synchronous entry point. It hands off to the base page, which runs the same
        ''' lifecycle, including FrameworkInitialize and the render delegate.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

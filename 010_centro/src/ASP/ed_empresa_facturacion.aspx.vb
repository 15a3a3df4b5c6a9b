' Builds and renders the company edit page of the facturacion section. The constructor fills
' shared, one-time data, and FrameworkInitialize builds a single form holding hidden inputs, input
' boxes with their validators, and two buttons. Each control is kept in a same-named field so
' other page code can read and set it. At render time the page reads the user's option codes and
' one configuration setting through late-bound ADO objects, stores an invoicing flag in session,
' and writes a client-side menu whose entries depend on those codes. It then renders the form
' inside the page body.
Option Strict Off
Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP

<System.Runtime.CompilerServices.CompilerGlobalScope()>
Partial Public Class facturacion_ed_empresa_facturacion_aspx
    Inherits centro.ed_empresa_facturacion
    Implements System.Web.IHttpAsyncHandler

    ''' <summary>
    ''' Shared by every instance in the application domain. The first constructor run sets all three
    ''' shared fields, and later instances reuse them, so the resource read and the dependency
    ''' wrapping happen once.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Holds the page's string resource. FrameworkInitialize points each instance at it before any
    ''' resource-based literal or UTF-8 resource write reads from it.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped list of the files this page depends on. FrameworkInitialize attaches it to every
    ''' instance so the runtime tracks changes to those files.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Sets the page path, fills the shared resource and dependency data on first use, and applies
    ''' the per-request settings that every instance needs.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/facturacion/ed_empresa_facturacion.aspx"
        ' Only the first instance enters this block; later constructors skip both the resource
        ' read and the dependency wrapping.
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(facturacion_ed_empresa_facturacion_aspx))
            ' Seven entries, indices 0 to 6: the page and its code file, a shared SQL page and its
            ' code file, and three included script files.
            Dim dependencies(6) As String
            dependencies(0) = "~/facturacion/ed_empresa_facturacion.aspx"
            dependencies(1) = "~/comunes/sql.aspx"
            dependencies(2) = "~/comunes/sql.aspx.vb"
            dependencies(3) = "~/facturacion/ed_empresa_facturacion.aspx.vb"
            dependencies(4) = "~/comunes/menu_arriba.asp"
            dependencies(5) = "~/comunes/arriba.asp"
            dependencies(6) = "~/comunes/idents.asp"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is measured in seconds, so this value lets a request run far longer than
        ' the default before the runtime aborts it.
        Me.Server.ScriptTimeout = 30000000
        ' AspCompatMode asks for a single-threaded apartment thread; the AsyncPage entry points
        ' below do not give one. The ADO objects created with CreateObject in the render method
        ' need none.
        Me.AspCompatMode = True
    End Sub

    ''' <summary>
    ''' Returning False turns off automatic wiring of conventionally named page handlers such as
    ''' Page_Load. Such handlers run only if they are attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Creates the hidden input posted as idenvalidar and stores it in its field. ID and Name are
    ''' set to the same text so that the posted field name equals the control ID.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar() As HtmlInputHidden
        Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.idenvalidar = __ctrl
        ' Writes the type attribute as hidden explicitly, alongside the type that HtmlInputHidden
        ' renders itself.
        CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        __ctrl.ID = "idenvalidar"
        __ctrl.Name = "idenvalidar"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Same pattern as idenvalidar for idenvalidar2. The hidden-input builders that follow differ
    ''' only in the name they use.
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

    ''' <summary>
    ''' Builds the hidden input ad. Its posted value is available to page code through the ad field.
    ''' </summary>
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

    ''' <summary>
    ''' Builds the hidden input adaptador, which is placed sixth among the seven hidden inputs at
    ''' the top of the form.
    ''' </summary>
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
    ''' Builds the hidden input opcion, the last of the seven hidden inputs that __BuildControlforma
    ''' adds before the layout table.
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
    ''' Builds the title label. Its starting text comes from a literal child holding an HTML entity.
    ''' A label writes that text without encoding, so the entity shows in the browser as an accented
    ''' letter.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlTitulo() As Label
        Dim __ctrl As Label = New Label()
        Me.Titulo = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "Titulo"
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl("Modificaci&oacute;n de Empresas"))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Holds a company number that the page keeps but never shows. With Visible False the box
    ''' produces no HTML and is not posted, so its Text survives a postback only through view state.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCNumEmpresa() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CNumEmpresa = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CNumEmpresa"
        __ctrl.Columns = 1
        __ctrl.Visible = False
        Return __ctrl
    End Function

    ''' <summary>
    ''' Same invisible-box pattern as CNumEmpresa, used here for a user number.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCNumUsuario() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CNumUsuario = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CNumUsuario"
        __ctrl.Columns = 1
        __ctrl.Visible = False
        Return __ctrl
    End Function

    ''' <summary>
    ''' Shows the user next to the section heading. The literal child supplies the placeholder text
    ''' until Text is set, and CssClass gives it the Labels style.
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
    ''' Company name box. MaxLength 60 limits typing in the browser only; the two validators after
    ''' it check the value in the browser and again on a validating postback.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCRazonSocial() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CRazonSocial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CRazonSocial"
        __ctrl.Columns = 40
        __ctrl.MaxLength = 60
        Return __ctrl
    End Function

    ''' <summary>
    ''' Required check: a value that is empty or only whitespace fails, because the value is trimmed
    ''' before it is compared. The asterisk is shown next to the box.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRRazonSocial() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RRazonSocial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RRazonSocial"
        __ctrl.ControlToValidate = "CRazonSocial"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' The validator passes only when the pattern matches the entire value, and it skips empty
    ''' values, which RRazonSocial handles. Allowed characters are letters, accented vowels, ñ,
    ''' digits, whitespace and the signs _ . - # &amp; @ + and [. For example, Gas del Norte 2
    ''' passes, but Gas, S.A. fails at the comma.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VRazonSocial = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VRazonSocial"
        __ctrl.ControlToValidate = "CRazonSocial"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Short-name box that takes up to 10 characters. It uses the same required and pattern pair as
    ''' the company name.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCSiglas() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CSiglas = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CSiglas"
        __ctrl.MaxLength = 10
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRSiglas() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RSiglas = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RSiglas"
        __ctrl.ControlToValidate = "CSiglas"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' The same pattern is repeated in VRazonSocial, VSiglas, VDireccion, VCiudad and VColonia. A
    ''' change to the allowed characters has to be made in all five.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVSiglas() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VSiglas = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VSiglas"
        __ctrl.ControlToValidate = "CSiglas"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Address box with a 50-character limit, checked by the same required and pattern pair as the
    ''' other text fields.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCDireccion() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CDireccion = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CDireccion"
        __ctrl.Columns = 40
        __ctrl.MaxLength = 50
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRDireccion() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RDireccion = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RDireccion"
        __ctrl.ControlToValidate = "CDireccion"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVDireccion() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VDireccion = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VDireccion"
        __ctrl.ControlToValidate = "CDireccion"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' City box that takes up to 20 characters. Without a Columns setting it uses the default
    ''' browser width.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCCiudad() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CCiudad = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CCiudad"
        __ctrl.MaxLength = 20
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRCiudad() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RCiudad = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RCiudad"
        __ctrl.ControlToValidate = "CCiudad"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVCiudad() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VCiudad = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VCiudad"
        __ctrl.ControlToValidate = "CCiudad"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Colonia box, 40 characters wide and 40 characters long.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCColonia() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CColonia = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CColonia"
        __ctrl.Columns = 40
        __ctrl.MaxLength = 40
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRColonia() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RColonia = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RColonia"
        __ctrl.ControlToValidate = "CColonia"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVColonia() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VColonia = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VColonia"
        __ctrl.ControlToValidate = "CColonia"
        __ctrl.ErrorMessage = "Error"
        __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' State drop-down. No items are declared for it in the tree built here.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCEstado() As DropDownList
        Dim __ctrl As DropDownList = New DropDownList()
        Me.CEstado = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CEstado"
        Return __ctrl
    End Function

    ''' <summary>
    ''' For a list, the required check fails when the trimmed selected value equals InitialValue,
    ''' which defaults to empty. An item whose value is empty therefore counts as no choice, and a
    ''' list with no items fails as well.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlREstado() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.REstado = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "REstado"
        __ctrl.ControlToValidate = "CEstado"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Postal code box that takes at most 5 characters.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCCodigoPostal() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CCodigoPostal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CCodigoPostal"
        __ctrl.MaxLength = 5
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRCodigoPostal() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RCodigoPostal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RCodigoPostal"
        __ctrl.ControlToValidate = "CCodigoPostal"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' The whole value must be exactly five digits: 12345 passes, while 1234 and 12a45 fail. Its
    ''' message is specific, unlike the plain Error text of the name and address patterns.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVCodigoPostal() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VCodigoPostal = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VCodigoPostal"
        __ctrl.ControlToValidate = "CCodigoPostal"
        __ctrl.ErrorMessage = "5 Numeros"
        __ctrl.ValidationExpression = "\d{5}"
        Return __ctrl
    End Function

    ''' <summary>
    ''' RFC box that takes up to 18 characters. On postback, only the pattern in VRFC limits which
    ''' lengths pass.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCRFC() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CRFC = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CRFC"
        __ctrl.MaxLength = 18
        Return __ctrl
    End Function

    ''' <summary>
    ''' Second RFC box, with no validator attached. Columns 1 makes it narrow on screen, but it
    ''' still accepts up to 5 characters.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCRFC2() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CRFC2 = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CRFC2"
        __ctrl.MaxLength = 5
        __ctrl.Columns = 1
        Return __ctrl
    End Function

    ''' <summary>
    ''' RRFC checks CRFC only, so CRFC2 may be left empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRRFC() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RRFC = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RRFC"
        __ctrl.ControlToValidate = "CRFC"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' The pattern is 3 or 4 characters from letters, &amp; and space, then 6 digits, then 3
    ''' letters, digits or &amp;. Because the match must cover the whole value, only 12 or 13
    ''' characters can pass. ABC850101X1A and ABCD850101X1A pass; ABC85010X1A fails because it has
    ''' five digits.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVRFC() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VRFC = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VRFC"
        __ctrl.ControlToValidate = "CRFC"
        __ctrl.ErrorMessage = "XAXX010101000"
        __ctrl.ValidationExpression = "[A-Za-z& ]{3,4}[0-9]{6}[A-Za-z0-9&]{3}"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Phone box that takes up to 15 characters.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCTelefono() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CTelefono = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CTelefono"
        __ctrl.MaxLength = 15
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRTelefono() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RTelefono = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RTelefono"
        __ctrl.ControlToValidate = "CTelefono"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Only digits and hyphens in any arrangement pass, such as 5551234 or 555-1234. A space,
    ''' parenthesis or plus sign makes the value fail. An empty value is handled by RTelefono.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVTelefono() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VTelefono = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VTelefono"
        __ctrl.ControlToValidate = "CTelefono"
        __ctrl.ErrorMessage = "555-123-45-67"
        __ctrl.ValidationExpression = "((-)*\d*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' CURP box that takes up to 18 characters. No required validator is paired with it, so it may
    ''' be left empty.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCCURP() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CCURP = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CCURP"
        __ctrl.MaxLength = 18
        Return __ctrl
    End Function

    ''' <summary>
    ''' Only word characters pass: letters, digits and underscore, in any number. A hyphen or space
    ''' fails, and an empty value passes because pattern validators skip empty input.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRECURP() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.RECURP = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RECURP"
        __ctrl.ErrorMessage = "XAXX010101HDFXXX00"
        __ctrl.ControlToValidate = "CCURP"
        __ctrl.ValidationExpression = "\w*"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCFax() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CFax = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CFax"
        __ctrl.MaxLength = 15
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fax required check, following the same rule as the phone.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlRFax() As RequiredFieldValidator
        Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.RFax = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "RFax"
        __ctrl.ControlToValidate = "CFax"
        __ctrl.ErrorMessage = "*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Fax accepts the same digits-and-hyphens pattern as the phone.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVFax() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VFax = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VFax"
        __ctrl.ControlToValidate = "CFax"
        __ctrl.ErrorMessage = "555-123-45-67"
        __ctrl.ValidationExpression = "((-)*\d*)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Email box. Its TabIndex 14 is the only positive tab index set among these controls. Browsers
    ''' visit positive tab indexes before elements without one, so keyboard focus reaches this box
    ''' ahead of the other fields.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlCEmail() As TextBox
        Dim __ctrl As TextBox = New TextBox()
        Me.CEmail = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "CEmail"
        __ctrl.MaxLength = 50
        __ctrl.TabIndex = CShort(14)
        Return __ctrl
    End Function

    ''' <summary>
    ''' Validates CEmail despite its name. No required validator is paired with it, so an empty
    ''' email is accepted. A filled value needs word characters, an @, and a host part with at least
    ''' one dot; a host with no dot fails.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlVFax0() As RegularExpressionValidator
        Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
        Me.VFax0 = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "VFax0"
        __ctrl.ControlToValidate = "CEmail"
        __ctrl.ErrorMessage = "mi_correo@servidor.com"
        __ctrl.ValidationExpression = "\w+([-+.']\w+)*@\w+([-.]\w+)*\.\w+([-.]\w+)*"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Error label shown bold and red. It has no starting text, so it shows nothing until Text is
    ''' set.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLError() As Label
        Dim __ctrl As Label = New Label()
        Me.LError = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "LError"
        __ctrl.Font.Bold = True
        __ctrl.ForeColor = System.Drawing.Color.Red
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        Return __ctrl
    End Function

    ''' <summary>
    ''' Submit button. It keeps the default CausesValidation, so a click runs every validator before
    ''' its click handler runs, and Page.IsValid reflects the result.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnAceptar() As Button
        Dim __ctrl As Button = New Button()
        Me.BtnAceptar = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "BtnAceptar"
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
        __ctrl.Text = "Aceptar"
        Return __ctrl
    End Function

    ''' <summary>
    ''' Cancel button. CausesValidation False lets it post back even when required fields are empty
    ''' or a pattern fails.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlBtnCancelar() As Button
        Dim __ctrl As Button = New Button()
        Me.BtnCancelar = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "BtnCancelar"
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
        __ctrl.Text = "Cancelar"
        __ctrl.CausesValidation = False
        Return __ctrl
    End Function

    ''' <summary>
    ''' Builds the single form and every child in render order: seven hidden inputs, then nested
    ''' layout tables in which each input is followed by its validators. Children are added as
    ''' parsed sub-objects, so their order here is their order in the HTML. Moving a builder call
    ''' moves that control on screen.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlforma() As HtmlForm
        Dim __ctrl As HtmlForm = New HtmlForm()
        Me.forma = __ctrl
        __ctrl.ID = "forma"
        __ctrl.Name = "forma"
        ' The onsubmit attribute calls subm, which the render method writes into the page head
        ' with an empty body.
        CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3)))
        Dim ctlIdenvalidar As HtmlInputHidden = Me.__BuildControlidenvalidar()
        __parser.AddParsedSubObject(ctlIdenvalidar)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlIdenvalidar2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
        __parser.AddParsedSubObject(ctlIdenvalidar2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlAd As HtmlInputHidden = Me.__BuildControlad()
        __parser.AddParsedSubObject(ctlAd)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlNa As HtmlInputHidden = Me.__BuildControlna()
        __parser.AddParsedSubObject(ctlNa)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlUr As HtmlInputHidden = Me.__BuildControlur()
        __parser.AddParsedSubObject(ctlUr)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlAdaptador As HtmlInputHidden = Me.__BuildControladaptador()
        __parser.AddParsedSubObject(ctlAdaptador)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim ctlOpcion As HtmlInputHidden = Me.__BuildControlopcion()
        __parser.AddParsedSubObject(ctlOpcion)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3) & "<table class=""TablaPrincipal"" align=""center"">" &
            vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 5) & "<td align=""middle"">"))
        Dim ctlTitulo As Label = Me.__BuildControlTitulo()
        __parser.AddParsedSubObject(ctlTitulo)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 5) & "<td>" &
            vbCrLf & New String(ControlChars.Tab, 6) & "<hr>" &
            vbCrLf & New String(ControlChars.Tab, 6)))
        ' Both invisible number boxes sit in this cell, but neither produces any HTML.
        Dim ctlCNumEmpresa As TextBox = Me.__BuildControlCNumEmpresa()
        __parser.AddParsedSubObject(ctlCNumEmpresa)
        Dim ctlCNumUsuario As TextBox = Me.__BuildControlCNumUsuario()
        __parser.AddParsedSubObject(ctlCNumUsuario)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 5) & "<td>" &
            vbCrLf & New String(ControlChars.Tab, 6) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" &
            vbCrLf & New String(ControlChars.Tab, 7) & "<tr bgColor=""#000099"">" &
            vbCrLf & New String(ControlChars.Tab, 8) & "<td>Datos Generales</td>" &
            vbCrLf & New String(ControlChars.Tab, 8) & "<td width=""20%"">Usuario:" &
            vbCrLf & New String(ControlChars.Tab, 9)))
        Dim ctlLUsuario As Label = Me.__BuildControlLUsuario()
        __parser.AddParsedSubObject(ctlLUsuario)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 7) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 8) & "<td colSpan=""2"">" &
            vbCrLf & New String(ControlChars.Tab, 9) & "<table class=""TablaAncha"" id=""T1"" align=""center"">" &
            vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Raz&oacute;n Social</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCRazonSocial As TextBox = Me.__BuildControlCRazonSocial()
        __parser.AddParsedSubObject(ctlCRazonSocial)
        Dim ctlRRazonSocial As RequiredFieldValidator = Me.__BuildControlRRazonSocial()
        __parser.AddParsedSubObject(ctlRRazonSocial)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVRazonSocial As RegularExpressionValidator = Me.__BuildControlVRazonSocial()
        __parser.AddParsedSubObject(ctlVRazonSocial)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Nombre Corto</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCSiglas As TextBox = Me.__BuildControlCSiglas()
        __parser.AddParsedSubObject(ctlCSiglas)
        Dim ctlRSiglas As RequiredFieldValidator = Me.__BuildControlRSiglas()
        __parser.AddParsedSubObject(ctlRSiglas)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVSiglas As RegularExpressionValidator = Me.__BuildControlVSiglas()
        __parser.AddParsedSubObject(ctlVSiglas)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Direcci&oacute;n</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCDireccion As TextBox = Me.__BuildControlCDireccion()
        __parser.AddParsedSubObject(ctlCDireccion)
        Dim ctlRDireccion As RequiredFieldValidator = Me.__BuildControlRDireccion()
        __parser.AddParsedSubObject(ctlRDireccion)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVDireccion As RegularExpressionValidator = Me.__BuildControlVDireccion()
        __parser.AddParsedSubObject(ctlVDireccion)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Ciudad</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCCiudad As TextBox = Me.__BuildControlCCiudad()
        __parser.AddParsedSubObject(ctlCCiudad)
        Dim ctlRCiudad As RequiredFieldValidator = Me.__BuildControlRCiudad()
        __parser.AddParsedSubObject(ctlRCiudad)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVCiudad As RegularExpressionValidator = Me.__BuildControlVCiudad()
        __parser.AddParsedSubObject(ctlVCiudad)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Colonia</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCColonia As TextBox = Me.__BuildControlCColonia()
        __parser.AddParsedSubObject(ctlCColonia)
        Dim ctlRColonia As RequiredFieldValidator = Me.__BuildControlRColonia()
        __parser.AddParsedSubObject(ctlRColonia)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVColonia As RegularExpressionValidator = Me.__BuildControlVColonia()
        __parser.AddParsedSubObject(ctlVColonia)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Estado</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCEstado As DropDownList = Me.__BuildControlCEstado()
        __parser.AddParsedSubObject(ctlCEstado)
        Dim ctlREstado As RequiredFieldValidator = Me.__BuildControlREstado()
        __parser.AddParsedSubObject(ctlREstado)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>C&oacute;digo Postal</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCCodigoPostal As TextBox = Me.__BuildControlCCodigoPostal()
        __parser.AddParsedSubObject(ctlCCodigoPostal)
        Dim ctlRCodigoPostal As RequiredFieldValidator = Me.__BuildControlRCodigoPostal()
        __parser.AddParsedSubObject(ctlRCodigoPostal)
        Dim ctlVCodigoPostal As RegularExpressionValidator = Me.__BuildControlVCodigoPostal()
        __parser.AddParsedSubObject(ctlVCodigoPostal)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>RFC</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCRFC As TextBox = Me.__BuildControlCRFC()
        __parser.AddParsedSubObject(ctlCRFC)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 12)))
        Dim ctlCRFC2 As TextBox = Me.__BuildControlCRFC2()
        __parser.AddParsedSubObject(ctlCRFC2)
        Dim ctlRRFC As RequiredFieldValidator = Me.__BuildControlRRFC()
        __parser.AddParsedSubObject(ctlRRFC)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVRFC As RegularExpressionValidator = Me.__BuildControlVRFC()
        __parser.AddParsedSubObject(ctlVRFC)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Tel&eacute;fono</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCTelefono As TextBox = Me.__BuildControlCTelefono()
        __parser.AddParsedSubObject(ctlCTelefono)
        Dim ctlRTelefono As RequiredFieldValidator = Me.__BuildControlRTelefono()
        __parser.AddParsedSubObject(ctlRTelefono)
        Dim ctlVTelefono As RegularExpressionValidator = Me.__BuildControlVTelefono()
        __parser.AddParsedSubObject(ctlVTelefono)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>CURP</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>" &
            vbCrLf & New String(ControlChars.Tab, 12)))
        Dim ctlCCURP As TextBox = Me.__BuildControlCCURP()
        __parser.AddParsedSubObject(ctlCCURP)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 12)))
        Dim ctlRECURP As RegularExpressionValidator = Me.__BuildControlRECURP()
        __parser.AddParsedSubObject(ctlRECURP)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Fax</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlCFax As TextBox = Me.__BuildControlCFax()
        __parser.AddParsedSubObject(ctlCFax)
        Dim ctlRFax As RequiredFieldValidator = Me.__BuildControlRFax()
        __parser.AddParsedSubObject(ctlRFax)
        Dim ctlVFax As RegularExpressionValidator = Me.__BuildControlVFax()
        __parser.AddParsedSubObject(ctlVFax)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>Email</td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>" &
            vbCrLf & "                                                "))
        Dim ctlCEmail As TextBox = Me.__BuildControlCEmail()
        __parser.AddParsedSubObject(ctlCEmail)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                "))
        Dim ctlVFax0 As RegularExpressionValidator = Me.__BuildControlVFax0()
        __parser.AddParsedSubObject(ctlVFax0)
        ' Adds a literal read from the string resource by offset and length. This read only works
        ' after SetStringResourcePointer has run in FrameworkInitialize.
        __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(9980, 284, True))
        Dim ctlLError As Label = Me.__BuildControlLError()
        __parser.AddParsedSubObject(ctlLError)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" &
            vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
        Dim ctlBtnAceptar As Button = Me.__BuildControlBtnAceptar()
        __parser.AddParsedSubObject(ctlBtnAceptar)
        __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & New String(ControlChars.Tab, 12)))
        Dim ctlBtnCancelar As Button = Me.__BuildControlBtnCancelar()
        __parser.AddParsedSubObject(ctlBtnCancelar)
        __parser.AddParsedSubObject(New LiteralControl("</td>" &
            vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 9) & "</table>" &
            vbCrLf & New String(ControlChars.Tab, 8) & "</td>" &
            vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 6) & "</table>" &
            vbCrLf & New String(ControlChars.Tab, 5) & "</td>" &
            vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" &
            vbCrLf & New String(ControlChars.Tab, 3) & "</table>" &
            vbCrLf & New String(ControlChars.Tab, 2)))
        Return __ctrl
    End Function

    ''' <summary>
    ''' Culture is initialized before any control is created. The form is then added as the page's
    ''' only child, and a render delegate replaces the default rendering of the page's children.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As facturacion_ed_empresa_facturacion_aspx)
        Me.InitializeCulture()
        Dim ctlForma As HtmlForm = Me.__BuildControlforma()
        Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
        __parser.AddParsedSubObject(ctlForma)
        ' With the delegate set, the page renders by calling __Render__control1 instead of
        ' rendering its children in turn, so that method decides where the form appears.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the complete HTML page around the form. It reads the user's option codes and one
    ''' configuration value from the database, turns them into local flags, and uses the flags to
    ''' choose the menu entries written as client-side script. It then writes the rest of the head
    ''' and body and renders the form, which parameterContainer holds as its first child.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' Writes the first block of stored page text before the database is read.
        Me.WriteUTF8ResourceString(__w, 10264, 403, True)
        ' Untyped locals are Object and start as Nothing. Under Option Strict Off, Nothing = True
        ' is False and Nothing = False is True, so any flag that is never set behaves as False in
        ' every test below.
        Dim mVerAdmin, mKm, mTarjetas, mListinoVar, mCaCo, mConta, mRapi, mTxt, mConsCond, mEdoCta, mConsUsr, mVerManual, mAlta
        Dim mVerKilo, mAltaCond, mAltaUsr, mBajaCond, mBaja, mVerCortEmp, mBajaUsr, mVerRepo, mVerFact, mVerPagos, mVerReimp, mTIpos, mVerTEst
        Dim mListados, mLibrComprD, mVerAsocEnv, mPresupuesto, mConsumos, mVerEsta, mVerOtrasEmp, mAuto, mSuspCond, mSusp, mSuspUsr, mTransDepto
        Dim idenvalidar, Cx, Rs, Rs2, SQL
        ' The session value identifies the user whose option rows the query below reads.
        idenvalidar = Session("idenvalidar")

        ' Late-bound ADO objects created by ProgID. Their members are resolved at run time, which
        ' requires Option Strict Off.
        Cx = CreateObject("Adodb.connection")
        Rs = CreateObject("Adodb.recordset")
        Rs2 = CreateObject("Adodb.recordset")

        ' The connection string comes from application state. Open runs before Try, so if it fails
        ' the Finally block does not run and there is no open connection to close.
        Cx.ConnectionString = Application("ConexionAsp")
        Cx.Open()
        Try

        ' Returns one row for each option granted to the user. The left outer join keeps a user
        ' who has no options as a single row with a NULL opcion. Single quotes in the session
        ' value are doubled so the value stays one SQL string literal.
        SQL = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(idenvalidar), "'", "''") & "'"
        Rs.Open(SQL, Cx, 2, 3)

        'maneja las opciones en el acces group
        While Not Rs.EOF
            ' NULL maps to 0, which matches no case, so a user without options sets no flag. Each
            ' listed code sets exactly one flag; unlisted codes are ignored, and a repeated code
            ' sets the same flag again. For example, rows with 12 and 14 set mAlta and mSusp.
            Select Case If(IsDBNull(Rs("opcion").value), 0, Rs("opcion").value)
                Case 11
                    mBaja = True
                Case 12
                    mAlta = True
                Case 13
                    mCaCo = True
                Case 14
                    mSusp = True
                Case 15
                    mRapi = True
                Case 31
                    mBajaCond = True
                Case 32
                    mAltaCond = True
                Case 93
                    mPresupuesto = True
                Case 33
                    mSuspCond = True
                Case 34
                    mConsCond = True
                Case 41
                    mBajaUsr = True
                Case 42
                    mAltaUsr = True
                Case 43
                    mSuspUsr = True
                Case 44
                    mConsUsr = True
                Case 69
                    mLibrComprD = True
                Case 65
                    mVerTEst = True
                Case 95
                    mTransDepto = True
                Case 51
                    mVerManual = True
                Case 91
                    mConta = True
                Case 107
                    mVerAsocEnv = True
                Case 111
                    mVerCortEmp = True
                Case 112
                    mVerKilo = True
                Case 113
                    mTxt = True
                Case 57
                    mVerOtrasEmp = True
                Case 59
                    mVerEsta = True
                Case 97
                    mVerRepo = True
                Case 61
                    mListados = True
                Case 63
                    mAuto = True
                Case 73
                    mVerFact = True
                Case 75
                    mVerReimp = True
                Case 77
                    mVerPagos = True
                Case 79
                    mTIpos = True
                Case 81
                    mTarjetas = True
                Case 83
                    mConsumos = True
                Case 85
                    mListinoVar = True
                Case 87
                    mKm = True
                Case 89
                    mEdoCta = True
            End Select
            Rs.movenext()
        End While
        ' The first recordset is closed before the second query runs on the same connection.
        Rs.close()
        '## obtener si tiene facturacion electronica
        SQL = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
        ' Starts as off. If no configuration row exists, the flag stays 0, and MetodoFacturacionE
        ' keeps whatever value the session already held.
        Session("FacturacionElectronica") = "0"
        Rs2.Open(SQL, Cx, 2, 3)
        While Not Rs2.EOF
            ' Both 1 and 2 turn electronic invoicing on; 1 sets the method to BUZONFISCAL, while 2
            ' clears it. Any other character, for example 0, turns invoicing off and clears the
            ' method.
            If Rs2("FE").Value = "1" Or Rs2("FE").Value = "2" Then
                Session("FacturacionElectronica") = "1"
                ' Tipo Buzon Fiscal
                If Rs2("FE").Value = "1" Then
                    Session("MetodoFacturacionE") = "BUZONFISCAL"
                Else
                    Session("MetodoFacturacionE") = ""
                End If
            Else
                Session("FacturacionElectronica") = "0"
                Session("MetodoFacturacionE") = ""
            End If
            Rs2.movenext()
        End While
        Rs2.close()
        '##
        'menus si tiene almenos un permiso de administracion
        mVerAdmin = True
        If mLibrComprD = False And mTransDepto = False And mVerManual = False Then
            mVerAdmin = False
        End If
        Finally
            Cx.close()
        End Try
        ' Writes the stored text that comes before the first group of menu entries.
        Me.WriteUTF8ResourceString(__w, 10667, 3100, True)
        ' Each entry is an aI call with its text and target page. The opcion number in the target
        ' matches the code that grants it; for example, code 11 gives Baja with opcion=11. mAlta
        ' controls both Alta and Modificacion.
        If mAlta = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
        End If
        If mBaja = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
        End If
        If mRapi = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
        End If
        If mAlta = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
        End If
        ' Code 14 grants Susp/Activar, and code 13 below grants Abono/Cargo.
        If mSusp = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
        End If
        If mCaCo = True Then
            __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
        End If
        ' Closes the previous group and opens the conductores group. Every group opened in this
        ' method gets the same margin, style and top settings.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""conductores"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        ' mAltaCond, from code 32, controls three entries in this group: Alta, Modificacion and
        ' Modificacion Masiva. The masiva entry adds M=1 to the same opcion=32 target.
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
        End If
        If mBajaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If mConsCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        ' Code 93 grants Presupuesto in both the conductores and vehiculos groups.
        If mPresupuesto = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If mSuspCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' The vehicle entries use the same flags and opcion numbers as the conductores group and
        ' point to the vehicle pages.
        __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
        End If
        If mBajaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If mConsCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If mPresupuesto = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If mSuspCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' Closes the vehicle group and opens the usuarios group.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""usuarios"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        If mAltaUsr = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
        End If
        If mBajaUsr = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
        End If
        If mConsUsr = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
        End If
        ' Modificacion reuses mAltaUsr from code 42, the same flag as Alta.
        If mAltaUsr = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
        End If
        If mSuspUsr = True Then
            __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
        End If
        ' Opens the top-level centro group, whose entries open the submenus defined after it.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""centro"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        If mVerAdmin = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
        End If
        ' Consultas is written for every user, with no flag check.
        __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
        ' Configuracion requires code 91.
        If mConta = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
        End If
        ' Opens the administracion group. Its items are written even when mVerAdmin is False, but
        ' nothing links to the group in that case.
        __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf &
            "    with(milonic=new menuname(""administracion"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        If mLibrComprD = True Then
            __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
        End If
        If mTransDepto = True Then
            __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
        End If
        ' Code 32 also adds this administration item, besides its conductores and vehiculos
        ' entries.
        If mAltaCond = True Then
            __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
        End If
        If mVerManual = True Then
            __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
        End If
        If mVerAsocEnv = True Then
            __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If mVerRepo = True Then
            __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
        End If
        ' Code 95 adds a further block of stored text here, besides its transfer entry above.
        If mTransDepto = True Then
            Me.WriteUTF8ResourceString(__w, 13767, 443, True)
        End If
        ' The Estaciones submenu link needs mTxt from code 113, while the estaciones group below
        ' is always written.
        If mTxt = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf &
            "    with(milonic=new menuname(""estaciones"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        ' Code 112 grants Alta, Modificacion and the Usuarios submenu link, and code 111 grants
        ' Baja. The Consulta entry with opcion=113 is written for every user.
        If mVerKilo = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
        End If
        If mVerCortEmp = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
        If mVerKilo = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf &
                "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
        End If
        ' Writes stored text between the estaciones group and the operation entries below.
        Me.WriteUTF8ResourceString(__w, 14210, 2563, True)
        ' Code 13 adds another stored block besides its Abono/Cargo entry in the first group.
        If mCaCo = True Then
            Me.WriteUTF8ResourceString(__w, 16773, 739, True)
        End If
        If mVerTEst = True Then
            __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
        End If
        ' mKm from code 87 also grants Pagos a Facturas in the facturacion group.
        If mKm = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        If mListinoVar = True Then
            __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        ' The kilometraje entry is written for every user. The same write closes that group and
        ' opens reportes.
        __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf &
            "    }" & vbCrLf & "  " & vbCrLf &
            "    with(milonic=new menuname(""reportes"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        If mVerOtrasEmp = True Then
            __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        ' Code 59 grants two entries at once.
        If mVerEsta = True Then
            __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf &
                "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
        End If
        If mListados = True Then
            __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
        End If
        If mAuto = True Then
            __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
        End If
        If mVerFact = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' Closes reportes and opens the facturacion group.
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf &
            "    with(milonic=new menuname(""facturacion"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf & "        ")
        If mTIpos = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
        End If
        ' Codes 77 and 75 each grant two entries, and each passes its own opcion value to the
        ' listing page.
        If mVerPagos = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf &
                "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
        End If
        If mVerReimp = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf &
                "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
        End If
        ' Automatic invoicing appears when any one of codes 73, 75, 77 or 79 is present.
        If mVerFact = True Or mVerReimp = True Or mVerPagos = True Or mTIpos = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
        End If
        If mConsumos = True Then
            __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
        End If
        If mKm = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' Any one of nine flags is enough. For example, a user with only code 89 sets mEdoCta and
        ' gets this stored block but no other facturacion entry.
        If mVerFact = True Or mVerReimp = True Or mVerPagos = True Or mTIpos = True Or mTarjetas = True Or mConsumos = True Or mListinoVar = True Or mKm = True Or mEdoCta = True Then
            Me.WriteUTF8ResourceString(__w, 17512, 693, True)
        End If
        ' Writes stored text for every user after the menus.
        Me.WriteUTF8ResourceString(__w, 18205, 597, True)
        ' Defines subm, which the form's onsubmit attribute calls. Its body is empty, so
        ' submitting runs no extra script from it.
        __w.Write(vbCrLf & vbTab & vbTab & "<script>" &
            vbCrLf & vbTab & vbTab & "function subm()" &
            vbCrLf & vbTab & vbTab & "{" &
            vbCrLf & vbTab & vbTab & vbTab &
            vbCrLf & vbTab & vbTab & "}" &
            vbCrLf & vbTab & vbTab & "</script>" &
            vbCrLf & vbTab & "</HEAD>" &
            vbCrLf & vbTab & "<body>" &
            vbCrLf & vbTab & vbTab)
        ' Writes stored text at the start of the body, before the two line breaks and the form.
        Me.WriteUTF8ResourceString(__w, 18802, 941, True)
        __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
        ' Renders the form at this point in the body. Controls(0) is the form because
        ' __BuildControlTree adds it as the page's only child, so adding another page-level child
        ' before it would change what renders here.
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' The order matters: the base call runs first, then the resource pointer is set, because the
    ''' resource-based literal in the form tree reads it while the tree is built. The tree is built
    ''' next, and the file dependencies are attached last.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation. Form, query string and cookie values are checked for
        ' markup-like input when first read, and a matching value throws instead of being
        ' returned.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Fixed value that the framework uses to identify this page type, for example when checking
    ''' view state. It should stay constant between deployments of the same page.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -574076604
    End Function

    ''' <summary>
    ''' Makes the page an asynchronous handler. The runtime calls BeginProcessRequest, then passes
    ''' the result it returned to EndProcessRequest.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
        ' The request goes through the AsyncPage pipeline (Mono has no AspCompat one).
        Return Me.AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
        ' Completes the request started by AsyncPageBeginProcessRequest.
        Me.AsyncPageEndProcessRequest(ar)
    End Sub

    ''' <summary>
    ''' Synchronous entry point, which passes straight to the base page processing.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace

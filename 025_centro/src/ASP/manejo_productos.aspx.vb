' Builds and renders the product maintenance page. It creates a form of hidden fields, display
' labels, hidden edit boxes with validators, a product-type list and action buttons. Each control
' is stored in a field inherited from the base page so the base class can reach it.
' FrameworkInitialize sets up the string resource, builds the control tree and then registers file
' dependencies. Rendering goes through one method: it first writes a client-side menu script whose
' entries depend on the session user's authorized option codes read from the database, then it
' renders the message control and the form.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP

    ''' <summary>
    ''' Besides the inherited control fields, the only state is three shared fields. The first
    ''' constructor call fills them, and every later instance of the page type reuses them.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_administracion_productos_manejo_productos_aspx
        Inherits centro.manejo_productos
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by all instances. It is set only after the resource and the dependency list are
        ''' both stored, so later constructors skip that one-time setup.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the large fixed markup blocks. FrameworkInitialize points the page at this
        ''' resource, and every resource-based literal and WriteUTF8ResourceString call reads its
        ''' text from it.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped list of files the page depends on, built once in the constructor and handed to
        ''' AddWrappedFileDependencies on every FrameworkInitialize.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Assigned on every instance, outside the one-time block, because each page object
            ' needs its own app-relative path.
            Me.AppRelativeVirtualPath = "~/jalvero/administracion/productos/manejo_productos.aspx"
            ' Runs only for the first instance of this type; after that the shared fields already
            ' hold the resource and the dependency list.
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(jalvero_administracion_productos_manejo_productos_aspx))
                ' VB array bounds are inclusive, so (6) makes seven slots, indexes 0 to 6, one for
                ' each file below. Adding a file means raising this bound as well.
                Dim dependencies(6) As String
                dependencies(0) = "~/jalvero/administracion/productos/manejo_productos.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/administracion/productos/manejo_productos.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' Converts the seven virtual paths into the wrapped form that
                ' AddWrappedFileDependencies takes later in FrameworkInitialize.
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
            ' AspCompat asks for a single-threaded apartment thread; the AsyncPage entry points below
            ' do not give one. The ADODB objects created with CreateObject in the render method need
            ' none.
            AspCompatMode = True
        End Sub

        ''' <summary>
        ''' Returning False turns off the binding of page events to handler methods by their names.
        ''' Any handler the base class needs runs only if it is attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' The message control is built before the form. The tree builder adds it first, so it
        ''' becomes the page's child at index 0, and the render method depends on that index.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlMensaje() As BunnyBear.msgBox
            ' Stored in the inherited Mensaje field before anything else, so base-class code that
            ' uses Mensaje gets this same instance.
            Dim ctrl As New BunnyBear.msgBox()
            Mensaje = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Mensaje"
            Return ctrl
        End Function

        ''' <summary>
        ''' Each hidden-field builder follows the same steps. It creates the input, stores it in the
        ''' inherited field, forces type=hidden, and gives ID and Name the same text so the posted
        ''' form key matches the control's ID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            idenvalidar = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            idenvalidar2 = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar2"
            ctrl.Name = "idenvalidar2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ad = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ad"
            ctrl.Name = "ad"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            na = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ur = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            adaptador = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            opcion = ctrl
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' The page title. Its caption is added as a parsed literal child, the same way text
        ''' written inside the label tag in markup would be.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As New Label()
            Titulo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(" Manejo de Productos"))
            Return ctrl
        End Function

        ''' <summary>
        ''' CProducto, CNumUsuario and CTipoAnt are one-column boxes that start invisible. While
        ''' invisible they render no HTML, so the browser never posts them, and any value they keep
        ''' between requests has to travel in view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCProducto() As TextBox
            Dim ctrl As New TextBox()
            CProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CProducto"
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim ctrl As New TextBox()
            CNumUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumUsuario"
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCTipoAnt() As TextBox
            Dim ctrl As New TextBox()
            CTipoAnt = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipoAnt"
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        ''' <summary>
        ''' The user label gets a CSS class and no text here, so it shows nothing until the base
        ''' page assigns its Text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As New Label()
            LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            Return ctrl
        End Function

        ''' <summary>
        ''' Each data field pairs a bold display label with an edit box of the same suffix in the
        ''' same table cell. The label is visible by default and the box starts hidden.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLCodigo() As Label
            Dim ctrl As New Label()
            LCodigo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LCodigo"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCCodigo() As TextBox
            ' MaxLength 15 only limits typing in the browser. A posted value can still be longer,
            ' and only the validators below check its content.
            Dim ctrl As New TextBox()
            CCodigo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CCodigo"
            ctrl.Visible = False
            ctrl.Columns = 20
            ctrl.MaxLength = 15
            Return ctrl
        End Function

        ''' <summary>
        ''' ControlToValidate matches the box by its ID string, so renaming CCodigo means changing
        ''' this text too. A required validator is needed because the other validator types pass
        ''' empty input.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVCodigo() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VCodigo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VCodigo"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CCodigo"
            Return ctrl
        End Function

        ''' <summary>
        ''' The regular expression validator requires the whole input to match, not just a part.
        ''' "AB12_x" passes because it has only letters, digits and underscore; "AB-12" fails on the
        ''' hyphen.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRECodigo() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            RECodigo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RECodigo"
            ctrl.ErrorMessage = "Error"
            ctrl.ControlToValidate = "CCodigo"
            ctrl.ValidationExpression = "(\d*\w*)*"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLPrecio() As Label
            Dim ctrl As New Label()
            LPrecio = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LPrecio"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCPrecio() As TextBox
            Dim ctrl As New TextBox()
            CPrecio = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CPrecio"
            ctrl.Visible = False
            ctrl.Columns = 13
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVPrecio() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VPrecio = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VPrecio"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CPrecio"
            Return ctrl
        End Function

        ''' <summary>
        ''' Checks the price as a Double between the bounds given. "12.5" passes, "abc" fails the
        ''' type conversion, and an empty box passes. When the check fails, the message shown is the
        ''' ErrorMessage text exactly as written.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREPrecio() As RangeValidator
            Dim ctrl As New RangeValidator()
            REPrecio = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REPrecio"
            ctrl.ErrorMessage = "560.99"
            ctrl.ControlToValidate = "CPrecio"
            ctrl.MinimumValue = "-922337203685477.5807"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLDescripcion() As Label
            Dim ctrl As New Label()
            LDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDescripcion"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As TextBox
            Dim ctrl As New TextBox()
            CDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CDescripcion"
            ctrl.Visible = False
            ctrl.Columns = 20
            ctrl.MaxLength = 60
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVDescripcion() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VDescripcion"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CDescripcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' The whole description must be made of letters (including ñ and accented vowels), digits,
        ''' underscore, dot, hyphen, '#', '[' and whitespace. "Aceite 1L #5" passes; "50%" fails on
        ''' the percent sign.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREDescripcion() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            REDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REDescripcion"
            ctrl.ErrorMessage = "Error"
            ctrl.ControlToValidate = "CDescripcion"
            ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLPrecioFact() As Label
            Dim ctrl As New Label()
            LPrecioFact = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LPrecioFact"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCPrecioFact() As TextBox
            Dim ctrl As New TextBox()
            CPrecioFact = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CPrecioFact"
            ctrl.Visible = False
            ctrl.Columns = 13
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        ''' <summary>
        ''' The billing price uses the same required-plus-range pair as the price, with the same
        ''' Double bounds and message.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVPrecioFact() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VPrecioFact = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VPrecioFact"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CPrecioFact"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlREPrecioFact() As RangeValidator
            Dim ctrl As New RangeValidator()
            REPrecioFact = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REPrecioFact"
            ctrl.ErrorMessage = "560.99"
            ctrl.ControlToValidate = "CPrecioFact"
            ctrl.MinimumValue = "-922337203685477.5807"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLDisponibles() As Label
            Dim ctrl As New Label()
            LDisponibles = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDisponibles"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDisponibles() As TextBox
            Dim ctrl As New TextBox()
            CDisponibles = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CDisponibles"
            ctrl.Visible = False
            ctrl.Columns = 20
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVDisponibles() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VDisponibles = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VDisponibles"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CDisponibles"
            Return ctrl
        End Function

        ''' <summary>
        ''' Integer range with both limits one short of the 32-bit extremes. "2147483646" passes,
        ''' "2147483647" fails, and "3.5" fails because it is not an integer.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREDisponibles() As RangeValidator
            Dim ctrl As New RangeValidator()
            REDisponibles = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REDisponibles"
            ctrl.ErrorMessage = "5600"
            ctrl.ControlToValidate = "CDisponibles"
            ctrl.MinimumValue = "-2147483646"
            ctrl.MaximumValue = "2147483646"
            ctrl.Type = ValidationDataType.Integer
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLClavePemex() As Label
            Dim ctrl As New Label()
            LClavePemex = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LClavePemex"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' The key box accepts at most five typed characters. The range validator below checks it
        ''' as a Double, so "12345" passes and "12a" fails.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCClavePemex() As TextBox
            Dim ctrl As New TextBox()
            CClavePemex = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CClavePemex"
            ctrl.Visible = False
            ctrl.Columns = 13
            ctrl.MaxLength = 5
            Return ctrl
        End Function

        ''' <summary>
        ''' The key box is required, like every other visible data field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredfieldvalidator1() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Requiredfieldvalidator1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Requiredfieldvalidator1"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CClavePemex"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRangevalidator1() As RangeValidator
            Dim ctrl As New RangeValidator()
            Rangevalidator1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Rangevalidator1"
            ctrl.ErrorMessage = "560.99"
            ctrl.ControlToValidate = "CClavePemex"
            ctrl.MinimumValue = "-922337203685477.5807"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLTipo() As Label
            Dim ctrl As New Label()
            LTipo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LTipo"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' The product-type choices carry the values 0, 1, 2 and 4; no item has value 3. The first
        ''' item starts selected, so a new form shows it as the default.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim item As New ListItem()
            item.Value = "0"
            item.Selected = True
            item.Text = "Productos"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim item As New ListItem()
            item.Value = "1"
            item.Text = "Combustibles"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim item As New ListItem()
            item.Value = "2"
            item.Text = "Vales"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim item As New ListItem()
            item.Value = "4"
            item.Text = "Tipo IVA"
            Return item
        End Function

        ''' <summary>
        ''' Items are added in display order. The dropdown shows them in this sequence, and
        ''' SelectedIndex counts from 0 in this order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
            Dim productos As ListItem = __BuildControl__control3()
            __ctrl.Add(productos)
            Dim combustibles As ListItem = __BuildControl__control4()
            __ctrl.Add(combustibles)
            Dim vales As ListItem = __BuildControl__control5()
            __ctrl.Add(vales)
            Dim tipoIva As ListItem = __BuildControl__control6()
            __ctrl.Add(tipoIva)
        End Sub

        ''' <summary>
        ''' AutoPostBack makes the browser post the form as soon as the selection changes, so a
        ''' server-side change handler can react without a button press. The list starts hidden like
        ''' the other edit controls.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCTipo() As DropDownList
            Dim ctrl As New DropDownList()
            CTipo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipo"
            ctrl.Visible = False
            ctrl.AutoPostBack = True
            __BuildControl__control2(ctrl.Items)
            Return ctrl
        End Function

        ''' <summary>
        ''' The voucher-folio caption and its bold value label both start hidden. Code elsewhere
        ''' must set Visible before they appear.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLFolioVale() As Label
            Dim ctrl As New Label()
            LFolioVale = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LFolioVale"
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Folio Vales"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLFolioVales() As Label
            Dim ctrl As New Label()
            LFolioVales = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LFolioVales"
            ctrl.Visible = False
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Voucher folio box: at most ten typed characters, starting hidden.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCFolioVales() As TextBox
            Dim ctrl As New TextBox()
            CFolioVales = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CFolioVales"
            ctrl.Visible = False
            ctrl.Columns = 13
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVFolioVales() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VFolioVales = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VFolioVales"
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CFolioVales"
            Return ctrl
        End Function

        ''' <summary>
        ''' Unlike the price ranges, the minimum here is 0. "-1" fails, while "0" and "150.5" pass.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREFolioVales() As RangeValidator
            Dim ctrl As New RangeValidator()
            REFolioVales = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REFolioVales"
            ctrl.ErrorMessage = "5600.99"
            ctrl.ControlToValidate = "CFolioVales"
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            Return ctrl
        End Function

        ''' <summary>
        ''' Delete and Modify start visible and Save starts hidden, so a new page shows only the
        ''' first two buttons until base-class code changes their visibility.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnEliminar() As Button
            Dim ctrl As New Button()
            BtnEliminar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnEliminar"
            ctrl.Text = "Eliminar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnModificar() As Button
            Dim ctrl As New Button()
            BtnModificar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnModificar"
            ctrl.Text = "Modificar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnGuardar() As Button
            Dim ctrl As New Button()
            BtnGuardar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnGuardar"
            ctrl.Visible = False
            ctrl.Text = "Guardar"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the form and all of its children. The order of the AddParsedSubObject calls is
        ''' the order of rendering, so moving a block moves it in the HTML.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As New HtmlForm()
            forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            ' The browser runs subm() on submit. The render method defines subm with an empty
            ' body, so it returns nothing and the submit goes ahead unchanged.
            DirectCast(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            Dim idenvalidarCtrl As HtmlInputHidden = __BuildControlidenvalidar()
            parser.AddParsedSubObject(idenvalidarCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim idenvalidar2Ctrl As HtmlInputHidden = __BuildControlidenvalidar2()
            parser.AddParsedSubObject(idenvalidar2Ctrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim adCtrl As HtmlInputHidden = __BuildControlad()
            parser.AddParsedSubObject(adCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim naCtrl As HtmlInputHidden = __BuildControlna()
            parser.AddParsedSubObject(naCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim urCtrl As HtmlInputHidden = __BuildControlur()
            parser.AddParsedSubObject(urCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim adaptadorCtrl As HtmlInputHidden = __BuildControladaptador()
            parser.AddParsedSubObject(adaptadorCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim opcionCtrl As HtmlInputHidden = __BuildControlopcion()
            parser.AddParsedSubObject(opcionCtrl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' The fixed table markup is split into literal chunks around the controls. Each chunk
            ' closes the cell the previous control sat in and opens the next one.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim tituloCtrl As Label = __BuildControlTitulo()
            parser.AddParsedSubObject(tituloCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>"))
            Dim cProductoCtrl As TextBox = __BuildControlCProducto()
            parser.AddParsedSubObject(cProductoCtrl)
            Dim cNumUsuarioCtrl As TextBox = __BuildControlCNumUsuario()
            parser.AddParsedSubObject(cNumUsuarioCtrl)
            Dim cTipoAntCtrl As TextBox = __BuildControlCTipoAnt()
            parser.AddParsedSubObject(cTipoAntCtrl)
            ' The hidden helper boxes sit in a cell of their own. The following chunk opens the
            ' "Datos Generales" section table with the user label in its header row.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos Generales</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            Dim lUsuarioCtrl As Label = __BuildControlLUsuario()
            parser.AddParsedSubObject(lUsuarioCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" id=""T1"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Codigo</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim lCodigoCtrl As Label = __BuildControlLCodigo()
            parser.AddParsedSubObject(lCodigoCtrl)
            Dim cCodigoCtrl As TextBox = __BuildControlCCodigo()
            parser.AddParsedSubObject(cCodigoCtrl)
            Dim vCodigoCtrl As RequiredFieldValidator = __BuildControlVCodigo()
            parser.AddParsedSubObject(vCodigoCtrl)
            Dim reCodigoCtrl As RegularExpressionValidator = __BuildControlRECodigo()
            parser.AddParsedSubObject(reCodigoCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Precio</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim lPrecioCtrl As Label = __BuildControlLPrecio()
            parser.AddParsedSubObject(lPrecioCtrl)
            Dim cPrecioCtrl As TextBox = __BuildControlCPrecio()
            parser.AddParsedSubObject(cPrecioCtrl)
            Dim vPrecioCtrl As RequiredFieldValidator = __BuildControlVPrecio()
            parser.AddParsedSubObject(vPrecioCtrl)
            Dim rePrecioCtrl As RangeValidator = __BuildControlREPrecio()
            parser.AddParsedSubObject(rePrecioCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">Descripci&oacute;n</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">"))
            Dim lDescripcionCtrl As Label = __BuildControlLDescripcion()
            parser.AddParsedSubObject(lDescripcionCtrl)
            Dim cDescripcionCtrl As TextBox = __BuildControlCDescripcion()
            parser.AddParsedSubObject(cDescripcionCtrl)
            Dim vDescripcionCtrl As RequiredFieldValidator = __BuildControlVDescripcion()
            parser.AddParsedSubObject(vDescripcionCtrl)
            Dim reDescripcionCtrl As RegularExpressionValidator = __BuildControlREDescripcion()
            parser.AddParsedSubObject(reDescripcionCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">Precio Facturaci&oacute;n</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">"))
            Dim lPrecioFactCtrl As Label = __BuildControlLPrecioFact()
            parser.AddParsedSubObject(lPrecioFactCtrl)
            Dim cPrecioFactCtrl As TextBox = __BuildControlCPrecioFact()
            parser.AddParsedSubObject(cPrecioFactCtrl)
            Dim vPrecioFactCtrl As RequiredFieldValidator = __BuildControlVPrecioFact()
            parser.AddParsedSubObject(vPrecioFactCtrl)
            Dim rePrecioFactCtrl As RangeValidator = __BuildControlREPrecioFact()
            parser.AddParsedSubObject(rePrecioFactCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">Disponibles</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">"))
            Dim lDisponiblesCtrl As Label = __BuildControlLDisponibles()
            parser.AddParsedSubObject(lDisponiblesCtrl)
            Dim cDisponiblesCtrl As TextBox = __BuildControlCDisponibles()
            parser.AddParsedSubObject(cDisponiblesCtrl)
            Dim vDisponiblesCtrl As RequiredFieldValidator = __BuildControlVDisponibles()
            parser.AddParsedSubObject(vDisponiblesCtrl)
            Dim reDisponiblesCtrl As RangeValidator = __BuildControlREDisponibles()
            parser.AddParsedSubObject(reDisponiblesCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">Clave Pemex</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""26"">"))
            Dim lClavePemexCtrl As Label = __BuildControlLClavePemex()
            parser.AddParsedSubObject(lClavePemexCtrl)
            Dim cClavePemexCtrl As TextBox = __BuildControlCClavePemex()
            parser.AddParsedSubObject(cClavePemexCtrl)
            Dim requiredClavePemexCtrl As RequiredFieldValidator = __BuildControlRequiredfieldvalidator1()
            parser.AddParsedSubObject(requiredClavePemexCtrl)
            Dim rangeClavePemexCtrl As RangeValidator = __BuildControlRangevalidator1()
            parser.AddParsedSubObject(rangeClavePemexCtrl)
            ' A horizontal rule separates the data fields from the product-type row. Another rule
            ' before the buttons marks the action area.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(12, vbTab) & "<hr>" & vbCrLf & StrDup(11, vbTab) & "</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Tipo Producto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim lTipoCtrl As Label = __BuildControlLTipo()
            parser.AddParsedSubObject(lTipoCtrl)
            Dim cTipoCtrl As DropDownList = __BuildControlCTipo()
            parser.AddParsedSubObject(cTipoCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim lFolioValeCtrl As Label = __BuildControlLFolioVale()
            parser.AddParsedSubObject(lFolioValeCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim lFolioValesCtrl As Label = __BuildControlLFolioVales()
            parser.AddParsedSubObject(lFolioValesCtrl)
            Dim cFolioValesCtrl As TextBox = __BuildControlCFolioVales()
            parser.AddParsedSubObject(cFolioValesCtrl)
            Dim vFolioValesCtrl As RequiredFieldValidator = __BuildControlVFolioVales()
            parser.AddParsedSubObject(vFolioValesCtrl)
            Dim reFolioValesCtrl As RangeValidator = __BuildControlREFolioVales()
            parser.AddParsedSubObject(reFolioValesCtrl)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(12, vbTab) & "<hr>" & vbCrLf & StrDup(11, vbTab) & "</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td align=""middle"" colSpan=""2""></td>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""2"">"))
            Dim btnEliminarCtrl As Button = __BuildControlBtnEliminar()
            parser.AddParsedSubObject(btnEliminarCtrl)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
            Dim btnModificarCtrl As Button = __BuildControlBtnModificar()
            parser.AddParsedSubObject(btnModificarCtrl)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
            Dim btnGuardarCtrl As Button = __BuildControlBtnGuardar()
            parser.AddParsedSubObject(btnGuardarCtrl)
            ' The markup after the buttons comes from the string resource. This works only because
            ' FrameworkInitialize sets the resource pointer before it builds the tree.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(19298, 285, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the page's top-level children and then hands rendering over to the custom render
        ''' method.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_administracion_productos_manejo_productos_aspx)
            ' Called before any control is created, so culture settings are in place while the
            ' controls are set up.
            InitializeCulture()
            Dim mensajeCtrl As BunnyBear.msgBox = __BuildControlMensaje()
            Dim parser As IParserAccessor = __ctrl
            ' The message control is added first and the form second. The render method reaches
            ' them as Controls(0) and Controls(1), so this order must not change.
            parser.AddParsedSubObject(mensajeCtrl)
            Dim formaCtrl As HtmlForm = __BuildControlforma()
            parser.AddParsedSubObject(formaCtrl)
            ' After this call the page renders through __Render__control1 instead of its default
            ' child rendering. That method must render each child itself.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole response. It reads the session user's option codes and the
        ''' electronic-invoicing setting from the database, turns them into flags, writes menu
        ''' definitions gated by those flags, then renders the message control and the form.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The opening head markup from the resource goes out before any database work starts.
            Me.WriteUTF8ResourceString(__w, 19583, 403, True)
            Dim idenvalidar
            ' The user identifier comes from session state and is the only key used to find the
            ' user's authorized options.
            idenvalidar = Session("idenvalidar")
            Dim Conn, rs, rs2
            ' These untyped locals are Objects that start as Nothing. Compared with True, Nothing
            ' gives False, and compared with False it gives True, so any flag never set by the
            ' loop behaves as False in every test below.
            Dim sql, Opcion1, Opcion2, Opcion3, Opcion4, Opcion5, Opcion6, Opcion7, OpcionT0, OpcionT1, OpcionT2, OpcionT3, OpcionEsta0, OpcionEsta2, OpcionEsta4, OpcionEsta5
            Dim OpcionEsta7, OpcionEsta8, OpcionEsta9, OpcionEsta0R, OpcionEsta2R, OpcionEsta3R, OpcionRepoC, OpcionRepoE, OpcionFac, OpcionFacE, OpcionFac0, OpcionFac6, OpcionA3, OpcionVenta, OpcionCon, OpcionMan, OpcionF7, OpcionPro, OpcionEx, OpcionCore, OpcionMov, OpcionEmp
            Conn = CreateObject("Adodb.connection")
            rs = CreateObject("Adodb.recordset")
            rs2 = CreateObject("Adodb.recordset")
            ' The connection string is read from application state, so every page shares one
            ' configured database.
            Conn.ConnectionString = Application("ConexionAsp")
            Conn.Open()
            ' The left join returns at least one row for a matching user even when that user has
            ' no authorized options; that row has a null opcion. Single quotes in the identifier
            ' are doubled, so ab'c becomes 'ab''c' inside the literal.
            sql = "select * from Tusuarios left outer join TOpcionesAut " & _
                  "on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(idenvalidar), "'", "''") & "'" 'esto es lo que agregue, el join
            rs.Open(sql, Conn, 2, 3)
            ' One pass over the joined rows, each row turning on at most one flag. If no user
            ' matches, the loop never runs and every flag stays unset.
            While Not (rs.EOF)
                ' A null option becomes 0, which matches no case. Unknown codes are ignored, and a
                ' repeated code just sets the same flag again. For example, rows with 11 and 95
                ' set Opcion2 and OpcionCon and nothing else.
                Select Case If(IsDBNull(rs("opcion").value), 0, rs("opcion").value)
                    Case 11
                        Opcion2 = True
                    Case 12
                        Opcion5 = True
                    Case 13
                        Opcion1 = True
                    Case 14
                        OpcionMan = True
                    Case 15
                        Opcion6 = True
                    Case 31
                        Opcion3 = True
                    Case 32
                        Opcion4 = True
                    Case 93
                        OpcionA3 = True
                    Case 33
                        OpcionPro = True
                    Case 34
                        OpcionMov = True
                    Case 41
                        OpcionT2 = True
                    Case 42
                        OpcionT0 = True
                    Case 43
                        OpcionT1 = True
                    Case 44
                        OpcionT3 = True
                    Case 69
                        OpcionEmp = True
                    Case 65
                        OpcionVenta = True
                    Case 95
                        OpcionCon = True
                    Case 51
                        OpcionEsta4 = True
                    Case 91
                        Opcion7 = True
                    Case 107
                        OpcionCore = True
                    Case 111
                        OpcionEsta0R = True
                    Case 112
                        OpcionEsta2R = True
                    Case 113
                        OpcionEsta3R = True
                    Case 57
                        OpcionRepoE = True
                    Case 59
                        OpcionRepoC = True
                    Case 97
                        OpcionEx = True
                    Case 61
                        OpcionEsta0 = True
                    Case 63
                        OpcionEsta2 = True
                    Case 73
                        OpcionFac = True
                    Case 75
                        OpcionFacE = True
                    Case 77
                        OpcionFac0 = True
                    Case 79
                        OpcionFac6 = True
                    Case 81
                        OpcionEsta9 = True
                    Case 83
                        OpcionF7 = True
                    Case 85
                        OpcionEsta8 = True
                    Case 87
                        OpcionEsta7 = True
                    Case 89
                        OpcionEsta5 = True
                End Select
                rs.movenext()
            End While
            ' The first recordset is closed here. The second query uses its own recordset object
            ' on the same open connection.
            rs.close()
            ' Takes the 13th character (counting from 1) of the Valor for the CodigoProducto
            ' variable. Top 1 limits the loop below to at most one pass.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Defaults to "0" before the query. If no row comes back, it stays "0" and
            ' MetodoFacturacionE keeps whatever the session already held.
            Session("FacturacionElectronica") = "0"
            rs2.Open(sql, Conn, 2, 3)
            While Not (rs2.EOF)
                ' "1" and "2" both turn electronic invoicing on. Only "1" stores a method name;
                ' "2" stores an empty one. Any other character, for example "0", turns invoicing
                ' off and clears the method.
                If rs2("FE").Value = "1" Or rs2("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"

                    If rs2("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""

                End If
                rs2.movenext()
            End While
            rs2.close()

            Dim OpcionAdmin

            ' Starts True and becomes False only when none of codes 69, 95 and 51 was found. A
            ' user holding just 95 still gets the Administracion entry.
            OpcionAdmin = True


            If OpcionEmp = False And OpcionCon = False And OpcionEsta4 = False Then
                OpcionAdmin = False
            End If


            ' The connection is closed before any menu output. Everything written after this point
            ' depends only on the flags.
            Conn.close()
            ' This resource block starts the client-side menu script and ends inside the first
            ' menu definition. The conditional items below fill that definition and the next write
            ' closes it.
            Me.WriteUTF8ResourceString(__w, 19986, 3100, True)
            ' Each item is an aI call with text and url, written into the current menu block. The
            ' order of the If blocks is the order of the entries on screen.
            If OpcionEmp = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If Opcion2 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If Opcion6 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If Opcion5 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If OpcionMan = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If Opcion1 = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the first menu and opens the drivers menu. From here on, each fixed write
            ' both ends one menu and starts the next.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Code 32 (Opcion4) gates three entries here: Alta, Modificacion and Modificacion
            ' Masiva. Code 31 gates Baja, 34 Consulta, 93 Presupuesto and 33 Susp/Activar. A user
            ' with only 32 sees exactly three entries.
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If Opcion3 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If OpcionMov = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If OpcionA3 = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If OpcionPro = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The vehicles menu uses the same code-to-entry mapping as the drivers menu, with the
            ' vehicle pages as targets.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If Opcion3 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If OpcionMov = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If OpcionA3 = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If OpcionPro = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' In the users menu, code 42 (OpcionT0) gates both Alta and Modificacion. Codes 41, 44
            ' and 43 gate Baja, Consulta and Suspender.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If OpcionT0 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionT2 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If OpcionT3 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If OpcionT0 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If OpcionT1 = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' Top-level menu: Consultas is always written, Administracion only when OpcionAdmin is
            ' set, and Configuracion only for code 91.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If OpcionAdmin = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If Opcion7 = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Administration submenu. Each entry has its own flag, and code 32 also gates the
            ' entry that assigns IDs to drivers and vehicles.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If OpcionEmp = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionCon = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If Opcion4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta4 = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionCore = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEx = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 95 adds an extra block of administration entries taken from the string
            ' resource.
            If OpcionCon = True Then
                Me.WriteUTF8ResourceString(__w, 23086, 443, True)
            End If
            ' The stations submenu entry appears only with code 113. The stations menu itself is
            ' still defined below whether or not the entry appears.
            If OpcionEsta3R = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' In the stations menu, Consulta is always present. Code 112 adds Modificacion
            ' together with the Usuarios submenu entry.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If OpcionEsta2R = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta0R = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If OpcionEsta2R = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' A resource block that ends the stations menu and writes the next fixed menu content,
            ' ending inside a menu that the items below continue.
            Me.WriteUTF8ResourceString(__w, 23529, 2563, True)
            ' Code 13 adds another resource block of entries.
            If Opcion1 = True Then
                Me.WriteUTF8ResourceString(__w, 26092, 739, True)
            End If
            If OpcionVenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta7 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta8 = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Kilometer capture is written for every user. The same write closes that menu and
            ' opens the reports menu.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If OpcionRepoE = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 59 adds two report entries at once.
            If OpcionRepoC = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta0 = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta2 = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionFac = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Invoicing menu. Codes 79, 77 and 75 each gate their own entries, and 77 and 75 add
            ' two entries each.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If OpcionFac6 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If OpcionFac0 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If OpcionFacE = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Automatic invoicing appears if any one of codes 73, 75, 77 or 79 is present. A user
            ' with only 79 sees both Factura Rapida and this entry.
            If OpcionFac = True Or OpcionFacE = True Or OpcionFac0 = True Or OpcionFac6 = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionF7 = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If OpcionEsta7 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' This resource block appears if at least one of these nine flags is set. A user with
            ' only code 89 still gets it.
            If OpcionFac = True Or OpcionFacE = True Or OpcionFac0 = True Or OpcionFac6 = True Or OpcionEsta9 = True Or OpcionF7 = True Or OpcionEsta8 = True Or OpcionEsta7 = True Or OpcionEsta5 = True Then
                Me.WriteUTF8ResourceString(__w, 26831, 693, True)
            End If
            ' Closes the menu script with fixed content from the resource.
            Me.WriteUTF8ResourceString(__w, 27524, 597, True)
            ' Defines the subm function that the form's onsubmit calls. Its body is empty, then
            ' the head is closed and the body opened.
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbTab & vbTab & vbTab & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
            Me.WriteUTF8ResourceString(__w, 28121, 941, True)
            ' The message control, added first by the tree builder.
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' The form with all of its fields and buttons, added second.
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Order matters here. The resource pointer must be set before the tree is built, because
        ''' the form's last literal reads from it; dependencies and input validation follow once the
        ''' tree exists.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so form, query string and cookie values are checked
            ' when page code reads them later.
            Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed constant. The page framework calls this override, so the value must stay
        ''' the same across requests for this type.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 552282260
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' Requests go through the AsyncPage pipeline (Mono has no AspCompat one).
            Return AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Finishes a request started by BeginProcessRequest, passing the same async result on to
        ''' the page pipeline.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' The synchronous entry point adds nothing and hands the request straight to the base
        ''' page.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace

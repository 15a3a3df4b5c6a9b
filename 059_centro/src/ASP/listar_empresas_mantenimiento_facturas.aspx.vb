' Builds and renders the invoice-maintenance company search page: a message box, a form with
' hidden fields, a company search box, invoice-range inputs with validators, and a paged company
' grid. The constructor prepares the string resource and dependency list once per type.
' FrameworkInitialize then builds the control tree and hands rendering to a custom method that
' writes the whole page by hand. At render time that method opens an ADO connection, reads the
' permission codes tied to the session's identifier, and turns them into flags that decide which
' entries the client-side menu script lists. It also stores the electronic-invoicing mode in
' session state, and only then renders the message box and the form, which must stay the page's
' first and second children.
Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports System.Drawing
Imports System.Data.SqlClient
Namespace Global.ASP
''' <summary>
''' Page class served for the listing page's path; it adds the control tree and hand-written
''' rendering on top of the base page class and answers requests through the asynchronous handler
''' interface.
''' </summary>
<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class facturacion_mantenimiento_facturas_listar_empresas_mantenimiento_facturas_aspx
    Inherits centro.listar_empresas_mantenimiento_facturas
    Implements System.Web.IHttpAsyncHandler

    ''' <summary>
    ''' Set after the first construction, so the string resource and dependency list are built once
    ''' and then shared by every later instance of this page type.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Shared block of stored text. FrameworkInitialize points the page at it, and every
    ''' CreateResourceBasedLiteralControl and WriteUTF8ResourceString call reads one slice of it by
    ''' offset and length.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped dependency list built once in the constructor and attached to each request by
    ''' FrameworkInitialize through AddWrappedFileDependencies.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Sets the page's virtual path on every construction, while the static setup inside the If
    ''' runs only for the first instance.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Sub New()
        ' App-relative path the framework uses as this page's own location; relative URLs on the
        ' page are resolved from it.
        Me.AppRelativeVirtualPath = "~/facturacion/mantenimiento_facturas/listar_empresas_mantenimiento_facturas.aspx"
        If Not __initialized Then
            __stringResource = ReadStringResource(GetType(facturacion_mantenimiento_facturas_listar_empresas_mantenimiento_facturas_aspx))
            ' New String(6) gives upper bound 6, so the array has seven slots, indexes 0 through
            ' 6, one per file listed below. Adding a file means raising the bound as well.
            Dim dependencies As String() = New String(6) {}
            dependencies(0) = "~/facturacion/mantenimiento_facturas/listar_empresas_mantenimiento_facturas.aspx"
            dependencies(1) = "~/comunes/sql.aspx"
            dependencies(2) = "~/comunes/sql.aspx.vb"
            dependencies(3) = "~/facturacion/mantenimiento_facturas/listar_empresas_mantenimiento_facturas.aspx.vb"
            dependencies(4) = "~/comunes/menu_arriba.asp"
            dependencies(5) = "~/comunes/arriba.asp"
            dependencies(6) = "~/comunes/idents.asp"
            ' The wrapped form is what FrameworkInitialize later passes to
            ' AddWrappedFileDependencies on each request.
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            ' Set only after both shared fields are filled, so later constructions skip straight
            ' to the per-instance settings below.
            __initialized = True
        End If
        ' ScriptTimeout is in seconds, so this lets a request run far longer than the default
        ' before the server stops it.
        Me.Server.ScriptTimeout = 30000000
        ' ADO objects from CreateObject are plain objects that need no STA thread. AspCompatMode asks
        ' for one; the AsyncPage entry points below do not give one.
        Me.AspCompatMode = True
    End Sub

    ''' <summary>
    ''' Returning False turns off automatic wiring of handlers by method name (such as Page_Load),
    ''' so the base class must attach its own event handlers.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Creates the message box that sits above the form. It is the first child added to the page,
    ''' and the render method fetches it as Controls(0).
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlMensaje() As BunnyBear.msgBox
        Dim ctrl As BunnyBear.msgBox = New BunnyBear.msgBox()
        Me.Mensaje = ctrl
        ' ApplyStyleSheetSkin runs before the ID and other properties are set, so any theme skin
        ' supplies defaults and the explicit settings made afterwards take precedence.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Mensaje"
        Return ctrl
    End Function

    ''' <summary>
    ''' Each hidden-input builder stores the control in the base class field and gives ID and Name
    ''' the same text. The field posted by the browser therefore carries the same name the
    ''' server-side code uses.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlidenvalidar() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.idenvalidar = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar"
        ctrl.Name = "idenvalidar"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlidenvalidar2() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.idenvalidar2 = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar2"
        ctrl.Name = "idenvalidar2"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlad() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.ad = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ad"
        ctrl.Name = "ad"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlna() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.na = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "na"
        ctrl.Name = "na"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlur() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.ur = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ur"
        ctrl.Name = "ur"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControladaptador() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.adaptador = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "adaptador"
        ctrl.Name = "adaptador"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlopcion() As HtmlInputHidden
        Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
        Me.opcion = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "opcion"
        ctrl.Name = "opcion"
        Return ctrl
    End Function

    ''' <summary>
    ''' The title text is added as a parsed child literal rather than through the Text property, and
    ''' renders inside the label's span.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlTitulo() As Label
        Dim ctrl As Label = New Label()
        Me.Titulo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Titulo"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl("Mantenimiento a Facturas"))
        Return ctrl
    End Function

    ''' <summary>
    ''' With Visible False this text box is never written to the HTML. Its value therefore never
    ''' comes from the browser and lives only on the server across postbacks through view state.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlCNumCentro() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CNumCentro = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumCentro"
        ' Columns 1 only affects the rendered width, which never applies while the box is hidden.
        ctrl.Columns = 1
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlLUsuario() As Label
        Dim ctrl As Label = New Label()
        Me.LUsuario = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LUsuario"
        ctrl.CssClass = "Labels"
        Return ctrl
    End Function

    ''' <summary>
    ''' Main search box, first in tab order. The focus script at the end of rendering finds it as
    ''' document.forma.CBusqueda, so its ID and the form's name must stay as they are.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlCBusqueda() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CBusqueda = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CBusqueda"
        ' Tab order across the search controls: 1 for this box, 2 for the search button, 3 for the
        ' checkbox.
        ctrl.TabIndex = 1
        ctrl.Columns = 60
        ' MaxLength matches Columns, so at most 60 characters can be typed, and all of them are
        ' visible at once.
        ctrl.MaxLength = 60
        Return ctrl
    End Function

    ''' <summary>
    ''' Checkbox placed after the search button in tab order; only its label text is set here.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlEsporadicos() As CheckBox
        Dim ctrl As CheckBox = New CheckBox()
        Me.Esporadicos = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Esporadicos"
        ctrl.TabIndex = 3
        ctrl.Text = "Mostrar Esporadicos"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlBtnBuscar() As Button
        Dim ctrl As Button = New Button()
        Me.BtnBuscar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnBuscar"
        ctrl.TabIndex = 2
        ctrl.Text = "Buscar"
        Return ctrl
    End Function

    ''' <summary>
    ''' The invoice-series drop-down is built with no items.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlCNumSerie() As DropDownList
        Dim ctrl As DropDownList = New DropDownList()
        Me.CNumSerie = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumSerie"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlCFacturaInicial() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CFacturaInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CFacturaInicial"
        Return ctrl
    End Function

    ''' <summary>
    ''' Required check with "*" as its message. Blank input fails here, because the range and
    ''' compare validators treat an empty field as valid.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlVFacturaInicial() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VFacturaInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VFacturaInicial"
        ctrl.ErrorMessage = "*"
        ctrl.ControlToValidate = "CFacturaInicial"
        Return ctrl
    End Function

    ''' <summary>
    ''' Accepts integers 1 through 99999999 for the starting invoice. For example, 0 fails, 1
    ''' passes, 100000000 fails, and a non-numeric entry fails the Integer type check.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlREFacturaInicial() As RangeValidator
        Dim ctrl As RangeValidator = New RangeValidator()
        Me.REFacturaInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REFacturaInicial"
        ctrl.ErrorMessage = "12369"
        ctrl.ControlToValidate = "CFacturaInicial"
        ctrl.Type = ValidationDataType.Integer
        ctrl.MinimumValue = "1"
        ctrl.MaximumValue = "99999999"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlBtnBuscarFactura() As Button
        Dim ctrl As Button = New Button()
        Me.BtnBuscarFactura = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnBuscarFactura"
        ctrl.TabIndex = 7
        ctrl.Text = "Buscar Factura"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlCFacturaFinal() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CFacturaFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CFacturaFinal"
        Return ctrl
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlVFacturaFinal() As RequiredFieldValidator
        Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
        Me.VFacturaFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VFacturaFinal"
        ctrl.ErrorMessage = "*"
        ctrl.ControlToValidate = "CFacturaFinal"
        Return ctrl
    End Function

    ''' <summary>
    ''' The final invoice allows 0 as its lower bound, unlike the initial field's 1, so 0 passes
    ''' this range check. The compare validator still requires it to be at least the initial number.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlREFacturaFinal() As RangeValidator
        Dim ctrl As RangeValidator = New RangeValidator()
        Me.REFacturaFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REFacturaFinal"
        ctrl.ErrorMessage = "12369"
        ctrl.ControlToValidate = "CFacturaFinal"
        ctrl.Type = ValidationDataType.Integer
        ctrl.MinimumValue = "0"
        ctrl.MaximumValue = "99999999"
        Return ctrl
    End Function

    ''' <summary>
    ''' Compares the final number with the initial one as integers using GreaterThanEqual. Initial
    ''' 500 with final 500 passes, and final 499 fails. If either value is not an integer, the range
    ''' validators report it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlCmpFacturas() As CompareValidator
        Dim ctrl As CompareValidator = New CompareValidator()
        Me.CmpFacturas = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CmpFacturas"
        ctrl.ErrorMessage = "La Factura Final debe ser Mayor que la Inicial"
        ctrl.ControlToValidate = "CFacturaFinal"
        ctrl.Type = ValidationDataType.Integer
        ctrl.Operator = ValidationCompareOperator.GreaterThanEqual
        ctrl.ControlToCompare = "CFacturaInicial"
        Return ctrl
    End Function

    ''' <summary>
    ''' Text box paired with BtnBuscarFacturaAdeudo. The style attribute is written straight onto
    ''' the rendered input.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlCAdeudo() As TextBox
        Dim ctrl As TextBox = New TextBox()
        Me.CAdeudo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "CAdeudo"
        Return ctrl
    End Function

    ''' <summary>
    ''' Shares its caption and tab index 7 with BtnBuscarFactura, so the two are told apart only by
    ''' their IDs. Handlers must bind to the control, not to its text.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlBtnBuscarFacturaAdeudo() As Button
        Dim ctrl As Button = New Button()
        Me.BtnBuscarFacturaAdeudo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnBuscarFacturaAdeudo"
        ctrl.TabIndex = 7
        ctrl.Text = "Buscar Factura"
        Return ctrl
    End Function

    ''' <summary>
    ''' Header row style for the company grid: bold white Verdana on dark blue, centered, with no
    ''' wrapping.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
        Dim font As FontInfo = __ctrl.Font
        Dim fontNames As String() = New String(0) {}
        fontNames(0) = "Verdana"
        font.Names = fontNames
        __ctrl.Font.Bold = True
        __ctrl.Wrap = False
        __ctrl.HorizontalAlign = HorizontalAlign.Center
        __ctrl.ForeColor = Color.White
        __ctrl.BackColor = Color.FromArgb(0, 0, 153)
    End Sub

    ''' <summary>
    ''' NumEmpresa here and EstadoOper in the next builder are bound but hidden. They still take
    ''' cell positions 0 and 1 in each row, so the visible columns start at index 2, and any code
    ''' that reads cells by index depends on this order.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control4() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.Visible = False
        column.DataField = "NumEmpresa"
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control5() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.Visible = False
        column.DataField = "EstadoOper"
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
        __ctrl.Font.Bold = True
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' Each visible column pairs one helper for header width with another for item alignment and
    ''' weight; Siglas is the only column whose item text is bold.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control6() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.DataField = "Siglas"
        column.HeaderText = "Nombre Corto"
        Me.__BuildControl__control7(column.HeaderStyle)
        Me.__BuildControl__control8(column.ItemStyle)
        Return column
    End Function

    ''' <summary>
    ''' The visible column widths add up to 100 percent: Siglas 10, RazonSocial 55, RFC 10, Saldo
    ''' 10, TipoEmpresa 5 and the button column 10.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(55.0R, UnitType.Percentage)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control9() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.DataField = "RazonSocial"
        column.HeaderText = "Nombre"
        Me.__BuildControl__control10(column.HeaderStyle)
        Me.__BuildControl__control11(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control12() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.DataField = "RFC"
        column.HeaderText = "RFC "
        Me.__BuildControl__control13(column.HeaderStyle)
        Me.__BuildControl__control14(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' Saldo uses the {0:c} currency format, which follows the culture set by InitializeCulture. A
    ''' value of 1234.5 shows with that culture's currency symbol, separators and decimal places.
    ''' Items are right-aligned so the amounts line up.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control15() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.DataField = "Saldo"
        column.HeaderText = "Saldo"
        column.DataFormatString = "{0:c}"
        Me.__BuildControl__control16(column.HeaderStyle)
        Me.__BuildControl__control17(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(5.0R, UnitType.Percentage)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control18() As BoundColumn
        Dim column As BoundColumn = New BoundColumn()
        column.DataField = "TipoEmpresa"
        column.HeaderText = "Tipo Empresa"
        Me.__BuildControl__control19(column.HeaderStyle)
        Me.__BuildControl__control20(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' Push button in each row. Its Select command makes the grid set SelectedIndex to that row and
    ''' raise SelectedIndexChanged.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control21() As ButtonColumn
        Dim column As ButtonColumn = New ButtonColumn()
        column.Text = "Elegir"
        column.ButtonType = ButtonColumnType.PushButton
        column.HeaderText = "Aceptar"
        column.CommandName = "Select"
        Me.__BuildControl__control22(column.HeaderStyle)
        Me.__BuildControl__control23(column.ItemStyle)
        Return column
    End Function

    ''' <summary>
    ''' Adds the columns in the order that fixes each one's index: 0 NumEmpresa, 1 EstadoOper, 2
    ''' Siglas, 3 RazonSocial, 4 RFC, 5 Saldo, 6 TipoEmpresa, 7 button.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control3(ByVal __ctrl As DataGridColumnCollection)
        Dim numEmpresaColumn As BoundColumn = Me.__BuildControl__control4()
        __ctrl.Add(numEmpresaColumn)
        Dim estadoOperColumn As BoundColumn = Me.__BuildControl__control5()
        __ctrl.Add(estadoOperColumn)
        Dim siglasColumn As BoundColumn = Me.__BuildControl__control6()
        __ctrl.Add(siglasColumn)
        Dim razonSocialColumn As BoundColumn = Me.__BuildControl__control9()
        __ctrl.Add(razonSocialColumn)
        Dim rfcColumn As BoundColumn = Me.__BuildControl__control12()
        __ctrl.Add(rfcColumn)
        Dim saldoColumn As BoundColumn = Me.__BuildControl__control15()
        __ctrl.Add(saldoColumn)
        Dim tipoEmpresaColumn As BoundColumn = Me.__BuildControl__control18()
        __ctrl.Add(tipoEmpresaColumn)
        Dim elegirColumn As ButtonColumn = Me.__BuildControl__control21()
        __ctrl.Add(elegirColumn)
    End Sub

    ''' <summary>
    ''' The pager shows numbered page links instead of previous and next arrows.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control24(ByVal __ctrl As DataGridPagerStyle)
        __ctrl.Mode = PagerMode.NumericPages
    End Sub

    ''' <summary>
    ''' Paged grid of 5 rows per page. With AutoGenerateColumns False, only the columns added by
    ''' __BuildControl__control3 appear, whatever other fields the data source holds. A source of 12
    ''' rows gives three pages of 5, 5 and 2.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlDatosEmpresa() As DataGrid
        Dim ctrl As DataGrid = New DataGrid()
        Me.DatosEmpresa = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "DatosEmpresa"
        ctrl.ShowFooter = True
        ctrl.Width = New Unit(95.0R, UnitType.Percentage)
        ctrl.AutoGenerateColumns = False
        ctrl.AllowPaging = True
        ctrl.Font.Size = FontUnit.XSmall
        Dim font As FontInfo = ctrl.Font
        Dim fontNames As String() = New String(0) {}
        fontNames(0) = "Verdana"
        font.Names = fontNames
        ctrl.HorizontalAlign = HorizontalAlign.Center
        ctrl.PageSize = 5
        ' Header style, columns and pager style are applied to the grid's own collections after
        ' its general properties are set.
        Me.__BuildControl__control2(ctrl.HeaderStyle)
        Me.__BuildControl__control3(ctrl.Columns)
        Me.__BuildControl__control24(ctrl.PagerStyle)
        Return ctrl
    End Function

    ''' <summary>
    ''' Builds the post-back form and every field inside it. The order of the AddParsedSubObject
    ''' calls is the order in which the HTML is written, so moving a call moves that control in the
    ''' page.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Function __BuildControlforma() As HtmlForm
        Dim ctrl As HtmlForm = New HtmlForm()
        Me.forma = ctrl
        ctrl.ID = "forma"
        ctrl.Name = "forma"
        ' onsubmit calls subm(), the empty script function that the render method writes into the
        ' page head.
        CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        ctrl.Method = "post"
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
        Dim idenvalidarCtrl As HtmlInputHidden = Me.__BuildControlidenvalidar()
        parser.AddParsedSubObject(idenvalidarCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim idenvalidar2Ctrl As HtmlInputHidden = Me.__BuildControlidenvalidar2()
        parser.AddParsedSubObject(idenvalidar2Ctrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim adCtrl As HtmlInputHidden = Me.__BuildControlad()
        parser.AddParsedSubObject(adCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim naCtrl As HtmlInputHidden = Me.__BuildControlna()
        parser.AddParsedSubObject(naCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim urCtrl As HtmlInputHidden = Me.__BuildControlur()
        parser.AddParsedSubObject(urCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim adaptadorCtrl As HtmlInputHidden = Me.__BuildControladaptador()
        parser.AddParsedSubObject(adaptadorCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        Dim opcionCtrl As HtmlInputHidden = Me.__BuildControlopcion()
        parser.AddParsedSubObject(opcionCtrl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        ' Static HTML literals here open the layout tables around the title and the search area;
        ' the tab counts only indent the markup.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
        Dim tituloCtrl As Label = Me.__BuildControlTitulo()
        parser.AddParsedSubObject(tituloCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
        Dim numCentroCtrl As TextBox = Me.__BuildControlCNumCentro()
        parser.AddParsedSubObject(numCentroCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecVerde"" id=""Table1"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#006600"">" & vbCrLf & StrDup(8, vbTab) & "<td width=""80%"">Busqueda de Empresas</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
        Dim usuarioCtrl As Label = Me.__BuildControlLUsuario()
        parser.AddParsedSubObject(usuarioCtrl)
        ' CreateResourceBasedLiteralControl takes an offset and a length into the shared string
        ' block. Each later call like it writes a different slice, so both numbers must keep
        ' pointing at the intended text.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11915, 262, True))
        Dim busquedaCtrl As TextBox = Me.__BuildControlCBusqueda()
        parser.AddParsedSubObject(busquedaCtrl)
        parser.AddParsedSubObject(New LiteralControl("<br>" & vbCrLf & StrDup(12, vbTab)))
        Dim esporadicosCtrl As CheckBox = Me.__BuildControlEsporadicos()
        parser.AddParsedSubObject(esporadicosCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""60"">"))
        Dim buscarCtrl As Button = Me.__BuildControlBtnBuscar()
        parser.AddParsedSubObject(buscarCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12177, 322, True))
        Dim numSerieCtrl As DropDownList = Me.__BuildControlCNumSerie()
        parser.AddParsedSubObject(numSerieCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td width=""30%"" align=""right"">Factura Inicial&nbsp;&nbsp;</td>" & vbCrLf & StrDup(14, vbTab) & "<td width=""30%"">"))
        Dim facturaInicialCtrl As TextBox = Me.__BuildControlCFacturaInicial()
        parser.AddParsedSubObject(facturaInicialCtrl)
        Dim validadorInicialCtrl As RequiredFieldValidator = Me.__BuildControlVFacturaInicial()
        parser.AddParsedSubObject(validadorInicialCtrl)
        Dim rangoInicialCtrl As RangeValidator = Me.__BuildControlREFacturaInicial()
        parser.AddParsedSubObject(rangoInicialCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td width=""20%"" rowspan=""2"">"))
        Dim buscarFacturaCtrl As Button = Me.__BuildControlBtnBuscarFactura()
        parser.AddParsedSubObject(buscarFacturaCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td align=""right"">Factura Final&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & StrDup(14, vbTab) & "<td>"))
        Dim facturaFinalCtrl As TextBox = Me.__BuildControlCFacturaFinal()
        parser.AddParsedSubObject(facturaFinalCtrl)
        Dim validadorFinalCtrl As RequiredFieldValidator = Me.__BuildControlVFacturaFinal()
        parser.AddParsedSubObject(validadorFinalCtrl)
        Dim rangoFinalCtrl As RangeValidator = Me.__BuildControlREFacturaFinal()
        parser.AddParsedSubObject(rangoFinalCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td></td>" & vbCrLf & StrDup(14, vbTab) & "<td></td>" & vbCrLf & StrDup(14, vbTab) & "<td align=""middle"" colSpan=""2"">"))
        Dim compararFacturasCtrl As CompareValidator = Me.__BuildControlCmpFacturas()
        parser.AddParsedSubObject(compararFacturasCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12499, 484, True))
        Dim adeudoCtrl As TextBox = Me.__BuildControlCAdeudo()
        parser.AddParsedSubObject(adeudoCtrl)
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td width=""20%"">"))
        Dim buscarAdeudoCtrl As Button = Me.__BuildControlBtnBuscarFacturaAdeudo()
        parser.AddParsedSubObject(buscarAdeudoCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(12983, 295, True))
        Dim datosEmpresaCtrl As DataGrid = Me.__BuildControlDatosEmpresa()
        parser.AddParsedSubObject(datosEmpresaCtrl)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(13278, 490, True))
        ' Returns the form itself; its children were attached through the parser interface above.
        Return ctrl
    End Function

    ''' <summary>
    ''' Assembles the page's top level. Culture is set first so it is in place before any control is
    ''' built. Then the message box becomes child 0 and the form child 1, and rendering is handed to
    ''' __Render__control1, which reads the children by those indexes. The add order must therefore
    ''' stay the same.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As facturacion_mantenimiento_facturas_listar_empresas_mantenimiento_facturas_aspx)
        Me.InitializeCulture()
        Dim mensajeCtrl As BunnyBear.msgBox = Me.__BuildControlMensaje()
        Dim formaCtrl As HtmlForm
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(mensajeCtrl)
        formaCtrl = Me.__BuildControlforma()
        parser.AddParsedSubObject(formaCtrl)
        ' The render delegate replaces default child rendering, so only what __Render__control1
        ' writes reaches the response.
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
    End Sub

    ''' <summary>
    ''' Writes the whole page by hand. Before any control renders, it queries the database for the
    ''' signed-in user's permission codes and uses them to write the menu script, so a database
    ''' error here stops the page before the form is written.
    ''' </summary>
    Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        ' First slice of the stored text, written before any database work.
        Me.WriteUTF8ResourceString(__w, 13768, 403, True)
        ' These variables are declared without types, so they are Object and start as Nothing. A
        ' flag that is never set compares equal to False in the tests below, which keeps its menu
        ' entry hidden.
        Dim verAdministracion
        Dim opc87, opc81, opc85, opc13, conexion, opc91, opc15, opc113, opc34, opc89, opc44, opc51, opc12, opc112, opc32, opc42, opc31, opc11, opc111, opc41, opc97, opc73, opc77, opc75, opc79, opc65
        ' The session's identifier selects the user's rows. With no identifier or no match, the
        ' query returns nothing and every flag stays off.
        Dim identificador = Session("idenvalidar")
        ' Late-bound ADO objects created by ProgID; every member call on them below is resolved at
        ' run time.
        conexion = CreateObject("Adodb.connection")
        Dim opc61, opc69, opc107
        Dim rs = CreateObject("Adodb.recordset")
        Dim rsConfig = CreateObject("Adodb.recordset")
        Dim opc93, opc83, opc59, opc57, opc63, sql, opc33, opc14, opc43, opc95
        ' The connection string comes from application state. Open sits outside the Try, so if it
        ' fails, the Finally block has no connection to close.
        conexion.ConnectionString = Application("ConexionAsp")
        conexion.Open()
        Try
        ' Each single quote is doubled so the identifier stays inside the SQL string literal, and
        ' appending "" turns a Nothing session value into an empty string first. The left outer
        ' join still returns a user who has no option rows, with opcion NULL.
        sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(identificador & "", "'", "''") & "'"
        ' Cursor type 2 and lock type 3 are ADO's dynamic cursor and optimistic locking values.
        rs.Open(sql, conexion, 2, 3)
        ' Each row adds one option code. Codes not listed in the Select Case are ignored, and a
        ' repeated code simply sets the same flag again.
        While Not rs.EOF
            ' A NULL opcion comes from the outer join when a user has no options, and is skipped.
            If Not IsDBNull(rs("opcion").value) Then
            Select Case rs("opcion").value
                Case 11
                    opc11 = True
                Case 12
                    opc12 = True
                Case 13
                    opc13 = True
                Case 14
                    opc14 = True
                Case 15
                    opc15 = True
                Case 31
                    opc31 = True
                Case 32
                    opc32 = True
                Case 93
                    opc93 = True
                Case 33
                    opc33 = True
                Case 34
                    opc34 = True
                Case 41
                    opc41 = True
                Case 42
                    opc42 = True
                Case 43
                    opc43 = True
                Case 44
                    opc44 = True
                Case 69
                    opc69 = True
                Case 65
                    opc65 = True
                Case 95
                    opc95 = True
                Case 51
                    opc51 = True
                Case 91
                    opc91 = True
                Case 107
                    opc107 = True
                Case 111
                    opc111 = True
                Case 112
                    opc112 = True
                Case 113
                    opc113 = True
                Case 57
                    opc57 = True
                Case 59
                    opc59 = True
                Case 97
                    opc97 = True
                Case 61
                    opc61 = True
                Case 63
                    opc63 = True
                Case 73
                    opc73 = True
                Case 75
                    opc75 = True
                Case 77
                    opc77 = True
                Case 79
                    opc79 = True
                Case 81
                    opc81 = True
                Case 83
                    opc83 = True
                Case 85
                    opc85 = True
                Case 87
                    opc87 = True
                Case 89
                    opc89 = True
            End Select
            End If
            ' The loop must advance the cursor, or it would keep reading the same row.
            rs.movenext()
        End While
        ' Closing the first recordset before the configuration query keeps one open recordset per
        ' step on the shared connection.
        rs.close()
        ' Reads a single character, the 13th, of the CodigoProducto configuration value and
        ' returns it under the column name FE.
        sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
        ' Reset first, so that when no configuration row exists the session still says electronic
        ' invoicing is off. In that case MetodoFacturacionE keeps whatever value it already had.
        Session("FacturacionElectronica") = "0"
        rsConfig.Open(sql, conexion, 2, 3)
        While Not rsConfig.EOF
            ' FE "1" or "2" turns electronic invoicing on. "1" also sets the method to
            ' BUZONFISCAL, while "2" leaves it empty. Any other character, such as "0", turns
            ' invoicing off and clears the method.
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
        End While
        rsConfig.close()
        ' The Administracion entry appears only when code 69, 95 or 51 was found. For example, a
        ' user with only code 51 still sees it.
        verAdministracion = True
        If opc69 = False And opc95 = False And opc51 = False Then
            verAdministracion = False
        End If
        Finally
            ' Closes the connection whether or not the queries threw, and before any menu output
            ' after this point.
            conexion.close()
        End Try
        ' After this stored text, each aI line written below adds one entry to the current menu
        ' block. The plain writes between flag groups close one block with } and open the next
        ' with menuname.
        Me.WriteUTF8ResourceString(__w, 14171, 3100, True)
        ' Code 12 controls two entries in this block, Alta and Modificacion.
        If opc12 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
        End If
        If opc11 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
        End If
        If opc15 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
        End If
        If opc12 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
        End If
        If opc14 = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
        End If
        If opc13 = True Then
            ' This entry alone has a leading tab, which only changes the spacing of the emitted
            ' script.
            __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
        End If
        ' Closes the empresas entries and opens the conductores menu.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        ' Code 32 adds Alta, Modificacion and Modificacion Masiva; the last one also passes M=1 in
        ' its query string.
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
        End If
        If opc31 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If opc34 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If opc93 = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If opc33 = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        ' Vehiculos repeats the conductores pattern with the same codes, 32, 31, 34, 93 and 33,
        ' pointing at the vehicle pages.
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
        End If
        If opc31 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If opc34 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If opc93 = True Then
            __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If opc33 = True Then
            __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        ' Closes vehiculos and opens the usuarios menu, which uses codes 41 to 44.
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If opc42 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
        End If
        If opc41 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
        End If
        If opc44 = True Then
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
        End If
        If opc42 = True Then
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
        End If
        If opc43 = True Then
            __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        ' Consultas is always listed, while the Administracion and Configuracion entries depend on
        ' verAdministracion and on code 91.
        If verAdministracion = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
        If opc91 = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If opc69 = True Then
            __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
        End If
        If opc95 = True Then
            __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
        End If
        ' Code 32, which also controls conductor and vehicle editing, adds this administracion
        ' entry too.
        If opc32 = True Then
            __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
        End If
        If opc51 = True Then
            __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
        End If
        ' Code 107 is read from the query and used only for this entry.
        If opc107 = True Then
            __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If opc97 = True Then
            __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
        End If
        If opc95 = True Then
            ' Code 95 writes an extra slice of stored text here, in addition to the transfer entry
            ' above.
            Me.WriteUTF8ResourceString(__w, 17271, 443, True)
        End If
        ' Code 113 shows the Estaciones submenu entry.
        If opc113 = True Then
            __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
        End If
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If opc112 = True Then
            __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
        End If
        If opc111 = True Then
            __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
        End If
        ' The estaciones Consulta entry is written for every user, with opcion=113 in its URL,
        ' while Baja and Modificacion follow codes 111 and 112.
        __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
        If opc112 = True Then
            ' Code 112 adds Modificacion and also a showmenu entry for a usuariosestaciones
            ' submenu.
            __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
        End If
        ' Stored text written between the estaciones block and the operation items; code 13 adds
        ' one more stored slice after it.
        Me.WriteUTF8ResourceString(__w, 17714, 2563, True)
        If opc13 = True Then
            Me.WriteUTF8ResourceString(__w, 20277, 739, True)
        End If
        If opc65 = True Then
            ' Codes 65, 87 and 85 each add one operation entry.
            __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
        End If
        If opc87 = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        If opc85 = True Then
            __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        ' Captura de Kilometraje is written for every user. The same write also closes that block
        ' and opens the reportes menu.
        __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If opc57 = True Then
            __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If opc59 = True Then
            ' Code 59 adds two report entries at once.
            __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
        End If
        If opc61 = True Then
            __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
        End If
        If opc63 = True Then
            __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
        End If
        If opc73 = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' Closes reportes and opens the facturacion menu, whose entries differ only in the opcion
        ' number passed to the listing page.
        __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
        If opc79 = True Then
            __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
        End If
        If opc77 = True Then
            ' Code 77 adds two credit invoice entries, with opcion 3 and 6.
            __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
        End If
        If opc75 = True Then
            ' Code 75 adds the deposit and debit entries, with opcion 2 and 7.
            __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
        End If
        ' Facturacion Automatica appears when any of codes 73, 75, 77 or 79 is set. For example, a
        ' user with only 73 gets it as well.
        If opc73 = True Or opc75 = True Or opc77 = True Or opc79 = True Then
            __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
        End If
        ' Code 83 adds the reprint entry here. In the condition below, it is one of the nine
        ' codes.
        If opc83 = True Then
            __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
        End If
        If opc87 = True Then
            __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' Another stored slice, written when any of the nine invoicing codes 73, 75, 77, 79, 81,
        ' 83, 85, 87 or 89 is present.
        If opc73 = True Or opc75 = True Or opc77 = True Or opc79 = True Or opc81 = True Or opc83 = True Or opc85 = True Or opc87 = True Or opc89 = True Then
            Me.WriteUTF8ResourceString(__w, 21016, 693, True)
        End If
        ' Closing stored text for the menu section, written for every user.
        Me.WriteUTF8ResourceString(__w, 21709, 597, True)
        ' Loads the selection script and defines subm(), the empty function the form's onsubmit
        ' calls, then closes the head and opens the body.
        __w.Write(vbCrLf & vbTab & vbTab & "<SCRIPT language=""JavaScript"" src=""/centro/js/seleccion_ck.js""></SCRIPT>" & vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & StrDup(4, vbTab) & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<BODY>" & vbCrLf & vbTab & vbTab)
        ' Stored body markup that comes before the message box.
        Me.WriteUTF8ResourceString(__w, 22306, 941, True)
        ' Controls(0) is the message box, as set by the add order in __BuildControlTree.
        parameterContainer.Controls(0).RenderControl(__w)
        ' Two line breaks separate the message box from the form.
        __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
        ' Controls(1) is the form with all its fields and the grid. If the add order changes, the
        ' wrong control renders here.
        parameterContainer.Controls(1).RenderControl(__w)
        ' Puts the cursor in the search box once the page loads. It depends on the form rendering
        ' with the name forma and the box with the name CBusqueda.
        __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbTab & vbTab & vbCrLf & StrDup(3, vbTab) & "document.forma.CBusqueda.focus();" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' Order matters here: the string resource pointer must be set before the tree is built,
    ''' because the literal controls and the render writes read from it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        ' Points the page at the shared string block, starting at offset 0, which every offset
        ' used elsewhere counts from.
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        ' Attaches the dependency list prepared once in the constructor.
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation, so form and query values are checked for markup when the
        ' page reads them.
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Fixed number that identifies this page type to the framework. It has to stay the same from
    ''' request to request.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 2046963871
    End Function

    ''' <summary>
    ''' Asynchronous entry point. When a handler implements IHttpAsyncHandler, the framework calls
    ''' this Begin/End pair instead of ProcessRequest, and the page lifecycle runs inside it.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
        ' AsyncPageBeginProcessRequest stands in for AspCompatBeginProcessRequest, which Mono
        ' does not have.
        Return Me.AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    ''' <summary>
    ''' Completes the request started by BeginProcessRequest, using the IAsyncResult that call
    ''' returned.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
        Me.AsyncPageEndProcessRequest(ar)
    End Sub

    ''' <summary>
    ''' Synchronous path, which hands the request straight to the base page.
    ''' </summary>
    <DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

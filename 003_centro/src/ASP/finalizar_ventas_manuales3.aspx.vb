' Builds the control tree for a manual sales entry page and hands each control to the inherited
' page class through its fields, so the inherited class runs the page while this class supplies
' layout and wiring. The visible layout is a header, then a search panel with a text box and
' buttons, then a hidden panel holding a company data grid and a nested hidden sale form with
' amount, description, date, hour, product, department, driver and vehicle inputs and their
' validators. FrameworkInitialize drives the build: it points the page at the type's string
' resource, calls __BuildControlTree, which calls the builder functions that nest one another in
' render order, and then turns on request validation. Shared fields hold the string resource and
' file dependency list, filled once per type by the first instance. Requests arrive either through
' ProcessRequest or through the asynchronous pair, which hands work to the AsyncPage entry points.
Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
''' <summary>
''' Behaviour such as event handlers and data loading belongs to centro.finalizar_ventas_manuales3;
''' this class adds only the declared controls, static markup, type-wide caches and request entry
''' points.
''' </summary>
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class jalvero_operacion_ventascombustibles_basadasentickets_finalizar_ventas_manuales3_aspx
    Inherits Global.centro.finalizar_ventas_manuales3
    Implements System.Web.IHttpAsyncHandler

    ''' <summary>
    ''' Flipped to True by the first constructor call after both caches below are filled, so every
    ''' later instance skips the resource read and dependency setup; nothing resets it.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' String resource read for this type; FrameworkInitialize registers it so each
    ''' CreateResourceBasedLiteralControl call can cut a block of static markup out of it by offset
    ''' and length.
    ''' </summary>
    Private Shared __stringResource As Object
    ''' <summary>
    ''' Wrapped form of the seven paths listed in the constructor; each instance adds it in
    ''' FrameworkInitialize, tying the page to every one of those files.
    ''' </summary>
    Private Shared __fileDependencies As Object

    ''' <summary>
    ''' Runs once per request instance. The virtual path, script timeout and AspCompat flag are set
    ''' every time, while the resource and dependency work runs only for the first instance of the
    ''' type.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_manuales3.aspx"
        ' Both shared caches are filled before the flag turns True; if the flag were set first, an
        ' instance could skip loading and find them still Nothing.
        If Not __initialized Then
            ' The offsets passed to CreateResourceBasedLiteralControl further down all index into
            ' this one resource.
            __stringResource = ReadStringResource(GetType(jalvero_operacion_ventascombustibles_basadasentickets_finalizar_ventas_manuales3_aspx))
            ' Dim dependencies(6) declares an upper bound of 6, so the array has seven slots,
            ' indices 0 through 6, one for each path assigned below.
            Dim dependencies(6) As String
            dependencies(0) = "~/jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_manuales3.aspx"
            dependencies(1) = "~/comunes/btnAceptar.ascx"
            dependencies(2) = "~/comunes/btnAceptar.ascx.vb"
            dependencies(3) = "~/comunes/sql.aspx"
            dependencies(4) = "~/comunes/sql.aspx.vb"
            dependencies(5) = "~/jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_manuales3.aspx.vb"
            dependencies(6) = "~/comunes/idents.asp"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ScriptTimeout is measured in seconds: 30,000,000 s divided by 86,400 s per day is about
        ' 347 days, so the timeout never stops a request in practice.
        Me.Server.ScriptTimeout = 30000000
        ' AspCompatMode asks for a single-threaded apartment thread. The IHttpAsyncHandler methods
        ' below route through the AsyncPage entry points, which do not give one (Mono has no
        ' AspCompat ones).
        Me.AspCompatMode = True
    End Sub

    ''' <summary>
    ''' Returning False means the framework does not bind methods such as Page_Load by name, so
    ''' handlers in the inherited class run only if they are attached with Handles or AddHandler.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Like the control builders that follow, this stores the new control in the inherited field
    ''' before anything else so the inherited class can reach it, applies the page skin before the
    ''' ID and declared properties are set, and returns the control for the caller to attach to its
    ''' parent.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlMensaje() As Global.BunnyBear.msgBox
        Dim ctrl As New Global.BunnyBear.msgBox()
        Me.Mensaje = ctrl
        CType(ctrl, Control).ApplyStyleSheetSkin(Me)
        CType(ctrl, Control).ID = "Mensaje"
        Return ctrl
    End Function

    ''' <summary>
    ''' The hidden inputs from idenvalidar through opcion render first inside the form and post
    ''' their Value back on every submit, so a value placed in one by either the browser or the
    ''' server returns with the next post; SetAttribute writes type=hidden into the rendered tag.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.idenvalidar = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar"
        ctrl.Name = "idenvalidar"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar2() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.idenvalidar2 = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar2"
        ctrl.Name = "idenvalidar2"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlad() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.ad = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ad"
        ctrl.Name = "ad"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlna() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.na = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "na"
        ctrl.Name = "na"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlur() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.ur = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ur"
        ctrl.Name = "ur"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControladaptador() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.adaptador = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "adaptador"
        ctrl.Name = "adaptador"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlopcion() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.opcion = ctrl
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "opcion"
        ctrl.Name = "opcion"
        Return ctrl
    End Function

    ''' <summary>
    ''' The title text is a literal child control, not the Text property; a Label with child
    ''' controls renders those children, and assigning Text from the inherited class clears them and
    ''' replaces the heading.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlTitulo() As Label
        Dim ctrl As New Label()
        Me.Titulo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Titulo"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(" Ventas Manuales"))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLCentro() As Label
        Dim ctrl As New Label()
        Me.LCentro = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LCentro"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.XSmall
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLUsuarioRemoto() As Label
        Dim ctrl As New Label()
        Me.LUsuarioRemoto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LUsuarioRemoto"
        ctrl.Font.Bold = True
        ctrl.ForeColor = System.Drawing.Color.Red
        ctrl.CssClass = "Labels"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLEstacion() As Label
        Dim ctrl As New Label()
        Me.LEstacion = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LEstacion"
        ctrl.Font.Bold = True
        ctrl.ForeColor = System.Drawing.Color.Red
        ctrl.CssClass = "Labels"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLConn() As Label
        Dim ctrl As New Label()
        Me.LConn = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LConn"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.XSmall
        Return ctrl
    End Function

    ''' <summary>
    ''' Visible False means this text box is neither rendered nor posted; its Text persists across
    ''' postbacks only through view state, so this box and the other invisible boxes (CRazonSocial,
    ''' CNumUsuario, Textbox1, CDirIPConexion, CNumCentro) hold server-side values between requests.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumEmpresa() As TextBox
        Dim ctrl As New TextBox()
        Me.CNumEmpresa = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumEmpresa"
        ctrl.Visible = False
        ctrl.Columns = 1
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCRazonSocial() As TextBox
        Dim ctrl As New TextBox()
        Me.CRazonSocial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CRazonSocial"
        ctrl.Visible = False
        ctrl.Columns = 1
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumUsuario() As TextBox
        Dim ctrl As New TextBox()
        Me.CNumUsuario = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumUsuario"
        ctrl.Visible = False
        ctrl.Columns = 1
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlTextbox1() As TextBox
        Dim ctrl As New TextBox()
        Me.Textbox1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Textbox1"
        ctrl.Visible = False
        ctrl.Columns = 1
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts at "1" on a first request and, unlike the invisible text boxes beside it, is
    ''' rendered, so whatever value it holds is posted back on each submit.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlAvance() As HtmlInputHidden
        Dim ctrl As New HtmlInputHidden()
        Me.Avance = ctrl
        ctrl.ID = "Avance"
        ctrl.Value = "1"
        CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.Name = "Avance"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCDirIPConexion() As TextBox
        Dim ctrl As New TextBox()
        Me.CDirIPConexion = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CDirIPConexion"
        ctrl.Visible = False
        ctrl.Columns = 1
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumCentro() As TextBox
        Dim ctrl As New TextBox()
        Me.CNumCentro = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumCentro"
        ctrl.Visible = False
        ctrl.Columns = 1
        Return ctrl
    End Function

    ''' <summary>
    ''' Columns and MaxLength are both 60, so the box shows as many characters as it accepts;
    ''' TabIndex 1 puts it before BtnBuscar (TabIndex 2) in keyboard order.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCBusqueda() As TextBox
        Dim ctrl As New TextBox()
        Me.CBusqueda = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CBusqueda"
        ctrl.TabIndex = CShort(1)
        ctrl.Columns = 60
        ctrl.MaxLength = 60
        Return ctrl
    End Function

    ''' <summary>
    ''' CausesValidation False lets a search post back even while the sale form is visible with
    ''' fields that would fail validation, for example an empty CMonto.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnBuscar() As Button
        Dim ctrl As New Button()
        Me.BtnBuscar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnBuscar"
        ctrl.TabIndex = CShort(2)
        ctrl.Text = "Buscar"
        ctrl.CausesValidation = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts hidden; like BtnBuscar it skips validation, so it can post while the sale form holds
    ''' invalid input.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnReintentar() As Button
        Dim ctrl As New Button()
        Me.BtnReintentar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnReintentar"
        ctrl.Visible = False
        ctrl.Text = "Reintentar"
        ctrl.CausesValidation = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Applied to DatosEmpresa's header row: bold, centered, non-wrapping Verdana in white on a
    ''' dark blue built from RGB (0, 0, 153).
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlDatosEmpresaHeaderStyle(ByVal style As TableItemStyle)
        style.Font.Names = New String() {"Verdana"}
        style.Font.Bold = True
        style.Wrap = False
        style.HorizontalAlign = HorizontalAlign.Center
        style.ForeColor = System.Drawing.Color.White
        style.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
    End Sub

    ''' <summary>
    ''' NumEmpresa, EstadoOper, RFC and EstadoOperEmp are bound but hidden; they still get a cell in
    ''' each data row, so the inherited class can read those values from a row without showing them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnNumEmpresa() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "NumEmpresa"
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnEstadoOper() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "EstadoOper"
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlColumnSiglasItemStyle(ByVal style As TableItemStyle)
        style.Font.Bold = True
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnSiglas() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Siglas"
        column.HeaderText = "Nombre Corto"
        Me.__BuildControlColumnSiglasItemStyle(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlColumnRazonSocialItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnRazonSocial() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "RazonSocial"
        column.HeaderText = "Nombre"
        Me.__BuildControlColumnRazonSocialItemStyle(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnRFC() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "RFC"
        column.HeaderText = "RFC"
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlColumnSaldoItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Right
    End Sub

    ''' <summary>
    ''' {0:c} formats the bound value as currency in the current culture; for example 1234.5 renders
    ''' as $1,234.50 under a culture with a $ symbol and two decimals.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnSaldo() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Saldo"
        column.HeaderText = "Saldo"
        column.DataFormatString = "{0:c}"
        Me.__BuildControlColumnSaldoItemStyle(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlColumnElegirItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' CommandName Select makes the grid treat a click on this push button as a selection: after
    ''' ItemCommand it sets SelectedIndex to the clicked row and raises SelectedIndexChanged.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnElegir() As ButtonColumn
        Dim column As New ButtonColumn()
        column.Text = "Elegir"
        column.ButtonType = ButtonColumnType.PushButton
        column.HeaderText = "Aceptar"
        column.CommandName = "Select"
        Me.__BuildControlColumnElegirItemStyle(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlColumnEstadoOperEmp() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "EstadoOperEmp"
        Return column
    End Function

    ''' <summary>
    ''' Add order fixes each column's cell index: NumEmpresa 0, EstadoOper 1, Siglas 2, RazonSocial
    ''' 3, RFC 4, Saldo 5, Elegir 6, EstadoOperEmp 7; inserting or moving a column shifts every
    ''' index after it for code that reads cells by position.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlDatosEmpresaColumns(ByVal columns As DataGridColumnCollection)
        columns.Add(Me.__BuildControlColumnNumEmpresa())
        columns.Add(Me.__BuildControlColumnEstadoOper())
        columns.Add(Me.__BuildControlColumnSiglas())
        columns.Add(Me.__BuildControlColumnRazonSocial())
        columns.Add(Me.__BuildControlColumnRFC())
        columns.Add(Me.__BuildControlColumnSaldo())
        columns.Add(Me.__BuildControlColumnElegir())
        columns.Add(Me.__BuildControlColumnEstadoOperEmp())
    End Sub

    ''' <summary>
    ''' Numeric page links appear only when the grid's AllowPaging is on, which this builder does
    ''' not set.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlDatosEmpresaPagerStyle(ByVal style As DataGridPagerStyle)
        style.Mode = PagerMode.NumericPages
    End Sub

    ''' <summary>
    ''' AutoGenerateColumns False limits the grid to the eight declared columns, so extra fields in
    ''' the data source are not shown. Header style, columns and pager style are configured in that
    ''' order on objects the grid already owns.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlDatosEmpresa() As DataGrid
        Dim ctrl As New DataGrid()
        Me.DatosEmpresa = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "DatosEmpresa"
        ctrl.Font.Size = FontUnit.XSmall
        ' 95 percent of the containing element's width, centered by HorizontalAlign.
        ctrl.Width = New Unit(95.0R, UnitType.Percentage)
        ctrl.AutoGenerateColumns = False
        ctrl.Font.Names = New String() {"Verdana"}
        ctrl.HorizontalAlign = HorizontalAlign.Center
        ' PageSize takes effect only with paging enabled; then seven rows would split into pages
        ' of 3, 3 and 1.
        ctrl.PageSize = 3
        Me.__BuildControlDatosEmpresaHeaderStyle(ctrl.HeaderStyle)
        Me.__BuildControlDatosEmpresaColumns(ctrl.Columns)
        Me.__BuildControlDatosEmpresaPagerStyle(ctrl.PagerStyle)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLRazonSocial() As Label
        Dim ctrl As New Label()
        Me.LRazonSocial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LRazonSocial"
        ctrl.Font.Bold = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLSiglas() As Label
        Dim ctrl As New Label()
        Me.LSiglas = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LSiglas"
        ctrl.Font.Bold = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLEstadoOperEmp() As Label
        Dim ctrl As New Label()
        Me.LEstadoOperEmp = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LEstadoOperEmp"
        ctrl.Font.Bold = True
        ctrl.ForeColor = System.Drawing.Color.Black
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLEstacion2() As Label
        Dim ctrl As New Label()
        Me.LEstacion2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LEstacion2"
        ctrl.Font.Bold = True
        ctrl.CssClass = "Labels"
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts with the literal child text "Monto"; as with Titulo, setting Text from the inherited
    ''' class clears that child.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlLetreroMontoCantidad() As Label
        Dim ctrl As New Label()
        Me.LetreroMontoCantidad = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LetreroMontoCantidad"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl("Monto"))
        Return ctrl
    End Function

    ''' <summary>
    ''' The inline style right-aligns typed numbers; Requiredfieldvalidator1 and Rangevalidator1,
    ''' rendered right after it, both check this box.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCMonto() As TextBox
        Dim ctrl As New TextBox()
        Me.CMonto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CMonto"
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
        Return ctrl
    End Function

    ''' <summary>
    ''' A RangeValidator accepts an empty box, so this check is what rejects a blank amount, showing
    ''' a single asterisk.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlRequiredfieldvalidator1() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        Me.Requiredfieldvalidator1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Requiredfieldvalidator1"
        ctrl.Font.Size = FontUnit.XXSmall
        ctrl.CssClass = "Labels"
        ctrl.ControlToValidate = "CMonto"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    ''' <summary>
    ''' CMonto is parsed as a Double and must lie between 0 and the upper bound inclusive: 0 and
    ''' 15.5 pass, -1 fails, and text that is not a number fails the type check.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlRangevalidator1() As RangeValidator
        Dim ctrl As New RangeValidator()
        Me.Rangevalidator1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Rangevalidator1"
        ctrl.Font.Size = FontUnit.XSmall
        ctrl.CssClass = "Labels"
        ctrl.ControlToValidate = "CMonto"
        ctrl.ErrorMessage = "7.80"
        ctrl.MinimumValue = "0"
        ctrl.MaximumValue = "922337203685477.5807"
        ctrl.Type = ValidationDataType.Double
        Return ctrl
    End Function

    ''' <summary>
    ''' MaxLength 30 is applied by the browser on the rendered input; the two validators that follow
    ''' check presence and characters, not length.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCDescripcion() As TextBox
        Dim ctrl As New TextBox()
        Me.CDescripcion = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CDescripcion"
        ctrl.MaxLength = 30
        Return ctrl
    End Function

    ''' <summary>
    ''' Targets CDescripcion; the regular-expression check after it accepts empty input, so this
    ''' validator is what makes the description required.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlRRazonSocial() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        Me.RRazonSocial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "RRazonSocial"
        ctrl.ControlToValidate = "CDescripcion"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    ''' <summary>
    ''' The whole input must match the pattern for this check to pass, and empty input is not
    ''' checked here.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
        Dim ctrl As New RegularExpressionValidator()
        Me.VRazonSocial = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VRazonSocial"
        ctrl.ControlToValidate = "CDescripcion"
        ctrl.ErrorMessage = "Error"
        ' Repeated groups of characters from the class (ASCII letters, accented vowels, ñ and Ñ,
        ' digits, _ . - # @ + and a literal [) with optional digits and whitespace: "Pago #12
        ' ñandú" passes, while "a/b" fails because / is in no group.
        ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#@+0-9]*\d*\s*)*"
        Return ctrl
    End Function

    ''' <summary>
    ''' A plain HTML input, so no skin is applied; the title shows the expected DD-MM-YYYY form and
    ''' a click calls the client function displayCalendar with the input element. Three validators
    ''' reach it by the ID CFecha.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCFecha() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        Me.CFecha = ctrl
        ctrl.ID = "CFecha"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        ctrl.Size = 10
        ctrl.Name = "CFechaInicial"
        Return ctrl
    End Function

    ''' <summary>
    ''' Four characters is the most a value in REHora's range of 1 to 2359 needs.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCHora() As TextBox
        Dim ctrl As New TextBox()
        Me.CHora = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CHora"
        ctrl.Columns = 1
        ctrl.MaxLength = 4
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVFechaCaducidad() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        Me.VFechaCaducidad = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VFechaCaducidad"
        ctrl.ControlToValidate = "CFecha"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    ''' <summary>
    ''' Required check for CHora; REHora accepts an empty box, so without this a blank hour would
    ''' pass.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlVHoraDeEjecucion() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        Me.VHoraDeEjecucion = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "VHoraDeEjecucion"
        ctrl.ControlToValidate = "CHora"
        ctrl.ErrorMessage = "*"
        Return ctrl
    End Function

    ''' <summary>
    ''' CHora is compared as an integer, so leading zeros drop: "0930" becomes 930 and passes,
    ''' "0000" becomes 0 and fails the minimum of 1, and "2400" fails the maximum of 2359.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlREHora() As RangeValidator
        Dim ctrl As New RangeValidator()
        Me.REHora = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REHora"
        ctrl.ControlToValidate = "CHora"
        ctrl.ErrorMessage = "*"
        ctrl.MinimumValue = "0001"
        ctrl.MaximumValue = "2359"
        ctrl.Type = ValidationDataType.Integer
        Return ctrl
    End Function

    ''' <summary>
    ''' AutoPostBack posts the form as soon as the selection changes, letting a server handler react
    ''' before the user submits; a DropDownList defaults to CausesValidation False, so that post
    ''' skips validation.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCProducto() As DropDownList
        Dim ctrl As New DropDownList()
        Me.CProducto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CProducto"
        ctrl.AutoPostBack = True
        Return ctrl
    End Function

    ''' <summary>
    ''' Invisible like CNumEmpresa, so its Text lives only in view state next to the product list.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCProductoSelvoto() As TextBox
        Dim ctrl As New TextBox()
        Me.CProductoSelvoto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CProductoSelvoto"
        ctrl.Columns = 1
        ctrl.Visible = False
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLPrecio() As Label
        Dim ctrl As New Label()
        Me.LPrecio = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LPrecio"
        ctrl.Font.Bold = True
        ctrl.CssClass = "Labels"
        ctrl.ForeColor = System.Drawing.Color.Red
        Return ctrl
    End Function

    ''' <summary>
    ''' Posts back on change like CProducto; CNumConductor and CNumVehiculo below do not, so their
    ''' selections reach the server only with the next full submit.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumDepto() As DropDownList
        Dim ctrl As New DropDownList()
        Me.CNumDepto = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumDepto"
        ctrl.AutoPostBack = True
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumConductor() As DropDownList
        Dim ctrl As New DropDownList()
        Me.CNumConductor = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumConductor"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumVehiculo() As DropDownList
        Dim ctrl As New DropDownList()
        Me.CNumVehiculo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "CNumVehiculo"
        Return ctrl
    End Function

    ''' <summary>
    ''' Only the type and operator are set here: CFecha is parsed as a date in the current culture
    ''' and must be less than or equal to the comparison value, which comes from ValueToCompare or
    ''' ControlToCompare, neither assigned in this builder.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlREFechaCaducidadMayor() As CompareValidator
        Dim ctrl As New CompareValidator()
        Me.REFechaCaducidadMayor = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REFechaCaducidadMayor"
        ctrl.ControlToValidate = "CFecha"
        ctrl.ErrorMessage = "Fecha Error"
        ctrl.Type = ValidationDataType.Date
        ctrl.Operator = ValidationCompareOperator.LessThanEqual
        Return ctrl
    End Function

    ''' <summary>
    ''' Paired with REFechaCaducidadMayor to bound CFecha from both sides: a date equal to this
    ''' validator's comparison value fails, while one equal to the other validator's comparison
    ''' value passes.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlREFechaCaducidadMenor() As CompareValidator
        Dim ctrl As New CompareValidator()
        Me.REFechaCaducidadMenor = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "REFechaCaducidadMenor"
        ctrl.ControlToValidate = "CFecha"
        ctrl.ErrorMessage = "Fecha Error"
        ctrl.Type = ValidationDataType.Date
        ctrl.Operator = ValidationCompareOperator.GreaterThan
        Return ctrl
    End Function

    ''' <summary>
    ''' No AutoPostBack, so its checked state reaches the server only when the form is submitted by
    ''' a button.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlchkImprimirTicket() As CheckBox
        Dim ctrl As New CheckBox()
        Me.chkImprimirTicket = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "chkImprimirTicket"
        ctrl.Text = "Imprimir Ticket"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLMensaje2() As Label
        Dim ctrl As New Label()
        Me.LMensaje2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LMensaje2"
        ctrl.Font.Bold = True
        ctrl.CssClass = "Labels"
        ctrl.ForeColor = System.Drawing.Color.Red
        Return ctrl
    End Function

    ''' <summary>
    ''' CausesValidation keeps its default True, so a click runs page validation and sets
    ''' Page.IsValid; with client validation on, an invalid form is not posted at all.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnAceptar() As Button
        Dim ctrl As New Button()
        Me.BtnAceptar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnAceptar"
        ctrl.Text = "Aceptar"
        Return ctrl
    End Function

    ''' <summary>
    ''' Skips validation so the user can leave a half-filled sale form without tripping the required
    ''' fields.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlBtnCancelar() As Button
        Dim ctrl As New Button()
        Me.BtnCancelar = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "BtnCancelar"
        ctrl.Text = "Cancelar"
        ctrl.CausesValidation = False
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts hidden; a hidden panel renders none of its children, and its validators skip
    ''' validation, so the sale form neither shows nor blocks posts until the inherited class sets
    ''' Visible True. Children are added in render order, interleaved with literals that open and
    ''' close table rows and cells around each control, so moving a control without its surrounding
    ''' literals breaks the table nesting.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelEmpresa() As Panel
        Dim ctrl As New Panel()
        Me.PanelEmpresa = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "PanelEmpresa"
        ctrl.Visible = False
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' Static markup cut from the string resource at the given offset and length; the True flag
        ' marks the block as ASCII-only text.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1654, 285, True))
        parser.AddParsedSubObject(Me.__BuildControlLRazonSocial())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>Nombre Corto:" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlLSiglas())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td>Estado De Operacion:" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlLEstadoOperEmp())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1939, 269, True))
        parser.AddParsedSubObject(Me.__BuildControlLEstacion2())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "<table class=""TablaAncha"" id=""Table7"">" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlLetreroMontoCantidad())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCMonto())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlRequiredfieldvalidator1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlRangevalidator1())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td>Descripci&oacute;n</td>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCDescripcion())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlRRazonSocial())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlVRazonSocial())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td>Fecha Fact.</td>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCFecha())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCHora())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlVFechaCaducidad())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlVHoraDeEjecucion())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlREHora())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td>Producto</td>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCProducto())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCProductoSelvoto())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlLPrecio())
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2208, 377, True))
        parser.AddParsedSubObject(Me.__BuildControlCNumDepto())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "<td align=""right"">Conductor</td>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCNumConductor())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "<td align=""right"">Vehiculo</td>" & vbCrLf & StrDup(17, vbTab) & "<td>" & vbCrLf & StrDup(18, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCNumVehiculo())
        ' Closes the cells, row and table around the department, driver and vehicle lists, then
        ' opens a two-column cell for the pair of date compare validators.
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "</TABLE>" & vbCrLf & StrDup(14, vbTab) & "</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlREFechaCaducidadMayor())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlREFechaCaducidadMenor())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlchkImprimirTicket())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlLMensaje2())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td colSpan=""3""></td>" & vbCrLf & StrDup(14, vbTab) & "<td>" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlBtnAceptar())
        parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(15, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlBtnCancelar())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(12, vbTab) & "</TABLE>" & vbCrLf & StrDup(11, vbTab) & "</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</TABLE>" & vbCrLf & StrDup(8, vbTab)))
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts hidden and wraps both the company grid and PanelEmpresa, so while it is hidden
    ''' neither renders, whatever PanelEmpresa's own Visible value.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelEmpresas() As Panel
        Dim ctrl As New Panel()
        Me.PanelEmpresas = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "PanelEmpresas"
        ctrl.Visible = False
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(8, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlDatosEmpresa())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(8, vbTab) & "<BR>" & vbCrLf & StrDup(8, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlPanelEmpresa())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab)))
        Return ctrl
    End Function

    ''' <summary>
    ''' Visible by default; holds the search box and buttons and contains PanelEmpresas, so hiding
    ''' it hides everything below the header except its sibling PanelInfo.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelBusquedaEmpresa() As Panel
        Dim ctrl As New Panel()
        Me.PanelBusquedaEmpresa = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "PanelBusquedaEmpresa"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        ' Static markup from the string resource comes before the search box; the literal after
        ' BtnReintentar closes the rows and two tables that surround the search controls.
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2585, 269, True))
        parser.AddParsedSubObject(Me.__BuildControlCBusqueda())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlBtnBuscar())
        parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(13, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlBtnReintentar())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(7, vbTab) & "<BR>" & vbCrLf & StrDup(7, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlPanelEmpresas())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLInfo() As Label
        Dim ctrl As New Label()
        Me.LInfo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "LInfo"
        ctrl.CssClass = "Labels"
        Return ctrl
    End Function

    ''' <summary>
    ''' Starts hidden and sits next to PanelBusquedaEmpresa, not inside it, so LInfo's text can be
    ''' shown on its own while the search panel is hidden.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelInfo() As Panel
        Dim ctrl As New Panel()
        Me.PanelInfo = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "PanelInfo"
        ctrl.Visible = False
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlLInfo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
        Return ctrl
    End Function

    ''' <summary>
    ''' Every server button and AutoPostBack list posts through this form; onsubmit runs the client
    ''' function subm() when a button submits it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControlforma() As HtmlForm
        Dim ctrl As New HtmlForm()
        Me.forma = ctrl
        ctrl.ID = "forma"
        CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        ctrl.Method = "post"
        ctrl.Name = "forma"
        Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlidenvalidar())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControlidenvalidar2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControlad())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControlna())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControlur())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControladaptador())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(Me.__BuildControlopcion())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        ' Header row with an image in the first cell, Titulo in the middle cell and the status
        ' labels in the right cell.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table width=""100%"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td><IMG src=""/centro/design/radeccentro2.gif""></td>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
        parser.AddParsedSubObject(Me.__BuildControlTitulo())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(5, vbTab) & "<td vAlign=""baseline"" align=""right"">"))
        parser.AddParsedSubObject(Me.__BuildControlLCentro())
        parser.AddParsedSubObject(New LiteralControl("<br>" & vbCrLf & StrDup(6, vbTab)))
        ' These three labels are added back to back with no literal between them, so their texts
        ' render adjacent in the same cell.
        parser.AddParsedSubObject(Me.__BuildControlLUsuarioRemoto())
        parser.AddParsedSubObject(Me.__BuildControlLEstacion())
        parser.AddParsedSubObject(Me.__BuildControlLConn())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td colSpan=""3"">" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
        ' The invisible storage text boxes and the Avance hidden input sit in the row under the
        ' header; of these only Avance produces HTML.
        parser.AddParsedSubObject(Me.__BuildControlCNumEmpresa())
        parser.AddParsedSubObject(Me.__BuildControlCRazonSocial())
        parser.AddParsedSubObject(Me.__BuildControlCNumUsuario())
        parser.AddParsedSubObject(Me.__BuildControlTextbox1())
        parser.AddParsedSubObject(Me.__BuildControlAvance())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCDirIPConexion())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlCNumCentro())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td colSpan=""3"" align=""middle"">"))
        ' The search panel and the info panel share one centered cell; PanelInfo is added second,
        ' so it renders below when both are visible.
        parser.AddParsedSubObject(Me.__BuildControlPanelBusquedaEmpresa())
        parser.AddParsedSubObject(Me.__BuildControlPanelInfo())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab)))
        Return ctrl
    End Function

    ''' <summary>
    ''' InitializeCulture runs before any control is created, so a culture set there is in place for
    ''' currency formatting and validator parsing. Then the top-level resource markup, the message
    ''' box control and the form are added in render order, closing with the end of the document.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal page As jalvero_operacion_ventascombustibles_basadasentickets_finalizar_ventas_manuales3_aspx)
        Me.InitializeCulture()
        Dim parser As IParserAccessor = CType(page, IParserAccessor)
        parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2854, 890, True))
        parser.AddParsedSubObject(Me.__BuildControlMensaje())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(2, vbTab)))
        parser.AddParsedSubObject(Me.__BuildControlforma())
        ' The closing BODY and HTML tags follow the form, so any object added after this literal
        ' would render outside the document body.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf))
    End Sub

    ''' <summary>
    ''' The order is required: the string resource pointer must be set before __BuildControlTree
    ''' because CreateResourceBasedLiteralControl reads from it, and the file dependencies are added
    ''' once the tree exists. Request.ValidateInput turns on request validation, so posted values or
    ''' query strings that look like markup raise HttpRequestValidationException when the page code
    ''' reads them.
    ''' </summary>
    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' Fixed number that identifies this page type to the framework, which uses it to tie view
    ''' state to the page that produced it.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1751880873
    End Function

    ''' <summary>
    ''' Overridable, so a derived page can change the asynchronous path; the AsyncPage helper runs
    ''' the whole page life cycle, including FrameworkInitialize and the control tree build.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
        ' IIS calls this asynchronous entry point. It sends the request through the AsyncPage path.
        Return Me.AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    <DebuggerNonUserCode()>
    Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
        ' Completes the request started in BeginProcessRequest. The two calls must stay
        ' paired.
        Me.AsyncPageEndProcessRequest(ar)
    End Sub

    ''' <summary>
    ''' Synchronous entry used when the page is called as a plain IHttpHandler; it adds nothing over
    ''' the base, and like the asynchronous path it goes through FrameworkInitialize before the page
    ''' events.
    ''' </summary>
    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

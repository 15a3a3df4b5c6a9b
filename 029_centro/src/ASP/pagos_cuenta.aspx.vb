Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_operacion_pagocuenta_pagos_cuenta_aspx
        Inherits centro.pagos_cuenta
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Set to True only after the constructor has stored both stringResource and
        ''' fileDependencies. Because the field is Shared, only the first instance in an application
        ''' domain pays for reading the resource and wrapping the dependency list.
        ''' </summary>
        Private Shared initialized As Boolean
        ''' <summary>
        ''' Holds the string resource that every literal slice in this page is cut from.
        ''' FrameworkInitialize hands it to SetStringResourcePointer before any builder runs, so it
        ''' has to be loaded by the time the first instance reaches that point.
        ''' </summary>
        Private Shared stringResource As Object
        ''' <summary>
        ''' The wrapped form of the seven dependency paths. It is built once in the constructor and
        ''' then attached to each new instance in FrameworkInitialize through
        ''' AddWrappedFileDependencies.
        ''' </summary>
        Private Shared fileDependencies As Object

        ''' <summary>
        ''' Runs for every request's page instance. The virtual path, the script timeout and
        ''' AspCompatMode are set on each instance, while the resource and dependency work happens
        ''' once per application domain.
        ''' </summary>
        Public Sub New()
            ' This path is the same text as dependencies(0) below. Moving the page means changing
            ' both strings together.
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/pagocuenta/pagos_cuenta.aspx"
            ' The string resource and the dependency list are shared by every instance of the
            ' page, so they are loaded once per application domain and then reused.
            If Not initialized Then
                ' The resource is looked up by this page type, so the offsets passed to
                ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString all refer to
                ' positions in this one resource.
                stringResource = ReadStringResource(GetType(jalvero_operacion_pagocuenta_pagos_cuenta_aspx))
                ' In VB the array bound is the upper index, so New String(6) holds seven entries,
                ' 0 through 6. Adding a dependency means raising the bound as well.
                Dim dependencies As String() = New String(6) {}
                ' Entry 0 is this page's markup and entry 3 is its code file. Entries 1 and 2 are
                ' a page and code file under ~/comunes, and entries 4 to 6 are .asp includes from
                ' the same folder.
                dependencies(0) = "~/jalvero/operacion/pagocuenta/pagos_cuenta.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/pagocuenta/pagos_cuenta.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' A change to any listed file invalidates the compiled page, so every include that
                ' feeds this markup must be listed here.
                fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' This assignment comes after both Shared fields are filled. A later constructor
                ' that sees True therefore finds both of them already set.
                initialized = True
            End If
            ' ScriptTimeout is measured in seconds, so 30000000 allows about 347 days (30000000 /
            ' 86400 ≈ 347.2). ASP.NET applies it only when debug compilation is off.
            Server.ScriptTimeout = 30000000
            ' AspCompatMode asks for a single-threaded apartment thread; the AsyncPage entry points
            ' below do not give one. The ADODB objects created with CreateObject in RenderPage need
            ' none.
            AspCompatMode = True
        End Sub

        ''' <summary>
        ''' With auto events off, handlers named Page_Load and so on are not wired up by name. They
        ''' run only if they are attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the control that RenderPage's body output places ahead of the form. The ID is
        ''' given after the skin is applied, which is the order every builder here follows.
        ''' </summary>
        Private Function BuildControlMensaje() As BunnyBear.msgBox
            Dim ctrl As New BunnyBear.msgBox()
            ' Setting the inherited field is what lets the base class reach this control. Every
            ' BuildControl function follows the same pattern.
            Mensaje = ctrl
            ' ApplyStyleSheetSkin is reached through the Control cast and takes the page as the
            ' source of the style sheet theme. The skin is applied before any property below it is
            ' set, so values assigned afterwards win.
            CType(ctrl, Control).ApplyStyleSheetSkin(Me)
            CType(ctrl, Control).ID = "Mensaje"
            Return ctrl
        End Function

        ''' <summary>
        ''' Each of the seven hidden-input builders from here down to opcion stores the new control
        ''' in its inherited field, marks it as a hidden input, and gives it matching ID and Name
        ''' text. BuildControlforma adds them in the order idenvalidar, idenvalidar2, ad, na, ur,
        ''' adaptador, opcion.
        ''' </summary>
        Private Function BuildControlidenvalidar() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            idenvalidar = ctrl
            ' These hidden fields sit at the top of the form, so they post with every submit,
            ' including search and cancel.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        Private Function BuildControlidenvalidar2() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            idenvalidar2 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar2"
            ctrl.Name = "idenvalidar2"
            Return ctrl
        End Function

        Private Function BuildControlad() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ad = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ad"
            ctrl.Name = "ad"
            Return ctrl
        End Function

        Private Function BuildControlna() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            na = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        Private Function BuildControlur() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            ur = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        Private Function BuildControladaptador() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            adaptador = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        Private Function BuildControlopcion() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            opcion = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        Private Function BuildControlTitulo() As Label
            Dim ctrl As New Label()
            Titulo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = ctrl
            ' A Label that receives a LiteralControl with no other children takes the literal's
            ' text as its Text. The leading space in " Pagos a la Cuenta" is therefore part of the
            ' title.
            parser.AddParsedSubObject(New LiteralControl(" Pagos a la Cuenta"))
            Return ctrl
        End Function

        Private Function BuildControlCNumUsuario() As TextBox
            Dim ctrl As New TextBox()
            CNumUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumUsuario"
            ' A width of one column has no effect while Visible is False, because the box is never
            ' written to the page.
            ctrl.Columns = 1
            ' This hidden TextBox is never rendered. Its Text survives postbacks through view
            ' state only.
            ctrl.Visible = False
            ' Base class code can read and write CNumUsuario.Text across postbacks, while the
            ' browser never receives it as a form field.
            Return ctrl
        End Function

        Private Function BuildControlAvance() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Avance = ctrl
            ' Unlike the other hidden inputs, Avance gets its ID before the type attribute. The
            ' order makes no difference to the result, and Avance sits inside the title table
            ' rather than at the top of the form.
            ctrl.ID = "Avance"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "Avance"
            Return ctrl
        End Function

        Private Function BuildControlLUsuario() As Label
            Dim ctrl As New Label()
            LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ' The Labels CSS class is defined outside this file. Here it only styles the user name
            ' shown in the search header.
            ctrl.CssClass = "Labels"
            Dim parser As IParserAccessor = ctrl
            ' "Undefined" is shown until the code sets Text, which replaces this literal.
            parser.AddParsedSubObject(New LiteralControl("Undefined"))
            Return ctrl
        End Function

        Private Function BuildControlCBusqueda() As TextBox
            Dim ctrl As New TextBox()
            CBusqueda = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CBusqueda"
            ' TabIndex is a Short property, hence the CShort. Search box 1 and Buscar 2 let the
            ' keyboard move straight from the text to its button.
            ctrl.TabIndex = CShort(1)
            ctrl.Columns = 60
            ' Columns and MaxLength are both 60, so the visible box width matches the most
            ' characters the browser lets the user type.
            ctrl.MaxLength = 60
            Return ctrl
        End Function

        Private Function BuildControlBtnBuscar() As Button
            Dim ctrl As New Button()
            BtnBuscar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscar"
            ctrl.TabIndex = CShort(2)
            ' Search posts back without running the amount and description validators. It works
            ' while the payment panel is empty or holds invalid values.
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the search panel, which is the only panel that starts visible. Its children go in
        ''' page order: header literal, user label, resource slice, search box, literal, Buscar
        ''' button, closing literal. The tags opened in the first literal are closed only by the
        ''' last one.
        ''' </summary>
        Private Function BuildControlPanelBusqueda() As Panel
            Dim ctrl As New Panel()
            PanelBusqueda = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelBusqueda"
            Dim parser As IParserAccessor = ctrl
            ' StrDup(n, vbTab) repeats a tab n times. The tabs only indent the generated HTML and
            ' do not change how it displays.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab) & "<table class=""TablaSecVerde"">" & vbCrLf & StrDup(8, vbTab) & "<TR bgColor=""#006600"">" & vbCrLf & StrDup(9, vbTab) & "<td width=""80%"">Busqueda de Empresas</td>" & vbCrLf & StrDup(9, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(10, vbTab)))
            Dim usuario As Label = BuildControlLUsuario()
            parser.AddParsedSubObject(usuario)
            ' Resource slices are given as an offset and a length into one shared string resource,
            ' and together they cover it end to end: 0+256=256, 256+265=521, 521+284=805,
            ' 805+338=1143, 1143+941=2084, 2084+403=2487, 2487+3100=5587, 5587+443=6030,
            ' 6030+2563=8593, 8593+739=9332, 9332+693=10025. Changing one length shifts every
            ' later offset.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 256, True))
            ' The search box follows the first resource slice, which covers characters 0 to 255.
            Dim busqueda As TextBox = BuildControlCBusqueda()
            parser.AddParsedSubObject(busqueda)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            Dim buscar As Button = BuildControlBtnBuscar()
            parser.AddParsedSubObject(buscar)
            ' This literal closes two TABLE elements and their cells, which ends the markup that
            ' the header literal and the resource slice opened.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        ''' <summary>
        ''' Styles the grid's header row: bold, unwrapped, centred white Verdana text on RGB (0, 0,
        ''' 153), with the alpha left at 255.
        ''' </summary>
        Private Sub BuildControlDatosEmpresaHeaderStyle(ByVal style As TableItemStyle)
            style.Font.Names = New String() {"Verdana"}
            style.Font.Bold = True
            style.Wrap = False
            style.HorizontalAlign = HorizontalAlign.Center
            style.ForeColor = System.Drawing.Color.White
            style.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' An invisible BoundColumn is not sent to the browser, but its cell in each DataGrid item
        ''' still receives the bound NumEmpresa text. Code can read it at cell index 0 after the
        ''' user clicks Elegir on a row.
        ''' </summary>
        Private Function BuildControlNumEmpresaColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "NumEmpresa"
            Return column
        End Function

        ''' <summary>
        ''' Hidden like NumEmpresa, this column puts EstadoOper into cell 1 of each row without
        ''' displaying it.
        ''' </summary>
        Private Function BuildControlEstadoOperColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "EstadoOper"
            Return column
        End Function

        Private Sub BuildControlSiglasHeaderStyle(ByVal style As TableItemStyle)
            ' The header widths of the five visible columns add up to 10 + 55 + 10 + 10 + 10 = 95
            ' percent of the grid. The two hidden bound columns and the trailing hidden column
            ' take no share.
            style.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        Private Sub BuildControlSiglasItemStyle(ByVal style As TableItemStyle)
            style.Font.Bold = True
            style.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' Shows the company's short name, bold and centred, under the heading "Nombre Corto".
        ''' </summary>
        Private Function BuildControlSiglasColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Siglas"
            column.HeaderText = "Nombre Corto"
            BuildControlSiglasHeaderStyle(column.HeaderStyle)
            BuildControlSiglasItemStyle(column.ItemStyle)
            Return column
        End Function

        Private Sub BuildControlRazonSocialHeaderStyle(ByVal style As TableItemStyle)
            style.Width = New Unit(55.0, UnitType.Percentage)
        End Sub

        Private Sub BuildControlRazonSocialItemStyle(ByVal style As TableItemStyle)
            style.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' RazonSocial gets the widest share, 55 percent, because it carries the full company name.
        ''' </summary>
        Private Function BuildControlRazonSocialColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "RazonSocial"
            column.HeaderText = "Nombre"
            BuildControlRazonSocialHeaderStyle(column.HeaderStyle)
            BuildControlRazonSocialItemStyle(column.ItemStyle)
            Return column
        End Function

        Private Sub BuildControlRFCHeaderStyle(ByVal style As TableItemStyle)
            style.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        ''' <summary>
        ''' RFC uses the default item style, so its cells keep the grid's left-aligned default.
        ''' </summary>
        Private Function BuildControlRFCColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "RFC"
            column.HeaderText = "RFC"
            BuildControlRFCHeaderStyle(column.HeaderStyle)
            Return column
        End Function

        Private Sub BuildControlSaldoHeaderStyle(ByVal style As TableItemStyle)
            style.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        Private Sub BuildControlSaldoItemStyle(ByVal style As TableItemStyle)
            style.HorizontalAlign = HorizontalAlign.Right
        End Sub

        ''' <summary>
        ''' Right alignment keeps currency amounts of different lengths lined up on their decimal
        ''' point.
        ''' </summary>
        Private Function BuildControlSaldoColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Saldo"
            column.HeaderText = "Saldo"
            ' {0:c} formats Saldo as currency in the thread culture that is current at binding
            ' time.
            column.DataFormatString = "{0:c}"
            BuildControlSaldoHeaderStyle(column.HeaderStyle)
            BuildControlSaldoItemStyle(column.ItemStyle)
            Return column
        End Function

        Private Sub BuildControlElegirHeaderStyle(ByVal style As TableItemStyle)
            style.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        Private Sub BuildControlElegirItemStyle(ByVal style As TableItemStyle)
            style.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' PushButton renders a real button in every row, with the same Elegir caption on each.
        ''' </summary>
        Private Function BuildControlElegirColumn() As ButtonColumn
            Dim column As New ButtonColumn()
            column.Text = "Elegir"
            column.ButtonType = ButtonColumnType.PushButton
            column.HeaderText = "Aceptar"
            ' The Select command name makes the grid set SelectedIndex to the clicked row and
            ' raise SelectedIndexChanged.
            column.CommandName = "Select"
            BuildControlElegirHeaderStyle(column.HeaderStyle)
            BuildControlElegirItemStyle(column.ItemStyle)
            Return column
        End Function

        ''' <summary>
        ''' Its cell sits at index 7, the last one, after the Elegir button column. The bound value
        ''' stays reachable for code even though the column is not displayed.
        ''' </summary>
        Private Function BuildControlEstadoOperEmpColumn() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "EstadoOperEmp"
            Return column
        End Function

        ''' <summary>
        ''' Cells are indexed in the order the columns are added: NumEmpresa 0, EstadoOper 1, Siglas
        ''' 2, RazonSocial 3, RFC 4, Saldo 5, Elegir 6, EstadoOperEmp 7. Inserting or reordering a
        ''' column shifts every later index.
        ''' </summary>
        Private Sub BuildControlDatosEmpresaColumns(ByVal columns As DataGridColumnCollection)
            Dim numEmpresa As BoundColumn = BuildControlNumEmpresaColumn()
            columns.Add(numEmpresa)
            Dim estadoOper As BoundColumn = BuildControlEstadoOperColumn()
            columns.Add(estadoOper)
            Dim siglas As BoundColumn = BuildControlSiglasColumn()
            columns.Add(siglas)
            Dim razonSocial As BoundColumn = BuildControlRazonSocialColumn()
            columns.Add(razonSocial)
            Dim rfc As BoundColumn = BuildControlRFCColumn()
            columns.Add(rfc)
            Dim saldo As BoundColumn = BuildControlSaldoColumn()
            columns.Add(saldo)
            Dim elegir As ButtonColumn = BuildControlElegirColumn()
            columns.Add(elegir)
            Dim estadoOperEmp As BoundColumn = BuildControlEstadoOperEmpColumn()
            columns.Add(estadoOperEmp)
        End Sub

        Private Sub BuildControlDatosEmpresaPagerStyle(ByVal style As DataGridPagerStyle)
            style.Mode = PagerMode.NumericPages
        End Sub

        ''' <summary>
        ''' Builds the company grid that sits in PanelEmpresas. The grid has no data source here, so
        ''' its rows appear only after code binds it.
        ''' </summary>
        Private Function BuildControlDatosEmpresa() As DataGrid
            Dim ctrl As New DataGrid()
            DatosEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DatosEmpresa"
            ' The 90-pixel height is a minimum for the rendered table. More rows make the table
            ' taller.
            ctrl.Height = New Unit(90.0, UnitType.Pixel)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ' Only the eight columns added below are shown. Any other fields in the data source
            ' are ignored.
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.Width = New Unit(95.0, UnitType.Percentage)
            ' ShowFooter adds an empty footer row after the data rows. Its cells follow the same
            ' eight columns.
            ctrl.ShowFooter = True
            ' PageSize takes effect only when AllowPaging is turned on. Then 7 companies would
            ' show as pages of 3, 3 and 1, with the numeric pager below offering 1, 2 and 3.
            ctrl.PageSize = 3
            BuildControlDatosEmpresaHeaderStyle(ctrl.HeaderStyle)
            BuildControlDatosEmpresaColumns(ctrl.Columns)
            BuildControlDatosEmpresaPagerStyle(ctrl.PagerStyle)
            Return ctrl
        End Function

        ''' <summary>
        ''' The panel holds only the grid, padded with whitespace literals. Hiding or showing it
        ''' hides or shows the whole company list at once.
        ''' </summary>
        Private Function BuildControlPanelEmpresas() As Panel
            Dim ctrl As New Panel()
            PanelEmpresas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresas"
            ' The company list, company details and payment panels all start hidden, so a first
            ' request shows only the search panel.
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab)))
            Dim datos As DataGrid = BuildControlDatosEmpresa()
            parser.AddParsedSubObject(datos)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        ''' <summary>
        ''' The three bold labels in PanelEmpresa have no initial text. Whatever they show has to be
        ''' assigned by code once a company is chosen.
        ''' </summary>
        Private Function BuildControlLRazonSocial() As Label
            Dim ctrl As New Label()
            LRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LRazonSocial"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        Private Function BuildControlLSiglas() As Label
            Dim ctrl As New Label()
            LSiglas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSiglas"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        Private Function BuildControlLEstadoOperEmp() As Label
            Dim ctrl As New Label()
            LEstadoOperEmp = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LEstadoOperEmp"
            ctrl.Font.Bold = True
            ' Only the operation-state label forces black text, so a skin or CSS colour cannot
            ' change it.
            ctrl.ForeColor = System.Drawing.Color.Black
            Return ctrl
        End Function

        ''' <summary>
        ''' Like CNumUsuario, this TextBox is never rendered. It keeps the chosen company number
        ''' across postbacks through view state.
        ''' </summary>
        Private Function BuildControlCNumEmpresa() As TextBox
            Dim ctrl As New TextBox()
            CNumEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumEmpresa"
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the read-only company detail panel. The resource slice at 256 comes first and the
        ''' labels and hidden number box are placed between literals that close its table rows.
        ''' </summary>
        Private Function BuildControlPanelEmpresa() As Panel
            Dim ctrl As New Panel()
            PanelEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresa"
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(256, 265, True))
            Dim razonSocial As Label = BuildControlLRazonSocial()
            parser.AddParsedSubObject(razonSocial)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td>Nombre Corto:" & vbCrLf & StrDup(13, vbTab)))
            Dim siglas As Label = BuildControlLSiglas()
            parser.AddParsedSubObject(siglas)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Estado De Operacion:" & vbCrLf & StrDup(13, vbTab)))
            Dim estadoOperEmp As Label = BuildControlLEstadoOperEmp()
            parser.AddParsedSubObject(estadoOperEmp)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim numEmpresa As TextBox = BuildControlCNumEmpresa()
            parser.AddParsedSubObject(numEmpresa)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        ''' <summary>
        ''' Takes the payment amount that the required-field and range validators check.
        ''' </summary>
        Private Function BuildControlCMonto() As TextBox
            Dim ctrl As New TextBox()
            CMonto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CMonto"
            ' The style attribute is written as raw text into the input tag, so the typed amount
            ' lines up to the right inside the box.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            Return ctrl
        End Function

        ''' <summary>
        ''' ControlToValidate names the TextBox by its ID. Renaming CMonto without changing this
        ''' string makes the validator fail to find its target and raise an error.
        ''' </summary>
        Private Function BuildControlVPrecioProductoB() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            VPrecioProductoB = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VPrecioProductoB"
            ctrl.CssClass = "Labels"
            ctrl.Font.Size = FontUnit.XXSmall
            ctrl.ControlToValidate = "CMonto"
            ' Empty input passes the range and regular-expression validators. This required-field
            ' validator is what rejects a blank amount.
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        ''' <summary>
        ''' Sample results: -1 fails the minimum, while 0 and 1500.75 pass. Text that cannot be read
        ''' as a Double, such as "abc", also fails.
        ''' </summary>
        Private Function BuildControlREPrecioProductoB() As RangeValidator
            Dim ctrl As New RangeValidator()
            REPrecioProductoB = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REPrecioProductoB"
            ctrl.CssClass = "Labels"
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.ControlToValidate = "CMonto"
            ctrl.ErrorMessage = "7.80"
            ' The value is parsed and compared as a Double, so the last digits of the maximum
            ' carry no precision. Zero is inside the range.
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            Return ctrl
        End Function

        ''' <summary>
        ''' The description box has the required-field and regular-expression validators that
        ''' follow.
        ''' </summary>
        Private Function BuildControlCDescripcion() As TextBox
            Dim ctrl As New TextBox()
            CDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CDescripcion"
            ' MaxLength is written out as the browser's maxlength attribute and limits typing
            ' there.
            ctrl.MaxLength = 15
            Return ctrl
        End Function

        Private Function BuildControlRRazonSocial() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            RRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RRazonSocial"
            ' A blank description is rejected only here, because the regular-expression validator
            ' lets empty input through.
            ctrl.ControlToValidate = "CDescripcion"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        ''' <summary>
        ''' For example, "Abono #3" passes, since letters, digits, #, spaces and the accented vowels
        ''' all fall inside the pattern. "Abono, 3" fails because the comma matches nothing in it.
        ''' </summary>
        Private Function BuildControlVRazonSocial() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            VRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VRazonSocial"
            ctrl.ControlToValidate = "CDescripcion"
            ctrl.ErrorMessage = "Error"
            ' The pattern has to match the whole value, not just part of it.
            ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return ctrl
        End Function

        ''' <summary>
        ''' This label comes right after the resource slice at 805. It has no initial text, so it
        ''' shows nothing until code sets it.
        ''' </summary>
        Private Function BuildControlLUltimoMovimiento() As Label
            Dim ctrl As New Label()
            LUltimoMovimiento = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUltimoMovimiento"
            ctrl.Font.Size = FontUnit.Smaller
            Return ctrl
        End Function

        ''' <summary>
        ''' Aceptar keeps the default CausesValidation of True. Its postback runs all four
        ''' validators in this panel (two on the amount, two on the description), and the page is
        ''' reported invalid if any one fails.
        ''' </summary>
        Private Function BuildControlBtnAceptar() As Button
            Dim ctrl As New Button()
            BtnAceptar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnAceptar"
            ctrl.Text = "Aceptar"
            Return ctrl
        End Function

        Private Function BuildControlBtnCancelar() As Button
            Dim ctrl As New Button()
            BtnCancelar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCancelar"
            ' Cancel also skips validation, so it can leave a half-filled payment form.
            ctrl.CausesValidation = False
            ctrl.Text = "Cancelar"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the payment entry panel in page order: amount box and its two validators,
        ''' description box and its two validators, a resource slice, the last-movement label, then
        ''' Aceptar and Cancelar.
        ''' </summary>
        Private Function BuildControlPanelMovimiento() As Panel
            Dim ctrl As New Panel()
            PanelMovimiento = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelMovimiento"
            ctrl.Visible = False
            Dim parser As IParserAccessor = ctrl
            ' This slice, characters 521 to 804, opens the table that the final literal of this
            ' builder closes.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(521, 284, True))
            Dim monto As TextBox = BuildControlCMonto()
            parser.AddParsedSubObject(monto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim precioRequerido As RequiredFieldValidator = BuildControlVPrecioProductoB()
            parser.AddParsedSubObject(precioRequerido)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim precioRango As RangeValidator = BuildControlREPrecioProductoB()
            parser.AddParsedSubObject(precioRango)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            Dim descripcion As TextBox = BuildControlCDescripcion()
            parser.AddParsedSubObject(descripcion)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim descripcionRequerida As RequiredFieldValidator = BuildControlRRazonSocial()
            parser.AddParsedSubObject(descripcionRequerida)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim descripcionFormato As RegularExpressionValidator = BuildControlVRazonSocial()
            parser.AddParsedSubObject(descripcionFormato)
            ' The slice from 805 to 1142 sits between the description validators and the
            ' last-movement label.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(805, 338, True))
            Dim ultimoMovimiento As Label = BuildControlLUltimoMovimiento()
            parser.AddParsedSubObject(ultimoMovimiento)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td></td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            Dim aceptar As Button = BuildControlBtnAceptar()
            parser.AddParsedSubObject(aceptar)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(13, vbTab)))
            Dim cancelar As Button = BuildControlBtnCancelar()
            parser.AddParsedSubObject(cancelar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the single server form. Every hidden input, the title, the hidden boxes and the
        ''' four panels are its children, so all of them post back together.
        ''' </summary>
        Private Function BuildControlforma() As HtmlForm
            Dim ctrl As New HtmlForm()
            forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            ' subm is the script function that RenderPage writes into the head.
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            Dim hiddenIdenvalidar As HtmlInputHidden = BuildControlidenvalidar()
            parser.AddParsedSubObject(hiddenIdenvalidar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hiddenIdenvalidar2 As HtmlInputHidden = BuildControlidenvalidar2()
            parser.AddParsedSubObject(hiddenIdenvalidar2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hiddenAd As HtmlInputHidden = BuildControlad()
            parser.AddParsedSubObject(hiddenAd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hiddenNa As HtmlInputHidden = BuildControlna()
            parser.AddParsedSubObject(hiddenNa)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hiddenUr As HtmlInputHidden = BuildControlur()
            parser.AddParsedSubObject(hiddenUr)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hiddenAdaptador As HtmlInputHidden = BuildControladaptador()
            parser.AddParsedSubObject(hiddenAdaptador)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hiddenOpcion As HtmlInputHidden = BuildControlopcion()
            parser.AddParsedSubObject(hiddenOpcion)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' This literal opens the outer TablaPrincipal table. Its closing tag comes in the last
            ' literal of this builder, after PanelMovimiento.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim tituloLabel As Label = BuildControlTitulo()
            parser.AddParsedSubObject(tituloLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
            Dim numUsuario As TextBox = BuildControlCNumUsuario()
            parser.AddParsedSubObject(numUsuario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            Dim hiddenAvance As HtmlInputHidden = BuildControlAvance()
            parser.AddParsedSubObject(hiddenAvance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            ' The panels go into the form in display order: search, company list, selected
            ' company, payment. A line break separates each one from the next.
            Dim busqueda As Panel = BuildControlPanelBusqueda()
            parser.AddParsedSubObject(busqueda)
            parser.AddParsedSubObject(New LiteralControl("<br>" & vbCrLf & StrDup(6, vbTab)))
            Dim empresas As Panel = BuildControlPanelEmpresas()
            parser.AddParsedSubObject(empresas)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(6, vbTab)))
            Dim empresa As Panel = BuildControlPanelEmpresa()
            parser.AddParsedSubObject(empresa)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(6, vbTab)))
            Dim movimiento As Panel = BuildControlPanelMovimiento()
            parser.AddParsedSubObject(movimiento)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & vbTab & vbTab))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the body element as a server control. Everything inside it, the resource slice,
        ''' the message control and the form, renders when RenderPage asks this control to render.
        ''' </summary>
        Private Function BuildControlCuerpo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("body")
            Cuerpo = ctrl
            ctrl.ID = "Cuerpo"
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab))
            ' The slice from 1143 to 2083 is written inside the body, before the message control
            ' and the form.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1143, 941, True))
            Dim mensajeBox As BunnyBear.msgBox = BuildControlMensaje()
            parser.AddParsedSubObject(mensajeBox)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab))
            Dim formulario As HtmlForm = BuildControlforma()
            parser.AddParsedSubObject(formulario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab))
            Return ctrl
        End Function

        ''' <summary>
        ''' Called from FrameworkInitialize with this page instance. It adds exactly one child, the
        ''' body, and then swaps in RenderPage as the render method.
        ''' </summary>
        Private Sub BuildControlTree(ByVal ctrl As jalvero_operacion_pagocuenta_pagos_cuenta_aspx)
            ' Culture is set first, before any control exists.
            InitializeCulture()
            ' The body builder calls all the nested builders, so every inherited control field is
            ' set before this line returns.
            Dim body As HtmlGenericControl = BuildControlCuerpo()
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(body)
            ' Rendering does not walk the parsed children. RenderPage writes the surrounding
            ' markup and renders the body itself.
            ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderPage))
        End Sub

        ''' <summary>
        ''' Writes the whole document by hand: the head and menu script first, then the body
        ''' control, then the closing HTML tag. Output order is page order, so a write can only move
        ''' if its text moves in the page too.
        ''' </summary>
        Private Sub RenderPage(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
            ' This first slice, characters 2084 to 2486, opens the document. It comes before any
            ' menu script and before the body.
            Me.WriteUTF8ResourceString(writer, 2084, 403, True)
            ' These variables are declared without types, so they are Object and start as Nothing.
            ' A flag that is never set stays Nothing, which compares equal to False and unequal to
            ' True under late binding. Options the user lacks therefore hide their menu items.
            Dim PAdministracion, PCancFactura, PFactura4, PPagosFactura, PReportes, CnSQL, PUEstaciones, POpciones, ReportesC, PUConductores, PRecarConductor, ADMProductos, PEstaciones, PCatalogos, ReportesE, PExpedientes, PCEmpresas, PVehiculos, PEmpresas, POperacion, PCUsuarios, PFacturacionr, POperacionManualmente, PFacturaC, PKilometraje, PFacturaD, pagos_cuenta_Autorizacion_de_Cancelacion
            ' This session value identifies the signed-in user. The option rows found for it
            ' decide every menu flag below.
            Dim identvalidar As Object = Session("idenvalidar")
            ' CreateObject makes late-bound ADO objects, so Open, EOF, movenext and the field
            ' lookups are resolved at run time. A wrong member name fails only when that line
            ' runs.
            CnSQL = CreateObject("Adodb.connection")
            Dim POperacionPagos, PManejoProductos, PFacturas
            Dim Rs As Object = CreateObject("Adodb.recordset")
            Dim Rs2 As Object = CreateObject("Adodb.recordset")
            Dim PPresupuesto, PReImpresion, ReportesF, ReportesV, POperacionCPagos, Sql, PConductores, PAplicativos, POpcionesConfiguracion, AdmProductos2

            ' The connection string comes from application state under ConexionAsp. The session
            ' value read above decides which user's option rows are fetched.
            CnSQL.ConnectionString = Application("ConexionAsp")
            CnSQL.Open()
            ' Single quotes in the identifier are doubled, so the value stays inside the SQL
            ' string literal.
            Sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identvalidar), "'", "''") & "'"
            ' ADO cursor type 2 is dynamic and lock type 3 is optimistic.
            Rs.Open(Sql, CnSQL, 2, 3)
            ' The left outer join returns one row per option row for this user, and each pass
            ' reads the opcion field of the current row. For example, a user with rows for codes
            ' 12 and 42 ends with PCatalogos and PCEmpresas set to True and every other flag left
            ' at Nothing.
            While Not Rs.EOF
                ' Each option row sets one flag. Codes with no Case are ignored, and a repeated
                ' code just leaves its flag True. Flag names do not follow the menu items they
                ' gate, so trace an item by the code that sets its flag.
                Select Case Rs("opcion").value
                    Case 11
                        PEmpresas = True
                    Case 12
                        PCatalogos = True
                    Case 13
                        PReportes = True
                    Case 14
                        PAplicativos = True
                    Case 15
                        POpciones = True
                    Case 31
                        PVehiculos = True
                    Case 32
                        PExpedientes = True
                    Case 93
                        PPresupuesto = True
                    Case 33
                        PConductores = True
                    Case 34
                        PUConductores = True
                    Case 41
                        PCUsuarios = True
                    Case 42
                        PCEmpresas = True
                    Case 43
                        POpcionesConfiguracion = True
                    Case 44
                        ADMProductos = True
                    Case 69
                        PManejoProductos = True
                    Case 65
                        pagos_cuenta_Autorizacion_de_Cancelacion = True
                    Case 95
                        AdmProductos2 = True
                    Case 51
                        PEstaciones = True
                    Case 91
                        PUEstaciones = True
                    Case 107
                        PFacturas = True
                    Case 111
                        POperacion = True
                    Case 112
                        ReportesE = True
                    Case 113
                        ReportesC = True
                    Case 57
                        ReportesV = True
                    Case 59
                        ReportesF = True
                    Case 97
                        PFacturacionr = True
                    Case 61
                        POperacionPagos = True
                    Case 63
                        POperacionCPagos = True
                    Case 73
                        POperacionManualmente = True
                    Case 75
                        PKilometraje = True
                    Case 77
                        PFacturaC = True
                    Case 79
                        PFacturaD = True
                    Case 81
                        PFactura4 = True
                    Case 83
                        PReImpresion = True
                    Case 85
                        PPagosFactura = True
                    Case 87
                        PCancFactura = True
                    Case 89
                        PRecarConductor = True
                End Select
                Rs.movenext()
            End While
            Rs.close()
            'Se consulta la configuracion Factura Electronica
            Sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' This is set before the query so that, when no CodigoProducto row exists, electronic
            ' invoicing reads as off. In that case MetodoFacturacionE keeps whatever the session
            ' already held.
            Session("FacturacionElectronica") = "0"
            ' Top 1 limits the loop to at most one pass. SUBSTRING(Valor, 13, 1) takes the 13th
            ' character of Valor, counting from 1, so a Valor whose 13th character is 2 gives FE =
            ' "2".
            Rs2.Open(Sql, CnSQL, 2, 3)
            While Not Rs2.EOF
                ' "1" and "2" both turn electronic invoicing on and differ only in the method name
                ' stored. Any other value turns it off and clears the method.
                If Rs2("FE").Value = "1" Or Rs2("FE").Value = "2" Then
                    ' With FE "2", FacturacionElectronica becomes "1" and MetodoFacturacionE is
                    ' cleared. With FE "1", the method is set to BUZONFISCAL.
                    Session("FacturacionElectronica") = "1"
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
            '-------------------------------------------
            PAdministracion = True
            ' Administracion stays listed if at least one of codes 69, 95 or 51 was found. A user
            ' with only code 51 keeps PAdministracion True, while a user with none of the three
            ' gets False, since unset flags compare equal to False.
            If PManejoProductos = False And AdmProductos2 = False And PEstaciones = False Then
                PAdministracion = False
            End If
            ' The connection is closed before any menu text is written, so every database read has
            ' to happen above this line.
            CnSQL.close()

            ' From here on, each unconditional write closes one menuname block and opens the next.
            ' The conditional aI calls sit between them, so a conditional write must never carry a
            ' closing brace.
            Me.WriteUTF8ResourceString(writer, 2487, 3100, True)
            ' Code 12 (PCatalogos) gates both Alta and Modificacion in this block. One option row
            ' can therefore add two menu items.
            If PCatalogos = True Then
                writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If PEmpresas = True Then
                writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If POpciones = True Then
                writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If PCatalogos = True Then
                writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If PAplicativos = True Then
                writer.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            ' The extra leading tab only changes the whitespace of the generated script.
            If PReportes = True Then
                writer.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the preceding menu block and opens conductores. The vehiculos block below
            ' repeats the same items and flags with vehiculos URLs.
            writer.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Code 32 (PExpedientes) gates Alta, Modificacion and Modificacion Masiva here and in
            ' vehiculos, and also the Asignar ID item under administracion.
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If PVehiculos = True Then
                writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If PUConductores = True Then
                writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If PPresupuesto = True Then
                writer.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If PConductores = True Then
                writer.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes conductores and opens vehiculos. As with every block boundary here, the
            ' braces have to stay paired in the written script.
            writer.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If PVehiculos = True Then
                writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If PUConductores = True Then
                writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If PPresupuesto = True Then
                writer.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If PConductores = True Then
                writer.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            writer.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If PCEmpresas = True Then
                writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If PCUsuarios = True Then
                writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If ADMProductos = True Then
                writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If PCEmpresas = True Then
                writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If POpcionesConfiguracion = True Then
                writer.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            writer.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Consultas is always listed, while Administracion and Configuracion depend on flags.
            If PAdministracion = True Then
                ' The administracion submenu is written further down whatever the flag.
                ' PAdministracion controls only whether the centro block links to it.
                writer.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            writer.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            ' Code 91 (PUEstaciones) alone decides whether Configuracion appears in the centro
            ' block.
            If PUEstaciones = True Then
                writer.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            writer.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The first three items here use the same flags as PAdministracion, so a user who sees
            ' Administracion finds at least one of them in it.
            If PManejoProductos = True Then
                writer.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If AdmProductos2 = True Then
                writer.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If PExpedientes = True Then
                writer.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If PEstaciones = True Then
                writer.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If PFacturas = True Then
                writer.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If PFacturacionr = True Then
                writer.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' This resource slice is written only for AdmProductos2 and stays inside the
            ' administracion block.
            If AdmProductos2 = True Then
                ' The slice covers characters 5587 to 6029. It is skipped entirely when code 95
                ' was not found, with nothing written in its place.
                Me.WriteUTF8ResourceString(writer, 5587, 443, True)
            End If
            ' Code 113 (ReportesC) links from administracion to the estaciones submenu, whose
            ' block follows immediately.
            If ReportesC = True Then
                writer.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            writer.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Code 112 (ReportesE) gates Alta here as well as the Modificacion and Usuarios
            ' entries below.
            If ReportesE = True Then
                writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If POperacion = True Then
                writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' The station Consulta item is written for every user. Alta, Baja and Modificacion
            ' need flags.
            writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If ReportesE = True Then
                ' The Usuarios submenu entry is tied to the same flag as Modificacion.
                writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' The slice from 6030 to 8592 is written for every user, between the estaciones items
            ' and the operation items that follow.
            Me.WriteUTF8ResourceString(writer, 6030, 2563, True)
            If PReportes = True Then
                ' The slice from 8593 to 9331 is written only for code 13 (PReportes). That flag
                ' also gates Abono/Cargo in the first block.
                Me.WriteUTF8ResourceString(writer, 8593, 739, True)
            End If
            ' Code 65 gates the manual finish item through the flag named after this page.
            If pagos_cuenta_Autorizacion_de_Cancelacion = True Then
                writer.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            ' Code 87 (PCancFactura) gates this link back to the current page and also Pagos a
            ' Facturas in the facturacion block.
            If PCancFactura = True Then
                writer.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If PPagosFactura = True Then
                writer.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is written for every user. Then the block closes and reportes
            ' opens.
            writer.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Each report item below depends on one flag, except ReportesF (code 59), which adds
            ' two items at once.
            If ReportesV = True Then
                writer.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If ReportesF = True Then
                writer.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If POperacionPagos = True Then
                writer.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If POperacionCPagos = True Then
                writer.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If POperacionManualmente = True Then
                writer.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            writer.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Code 79 (PFacturaD) gates Factura Rapida, code 77 (PFacturaC) gates both credit
            ' invoice items and code 75 (PKilometraje) gates both the deposit and debit items.
            If PFacturaD = True Then
                writer.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If PFacturaC = True Then
                writer.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If PKilometraje = True Then
                writer.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica appears if any one of these four flags is set.
            If POperacionManualmente = True Or PKilometraje = True Or PFacturaC = True Or PFacturaD = True Then
                ' A user with only code 73 gets this item and the Facturas report, but none of the
                ' three invoice entries above it.
                writer.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If PReImpresion = True Then
                writer.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If PCancFactura = True Then
                writer.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' This slice is written if any of these nine flags is set, a wider set than the
            ' Facturacion Automatica test.
            If POperacionManualmente = True Or PKilometraje = True Or PFacturaC = True Or PFacturaD = True Or PFactura4 = True Or PReImpresion = True Or PPagosFactura = True Or PCancFactura = True Or PRecarConductor = True Then
                ' A user with only code 89 (PRecarConductor) gets this slice, covering 9332 to
                ' 10024, but not Facturacion Automatica, which needs one of the first four flags
                ' in the test.
                Me.WriteUTF8ResourceString(writer, 9332, 693, True)
            End If
            ' This slice covers characters 10025 to 10621, the highest position read from the
            ' resource. It is written for every user, just before the script block that closes the
            ' head.
            Me.WriteUTF8ResourceString(writer, 10025, 597, True)
            ' The form's onsubmit calls subm, which is defined here with an empty body. Dropping
            ' this script while the form keeps its onsubmit attribute would raise a script error
            ' on every submit.
            writer.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbTab & vbTab & vbTab & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab)
            ' Controls(0) is the body, the only child BuildControlTree adds. Adding another
            ' top-level control before it would render that control instead.
            parameterContainer.Controls(0).RenderControl(writer)
            ' The closing HTML tag comes after the body. Any output that has to follow the form
            ' must be written between these two lines.
            writer.Write(vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' The order matters here: base setup, then the resource pointer, then the control tree,
        ''' then the file dependencies, then input validation.
        ''' </summary>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before BuildControlTree, because building the
            ' panels reads literal slices from it.
            Me.SetStringResourcePointer(stringResource, 0)
            ' Building the tree also fills every inherited control field. Code that runs after
            ' FrameworkInitialize can rely on those fields being set.
            BuildControlTree(Me)
            ' The dependency list wrapped once in the constructor is attached to this instance
            ' here, so changes to any of the seven files are tracked.
            AddWrappedFileDependencies(fileDependencies)
            ' Turns on request validation. Form, query string and cookie values are checked when
            ' they are first read after this point.
            Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns the same fixed number for every instance of this page type instead of computing
        ''' one. The page framework reads this value when checking view state posted back to this
        ''' type.
        ''' </summary>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1632525445
        End Function

        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' Sends the request through the AsyncPage pipeline (Mono has no AspCompat one).
            Return AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            ' Ends the asynchronous request that BeginProcessRequest started. It must get the
            ' IAsyncResult returned there.
            AsyncPageEndProcessRequest(ar)
        End Sub

        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' The synchronous entry point passes the request unchanged to the base page. When a
            ' host uses the asynchronous pair, this method is not called.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
    ''' <summary>
    ''' The page class for the step of the custom-report wizard where a condition type is picked for
    ''' each report column. FrameworkInitialize builds the form, its hidden inputs, and three grids
    ''' named for Char, Float and DateTime columns, then hooks __Render__control1 as the render
    ''' delegate. At render time that method reads the user's options through ADO, writes a menu
    ''' script gated by those options, and renders the form. Fields such as idenvalidar, Titulo and
    ''' DatosColumnasChar are declared in the base class; the builders here only assign to them.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class reportes_reportespersonalizados_nuevo_reporte_personalizado6_aspx
        Inherits centro.nuevo_reporte_personalizado6
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared, so it belongs to the type and not to one request. The first instance in the
        ''' application domain sets it, and every later constructor skips the loading block.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource as returned by ReadStringResource. Every offset passed
        ''' to CreateResourceBasedLiteralControl and WriteUTF8ResourceString is an index into this
        ''' one object, reached through the pointer set in FrameworkInitialize.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' The wrapped form of the seven dependency paths. It is built once in the constructor and
        ''' attached to each new instance in FrameworkInitialize, so the same list is registered on
        ''' every request.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' A new page instance is constructed for each request, so this body runs every time. Only
        ''' the block guarded by __initialized is limited to the first instance.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The app-relative path, where "~" is the application root. It matches the first entry
            ' of the dependency list below.
            Me.AppRelativeVirtualPath = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado6.aspx"
            ' The resource and the dependency list are loaded once per application domain and
            ' reused by every later instance.
            If Not __initialized Then
                ' The resource is looked up by this class's own type, so the slice offsets used
                ' below all refer to the resource tied to this page class.
                __stringResource = ReadStringResource(GetType(reportes_reportespersonalizados_nuevo_reporte_personalizado6_aspx))
                ' dependencies(6) allocates seven slots, 0 to 6. Adding a file means raising the
                ' bound as well as adding the assignment.
                Dim dependencies(6) As String
                ' The list holds this page, its code file, the sql page in comunes with its code
                ' file, and three .asp files from the comunes folder.
                dependencies(0) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado6.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado6.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' GetWrappedFileDependencies turns the path array into the object that
                ' AddWrappedFileDependencies accepts later. Only the wrapped result is kept; the
                ' local array goes out of scope here.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set last. If ReadStringResource or the wrapping step throws, the
                ' flag stays False and the next instance runs the loading block again.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. 30000000 s / 86400 is about 347 days, so the request
            ' timeout effectively never cuts this page off.
            Me.Server.ScriptTimeout = 30000000
            ' AspCompatMode asks for ASP compatibility mode on a single-threaded apartment thread.
            ' Requests enter through AsyncPageBeginProcessRequest below, which gives none; the
            ' CreateObject ADODB calls in the render step need none.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' With auto events off, methods such as Page_Load are not bound by name. Handlers in the
        ''' base class must be attached with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the hidden idenvalidar input. The new control goes into the base-class field
        ''' before any property is set, so the field and the child later added to the form are the
        ''' same object.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar = ctrl
            ' The type attribute is written through IAttributeAccessor, so it goes straight into
            ' the control's attribute collection as plain text.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ' The input is a direct child of the form, and the form is not a naming container, so
            ' the value posts back under the key idenvalidar.
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        ''' <summary>
        ''' The second hidden input is built the same way. The render method reads
        ''' Session("idenvalidar") and not the posted value of either hidden input.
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
        ''' Hidden input ad uses the same construction as idenvalidar. After the first two, ad, na,
        ''' ur, adaptador and opcion are placed in the form in that order, each followed by a
        ''' line-break literal.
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

        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            ' opcion is the last of the seven hidden inputs. Nothing in this class reads it or
            ' ties it to the opcion query parameter used in the menu URLs.
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the title label. Its text is not set through Text. A literal is added as a parsed
        ''' child instead, and a Label with child controls renders those children inside its span.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As Label = New Label()
            Me.Titulo = ctrl
            ' The theme skin is applied before the ID and content are set, so any value set after
            ' this line takes precedence over the skin's value.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = ctrl
            ' The literal contains a <br> tag. It reaches the browser unencoded because a
            ' LiteralControl writes its text exactly as given.
            parser.AddParsedSubObject(New LiteralControl(" Reporte Personalizado -> Paso 7<br> Tipos de Condiciones"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim ctrl As TextBox = New TextBox()
            Me.CNumUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumUsuario"
            ' A server TextBox with Visible False is not sent to the browser at all. Its Text
            ' survives postbacks only through view state.
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        ''' <summary>
        ''' CNumFormatoReporte is built like CNumUsuario. It also carries an inline style, which
        ''' only shows in the markup if the box is ever made visible.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumFormatoReporte() As TextBox
            Dim ctrl As TextBox = New TextBox()
            Me.CNumFormatoReporte = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CNumFormatoReporte"
            ctrl.Columns = 1
            ' Like CNumUsuario, this value lives only on the server side and in view state.
            ctrl.Visible = False
            Return ctrl
        End Function

        ''' <summary>
        ''' LUsuario starts with no text, so its span renders empty unless Text is set before
        ''' render. It sits in the header row next to the caption "Usuario:".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As Label = New Label()
            Me.LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            Return ctrl
        End Function

        ''' <summary>
        ''' CDescripcion starts with the placeholder text Label, added as a parsed child, and is
        ''' shown in bold beside the Descripcion caption.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As Label
            Dim ctrl As Label = New Label()
            Me.CDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CDescripcion"
            ctrl.CssClass = "Labels"
            ctrl.Font.Bold = True
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl("Label"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds ChkDetallado. Text is rendered as the box's label, and the box starts checked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlChkDetallado() As CheckBox
            Dim ctrl As CheckBox = New CheckBox()
            Me.ChkDetallado = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ChkDetallado"
            ' Checked True is only the starting state. Because the box is also disabled, the
            ' browser cannot toggle it.
            ctrl.Checked = True
            ctrl.Text = "Detallado"
            ' The box is rendered checked and disabled, so the user cannot change the detailed
            ' setting on this step.
            ctrl.Enabled = False
            Return ctrl
        End Function

        ' ---- DatosColumnasChar ----

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
            ' Data cells of the Char grid do not wrap, so a long Campo value widens its column
            ' instead of breaking onto a second line.
            __ctrl.Wrap = False
        End Sub

        ''' <summary>
        ''' Header style for the Char grid: bold white Verdana, centered and not wrapped. The Float
        ''' and DateTime grids set the same values in their own methods, so a change in style has to
        ''' be made in all three places.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            ' 0, 0, 153 is #000099, the same colour as the "Datos Generales" header row in the
            ' surrounding table.
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As BoundColumn
            ' Cell index 0. Visible False hides the column, but each row's cell still receives the
            ' bound NumColumnaReporte value when the grid is data-bound.
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "NumColumnaReporte"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            ' Column widths across the grid add up to 40 + 15 + 1 = 56 percent. The browser
            ' spreads the rest.
            __ctrl.Width = New Unit(40.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As BoundColumn
            ' The only visible bound column. Campo is shown under the header Columna, with a 40
            ' percent header width and centered item cells.
            Dim column As BoundColumn = New BoundColumn()
            column.DataField = "Campo"
            column.HeaderText = "Columna"
            Me.__BuildControl__control7(column.HeaderStyle)
            Me.__BuildControl__control8(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As BoundColumn
            ' Hidden like NumColumnaReporte. The bound TipoCondicion value lands in cell 2, and
            ' nothing in this class links it to the dropdown in cell 4.
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "TipoCondicion"
            column.HeaderText = "TipoCondicion"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            ' Hidden bound column for CondicionFija in cell 3. Likewise, nothing here connects it
            ' to the FIJA checkbox in cell 5.
            column.Visible = False
            column.DataField = "CondicionFija"
            column.HeaderText = "CondicionFija"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            ' One ListItem per operator, each built fresh on every call. Like is added first, so a
            ' new text-column dropdown starts with Like selected until another item is chosen.
            Dim item As ListItem = New ListItem()
            item.Value = "Like"
            item.Text = "Like"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "="
            item.Text = "="
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = ">"
            item.Text = ">"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "<"
            item.Text = "<"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As ListItem
            Dim item As ListItem = New ListItem()
            ' IN and NOT IN are posted as exactly this text, including the space in NOT IN,
            ' because each Value is set to the same string as its Text.
            item.Value = "IN"
            item.Text = "IN"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "NOT IN"
            item.Text = "NOT IN"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As ListItemCollection)
            ' Text columns offer Like, =, >, <, IN and NOT IN, but not >= or <=. Value equals
            ' Text, so the selected value is the operator text itself.
            __ctrl.Add(Me.__BuildControl__control15())
            __ctrl.Add(Me.__BuildControl__control16())
            __ctrl.Add(Me.__BuildControl__control17())
            __ctrl.Add(Me.__BuildControl__control18())
            __ctrl.Add(Me.__BuildControl__control19())
            __ctrl.Add(Me.__BuildControl__control20())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As DropDownList
            ' Called once per row through the template in cell 4. Each call returns a new dropdown
            ' with its own six items, so rows never share an item collection.
            Dim list As DropDownList = New DropDownList()
            ' TemplateControl points at the page, so skins and relative paths resolve against this
            ' page even though the dropdown lives inside a grid item.
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            CType(list, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ' The same ID "CTipoCondicion" is used in every row of all three grids. Each
            ' DataGridItem is a naming container, so the rendered ids still differ per row and
            ' grid.
            list.ID = "CTipoCondicion"
            ' The items are added straight to Items, so the list is complete as soon as the row is
            ' created, without any data binding of the dropdown itself.
            Me.__BuildControl__control14(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As Control)
            ' The template fills the cell with three children: a whitespace literal, the dropdown,
            ' and another whitespace literal. The dropdown is therefore Controls(1) of its cell,
            ' though FindControl by ID does not depend on that position.
            Dim parser As IParserAccessor = __ctrl
            ' New String(ControlChars.Tab, 19) yields 19 tab characters. Together with vbCrLf
            ' these only indent the rendered markup and have no effect on layout.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 19)))
            parser.AddParsedSubObject(Me.__BuildControl__control13())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 18)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
            ' The Tipo Condicion header takes 15 percent of the grid's width.
            __ctrl.Width = New Unit(15.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As TemplateColumn
            ' A TemplateColumn has no DataField. Its cell content comes only from the template set
            ' here.
            Dim column As TemplateColumn = New TemplateColumn()
            ' The template calls __BuildControl__control12 once for each data row, so every row
            ' gets its own new dropdown.
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control12))
            column.HeaderText = "Tipo Condicion"
            Me.__BuildControl__control21(column.HeaderStyle)
            Me.__BuildControl__control22(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As CheckBox
            ' Each row gets its own chkFija. No Checked value is set, so every box starts
            ' unchecked.
            Dim check As CheckBox = New CheckBox()
            check.TemplateControl = Me
            check.ApplyStyleSheetSkin(Me)
            ' chkFija repeats per row and per grid in the same way as CTipoCondicion.
            check.ID = "chkFija"
            Return check
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 19)))
            ' As with the dropdown, chkFija ends up as Controls(1) of its cell, between two
            ' whitespace literals.
            parser.AddParsedSubObject(Me.__BuildControl__control25())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 18)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
            ' The FIJA header is given 1 percent, so the column stays as narrow as its content
            ' allows.
            __ctrl.Width = New Unit(1.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As TemplateColumn
            ' This template column is cell index 5, the last column of the row.
            Dim column As TemplateColumn = New TemplateColumn()
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control24))
            column.HeaderText = "FIJA"
            Me.__BuildControl__control26(column.HeaderStyle)
            Me.__BuildControl__control27(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As DataGridColumnCollection)
            ' The order here fixes the cell indexes of each grid row: 0 NumColumnaReporte, 1
            ' Campo, 2 TipoCondicion, 3 CondicionFija, 4 the condition dropdown, 5 chkFija. The
            ' hidden bound columns still take their values when bound but are not shown. The Float
            ' and DateTime grids use the same order.
            __ctrl.Add(Me.__BuildControl__control5())
            __ctrl.Add(Me.__BuildControl__control6())
            __ctrl.Add(Me.__BuildControl__control9())
            __ctrl.Add(Me.__BuildControl__control10())
            __ctrl.Add(Me.__BuildControl__control11())
            __ctrl.Add(Me.__BuildControl__control23())
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As DataGridPagerStyle)
            ' The pager mode only takes effect if paging is switched on; nothing here sets
            ' AllowPaging.
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDatosColumnasChar() As DataGrid
            ' Builds the Char grid. The item and header styles are set first, then the six
            ' columns, then the pager style. Rows exist only after a DataSource is assigned and
            ' DataBind runs.
            Dim grid As DataGrid = New DataGrid()
            ' The base-class field is pointed at this grid before it is configured, so the field
            ' and the control placed in the form are the same object.
            Me.DatosColumnasChar = grid
            grid.ApplyStyleSheetSkin(Me)
            ' The inline style string is copied as given onto the grid's table element.
            CType(grid, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            grid.ID = "DatosColumnasChar"
            grid.HorizontalAlign = HorizontalAlign.Center
            grid.Font.Names = New String() {"Verdana"}
            ' XSmall corresponds to the CSS named size x-small.
            grid.Font.Size = FontUnit.XSmall
            ' Only the six declared columns are shown. Other fields in the bound data do not
            ' appear.
            grid.AutoGenerateColumns = False
            ' The grid takes 95 percent of the cell it is placed in.
            grid.Width = New Unit(95.0R, UnitType.Percentage)
            ' No column sets FooterText, so the footer row renders empty.
            grid.ShowFooter = True
            ' ItemStyle and HeaderStyle are separate style objects, so the order of these two
            ' calls does not change the result.
            Me.__BuildControl__control2(grid.ItemStyle)
            Me.__BuildControl__control3(grid.HeaderStyle)
            Me.__BuildControl__control4(grid.Columns)
            Me.__BuildControl__control28(grid.PagerStyle)
            Return grid
        End Function

        ' ---- DatosColumnasFloat ----

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
            ' The Float grid repeats the Char grid's item style: cells do not wrap.
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Cell 0 of the Float grid is the same hidden NumColumnaReporte column as in the Char
        ''' grid.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control32() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "NumColumnaReporte"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control34(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(40.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As BoundColumn
            ' Campo column with the same header width and item alignment as in the Char grid.
            Dim column As BoundColumn = New BoundColumn()
            column.DataField = "Campo"
            column.HeaderText = "Columna"
            Me.__BuildControl__control34(column.HeaderStyle)
            Me.__BuildControl__control35(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "TipoCondicion"
            column.HeaderText = "TipoCondicion"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "CondicionFija"
            column.HeaderText = "CondicionFija"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As ListItem
            ' "=" comes first in the numeric list, so a new Float dropdown starts with "="
            ' selected.
            Dim item As ListItem = New ListItem()
            item.Value = "="
            item.Text = "="
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = ">"
            item.Text = ">"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As ListItem
            Dim item As ListItem = New ListItem()
            ' ">=" and "<=" appear in the numeric and date lists, but not in the text list.
            item.Value = ">="
            item.Text = ">="
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "<"
            item.Text = "<"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "<="
            item.Text = "<="
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "IN"
            item.Text = "IN"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "NOT IN"
            item.Text = "NOT IN"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As ListItemCollection)
            ' Numeric columns offer =, >, >=, <, <=, IN and NOT IN. Like is not offered.
            __ctrl.Add(Me.__BuildControl__control42())
            __ctrl.Add(Me.__BuildControl__control43())
            __ctrl.Add(Me.__BuildControl__control44())
            __ctrl.Add(Me.__BuildControl__control45())
            __ctrl.Add(Me.__BuildControl__control46())
            __ctrl.Add(Me.__BuildControl__control47())
            __ctrl.Add(Me.__BuildControl__control48())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As DropDownList
            ' Unlike the Char grid's dropdown, this one gets no inline style attribute.
            Dim list As DropDownList = New DropDownList()
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "CTipoCondicion"
            Me.__BuildControl__control41(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As Control)
            ' Same three-child cell layout as the Char template, with the dropdown at index 1.
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 19)))
            parser.AddParsedSubObject(Me.__BuildControl__control40())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 18)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control49(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(15.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As TemplateColumn
            Dim column As TemplateColumn = New TemplateColumn()
            ' One numeric dropdown is created per data row of the Float grid.
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control39))
            column.HeaderText = "Tipo Condicion"
            Me.__BuildControl__control49(column.HeaderStyle)
            Me.__BuildControl__control50(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As CheckBox
            ' chkFija for the Float grid. It carries the same inline style as the DateTime grid's
            ' checkbox, which the Char grid's checkbox does not have.
            Dim check As CheckBox = New CheckBox()
            check.TemplateControl = Me
            check.ApplyStyleSheetSkin(Me)
            CType(check, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            check.ID = "chkFija"
            Return check
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control52(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 19)))
            parser.AddParsedSubObject(Me.__BuildControl__control53())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 18)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control54(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(1.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control55(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As TemplateColumn
            Dim column As TemplateColumn = New TemplateColumn()
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control52))
            column.HeaderText = "FIJA"
            Me.__BuildControl__control54(column.HeaderStyle)
            Me.__BuildControl__control55(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control31(ByVal __ctrl As DataGridColumnCollection)
            ' Same six columns in the same order as the Char grid, so code that reads cells by
            ' index works the same on both grids.
            __ctrl.Add(Me.__BuildControl__control32())
            __ctrl.Add(Me.__BuildControl__control33())
            __ctrl.Add(Me.__BuildControl__control36())
            __ctrl.Add(Me.__BuildControl__control37())
            __ctrl.Add(Me.__BuildControl__control38())
            __ctrl.Add(Me.__BuildControl__control51())
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control56(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDatosColumnasFloat() As DataGrid
            ' Builds the Float grid. Its grid-level settings match the Char grid; it differs in
            ' its ID and in the operator list of its dropdown.
            Dim grid As DataGrid = New DataGrid()
            Me.DatosColumnasFloat = grid
            grid.ApplyStyleSheetSkin(Me)
            CType(grid, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            grid.ID = "DatosColumnasFloat"
            grid.HorizontalAlign = HorizontalAlign.Center
            grid.Font.Names = New String() {"Verdana"}
            grid.Font.Size = FontUnit.XSmall
            grid.AutoGenerateColumns = False
            grid.Width = New Unit(95.0R, UnitType.Percentage)
            grid.ShowFooter = True
            Me.__BuildControl__control29(grid.ItemStyle)
            Me.__BuildControl__control30(grid.HeaderStyle)
            Me.__BuildControl__control31(grid.Columns)
            Me.__BuildControl__control56(grid.PagerStyle)
            Return grid
        End Function

        ' ---- DatosColumnasDateTime ----

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control57(ByVal __ctrl As TableItemStyle)
            ' Item style for the DateTime grid; cells do not wrap.
            __ctrl.Wrap = False
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As TableItemStyle)
            ' Third copy of the shared header style, with the same font, colours and alignment as
            ' the other two grids.
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As BoundColumn
            ' Cell 0 again. All three grids keep NumColumnaReporte as their first column.
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "NumColumnaReporte"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control62(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(40.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control63(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.DataField = "Campo"
            column.HeaderText = "Columna"
            Me.__BuildControl__control62(column.HeaderStyle)
            Me.__BuildControl__control63(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "TipoCondicion"
            column.HeaderText = "TipoCondicion"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            column.DataField = "CondicionFija"
            column.HeaderText = "CondicionFija"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As ListItem
            Dim item As ListItem = New ListItem()
            ' Between is the one operator found only in the date list. The other four date
            ' operators also appear in the numeric list.
            item.Value = "Between"
            item.Text = "Between"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control71() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = ">"
            item.Text = ">"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = ">="
            item.Text = ">="
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control73() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "<"
            item.Text = "<"
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As ListItem
            Dim item As ListItem = New ListItem()
            item.Value = "<="
            item.Text = "<="
            Return item
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal __ctrl As ListItemCollection)
            ' Date columns offer Between, >, >=, <, <=. Between is added first, so it is the
            ' preselected item. = and IN are not offered.
            __ctrl.Add(Me.__BuildControl__control70())
            __ctrl.Add(Me.__BuildControl__control71())
            __ctrl.Add(Me.__BuildControl__control72())
            __ctrl.Add(Me.__BuildControl__control73())
            __ctrl.Add(Me.__BuildControl__control74())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control68() As DropDownList
            ' The date dropdown, also built without an inline style.
            Dim list As DropDownList = New DropDownList()
            list.TemplateControl = Me
            list.ApplyStyleSheetSkin(Me)
            list.ID = "CTipoCondicion"
            Me.__BuildControl__control69(list.Items)
            Return list
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control67(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 19)))
            parser.AddParsedSubObject(Me.__BuildControl__control68())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 18)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control75(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(15.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control76(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As TemplateColumn
            Dim column As TemplateColumn = New TemplateColumn()
            ' The template here produces one date dropdown for each data row of the DateTime grid.
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control67))
            column.HeaderText = "Tipo Condicion"
            Me.__BuildControl__control75(column.HeaderStyle)
            Me.__BuildControl__control76(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control79() As CheckBox
            ' chkFija for the DateTime grid, built like the Float grid's checkbox.
            Dim check As CheckBox = New CheckBox()
            check.TemplateControl = Me
            check.ApplyStyleSheetSkin(Me)
            CType(check, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            check.ID = "chkFija"
            Return check
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control78(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 19)))
            parser.AddParsedSubObject(Me.__BuildControl__control79())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 18)))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control80(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(1.0R, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control81(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control77() As TemplateColumn
            Dim column As TemplateColumn = New TemplateColumn()
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control78))
            column.HeaderText = "FIJA"
            Me.__BuildControl__control80(column.HeaderStyle)
            Me.__BuildControl__control81(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control59(ByVal __ctrl As DataGridColumnCollection)
            ' The column order matches the other two grids, so cell indexes 0 to 5 mean the same
            ' thing in all three.
            __ctrl.Add(Me.__BuildControl__control60())
            __ctrl.Add(Me.__BuildControl__control61())
            __ctrl.Add(Me.__BuildControl__control64())
            __ctrl.Add(Me.__BuildControl__control65())
            __ctrl.Add(Me.__BuildControl__control66())
            __ctrl.Add(Me.__BuildControl__control77())
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control82(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDatosColumnasDateTime() As DataGrid
            ' Builds the DateTime grid with the same grid-level settings as the other two grids.
            Dim grid As DataGrid = New DataGrid()
            Me.DatosColumnasDateTime = grid
            grid.ApplyStyleSheetSkin(Me)
            CType(grid, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            grid.ID = "DatosColumnasDateTime"
            grid.HorizontalAlign = HorizontalAlign.Center
            grid.Font.Names = New String() {"Verdana"}
            grid.Font.Size = FontUnit.XSmall
            grid.AutoGenerateColumns = False
            grid.Width = New Unit(95.0R, UnitType.Percentage)
            grid.ShowFooter = True
            Me.__BuildControl__control57(grid.ItemStyle)
            Me.__BuildControl__control58(grid.HeaderStyle)
            Me.__BuildControl__control59(grid.Columns)
            Me.__BuildControl__control82(grid.PagerStyle)
            Return grid
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            ' BtnAceptar renders as a submit button. Clicking it runs subm() and then posts the
            ' form, including the hidden inputs and the dropdowns and checkboxes of all three
            ' grids.
            Dim ctrl As Button = New Button()
            Me.BtnAceptar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "BtnAceptar"
            ctrl.Text = "Siguiente >>"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            ' Builds the form and everything inside it. Literals and controls are added in
            ' document order, so the order of these calls is the order of the rendered HTML.
            Dim form As HtmlForm = New HtmlForm()
            Me.forma = form
            ' HtmlForm posts back to this page. The ID forma is also the name used for the form
            ' element.
            form.ID = "forma"
            ' subm() is called without "return", so its result cannot cancel the form submission.
            CType(form, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            form.Name = "forma"
            Dim parser As IParserAccessor = form
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3)))
            ' The seven hidden inputs come first in the form, ahead of any table markup, each
            ' followed by a line-break literal.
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
            ' The tables opened across these literals are closed in the final literal of this
            ' method; inserting markup between them must keep that nesting.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3) & "<table class=""TablaPrincipal"" align=""center"">" &
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" &
                vbCrLf & New String(ControlChars.Tab, 5) & "<td align=""middle"">"))
            ' The title label fills the single cell of the first row of TablaPrincipal.
            parser.AddParsedSubObject(Me.__BuildControlTitulo())
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" &
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" &
                vbCrLf & New String(ControlChars.Tab, 5) & "<td>"))
            ' Both text boxes are invisible, so the cell around them renders empty.
            parser.AddParsedSubObject(Me.__BuildControlCNumUsuario())
            parser.AddParsedSubObject(Me.__BuildControlCNumFormatoReporte())
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" &
                vbCrLf & New String(ControlChars.Tab, 5) & "<td>" &
                vbCrLf & New String(ControlChars.Tab, 6) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" &
                vbCrLf & New String(ControlChars.Tab, 7) & "<tr bgColor=""#000099"">" &
                vbCrLf & New String(ControlChars.Tab, 8) & "<td>Datos Generales</td>" &
                vbCrLf & New String(ControlChars.Tab, 8) & "<td width=""20%"">Usuario:" &
                vbCrLf & New String(ControlChars.Tab, 9)))
            ' LUsuario is placed inside the header cell right after "Usuario:".
            parser.AddParsedSubObject(Me.__BuildControlLUsuario())
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" &
                vbCrLf & New String(ControlChars.Tab, 7) & "<tr>" &
                vbCrLf & New String(ControlChars.Tab, 8) & "<td colSpan=""2"">" &
                vbCrLf & New String(ControlChars.Tab, 9) & "<table class=""TablaAncha"" align=""center"">" &
                vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
                vbCrLf & New String(ControlChars.Tab, 11) & "<td>Descripcion</td>" &
                vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
            ' CDescripcion goes in the cell after the Descripcion caption, followed by two empty
            ' cells.
            parser.AddParsedSubObject(Me.__BuildControlCDescripcion())
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" &
                vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" &
                vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
                vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" &
                vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" &
                vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
            ' ChkDetallado sits on its own row, in the second cell, beneath the description.
            parser.AddParsedSubObject(Me.__BuildControlChkDetallado())
            ' This resource literal holds the markup between the checkbox and the text-column
            ' grid. Tags opened there are closed in the literals after the grids, so both sides
            ' must be edited together.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10289, 404, True))
            ' The first resource literal covers offsets 10289 up to 10693 (10289 + 404), and the
            ' second one starts exactly at 10693.
            parser.AddParsedSubObject(Me.__BuildControlDatosColumnasChar())
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 14) & "<td vAlign=""top"" width=""33%"" align=""middle"">"))
            ' The Float grid goes in the second 33-percent cell, aligned to the top.
            parser.AddParsedSubObject(Me.__BuildControlDatosColumnasFloat())
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 14) & "<td vAlign=""top"" width=""33%"" align=""middle"">"))
            ' The DateTime grid goes in the third 33-percent cell, also aligned to the top.
            parser.AddParsedSubObject(Me.__BuildControlDatosColumnasDateTime())
            ' This resource literal sits between the date grid and the Siguiente button and must
            ' stay matched with the closing tags written after the button.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10693, 385, True))
            ' The second resource literal ends at 10693 + 385 = 11078, exactly where the first
            ' slice written in __Render__control1 starts, so the slices read from __stringResource
            ' follow one another without gaps.
            parser.AddParsedSubObject(Me.__BuildControlBtnAceptar())
            ' Closes the open cells, rows and tables down to TablaPrincipal. The two trailing tabs
            ' only indent the form's closing tag.
            parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" &
                vbCrLf & New String(ControlChars.Tab, 9) & "</table>" &
                vbCrLf & New String(ControlChars.Tab, 8) & "</td>" &
                vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" &
                vbCrLf & New String(ControlChars.Tab, 6) & "</table>" &
                vbCrLf & New String(ControlChars.Tab, 5) & "</td>" &
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" &
                vbCrLf & New String(ControlChars.Tab, 3) & "</table>" &
                vbCrLf & New String(ControlChars.Tab, 2)))
            Return form
        End Function

        ''' <summary>
        ''' Builds the page's control tree. Only the form is added as a parsed child, and rendering
        ''' is routed through __Render__control1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As reportes_reportespersonalizados_nuevo_reporte_personalizado6_aspx)
            ' Culture is set before any control or literal is built, so everything created below
            ' sees the request's culture.
            Me.InitializeCulture()
            ' The whole form subtree, grids and templates included, is built before it is attached
            ' to the page.
            Dim form As HtmlForm = Me.__BuildControlforma()
            Dim parser As IParserAccessor = __ctrl
            ' The form becomes Controls(0) of the page, which the render method depends on.
            parser.AddParsedSubObject(form)
            ' Once a render delegate is set, the page renders through __Render__control1 instead
            ' of walking its children. That method writes the menu script first and then renders
            ' the form itself.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the response body for each request, postbacks included, so both queries run every
        ''' time the page renders. The output is a resource slice, a menu script assembled from the
        ''' user's options, two line breaks, the form, and the closing body and HTML tags.
        ''' parameterContainer is the control whose render delegate this is, here the page.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' This fixed slice of the string resource goes out before any database work. Like the
            ' other WriteUTF8ResourceString calls, its offset and length must match the resource
            ' loaded in the constructor.
            Me.WriteUTF8ResourceString(__w, 11078, 403, True)
            ' Starts True once the queries are done, and is cleared when none of options 69, 95 or
            ' 51 is set.
            Dim adminVisible As Object
            ' The flags are declared As Object and stay Nothing when an option is not granted.
            ' Under late binding, Nothing = True is False and Nothing = False is True, so every
            ' check below treats an unset flag as "not granted".
            Dim op11, op12, op13, op14, op15, op31, op32, op33, op34, op41, op42, op43, op44 As Object
            Dim op51, op57, op59, op61, op63, op65, op69, op73, op75, op77, op79, op81, op83, op85, op87, op89 As Object
            Dim op91, op93, op95, op97, op107, op111, op112, op113 As Object
            ' Declared As Object, so every member call on the ADO objects is resolved at run time
            ' through late binding.
            Dim conexion As Object
            Dim sql As Object
            ' The identifier comes from session state, not from the hidden idenvalidar input of
            ' the same name.
            Dim identificador As Object = Session("idenvalidar")
            ' CreateObject with the ProgID Adodb.connection creates a COM ADO connection, so that
            ' ProgID must be registered on the server.
            conexion = CreateObject("Adodb.connection")
            Dim rsOpciones As Object = CreateObject("Adodb.recordset")
            Dim rsConfig As Object = CreateObject("Adodb.recordset")
            ' The connection string is read from application state on every render.
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            ' Apostrophes in the session identifier are doubled so the value stays inside the
            ' quoted SQL literal. The left outer join still returns the user row when the user has
            ' no options in TOpcionesAut.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            ' 2 and 3 are the ADO values adOpenDynamic and adLockOptimistic. The loop below only
            ' reads forward and never writes back.
            rsOpciones.Open(sql, conexion, 2, 3)
            ' Each row carries one option number for the user. A flag only ever goes from unset to
            ' True, so duplicate rows change nothing, and numbers without a Case are ignored. The
            ' order of the Case arms has no effect.
            While Not rsOpciones.EOF
                Select Case rsOpciones("opcion").value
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
                ' Without movenext, EOF never turns True and the loop would not end.
                rsOpciones.movenext()
            End While
            ' The first recordset is closed before the second query runs on the same connection.
            rsOpciones.close()
            ' FE is the single character at position 13 of Valor. Top 1 means the loop below runs
            ' at most once.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' The default is stored before the query. If no CodigoProducto row exists,
            ' FacturacionElectronica stays "0", while MetodoFacturacionE is left untouched and
            ' keeps whatever the session already held.
            Session("FacturacionElectronica") = "0"
            ' Uses the same cursor and lock values as the first query.
            rsConfig.Open(sql, conexion, 2, 3)
            While Not rsConfig.EOF
                ' "1" enables electronic billing with method BUZONFISCAL. "2" enables it with an
                ' empty method. Any other character, including an empty result, disables it and
                ' clears the method.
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
                ' With Top 1, this movenext reaches EOF after at most one row.
                rsConfig.movenext()
            End While
            rsConfig.close()
            ' Set to True by default; only the check below can turn it off.
            adminVisible = True
            ' The Administracion entry shows only if at least one of options 69, 95 or 51 is
            ' granted. Options 32, 107, 97 and 113 add items to that submenu but do not make the
            ' entry appear on their own.
            If op69 = False And op95 = False And op51 = False Then
                adminVisible = False
            End If
            ' All permission flags are now in locals, so the connection is closed before any menu
            ' text is written.
            conexion.close()
            ' This slice ends inside an open menu block, and the company items written below go
            ' into it; the literal after them closes it with "}". Its offset, 11481, starts where
            ' the slice at 11078 ends, since 11078 + 403 = 11481.
            Me.WriteUTF8ResourceString(__w, 11481, 3100, True)
            ' op12 gates two items in this block, Alta and Modificacion.
            If op12 = True Then
                ' Each menu item is one aI call in the script. The doubled quotes in the VB string
                ' become single quote characters in the output, as in aI("text=Alta;url=...");.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            ' Baja uses the same company listing page as Consulta, Modificacion, Susp/Activar and
            ' Abono/Cargo. Each passes its own option number as opcion in the query string.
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
            ' Each literal like this closes the previous menu block and opens the next one. The
            ' braces here must stay balanced with those inside the resource slices written around
            ' them.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' op32 gates three items in this block: Alta, Modificacion and Modificacion Masiva.
            ' The last differs only by the extra M=1 query parameter.
            If op32 = True Then
                ' Driver Alta has its own page with no opcion parameter.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            ' Baja, Consulta, Modificacion, Presupuesto and Susp/Activar all go to the same driver
            ' listing page, each with its own opcion value.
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
            ' Closes the driver block and opens the vehicle block. The vehicle items mirror the
            ' driver items one for one, with the same option checks in the same order.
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
            ' Closes the vehicle block and opens the users block.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op42 = True Then
                ' In the users block, Suspender takes the place of Susp/Activar and is gated by
                ' option 43. There is no Presupuesto item here.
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
            ' Opens the centro block. Its entries link to submenus by name through showmenu rather
            ' than to pages.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If adminVisible = True Then
                ' showmenu=administracion names the block opened a few writes later. Renaming
                ' either side breaks the link between them.
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is listed for every user, whatever options they hold.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If op91 = True Then
                ' The Configuracion entry appears only with option 91.
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Opens the administracion block. It is written for every user, even when adminVisible
            ' is False and nothing links to it.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op69 = True Then
                ' The administracion items follow in this order, gated by options 69, 95, 32, 51,
                ' 107 and 97.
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
            ' Option 95 adds a fixed resource slice to the Administracion submenu in addition to
            ' its own item above.
            If op95 = True Then
                ' This slice covers 14581 up to 15024 (14581 + 443). That is where the
                ' unconditional slice after the stations block starts.
                Me.WriteUTF8ResourceString(__w, 14581, 443, True)
            End If
            If op113 = True Then
                ' The Estaciones link needs option 113, but the estaciones block just below is
                ' written for every user.
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Closes administracion and opens the estaciones block.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op112 = True Then
                ' Station Alta requires option 112, the same option that later adds Modificacion
                ' and the Usuarios link.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If op111 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' Consulta of stations is written for every user, while Alta, Baja and Modificacion
            ' depend on options 112 and 111.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If op112 = True Then
                ' Option 112 adds both the Modificacion item and the Usuarios submenu link.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Written for every user. The option-13 slice that follows starts at 17587, where this
            ' one ends (15024 + 2563).
            Me.WriteUTF8ResourceString(__w, 15024, 2563, True)
            ' Option 13 also gates this resource slice, besides the Abono/Cargo item in the
            ' companies menu.
            If op13 = True Then
                ' This slice ends at 17587 + 739 = 18326, the offset where the invoicing slice
                ' begins.
                Me.WriteUTF8ResourceString(__w, 17587, 739, True)
            End If
            If op65 = True Then
                ' These items go into the block left open by the preceding slices, which the
                ' Captura de Kilometraje literal closes.
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If op87 = True Then
                ' Option 87 gates both this item and Pagos a Facturas in the invoicing block.
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If op85 = True Then
                ' Besides this cancellation item, option 85 counts toward the check that writes
                ' the invoicing resource slice.
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje has no permission check and always appears. This literal also
            ' closes the operations block and opens the reports block.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op57 = True Then
                ' The reports block items are each gated by one option, except option 59, which
                ' adds two.
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If op59 = True Then
                ' Option 59 adds two items: Centro and Personalizados, the entry point of this
                ' wizard.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If op61 = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If op63 = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If op73 = True Then
                ' Option 73 gates Facturas here and also counts toward the Facturacion Automatica
                ' item in the invoicing block.
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Closes the reports block and opens the facturacion block.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op79 = True Then
                ' Factura Rapida passes opcion=4 to the listing page. The other invoice items pass
                ' 3, 6, 2 and 7. These are query values, not option flags.
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If op77 = True Then
                ' Option 77 adds both credit invoice items; option 75 below likewise adds both
                ' deposit and debit items.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If op75 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica appears when any of the four invoicing options 73, 75, 77 or
            ' 79 is granted.
            If op73 = True Or op75 = True Or op77 = True Or op79 = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If op83 = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If op87 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' This resource slice is written when any one of the odd options from 73 to 89 is
            ' granted.
            If op73 = True Or op75 = True Or op77 = True Or op79 = True Or op81 = True Or op83 = True Or op85 = True Or op87 = True Or op89 = True Then
                ' This slice ends at 18326 + 693 = 19019, where the unconditional slices begin. A
                ' user holding only option 81 still gets this slice, but none of the invoice items
                ' above, because 81 gates nothing else.
                Me.WriteUTF8ResourceString(__w, 18326, 693, True)
            End If
            ' These three slices run back to back from 19019 to 22992 (19019 + 597 = 19616, 19616
            ' + 2435 = 22051, 22051 + 941 = 22992) and are written for every user.
            Me.WriteUTF8ResourceString(__w, 19019, 597, True)
            Me.WriteUTF8ResourceString(__w, 19616, 2435, True)
            Me.WriteUTF8ResourceString(__w, 22051, 941, True)
            ' Two line breaks separate the menu output from the form.
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' The render delegate replaces the default rendering of child controls, so this call
            ' is the only place the form is written out. Controls(0) is the form because
            ' __BuildControlTree adds it as the page's first and only child. Adding another child
            ' ahead of it would render the wrong control here.
            parameterContainer.Controls(0).RenderControl(__w)
            ' These closing body and HTML tags are written only by this method. No control in the
            ' tree produces them.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' FrameworkInitialize runs early in the page life cycle, before Init. Here it rebuilds the
        ''' whole control tree for each request.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Base initialization comes first, ahead of the resource pointer, the tree and the
            ' dependencies.
            MyBase.FrameworkInitialize()
            ' This must run before __BuildControlTree. CreateResourceBasedLiteralControl and
            ' WriteUTF8ResourceString read slices of __stringResource through this pointer.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Registers the dependency list loaded in the constructor on this instance.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Request validation is switched on for this request. Posted form values, query string
            ' and cookies are checked when the code first reads them, not at this line.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed value, the same for every instance of this page type. The page framework
        ''' uses it to tell this page type apart when checking posted view state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -669781515
        End Function

        ''' <summary>
        ''' The async handler entry point. It returns the IAsyncResult that EndProcessRequest later
        ''' receives.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' Requests go through these asynchronous entry points, the AsyncPage ones (Mono has no
            ' AspCompat ones). ProcessRequest below is only the synchronous path.
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Completes the request started by BeginProcessRequest, using the IAsyncResult it
        ''' returned.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' The synchronous entry point. It passes the request straight to the base page.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    ''' <summary>
    ''' Page class for canc_pagos_cuenta.aspx. It inherits its control fields and handlers from
    ''' centro.canc_pagos_cuenta and builds the whole control tree into those inherited fields. It
    ''' then swaps normal rendering for __Render__control1, which writes the head and the
    ''' permission-filtered menu script before rendering the body.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_operacion_pagocuenta_canc_pagos_cuenta_aspx
        Inherits centro.canc_pagos_cuenta
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Becomes True once the two shared fields below are filled. Every constructor checks it,
        ''' so the string resource is read and the dependency list is built once per application
        ''' domain.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's string resource. FrameworkInitialize points each instance at it, so
        ''' that CreateResourceBasedLiteralControl and WriteUTF8ResourceString can cut static markup
        ''' out of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the seven dependency paths. Each instance registers it in
        ''' FrameworkInitialize through AddWrappedFileDependencies.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, not only the first. It names this page by its
            ' application-relative path.
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx"
            ' The shared fields are filled by the first instance in the application domain and
            ' reused by all later ones.
            If Not __initialized Then
                ' Both shared values are stored before __initialized turns True. A later instance
                ' that sees the flag therefore finds the resource and the dependencies already in
                ' place.
                __stringResource = ReadStringResource(GetType(jalvero_operacion_pagocuenta_canc_pagos_cuenta_aspx))
                ' Seven entries, indices 0 through 6. A change to any listed file causes the page
                ' to be rebuilt.
                Dim dependencies(6) As String
                dependencies(0) = "~/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx"
                ' The comunes files at indices 1, 2, 4, 5 and 6 are shared paths, so editing any
                ' of them rebuilds this page as well as its own markup and code-behind.
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                ' Three hidden columns are declared: two here and one, EstadoOperEmp, at the end.
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' The whole array is wrapped at once. Adding a path means raising the array bound
                ' above 6, or the new index falls outside the array.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set last, after both shared fields hold their values.
                __initialized = True
            End If
            ' The value is in seconds: 30,000,000 / 86,400 is about 347 days, so long requests are
            ' in effect never cut off.
            Server.ScriptTimeout = 30000000
            ' Asks for a single-threaded apartment thread, which BeginProcessRequest, going through
            ' the AsyncPage path, does not give. The ADODB objects made with CreateObject need none.
            AspCompatMode = True
        End Sub

        ''' <summary>
        ''' False means handlers such as Page_Load are not attached by name. They must be wired with
        ''' Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Function __BuildControlMensaje() As BunnyBear.msgBox
            Dim ctrl As BunnyBear.msgBox = New BunnyBear.msgBox()
            ' The new control is stored in the inherited field before any property is set, so
            ' code-behind handlers reach this same instance. Each builder that has a matching
            ' field follows this order.
            Mensaje = ctrl
            ' The theme skin is applied first. ID and any property set after it override the
            ' skinned values.
            CType(ctrl, Control).ApplyStyleSheetSkin(Me)
            CType(ctrl, Control).ID = "Mensaje"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            ' The hidden inputs on this page (idenvalidar, idenvalidar2, ad, na, ur, adaptador,
            ' opcion and Avance) share one pattern: create, store in the field, set the type
            ' attribute, then ID and Name.
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            idenvalidar = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            idenvalidar2 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar2"
            ctrl.Name = "idenvalidar2"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ad = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ad"
            ctrl.Name = "ad"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            na = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            ur = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            adaptador = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            opcion = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As Label = New Label()
            Titulo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = ctrl
            ' The title is a literal child of the label, leading space included. A value assigned
            ' to Titulo.Text from code takes its place.
            parser.AddParsedSubObject(New LiteralControl(" Cancelacion Pagos a la Cuenta"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim ctrl As TextBox = New TextBox()
            CNumUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumUsuario"
            ctrl.Columns = 1
            ' Not rendered, so the browser never posts a value for it.
            ctrl.Visible = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlAvance() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Avance = ctrl
            ctrl.ID = "Avance"
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.Name = "Avance"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As Label = New Label()
            LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            Dim parser As IParserAccessor = ctrl
            ' Placeholder text, shown until the server assigns Text.
            parser.AddParsedSubObject(New LiteralControl("Undefined"))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCBusqueda() As TextBox
            Dim ctrl As TextBox = New TextBox()
            CBusqueda = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CBusqueda"
            ' TabIndex 1 and 2 put the search box and then Buscar first in keyboard order.
            ' Controls left at the default 0 follow them in document order.
            ctrl.TabIndex = CShort(1)
            ctrl.Columns = 60
            ' Columns sets the visible width. MaxLength stops typing at 60 characters in the
            ' browser, but a longer posted value still reaches the server.
            ctrl.MaxLength = 60
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnBuscar() As Button
            Dim ctrl As Button = New Button()
            BtnBuscar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscar"
            ctrl.TabIndex = CShort(2)
            ctrl.Text = "Buscar"
            ' Search posts back even when the amount or description validators fail.
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelBusqueda() As Panel
            Dim ctrl As Panel = New Panel()
            PanelBusqueda = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelBusqueda"
            Dim usuarioLabel As Label
            Dim busquedaTexto As TextBox
            Dim buscarBoton As Button
            Dim parser As IParserAccessor = ctrl
            ' Opens the search panel's outer table and header row. These tags are closed by the
            ' literal written after BtnBuscar, with the resource slice and the label in between,
            ' so all of these pieces must be edited together.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab) & "<table class=""TablaSecVerde"">" & vbCrLf & StrDup(8, vbTab) & "<TR bgColor=""#006600"">" & vbCrLf & StrDup(9, vbTab) & "<td width=""80%"">Busqueda de Empresas</td>" & vbCrLf & StrDup(9, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(10, vbTab)))
            usuarioLabel = __BuildControlLUsuario()
            parser.AddParsedSubObject(usuarioLabel)
            ' Static markup between the user label and the search box comes from the string
            ' resource, 256 characters from offset 10622.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10622, 256, True))
            busquedaTexto = __BuildControlCBusqueda()
            parser.AddParsedSubObject(busquedaTexto)
            ' The line break after the search box keeps the text field and the Buscar cell on
            ' separate lines inside the panel.
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            buscarBoton = __BuildControlBtnBuscar()
            parser.AddParsedSubObject(buscarBoton)
            ' Closes two table levels in turn. Its nesting has to match what was opened earlier in
            ' this panel.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
            Dim names(0) As String
            names(0) = "Verdana"
            ' The header font is a one-entry list, so only Verdana is requested, with no fallback
            ' names.
            __ctrl.Font.Names = names
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            ' FromArgb with three arguments gives an opaque colour: red 0, green 0, blue 153.
            ' Headers render as bold white text on dark blue, centered and not wrapped.
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Not rendered to the browser.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            ' For a DataGrid, a hidden bound column still receives its value when the grid is
            ' bound. Code reading a row can take NumEmpresa from Cells(0).Text, though the browser
            ' never shows it.
            column.Visible = False
            column.DataField = "NumEmpresa"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            ' Same for EstadoOper, which lands in Cells(1) of each row.
            column.Visible = False
            column.DataField = "EstadoOper"
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            ' Bold and centered apply to the Siglas item cells only. The header keeps the
            ' grid-wide header style set in __BuildControl__control2.
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.DataField = "Siglas"
            column.HeaderText = "Nombre Corto"
            ' The header style and the item style are separate objects, so these two calls can run
            ' in either order.
            __BuildControl__control7(column.HeaderStyle)
            __BuildControl__control8(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            ' Header widths add up to 10 (Siglas) + 55 (Nombre) + 10 (RFC) + 10 (Saldo) + 10
            ' (Aceptar) = 95 percent. That is measured within the grid, which itself spans 95
            ' percent. The hidden columns declare no width.
            __ctrl.Width = New Unit(55.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.DataField = "RazonSocial"
            column.HeaderText = "Nombre"
            __BuildControl__control10(column.HeaderStyle)
            __BuildControl__control11(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            ' RFC sets only a header width. Its cells use the grid's default alignment.
            column.DataField = "RFC"
            column.HeaderText = "RFC"
            __BuildControl__control13(column.HeaderStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            ' Right alignment lines currency amounts up by their last digit, so $12.00 and
            ' $1,234.50 end at the same edge.
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.DataField = "Saldo"
            column.HeaderText = "Saldo"
            ' Formats with the current culture's currency pattern. Under a culture with $ and two
            ' decimals, 1234.5 shows as $1,234.50.
            column.DataFormatString = "{0:c}"
            __BuildControl__control15(column.HeaderStyle)
            __BuildControl__control16(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0, UnitType.Percentage)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ButtonColumn
            Dim column As ButtonColumn = New ButtonColumn()
            column.Text = "Elegir"
            ' PushButton renders a real submit button in every row, labelled Elegir. Clicking it
            ' posts back with that row's index, so the grid can act on the chosen company.
            column.ButtonType = ButtonColumnType.PushButton
            column.HeaderText = "Aceptar"
            ' "Select" is the command the DataGrid handles itself: it sets SelectedIndex and
            ' raises SelectedIndexChanged for the clicked row.
            column.CommandName = "Select"
            __BuildControl__control18(column.HeaderStyle)
            __BuildControl__control19(column.ItemStyle)
            Return column
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control20() As BoundColumn
            Dim column As BoundColumn = New BoundColumn()
            column.Visible = False
            ' EstadoOperEmp comes after the button column, so it sits in Cells(7) rather than next
            ' to EstadoOper.
            column.DataField = "EstadoOperEmp"
            Return column
        End Function

        ''' <summary>
        ''' Column order fixes each field's Cells index: NumEmpresa 0, EstadoOper 1, Siglas 2,
        ''' RazonSocial 3, RFC 4, Saldo 5, the Elegir button 6, EstadoOperEmp 7. Inserting or moving
        ''' a column shifts every index after it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As DataGridColumnCollection)
            ' Each column is built and then added at once. The order of Add calls, not the order
            ' of the builder names, fixes the Cells index.
            Dim numEmpresaColumn As BoundColumn = __BuildControl__control4()
            __ctrl.Add(numEmpresaColumn)
            Dim estadoOperColumn As BoundColumn = __BuildControl__control5()
            __ctrl.Add(estadoOperColumn)
            Dim siglasColumn As BoundColumn = __BuildControl__control6()
            __ctrl.Add(siglasColumn)
            Dim razonSocialColumn As BoundColumn = __BuildControl__control9()
            __ctrl.Add(razonSocialColumn)
            Dim rfcColumn As BoundColumn = __BuildControl__control12()
            __ctrl.Add(rfcColumn)
            Dim saldoColumn As BoundColumn = __BuildControl__control14()
            __ctrl.Add(saldoColumn)
            Dim elegirColumn As ButtonColumn = __BuildControl__control17()
            __ctrl.Add(elegirColumn)
            Dim estadoOperEmpColumn As BoundColumn = __BuildControl__control20()
            __ctrl.Add(estadoOperEmpColumn)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As DataGridPagerStyle)
            ' Numeric pages show page numbers instead of next and previous links. With three rows
            ' per page, ten rows give page links 1 to 4.
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlDatosEmpresa() As DataGrid
            Dim ctrl As DataGrid = New DataGrid()
            DatosEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DatosEmpresa"
            ' PageSize and the numeric pager take effect only while AllowPaging is on, which this
            ' builder leaves at its default. With paging on, ten rows split into 3, 3, 3 and 1.
            ctrl.PageSize = 3
            ctrl.ShowFooter = True
            ctrl.Width = New Unit(95.0, UnitType.Percentage)
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ' Only the columns declared below appear. Data source fields without a column are not
            ' shown.
            ctrl.AutoGenerateColumns = False
            ctrl.Font.Size = FontUnit.XSmall
            Dim names(0) As String
            names(0) = "Verdana"
            ctrl.Font.Names = names
            ctrl.Height = New Unit(90.0, UnitType.Pixel)
            ' The header style goes on first, then the eight columns, then the pager style. Each
            ' touches a different part of the grid.
            __BuildControl__control2(ctrl.HeaderStyle)
            __BuildControl__control3(ctrl.Columns)
            __BuildControl__control21(ctrl.PagerStyle)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelEmpresas() As Panel
            Dim ctrl As Panel = New Panel()
            PanelEmpresas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresas"
            ' Starts hidden, as does every panel below the search panel, which is the only one
            ' visible on first load.
            ctrl.Visible = False
            Dim grid As DataGrid
            Dim parser As IParserAccessor = ctrl
            ' The whitespace literals around the grid affect only the layout of the emitted
            ' markup.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab)))
            grid = __BuildControlDatosEmpresa()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLRazonSocial() As Label
            Dim ctrl As Label = New Label()
            LRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LRazonSocial"
            ' No text is set here, so the label renders empty until code assigns Text. Bold sets
            ' the value apart from its caption.
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSiglas() As Label
            Dim ctrl As Label = New Label()
            LSiglas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSiglas"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLEstadoOperEmp() As Label
            Dim ctrl As Label = New Label()
            LEstadoOperEmp = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LEstadoOperEmp"
            ctrl.Font.Bold = True
            ' Set after ApplyStyleSheetSkin, so black wins over any colour a skin gives labels.
            ctrl.ForeColor = System.Drawing.Color.Black
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim ctrl As TextBox = New TextBox()
            CNumEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumEmpresa"
            ' Not rendered, so the browser never posts a value for it.
            ctrl.Visible = False
            ctrl.Columns = 1
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelEmpresa() As Panel
            Dim ctrl As Panel = New Panel()
            PanelEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresa"
            ctrl.Visible = False
            Dim razonSocialLabel, siglasLabel, estadoOperLabel As Label
            Dim numEmpresaTexto As TextBox
            Dim parser As IParserAccessor = ctrl
            ' This slice starts at 10878, exactly where the search panel's slice ends (10622 +
            ' 256). Each later offset on the page is likewise the previous offset plus its length.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10878, 265, True))
            razonSocialLabel = __BuildControlLRazonSocial()
            parser.AddParsedSubObject(razonSocialLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td>Nombre Corto:" & vbCrLf & StrDup(13, vbTab)))
            siglasLabel = __BuildControlLSiglas()
            parser.AddParsedSubObject(siglasLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Estado De Operacion:" & vbCrLf & StrDup(13, vbTab)))
            ' The operation-state label and the hidden CNumEmpresa box share one cell, after the
            ' Estado De Operacion caption.
            estadoOperLabel = __BuildControlLEstadoOperEmp()
            parser.AddParsedSubObject(estadoOperLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            numEmpresaTexto = __BuildControlCNumEmpresa()
            parser.AddParsedSubObject(numEmpresaTexto)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCMonto() As TextBox
            Dim ctrl As TextBox = New TextBox()
            CMonto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CMonto"
            ' The inline style right-aligns the typed amount. Being on the element itself, it
            ' overrides alignment from a stylesheet class.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVPrecioProductoB() As RequiredFieldValidator
            Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            VPrecioProductoB = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VPrecioProductoB"
            ctrl.CssClass = "Labels"
            ctrl.Font.Size = FontUnit.XXSmall
            ' The asterisk appears next to the amount box when it is empty or holds only spaces.
            ' The required validator trims the value before comparing.
            ctrl.ErrorMessage = "*"
            ctrl.ControlToValidate = "CMonto"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlREPrecioProductoB() As RangeValidator
            Dim ctrl As RangeValidator = New RangeValidator()
            REPrecioProductoB = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "REPrecioProductoB"
            ctrl.CssClass = "Labels"
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.ErrorMessage = "7.80"
            ctrl.ControlToValidate = "CMonto"
            ' The comparison is numeric, and both bounds are inclusive. 0 passes, 0.01 passes, and
            ' anything above 922337203685477.5807 fails.
            ctrl.Type = ValidationDataType.Double
            ctrl.MaximumValue = "922337203685477.5807"
            ' Zero is allowed. Negative amounts and text that does not convert to a number fail
            ' this check.
            ctrl.MinimumValue = "0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As TextBox
            Dim ctrl As TextBox = New TextBox()
            CDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CDescripcion"
            ' The browser stops typing at 15 characters. A posted value is not shortened by this
            ' setting.
            ctrl.MaxLength = 15
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlRRazonSocial() As RequiredFieldValidator
            Dim ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            RRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RRazonSocial"
            ' RegularExpressionValidator skips empty input, so a blank description is rejected
            ' only by this required validator.
            ctrl.ErrorMessage = "*"
            ' Paired with VRazonSocial below. Both check CDescripcion, and the description must
            ' satisfy both before the page counts as valid.
            ctrl.ControlToValidate = "CDescripcion"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
            Dim ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            VRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "VRazonSocial"
            ctrl.ErrorMessage = "Error"
            ctrl.ControlToValidate = "CDescripcion"
            ' The match must cover the whole input, not just a part of it. Letters (with the
            ' listed accented ones), digits, underscore, period, hyphen, '#', '[' and spaces are
            ' accepted in any order. "Pago #12 a-b" passes, while "Pago, 12" fails on the comma.
            ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLUltimoMovimiento() As Label
            Dim ctrl As Label = New Label()
            LUltimoMovimiento = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUltimoMovimiento"
            ' Smaller is relative to the enclosing font, so the note shrinks along with its
            ' surrounding text.
            ctrl.Font.Size = FontUnit.Smaller
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim ctrl As Button = New Button()
            ' Keeps the default CausesValidation, so amount and description must pass before this
            ' postback is valid.
            BtnAceptar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnAceptar"
            ctrl.Text = "Aceptar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelar() As Button
            Dim ctrl As Button = New Button()
            BtnCancelar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCancelar"
            ctrl.Text = "Cancelar"
            ' Cancelar also skips validation, so it works with an invalid or empty amount.
            ctrl.CausesValidation = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelMovimiento() As Panel
            Dim ctrl As Panel = New Panel()
            PanelMovimiento = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelMovimiento"
            ' Starts hidden. While any parent is invisible its validators count as valid, so the
            ' amount and description rules apply only once the panel is shown.
            ctrl.Visible = False
            Dim montoTexto As TextBox
            Dim montoRequerido As RequiredFieldValidator
            Dim montoRango As RangeValidator
            Dim descripcionTexto As TextBox
            Dim descripcionRequerida As RequiredFieldValidator
            Dim descripcionExpresion As RegularExpressionValidator
            Dim ultimoMovimientoLabel As Label
            Dim aceptarBoton, cancelarBoton As Button
            Dim parser As IParserAccessor = ctrl
            ' 11143 = 10878 + 265, continuing straight after PanelEmpresa's slice.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11143, 284, True))
            montoTexto = __BuildControlCMonto()
            parser.AddParsedSubObject(montoTexto)
            ' The amount box and its two validators sit in one cell. Both validators render next
            ' to the box where their messages appear.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            montoRequerido = __BuildControlVPrecioProductoB()
            parser.AddParsedSubObject(montoRequerido)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            montoRango = __BuildControlREPrecioProductoB()
            parser.AddParsedSubObject(montoRango)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            descripcionTexto = __BuildControlCDescripcion()
            parser.AddParsedSubObject(descripcionTexto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            descripcionRequerida = __BuildControlRRazonSocial()
            parser.AddParsedSubObject(descripcionRequerida)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            descripcionExpresion = __BuildControlVRazonSocial()
            parser.AddParsedSubObject(descripcionExpresion)
            ' This slice sits between the description validators and LUltimoMovimiento and starts
            ' at 11427 = 11143 + 284.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11427, 338, True))
            ultimoMovimientoLabel = __BuildControlLUltimoMovimiento()
            parser.AddParsedSubObject(ultimoMovimientoLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td></td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            aceptarBoton = __BuildControlBtnAceptar()
            parser.AddParsedSubObject(aceptarBoton)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(13, vbTab)))
            cancelarBoton = __BuildControlBtnCancelar()
            parser.AddParsedSubObject(cancelarBoton)
            ' Closes two table levels, matching those opened in this panel's first resource slice
            ' and its literals.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            ' subm is written as an empty function in the head script, so submission goes ahead
            ' unchanged.
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim hiddenIdenvalidar, hiddenAvance As HtmlInputHidden
            Dim busquedaPanel, empresasPanel, empresaPanel, movimientoPanel As Panel
            Dim hiddenIdenvalidar2, hiddenAd, hiddenNa, hiddenUr, hiddenAdaptador, hiddenOpcion As HtmlInputHidden
            Dim tituloLabel As Label
            Dim numUsuarioTexto As TextBox
            Dim parser As IParserAccessor = ctrl
            ' The hidden inputs come first inside the form, so each one is posted with every
            ' submit of this form, whichever panel is showing.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            hiddenIdenvalidar = __BuildControlidenvalidar()
            parser.AddParsedSubObject(hiddenIdenvalidar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            hiddenIdenvalidar2 = __BuildControlidenvalidar2()
            parser.AddParsedSubObject(hiddenIdenvalidar2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            hiddenAd = __BuildControlad()
            parser.AddParsedSubObject(hiddenAd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            hiddenNa = __BuildControlna()
            parser.AddParsedSubObject(hiddenNa)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            hiddenUr = __BuildControlur()
            parser.AddParsedSubObject(hiddenUr)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            hiddenAdaptador = __BuildControladaptador()
            parser.AddParsedSubObject(hiddenAdaptador)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            hiddenOpcion = __BuildControlopcion()
            parser.AddParsedSubObject(hiddenOpcion)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Opens the centred main table. The title goes in its first row and the panels in a
            ' later row.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            tituloLabel = __BuildControlTitulo()
            parser.AddParsedSubObject(tituloLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
            ' CNumUsuario is not rendered, so of the two controls placed under the title rule only
            ' Avance reaches the browser.
            numUsuarioTexto = __BuildControlCNumUsuario()
            parser.AddParsedSubObject(numUsuarioTexto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            hiddenAvance = __BuildControlAvance()
            parser.AddParsedSubObject(hiddenAvance)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            ' The panels are added in page order: search, company list, chosen company, then the
            ' movement form. Only the first starts visible.
            busquedaPanel = __BuildControlPanelBusqueda()
            parser.AddParsedSubObject(busquedaPanel)
            parser.AddParsedSubObject(New LiteralControl("<br>" & vbCrLf & StrDup(6, vbTab)))
            empresasPanel = __BuildControlPanelEmpresas()
            parser.AddParsedSubObject(empresasPanel)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(6, vbTab)))
            empresaPanel = __BuildControlPanelEmpresa()
            parser.AddParsedSubObject(empresaPanel)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(6, vbTab)))
            movimientoPanel = __BuildControlPanelMovimiento()
            parser.AddParsedSubObject(movimientoPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlCuerpo() As HtmlGenericControl
            ' The body element is a server control with ID Cuerpo, so code-behind can change its
            ' attributes.
            Dim ctrl As HtmlGenericControl = New HtmlGenericControl("body")
            Cuerpo = ctrl
            ctrl.ID = "Cuerpo"
            Dim mensajeControl As BunnyBear.msgBox
            Dim formulario As HtmlForm
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab))
            ' 11765 = 11427 + 338. This slice is static body markup written ahead of the message
            ' control.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11765, 941, True))
            ' Mensaje is placed in the body before the form, so it renders outside the form
            ' element.
            mensajeControl = __BuildControlMensaje()
            parser.AddParsedSubObject(mensajeControl)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab))
            formulario = __BuildControlforma()
            parser.AddParsedSubObject(formulario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_pagocuenta_canc_pagos_cuenta_aspx)
            ' Sets the thread culture before any control is built, so culture-dependent formatting
            ' such as the Saldo currency follows it.
            InitializeCulture()
            ' The body subtree, including the form and all four panels, is fully built before it
            ' is attached to the page.
            Dim cuerpoControl As HtmlGenericControl = __BuildControlCuerpo()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(cuerpoControl)
            ' Rendering goes through __Render__control1, which writes the head itself and renders
            ' only the first child control.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole page: the head and a menu script built from the signed-in user's
        ''' options, then the body control tree. A connection is opened and two queries run on every
        ''' render.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' The head opens with 403 characters from offset 12706. This is written before the
            ' connection is opened.
            Me.WriteUTF8ResourceString(__w, 12706, 403, True)
            ' The menu flags are untyped and start as Nothing. In these late-bound comparisons
            ' Nothing equals False, so a flag the user never receives hides its entries and counts
            ' as False in the Administracion test.
            Dim mtenerconfiguracion, menudevoluciones, menuotorgadas, menucancela, menuvehiculos, conexion, menuadminstr, menucentro, menuadm_estaciones_consultas, menumodificacion, menudescarga, menuclaves, menuadmdepto, menuusuarios, menuadm_estaciones, menuconfig, menureporte, menuabono, menuconductores, menuadm_estados, menunuevo, menureactiva, menuentradas, menuadeudos, menusalidas, menuasigna, menumanualmente As Object
            ' Read once from session state. The later query uses it only after CStr and quote
            ' doubling.
            Dim idenval As Object = Session("idenvalidar")
            ' ADO objects are created by ProgID and late-bound, so every property and method call
            ' on them is resolved at run time.
            conexion = CreateObject("Adodb.connection")
            Dim menuauditores, menuautoriza, menufacturacion As Object
            Dim rstact As Object = CreateObject("Adodb.recordset")
            Dim rstconfg As Object = CreateObject("Adodb.recordset")
            Dim q_ver_estado, menudesasigna, menureportescentro, menuconsultas, menuprocesos, cad, menubaja, menuestaciones, menueditar, menutransfiere_depto As Object
            ' The connection string comes from application state under the key ConexionAsp.
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            ' Quotes inside the session identifier are doubled so the value stays within one SQL
            ' string literal. The left outer join keeps the user's row even with no TOpcionesAut
            ' entry, and each joined row carries one option code.
            cad = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(idenval), "'", "''") & "'"
            ' In ADO, cursor type 2 and lock type 3 mean a dynamic cursor with optimistic locking.
            ' The loop below only reads forward through it.
            rstact.Open(cad, conexion, 2, 3)

            ' Each row sets at most one flag. Codes not listed are ignored, and a repeated code
            ' just sets the same flag again. The writes below test flags, not codes, so a new
            ' permission needs a Case here and a matching If below.
            Do While Not rstact.EOF
                Select Case rstact("opcion").value
                    ' For a user whose rows carry 12, 85 and 12 again, menuusuarios and
                    ' menucancela become True. Every other flag stays Nothing.
                    Case 11
                        menuconductores = True
                    Case 12
                        menuusuarios = True
                    Case 13
                        menuvehiculos = True
                    Case 14
                        menuestaciones = True
                    Case 15
                        menucentro = True
                    Case 31
                        menuabono = True
                    Case 32
                        menuconfig = True
                    Case 93
                        ' Code 93 sets q_ver_estado, which gates the Presupuesto entries in both
                        ' the conductores and vehiculos menus.
                        q_ver_estado = True
                    Case 33
                        menubaja = True
                    Case 34
                        menumodificacion = True
                    Case 41
                        menunuevo = True
                    Case 42
                        menureporte = True
                    Case 43
                        menueditar = True
                    Case 44
                        menuclaves = True
                    Case 69
                        menuautoriza = True
                    Case 65
                        menumanualmente = True
                    Case 95
                        menutransfiere_depto = True
                    Case 51
                        menuadmdepto = True
                    Case 91
                        menuadminstr = True
                    Case 107
                        menufacturacion = True
                    Case 111
                        menuadm_estados = True
                    Case 112
                        menuadm_estaciones = True
                    Case 113
                        menuadm_estaciones_consultas = True
                    Case 57
                        menuconsultas = True
                    Case 59
                        menureportescentro = True
                    Case 97
                        menureactiva = True
                    Case 61
                        menuauditores = True
                    Case 63
                        menuprocesos = True
                    Case 73
                        menuentradas = True
                    Case 75
                        menusalidas = True
                    Case 77
                        menuadeudos = True
                    Case 79
                        menuasigna = True
                    Case 81
                        menuotorgadas = True
                    Case 83
                        menudesasigna = True
                    Case 85
                        menucancela = True
                    Case 87
                        menudevoluciones = True
                    Case 89
                        menudescarga = True
                End Select
                rstact.movenext()
            Loop
            ' Closed once the loop ends. The same open connection then serves the configuration
            ' query.
            rstact.close()

            ' FE is the thirteenth character of the CodigoProducto value. For Valor
            ' "ABCDEFGHIJKL2XYZ", FE is "2". A value shorter than 13 characters yields an empty
            ' FE, which takes the disabled branch.
            cad = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Reset before the query so that invoicing reads as disabled when no CodigoProducto
            ' row exists. In that case MetodoFacturacionE is not touched and keeps whatever the
            ' session already held.
            Session("FacturacionElectronica") = "0"
            rstconfg.Open(cad, conexion, 2, 3)
            Do While Not rstconfg.EOF
                ' Both "1" and "2" enable electronic invoicing, but only "1" also sets a method
                ' name; "2" clears it. Any other character disables both.
                If rstconfg("FE").Value = "1" Or rstconfg("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    ' When FE is "2", FacturacionElectronica becomes "1" and MetodoFacturacionE
                    ' becomes "".
                    If rstconfg("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rstconfg.movenext()
            Loop
            rstconfg.close()
            ' The Administracion submenu is linked only when menuautoriza, menutransfiere_depto or
            ' menuadmdepto is set. Entries inside it gated by other flags (menuconfig,
            ' menufacturacion, menureactiva, menuadm_estaciones_consultas) cannot be reached from
            ' the centro menu without one of those three.
            mtenerconfiguracion = True
            ' A user with only code 51 has menuadmdepto set, the test fails, and Administracion is
            ' linked. A user with only code 32 (menuconfig) matches none of the three and gets no
            ' link.
            If menuautoriza = False And menutransfiere_depto = False And menuadmdepto = False Then
                mtenerconfiguracion = False
            End If
            ' Closed before any menu output is written. Every later decision uses only the local
            ' flags.
            conexion.close()

            ' Static head markup and the start of the menu script come from the page's string
            ' resource at this offset and length. The writes in this method together form one
            ' script, so their order must be kept.
            Me.WriteUTF8ResourceString(__w, 13109, 3100, True)
            ' In the first menu, Alta and Modificacion both follow menuusuarios (code 12). Baja
            ' follows 11, Consulta 15, Susp/Activar 14 and Abono/Cargo 13. Each opcion= value in
            ' these URLs equals the code that gates the entry.
            If menuusuarios = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If menuconductores = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If menucentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If menuusuarios = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If menuestaciones = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If menuvehiculos = True Then
                ' The leading tab changes only the script's whitespace.
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' The leading brace closes the menu block opened before the items above. Each block
            ' opened in one write is closed by a later write, so moving or dropping a write
            ' unbalances the script.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In conductores, menuconfig (code 32) gates Alta, Modificacion and Modificacion
            ' Masiva. Baja needs 31, Consulta 34, Presupuesto 93 and Susp/Activar 33, matching
            ' their opcion values.
            If menuconfig = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If menuabono = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If menumodificacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If menuconfig = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If q_ver_estado = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If menubaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If menuconfig = True Then
                ' This URL differs from the Modificacion entry only by the extra M=1 parameter.
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes conductores and opens vehiculos. The vehiculos entries use the same flags, in
            ' the same order, as conductores.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If menuconfig = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If menuabono = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If menumodificacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If menuconfig = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If q_ver_estado = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If menubaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If menuconfig = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' In usuarios, menureporte (code 42) gates Alta and Modificacion. Baja needs 41,
            ' Consulta 44 and Suspender 43.
            If menureporte = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If menunuevo = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If menuclaves = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If menureporte = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If menueditar = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The Administracion link follows mtenerconfiguracion, worked out from three flags
            ' before the connection closed.
            If mtenerconfiguracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is always listed, regardless of permissions.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            ' The Configuracion link needs menuadminstr, set by code 91.
            If menuadminstr = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' The administracion block is written for every user, even when the link to it is
            ' hidden. Each entry inside still checks its own flag.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If menuautoriza = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If menutransfiere_depto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            ' menuconfig also gates one entry here, in addition to its entries in the conductores
            ' and vehiculos menus.
            If menuconfig = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If menuadmdepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If menufacturacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If menureactiva = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If menutransfiere_depto = True Then
                ' Extra entries gated by menutransfiere_depto come from the string resource rather
                ' than a literal.
                Me.WriteUTF8ResourceString(__w, 16209, 443, True)
            End If
            If menuadm_estaciones_consultas = True Then
                ' The Estaciones link needs menuadm_estaciones_consultas (code 113). The
                ' estaciones block below is written whether or not this link appears.
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If menuadm_estaciones = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If menuadm_estados = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' Consulta is always listed. Alta and Modificacion need menuadm_estaciones, and Baja
            ' needs menuadm_estados.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If menuadm_estaciones = True Then
                ' Modificacion and the link to the usuariosestaciones submenu share
                ' menuadm_estaciones (code 112).
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Written for every user. 16652 = 16209 + 443.
            Me.WriteUTF8ResourceString(__w, 16652, 2563, True)
            If menuvehiculos = True Then
                ' This chunk is written only when menuvehiculos is set.
                Me.WriteUTF8ResourceString(__w, 19215, 739, True)
            End If
            If menumanualmente = True Then
                ' Code 65 sets menumanualmente, the flag for this entry.
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If menudevoluciones = True Then
                ' menudevoluciones also gates Pagos a Facturas in the facturacion menu.
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If menucancela = True Then
                ' The link to this page appears only for users whose options set menucancela.
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is written for every user, and this same write closes the
            ' menu.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If menuconsultas = True Then
                ' Reportes entries each follow one flag. Empresa needs menuconsultas (57),
                ' Listados menuauditores (61) and Formatos Texto menuprocesos (63).
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If menureportescentro = True Then
                ' Code 59 adds two report entries in a single write.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If menuauditores = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If menuprocesos = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If menuentradas = True Then
                ' menuentradas (code 73) gates Facturas here and also counts toward Facturacion
                ' Automatica and the resource slice further down.
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If menuasigna = True Then
                ' The opcion values in these invoice URLs (4, 3, 6, 2, 7) are not option codes.
                ' Factura Rapida is gated by menuasigna, set by code 79.
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If menuadeudos = True Then
                ' Code 77 (menuadeudos) adds both credit invoice entries at once.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If menusalidas = True Then
                ' Code 75 (menusalidas) adds the deposit and debit invoice entries together.
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Automatic invoicing is offered to anyone holding any of the four invoice-type
            ' options.
            If menuentradas = True Or menusalidas = True Or menuadeudos = True Or menuasigna = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If menudesasigna = True Then
                ' Code 83 sets menudesasigna, which gates reprinting and is one of the nine flags
                ' for the slice below.
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If menudevoluciones = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' This chunk is written if any of these nine flags is set. With none of them, nothing
            ' from it is output.
            If menuentradas = True Or menusalidas = True Or menuadeudos = True Or menuasigna = True Or menuotorgadas = True Or menudesasigna = True Or menucancela = True Or menudevoluciones = True Or menudescarga = True Then
                ' 19954 = 19215 + 739.
                Me.WriteUTF8ResourceString(__w, 19954, 693, True)
            End If
            ' Written for every user. It starts at 20647 = 19954 + 693 and is the last slice,
            ' ending at 20647 + 597 = 21244.
            Me.WriteUTF8ResourceString(__w, 20647, 597, True)
            ' Defines the subm function called by the form's onsubmit attribute, then closes the
            ' head, before the body renders.
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbTab & vbTab & vbTab & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab)
            ' Controls(0) is the body element added in __BuildControlTree, the only parsed child
            ' of the page, so it renders after the head and script written above.
            parameterContainer.Controls(0).RenderControl(__w)
            ' The closing HTML tag is written after the body, so nothing may render after this
            ' line.
            __w.Write(vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Base initialization runs first. The resource pointer and the control tree follow it.
            MyBase.FrameworkInitialize()
            ' Must come before __BuildControlTree, because the resource-based literal controls
            ' read from this string resource.
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            ' Each instance registers the shared dependency list that the first constructor
            ' filled.
            AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation for form, query string and cookie values read later in
            ' the request.
            Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1632525445
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' Requests enter through this asynchronous path, the AsyncPage one (Mono has no
            ' AspCompat one).
            Return AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            ' Completes a request started by BeginProcessRequest. Both go through the AsyncPage
            ' pair.
            AsyncPageEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' The synchronous entry point hands the request straight to the base page.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    ''' <summary>
    ''' The page class for cancelar_movimientos.aspx. It builds every control in code, wires them
    ''' into one tree, and writes the menu script and surrounding markup itself during rendering.
    ''' The control fields it assigns, such as Mensaje, CFolios, PanelNota and DatosTickets, are
    ''' members of centro.cancelar_movimientos, because this class declares none of them. Renaming
    ''' or removing a control therefore means changing both classes together, and the IDs set here
    ''' must stay in step with any code that looks controls up by ID.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class jalvero_operacion_cancelarnotas_cancelar_movimientos_aspx
        Inherits centro.cancelar_movimientos
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by every instance of this page type in the application domain. The constructor
        ''' checks it, so the resource read and the dependency list are built on first use and then
        ''' reused by every later instance instead of being rebuilt per request.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the handle returned by ReadStringResource. FrameworkInitialize passes it to
        ''' SetStringResourcePointer for each instance, and every CreateResourceBasedLiteralControl
        ''' and WriteUTF8ResourceString call in this class reads its text from it by offset and
        ''' length. An offset or length that no longer fits the resource text breaks the markup
        ''' written at that point.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped form of the dependency paths built in the constructor. FrameworkInitialize
        ''' registers this same object on each new instance through AddWrappedFileDependencies, so
        ''' the list is prepared once and shared by every instance.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' A page handler serves one request per instance, so this constructor runs for every
        ''' request. The shared setup inside the If runs only while the flag is still False. The
        ''' timeout and compatibility settings after it are per instance and are applied every time.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' The app-relative path places the page in the jalvero/operacion/cancelarnotas folder.
            ' Relative paths and ~ paths that the page resolves are worked out from this location,
            ' so it must match where the markup file actually lives.
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx"
            ' The shared fields are filled by the first instance only. Every later request reuses
            ' the same resource pointer and dependency list.
            If Not __initialized Then
                ' The string resource is looked up by this page's own type. Every offset used
                ' later in the class, from 0 up to 12943, indexes into the text this call returns.
                __stringResource = ReadStringResource(GetType(jalvero_operacion_cancelarnotas_cancelar_movimientos_aspx))
                ' An upper bound of 6 gives seven slots, one for each entry below.
                Dim dependencies(6) As String
                ' Entries 0 and 3 are this page's markup and code file. Entries 1 and 2 are the
                ' shared sql page and its code. Listing them here makes a change to the shared sql
                ' files count as a change to this page as well.
                dependencies(0) = "~/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/cancelarnotas/cancelar_movimientos.aspx.vb"
                ' The classic .asp include files are listed as well, so editing any of them also
                ' invalidates this page.
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' The paths are wrapped once and kept in the shared field, so each later instance
                ' hands the same wrapped object to AddWrappedFileDependencies instead of wrapping
                ' the strings again.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set only after both shared fields hold their values. An instance
                ' that sees True therefore finds the resource handle and the dependency list
                ' already filled.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. 30,000,000 / 86,400 is about 347 days, so in practice
            ' this limit does not cut off a long-running request.
            Me.Server.ScriptTimeout = 30000000
            ' AspCompatMode asks for a single-threaded apartment thread; the AsyncPage entry points
            ' below do not give one. The ADODB objects created with CreateObject in the render method
            ' need none.
            Me.AspCompatMode = True
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' False means handlers such as Page_Load are not bound by name. Only handlers that
                ' are wired explicitly will run.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Every __BuildControl method follows the same steps: create the control, store it in its
        ''' base-class field so page code can reach it, apply the theme skin, set the ID and other
        ''' properties, and return it. The caller adds the returned control to its parent, so a
        ''' control's position in the tree and on the page is decided by the caller, not by the
        ''' builder.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlMensaje() As BunnyBear.msgBox
            Dim __ctrl As New BunnyBear.msgBox()
            Me.Mensaje = __ctrl
            ' The skin is applied before the properties below are set. Any value set explicitly
            ' afterwards therefore wins over a skin value for the same property.
            __ctrl.ApplyStyleSheetSkin(Me)
            ' The render method reaches this control by its position among the page's children,
            ' not by this ID. Changing the ID does not change where it is drawn.
            __ctrl.ID = "Mensaje"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            ' The rendered name follows the unique ID. As a direct child of the form with no
            ' naming container in between, the field is posted as idenvalidar.
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            ' When a Label has no other children, the parsed literal becomes its Text. Setting
            ' Titulo.Text from page code therefore replaces this heading instead of being added
            ' next to it.
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The entity renders as an accented o in the title.
            __parser.AddParsedSubObject(New LiteralControl(" Cancelaci&oacute;n de Movimientos"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumEmpresa"
            ' Visible set to False keeps these TextBoxes out of the HTML. Their Text travels in
            ' view state between postbacks and is never posted by the browser. The same holds for
            ' the other hidden TextBoxes on this page.
            __ctrl.Visible = False
            ' Columns only sets the rendered size attribute. It has no effect while the box is not
            ' rendered.
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa2() As TextBox
            ' Same hidden TextBox pattern as CNumEmpresa, added right after it in the form.
            Dim __ctrl As New TextBox()
            Me.CNumEmpresa2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumEmpresa2"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumCentro() As TextBox
            ' Same hidden TextBox pattern. Here Columns is set before Visible, and that order
            ' makes no difference to the result.
            Dim __ctrl As New TextBox()
            Me.CNumCentro = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumCentro"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCTickets() As TextBox
            Dim __ctrl As New TextBox()
            Me.CTickets = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CTickets"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumMov() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumMov = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumMov"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCMensaje() As TextBox
            Dim __ctrl As New TextBox()
            Me.CMensaje = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CMensaje"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCTipoMov() As TextBox
            Dim __ctrl As New TextBox()
            Me.CTipoMov = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CTipoMov"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumFactura() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumFactura = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumFactura"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumSerie() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumSerie = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumSerie"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFechaFact() As HtmlInputText
            ' Unlike the TextBoxes around it, this is a plain HTML input. No skin is applied to
            ' it, and it is created hidden.
            Dim __ctrl As New HtmlInputText()
            Me.CFechaFact = __ctrl
            __ctrl.ID = "CFechaFact"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            ' Opens the client calendar picker on click. The title shows the expected DD-MM-YYYY
            ' order.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            __ctrl.Size = 10
            ' The posted field name comes from the control's unique ID, not from this assignment.
            ' The field is posted as CFechaFact.
            __ctrl.Name = "CFechaInicial"
            ' While hidden, the calendar handler, tooltip and size are still stored as attributes,
            ' but nothing for this control is written to the page, so the browser never posts the
            ' field. The attributes only take effect if page code makes it visible.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumPosCarga() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumPosCarga = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumPosCarga"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumDepto() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumDepto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumDepto"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBanderaEmpresa() As TextBox
            Dim __ctrl As New TextBox()
            Me.BanderaEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BanderaEmpresa"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            ' Starts at 0 on a fresh request. After that, any value set on the server persists
            ' through view state.
            __ctrl.Text = "0"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCDirIPConexion() As TextBox
            Dim __ctrl As New TextBox()
            ' The inline style is kept as a plain attribute and only reaches the page if the box
            ' is made visible.
            Me.CDirIPConexion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CDirIPConexion"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "1"
            ' Folio search is the default mode on first load.
            __ctrl.Selected = True
            __ctrl.Text = "Numero de Folio"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Empresas"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
            __ctrl.Add(Me.__BuildControl__control3())
            __ctrl.Add(Me.__BuildControl__control4())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRadioTipoBusqueda() As RadioButtonList
            Dim __ctrl As New RadioButtonList()
            Me.RadioTipoBusqueda = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RadioTipoBusqueda"
            __ctrl.CssClass = "Labels"
            ' AutoPostBack posts the page as soon as the search mode changes, before any button is
            ' clicked.
            __ctrl.AutoPostBack = True
            Me.__BuildControl__control2(__ctrl.Items)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFolios() As TextBox
            Dim __ctrl As New TextBox()
            Me.CFolios = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CFolios"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRegularExpressionValidator1() As RegularExpressionValidator
            ' No Text is set, so when the value does not match, the validator shows its
            ' ErrorMessage inline next to the folio box.
            Dim __ctrl As New RegularExpressionValidator()
            Me.RegularExpressionValidator1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RegularExpressionValidator1"
            ' The whole value must match: digits followed by optional whitespace. 12345 and 12345
            ' followed by spaces pass, while 12a or a leading space fail. This validator type does
            ' not check an empty box.
            __ctrl.ValidationExpression = "\d*\s*"
            __ctrl.ErrorMessage = "Numero de Folio"
            ' This must match the folio TextBox ID exactly. The validator finds its target by ID
            ' within the same naming container, and a wrong ID raises an error when the page runs.
            __ctrl.ControlToValidate = "CFolios"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnFolios() As Button
            Dim __ctrl As New Button()
            Me.BtnFolios = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnFolios"
            ' No ValidationGroup is set, so a click runs every visible validator on the page.
            ' Validators inside a hidden panel do not block it.
            __ctrl.Text = "Cancelar este Folio"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelBusquedaFolio() As Panel
            Dim __ctrl As New Panel()
            Me.PanelBusquedaFolio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelBusquedaFolio"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Markup is split across neighbouring literals. The table and cell opened here are
            ' closed by the literal after BtnFolios, so edit both together.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(18, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td height=""24""><STRONG><FONT color=""#000099"">Folio</FONT></STRONG></td>" & vbCrLf & StrDup(20, vbTab) & "<td height=""24"" colSpan=""3"">" & vbCrLf & StrDup(21, vbTab)))
            ' Controls are added between literals in page order. A new control must go between the
            ' right pair of literals, or it lands outside the table cell meant for it.
            __parser.AddParsedSubObject(Me.__BuildControlCFolios())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(21, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlRegularExpressionValidator1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(21, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnFolios())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(18, vbTab) & "</TABLE>" & vbCrLf & StrDup(17, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelTipoBusqueda() As Panel
            Dim __ctrl As New Panel()
            Me.PanelTipoBusqueda = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelTipoBusqueda"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Opens markup in resource text that the literal after the panel below closes. Those
            ' closing tags must match what this block opens.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 264, True))
            __parser.AddParsedSubObject(Me.__BuildControlRadioTipoBusqueda())
            ' Closes the cell that holds the switch and opens the 60 percent cell, spanning two
            ' columns, that holds the folio panel.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "<td width=""60%"" colSpan=""2"">" & vbCrLf & StrDup(17, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlPanelBusquedaFolio())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "</TABLE>" & vbCrLf & StrDup(13, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCBusqueda() As TextBox
            Dim __ctrl As New TextBox()
            Me.CBusqueda = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CBusqueda"
            __ctrl.TabIndex = 1S
            __ctrl.Columns = 60
            ' MaxLength is only rendered as a browser attribute. The server receives whatever text
            ' is posted.
            __ctrl.MaxLength = 60
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnBuscar() As Button
            Dim __ctrl As New Button()
            Me.BtnBuscar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnBuscar"
            __ctrl.TabIndex = 2S
            ' No ValidationGroup is set, so this click also runs the date and hour validators
            ' whenever the date panel is visible.
            __ctrl.Text = "Buscar"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As TableItemStyle)
            __ctrl.Wrap = False
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            ' RGB 0, 0, 153 is #000099, the same blue used in the FONT tags of the literal markup.
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As BoundColumn
            Dim __ctrl As New BoundColumn()
            ' Bound but not shown. The value still fills this column's cell in each item.
            __ctrl.Visible = False
            __ctrl.DataField = "NumEmpresa"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "EstadoOper"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Siglas"
            __ctrl.HeaderText = "Nombre Corto"
            ' Header widths across the visible columns add up to 100 percent: 10 + 55 + 10 + 10 +
            ' 5 + 10.
            Me.__BuildControl__control11(__ctrl.HeaderStyle)
            Me.__BuildControl__control12(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(55, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "RazonSocial"
            __ctrl.HeaderText = "Nombre"
            Me.__BuildControl__control14(__ctrl.HeaderStyle)
            Me.__BuildControl__control15(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "RFC"
            __ctrl.HeaderText = "RFC "
            Me.__BuildControl__control17(__ctrl.HeaderStyle)
            Me.__BuildControl__control18(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Saldo"
            __ctrl.HeaderText = "Saldo"
            ' {0:c} formats with the current culture's currency symbol and decimal places, so the
            ' display follows the culture set for the request.
            __ctrl.DataFormatString = "{0:c}"
            Me.__BuildControl__control20(__ctrl.HeaderStyle)
            Me.__BuildControl__control21(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control23(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(5, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control22() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "TipoEmpresa"
            __ctrl.HeaderText = "Tipo Empresa"
            Me.__BuildControl__control23(__ctrl.HeaderStyle)
            Me.__BuildControl__control24(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As ButtonColumn
            Dim __ctrl As New ButtonColumn()
            __ctrl.Text = "Elegir"
            __ctrl.ButtonType = ButtonColumnType.PushButton
            __ctrl.HeaderText = "Aceptar"
            ' The command name Edit makes the grid raise EditCommand for the clicked row, in
            ' addition to ItemCommand.
            __ctrl.CommandName = "Edit"
            Me.__BuildControl__control26(__ctrl.HeaderStyle)
            Me.__BuildControl__control27(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "NumDepto"
            __ctrl.HeaderText = "NumDepto"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As DataGridColumnCollection)
            ' Grid cells are positional: NumEmpresa is 0, EstadoOper 1, Siglas 2, RazonSocial 3,
            ' RFC 4, Saldo 5, TipoEmpresa 6, the Elegir button 7 and NumDepto 8. Hidden columns
            ' still occupy a slot, so inserting or moving a column shifts every later index.
            __ctrl.Add(Me.__BuildControl__control8())
            __ctrl.Add(Me.__BuildControl__control9())
            __ctrl.Add(Me.__BuildControl__control10())
            __ctrl.Add(Me.__BuildControl__control13())
            __ctrl.Add(Me.__BuildControl__control16())
            __ctrl.Add(Me.__BuildControl__control19())
            __ctrl.Add(Me.__BuildControl__control22())
            __ctrl.Add(Me.__BuildControl__control25())
            __ctrl.Add(Me.__BuildControl__control28())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDatosEmpresa() As DataGrid
            Dim __ctrl As New DataGrid()
            Me.DatosEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DatosEmpresa"
            ' Five companies per page. A page change only shows once the page-change handler sets
            ' CurrentPageIndex and binds the data again.
            __ctrl.PageSize = 5
            __ctrl.Width = New Unit(95, UnitType.Percentage)
            ' A footer row is rendered after the items even though no column sets footer text, so
            ' it shows as an empty styled row.
            __ctrl.ShowFooter = True
            ' Only the nine columns listed in __BuildControl__control7 appear. Other fields in the
            ' bound data are ignored, and every field named in a DataField must exist in the data
            ' or binding fails.
            __ctrl.AutoGenerateColumns = False
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            ' Worked example: with 23 company rows bound and five per page, the pager shows pages
            ' 1 to 5, and page 5 holds the last three rows.
            __ctrl.AllowPaging = True
            Me.__BuildControl__control5(__ctrl.ItemStyle)
            Me.__BuildControl__control6(__ctrl.HeaderStyle)
            Me.__BuildControl__control7(__ctrl.Columns)
            ' The numeric pager shows page numbers as links instead of previous and next arrows.
            ' With the default button count, at most ten numbers show at once, followed by an
            ' ellipsis link.
            Me.__BuildControl__control29(__ctrl.PagerStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelEmpresa() As Panel
            Dim __ctrl As New Panel()
            Me.PanelEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelEmpresa"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Literal markup is read from the shared string resource by offset and length. The
            ' blocks sit back to back: 0 + 264 = 264, 264 + 577 = 841, 841 + 384 = 1225, up to
            ' 2760 + 375 = 3135. The panel literals therefore fill offsets 0 to 3134, and the
            ' render method continues at 3135.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(264, 577, True))
            __parser.AddParsedSubObject(Me.__BuildControlCBusqueda())
            ' Closes the cell holding the search box and opens the cell for the Buscar button, so
            ' the box and the button sit side by side.
            __parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(23, vbTab) & "</td>" & vbCrLf & StrDup(23, vbTab) & "<td>" & vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnBuscar())
            ' The second resource block of this panel, offsets 841 to 1224, sits between the
            ' Buscar button and the grid and must leave a cell open for the grid.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(841, 384, True))
            __parser.AddParsedSubObject(Me.__BuildControlDatosEmpresa())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "</TABLE>" & vbCrLf & StrDup(14, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control33() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Raz&oacute;n Social"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCRazonSocial() As Label
            Dim __ctrl As New Label()
            Me.CRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CRazonSocial"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCRazonSocial())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control35() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Nombre Corto"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCSiglas() As Label
            Dim __ctrl As New Label()
            Me.CSiglas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CSiglas"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control36() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCSiglas())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control33())
            __ctrl.Add(Me.__BuildControl__control34())
            __ctrl.Add(Me.__BuildControl__control35())
            __ctrl.Add(Me.__BuildControl__control36())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control32(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control39() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("RFC"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCRFC() As Label
            Dim __ctrl As New Label()
            Me.CRFC = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CRFC"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCRFC())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            ' The empty cell spans two columns so the second row matches the first row's four: 1
            ' caption + 1 value + 2 empty = 4.
            __ctrl.ColSpan = 2
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control39())
            __ctrl.Add(Me.__BuildControl__control40())
            __ctrl.Add(Me.__BuildControl__control41())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control38(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As HtmlTableRowCollection)
            __ctrl.Add(Me.__BuildControl__control31())
            __ctrl.Add(Me.__BuildControl__control37())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTable2() As HtmlTable
            Dim __ctrl As New HtmlTable()
            Me.Table2 = __ctrl
            __ctrl.ID = "Table2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TablaAncha")
            __ctrl.Align = "center"
            ' Rows are added in display order: the two name pairs first, then RFC.
            Me.__BuildControl__control30(__ctrl.Rows)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control45() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("<STRONG><FONT color=""#000099"">Fecha Inicial</FONT></STRONG>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFechaInicial() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            Me.CFechaInicial = __ctrl
            __ctrl.ID = "CFechaInicial"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            ' DD-MM-YYYY is ten characters long, 2 + 1 + 2 + 1 + 4, so a Size of 10 fits one full
            ' date.
            __ctrl.Size = 10
            __ctrl.Name = "CFechaInicial"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCHoraInicial() As TextBox
            Dim __ctrl As New TextBox()
            Me.CHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHoraInicial"
            __ctrl.Columns = 1
            ' The 4-character cap matches the HHMM format that the hour validator expects.
            __ctrl.MaxLength = 4
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCFechaInicial())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCHoraInicial())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVFechaInicial() As RequiredFieldValidator
            Dim __ctrl As New RequiredFieldValidator()
            Me.VFechaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFechaInicial"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CFechaInicial"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaInicial() As CompareValidator
            Dim __ctrl As New CompareValidator()
            Me.REFechaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaInicial"
            __ctrl.ErrorMessage = "dd-mm-aa"
            __ctrl.ControlToValidate = "CFechaInicial"
            ' The value must parse as a date and fall strictly after 01-01-2003, so that date
            ' itself fails, and so does text that is not a date. That comparison date reads the
            ' same in day-first or month-first order.
            __ctrl.Operator = ValidationCompareOperator.GreaterThan
            __ctrl.ValueToCompare = "01-01-2003"
            __ctrl.Type = ValidationDataType.Date
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVHoraInicial() As RequiredFieldValidator
            Dim __ctrl As New RequiredFieldValidator()
            Me.VHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoraInicial"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHoraInicial"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREHoraInicial() As RegularExpressionValidator
            Dim __ctrl As New RegularExpressionValidator()
            Me.REHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHoraInicial"
            ' Accepts exactly four digits in HHMM form, from 0000 to 2359. For example, 0745
            ' passes, while 2400, 745 and 7:45 fail. An empty value is not checked here and is
            ' caught by the required validator instead.
            __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
            __ctrl.ErrorMessage = "hhmm"
            __ctrl.ControlToValidate = "CHoraInicial"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlVFechaInicial())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlREFechaInicial())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlVHoraInicial())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlREHoraInicial())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnTodas() As Button
            Dim __ctrl As New Button()
            Me.BtnTodas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnTodas"
            __ctrl.Text = "Buscar por Fechas"
            ' The range button and both shortcut buttons share this 150 pixel width, so they line
            ' up in the fourth column of their rows.
            __ctrl.Width = New Unit(150, UnitType.Pixel)
            ' Skips validation, so the required and format checks next to the date and hour boxes
            ' do not run on this click.
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            __ctrl.Align = "middle"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnTodas())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control44(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control45())
            __ctrl.Add(Me.__BuildControl__control46())
            __ctrl.Add(Me.__BuildControl__control47())
            __ctrl.Add(Me.__BuildControl__control48())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control44(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("<STRONG><FONT color=""#000099"">Fecha Final</FONT></STRONG>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFechaFinal() As HtmlInputText
            Dim __ctrl As New HtmlInputText()
            Me.CFechaFinal = __ctrl
            __ctrl.ID = "CFechaFinal"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            __ctrl.Size = 10
            ' The posted field name comes from the control's unique ID, not from this assignment.
            ' The field is posted as CFechaFinal.
            __ctrl.Name = "CFechaInicial"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCHoraFinal() As TextBox
            Dim __ctrl As New TextBox()
            Me.CHoraFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHoraFinal"
            __ctrl.Columns = 1
            __ctrl.MaxLength = 4
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control52() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCFechaFinal())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCHoraFinal())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVFechaFinal() As RequiredFieldValidator
            Dim __ctrl As New RequiredFieldValidator()
            Me.VFechaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFechaFinal"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CFechaFinal"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaFinal() As CompareValidator
            Dim __ctrl As New CompareValidator()
            Me.REFechaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaFinal"
            __ctrl.ErrorMessage = "dd-mm-aa"
            __ctrl.ControlToValidate = "CFechaFinal"
            ' Same rule as the start date: a valid date strictly after 01-01-2003.
            __ctrl.Operator = ValidationCompareOperator.GreaterThan
            __ctrl.ValueToCompare = "01-01-2003"
            __ctrl.Type = ValidationDataType.Date
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVHoraFinal() As RequiredFieldValidator
            Dim __ctrl As New RequiredFieldValidator()
            Me.VHoraFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoraFinal"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHoraFinal"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREHoraFinal() As RegularExpressionValidator
            Dim __ctrl As New RegularExpressionValidator()
            Me.REHoraFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHoraFinal"
            ' Same HHMM rule as the start hour: 0000 to 2359, four digits.
            __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
            __ctrl.ErrorMessage = "hhmm"
            __ctrl.ControlToValidate = "CHoraFinal"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control53() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlVFechaFinal())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlREFechaFinal())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlVHoraFinal())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlREHoraFinal())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnMediaHora() As Button
            Dim __ctrl As New Button()
            Me.BtnMediaHora = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnMediaHora"
            __ctrl.Text = "Ultima Media Hora"
            __ctrl.Width = New Unit(150, UnitType.Pixel)
            ' Skips validation, so empty date and hour boxes do not block this search.
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            __ctrl.Align = "middle"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnMediaHora())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As HtmlTableCellCollection)
            ' Row two mirrors row one for the end date, with the half-hour button in place of the
            ' range button.
            __ctrl.Add(Me.__BuildControl__control51())
            __ctrl.Add(Me.__BuildControl__control52())
            __ctrl.Add(Me.__BuildControl__control53())
            __ctrl.Add(Me.__BuildControl__control54())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control50(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("<STRONG><FONT color=""#000099""></FONT></STRONG>"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control58() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(23, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control59() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtn5Minutos() As Button
            Dim __ctrl As New Button()
            Me.Btn5Minutos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Btn5Minutos"
            __ctrl.Text = "Ultimos 5 Minutos"
            __ctrl.Width = New Unit(150, UnitType.Pixel)
            ' Skips validation, so empty date and hour boxes do not block this search.
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "24"
            __ctrl.Align = "middle"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtn5Minutos())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control56(ByVal __ctrl As HtmlTableCellCollection)
            ' Row three carries only the five-minute button. Its other three cells are
            ' placeholders that keep the four-column grid.
            __ctrl.Add(Me.__BuildControl__control57())
            __ctrl.Add(Me.__BuildControl__control58())
            __ctrl.Add(Me.__BuildControl__control59())
            __ctrl.Add(Me.__BuildControl__control60())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control55() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control56(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As HtmlTableCell
            ' A spacer row 10 high across all four columns, separating the search rows from the
            ' results grid.
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.Height = "10"
            __ctrl.ColSpan = 4
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control62(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control63())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control61() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control62(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control67(ByVal __ctrl As TableItemStyle)
            __ctrl.Wrap = False
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control68(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control71(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control70() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "NumEs"
            __ctrl.HeaderText = "No. Es"
            Me.__BuildControl__control71(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control73(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control72() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "NumMov"
            __ctrl.HeaderText = "Folio"
            Me.__BuildControl__control73(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control75(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control74() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "DescripcionProducto"
            __ctrl.HeaderText = "Producto"
            Me.__BuildControl__control75(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control77(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control76() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Volumen"
            __ctrl.HeaderText = "Cantidad"
            ' {0:n} gives two decimals with group separators. For example, 1234.5 shows as
            ' 1,234.50 under a culture that groups with commas.
            __ctrl.DataFormatString = "{0:n}"
            Me.__BuildControl__control77(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control79(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control78() As BoundColumn
            Dim __ctrl As New BoundColumn()
            ' The amount uses the same currency format as Saldo in the company grid, shown bold
            ' and centered.
            __ctrl.DataField = "Monto"
            __ctrl.HeaderText = "Monto"
            __ctrl.DataFormatString = "{0:c}"
            Me.__BuildControl__control79(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control81(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control80() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "NumFactura"
            __ctrl.HeaderText = "No. Factura"
            Me.__BuildControl__control81(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control83(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control82() As BoundColumn
            Dim __ctrl As New BoundColumn()
            ' A second, hidden column bound to NumFactura at index 6. It carries the same field as
            ' the visible column at index 5.
            __ctrl.Visible = False
            __ctrl.DataField = "NumFactura"
            Me.__BuildControl__control83(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control85(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control84() As BoundColumn
            Dim __ctrl As New BoundColumn()
            ' No format string is set, so dates show in the default text form for the request
            ' culture.
            __ctrl.DataField = "Fecha"
            __ctrl.HeaderText = "Fecha"
            Me.__BuildControl__control85(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control87(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control86() As ButtonColumn
            ' ButtonType keeps its default, so each row shows a link that posts back through
            ' client script rather than a push button, and the column has no header text.
            ' CausesValidation also stays at its default of true, so a Cancelar click runs the
            ' visible date and hour validators of PanelFechas.
            Dim __ctrl As New ButtonColumn()
            __ctrl.Text = "Cancelar"
            ' The command name Delete makes the grid raise DeleteCommand for the clicked row, in
            ' addition to ItemCommand.
            __ctrl.CommandName = "Delete"
            Me.__BuildControl__control87(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control88() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "TipoMov"
            __ctrl.HeaderText = "TipoMov"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control89() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "NumPosCarga"
            __ctrl.HeaderText = "NumPosCarga"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal __ctrl As DataGridColumnCollection)
            ' Grid cells are positional: NumEs is 0, NumMov 1, DescripcionProducto 2, Volumen 3,
            ' Monto 4, NumFactura 5, the hidden NumFactura 6, Fecha 7, the Cancelar button 8,
            ' TipoMov 9 and NumPosCarga 10. Hidden columns count in these indices.
            __ctrl.Add(Me.__BuildControl__control70())
            __ctrl.Add(Me.__BuildControl__control72())
            __ctrl.Add(Me.__BuildControl__control74())
            __ctrl.Add(Me.__BuildControl__control76())
            __ctrl.Add(Me.__BuildControl__control78())
            __ctrl.Add(Me.__BuildControl__control80())
            __ctrl.Add(Me.__BuildControl__control82())
            __ctrl.Add(Me.__BuildControl__control84())
            __ctrl.Add(Me.__BuildControl__control86())
            __ctrl.Add(Me.__BuildControl__control88())
            __ctrl.Add(Me.__BuildControl__control89())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control90(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDatosTickets() As DataGrid
            Dim __ctrl As New DataGrid()
            Me.DatosTickets = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DatosTickets"
            __ctrl.Width = New Unit(95, UnitType.Percentage)
            __ctrl.ShowFooter = True
            ' Only the eleven listed columns appear. Every DataField named there, NumFactura
            ' twice, must be present in the bound data.
            __ctrl.AutoGenerateColumns = False
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            ' No PageSize is set, so the DataGrid default of 10 rows per page applies.
            __ctrl.AllowPaging = True
            Me.__BuildControl__control67(__ctrl.ItemStyle)
            Me.__BuildControl__control68(__ctrl.HeaderStyle)
            Me.__BuildControl__control69(__ctrl.Columns)
            ' Worked example: with 25 ticket rows bound, the numeric pager shows 1, 2 and 3, and
            ' page 3 holds the last five rows.
            Me.__BuildControl__control90(__ctrl.PagerStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control66() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.ColSpan = 4
            __ctrl.Align = "middle"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(24, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlDatosTickets())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control65(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control66())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control64() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control65(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control42(ByVal __ctrl As HtmlTableRowCollection)
            __ctrl.Add(Me.__BuildControl__control43())
            __ctrl.Add(Me.__BuildControl__control49())
            __ctrl.Add(Me.__BuildControl__control55())
            __ctrl.Add(Me.__BuildControl__control61())
            __ctrl.Add(Me.__BuildControl__control64())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTable3() As HtmlTable
            Dim __ctrl As New HtmlTable()
            Me.Table3 = __ctrl
            __ctrl.ID = "Table3"
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TablaAncha")
            __ctrl.Align = "center"
            Me.__BuildControl__control42(__ctrl.Rows)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelFechas() As Panel
            Dim __ctrl As New Panel()
            Me.PanelFechas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelFechas"
            ' Hidden until server code shows it. While hidden, nothing inside is rendered and its
            ' validators do not block a submit.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The resource blocks here, at 1225 and 1609, open nested tables. The closing literal
            ' below ends them in reverse order.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1225, 384, True))
            __parser.AddParsedSubObject(Me.__BuildControlTable2())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1609, 560, True))
            __parser.AddParsedSubObject(Me.__BuildControlTable3())
            ' This sequence of closing tags must mirror the tables opened in the two resource
            ' blocks of this panel.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(20, vbTab) & "</td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(18, vbTab) & "</TABLE>" & vbCrLf & StrDup(17, vbTab) & "</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "</TABLE>" & vbCrLf & StrDup(14, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelBusquedaEmpresas() As Panel
            Dim __ctrl As New Panel()
            Me.PanelBusquedaEmpresas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelBusquedaEmpresas"
            ' Hidden on first load, so folio search is the only visible search mode until the
            ' company mode is picked.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlPanelEmpresa())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlPanelFechas())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelBusquedaRapida() As Panel
            Dim __ctrl As New Panel()
            Me.PanelBusquedaRapida = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelBusquedaRapida"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The outer table opened here is closed by the last literal of this panel.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab) & "<table class=""TablaSecVerde"" width=""100%"">" & vbCrLf & StrDup(8, vbTab) & "<TR bgColor=""#006600"">" & vbCrLf & StrDup(9, vbTab) & "<td width=""80%"">Busqueda de Movimientos</td>" & vbCrLf & StrDup(9, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(10, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLUsuario())
            ' Closes the Usuario cell and the header row, then opens the inner centered table
            ' whose first cell spans four columns and holds PanelTipoBusqueda.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(8, vbTab) & "<tr>" & vbCrLf & StrDup(9, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(10, vbTab) & "<table class=""TablaAncha"" align=""center"">" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlPanelTipoBusqueda())
            ' Closes the switch row, adds a blank spacer row, and opens the four-column cell that
            ' holds PanelBusquedaEmpresas.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td height=""24"" colSpan=""4"">&nbsp;" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlPanelBusquedaEmpresas())
            ' Closes the inner table and then the outer green table, in the reverse of the order
            ' they were opened.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLNumMov() As Label
            Dim __ctrl As New Label()
            Me.LNumMov = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LNumMov"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCCodAut() As Label
            Dim __ctrl As New Label()
            Me.CCodAut = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CCodAut"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLVolumen() As Label
            Dim __ctrl As New Label()
            Me.LVolumen = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LVolumen"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLFecha() As Label
            Dim __ctrl As New Label()
            Me.LFecha = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFecha"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLProducto() As Label
            Dim __ctrl As New Label()
            Me.LProducto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LProducto"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLPrecio() As Label
            Dim __ctrl As New Label()
            Me.LPrecio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LPrecio"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMonto() As Label
            Dim __ctrl As New Label()
            Me.LMonto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMonto"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumEs() As Label
            Dim __ctrl As New Label()
            Me.CNumEs = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CNumEs"
            __ctrl.CssClass = "Labels"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLConn1() As Label
            Dim __ctrl As New Label()
            Me.LConn1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "LConn1"
            __ctrl.CssClass = "Labels"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLAfectado() As Label
            Dim __ctrl As New Label()
            Me.LAfectado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LAfectado"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLAfectadoNombre() As Label
            Dim __ctrl As New Label()
            Me.LAfectadoNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LAfectadoNombre"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLAfectadoNombre2() As Label
            Dim __ctrl As New Label()
            Me.LAfectadoNombre2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LAfectadoNombre2"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLSaldoAnt1() As Label
            Dim __ctrl As New Label()
            Me.LSaldoAnt1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSaldoAnt1"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMonto1() As Label
            Dim __ctrl As New Label()
            Me.LMonto1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMonto1"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLSaldo1() As Label
            Dim __ctrl As New Label()
            Me.LSaldo1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSaldo1"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLSaldoAnt2() As Label
            Dim __ctrl As New Label()
            Me.LSaldoAnt2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSaldoAnt2"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMonto2() As Label
            Dim __ctrl As New Label()
            Me.LMonto2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMonto2"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLSaldo2() As Label
            Dim __ctrl As New Label()
            Me.LSaldo2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSaldo2"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelAfectado2() As Panel
            Dim __ctrl As New Panel()
            Me.PanelAfectado2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelAfectado2"
            ' Hidden until there is a second balance to show. Its table only renders when the
            ' panel is visible.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Opens a half-width, centered table whose first row is the Saldo Ant. caption with a
            ' right-aligned cell for LSaldoAnt2.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab) & "<table class=""TablaSecAzul2"" width=""50%"" align=""center"">" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td>Saldo Ant.</td>" & vbCrLf & StrDup(16, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(17, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLSaldoAnt2())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td>Monto</td>" & vbCrLf & StrDup(16, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(17, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLMonto2())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td>Saldo</td>" & vbCrLf & StrDup(16, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(17, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLSaldo2())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "</TABLE>" & vbCrLf & StrDup(13, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLTipoMov() As Label
            Dim __ctrl As New Label()
            Me.LTipoMov = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTipoMov"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Black
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMensaje() As Label
            Dim __ctrl As New Label()
            Me.LMensaje = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMensaje"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Red
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelarNota() As Button
            Dim __ctrl As New Button()
            Me.BtnCancelarNota = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnCancelarNota"
            __ctrl.Text = "Cancelar Nota"
            __ctrl.Width = New Unit(100, UnitType.Pixel)
            ' Skips validation, so leftover search input does not block the cancellation.
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnSalir() As Button
            Dim __ctrl As New Button()
            Me.BtnSalir = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnSalir"
            __ctrl.Text = "Salir"
            __ctrl.Width = New Unit(100, UnitType.Pixel)
            ' Skips validation, so leaving the page is never blocked by the search fields.
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelNota() As Panel
            Dim __ctrl As New Panel()
            Me.PanelNota = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelNota"
            ' Hidden until a ticket has been chosen. The labels inside are filled before the panel
            ' is shown.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Opens the detail table in resource text. The literals that follow close it cell by
            ' cell.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2169, 284, True))
            __parser.AddParsedSubObject(Me.__BuildControlLNumMov())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;CA" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCCodAut())
            ' Each literal in this run closes the previous value cell and opens the next caption
            ' and value pair, so the labels fill a grid of caption and value cells.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Cantidad</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLVolumen())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Fecha</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLFecha())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td>Producto</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLProducto())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Precio</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLPrecio())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Monto</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLMonto())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td>Estacion</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCNumEs())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLConn1())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2453, 307, True))
            __parser.AddParsedSubObject(Me.__BuildControlLAfectado())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(8, vbTab) & "<tr>" & vbCrLf & StrDup(9, vbTab) & "<td>" & vbCrLf & StrDup(10, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td width=""10%"">Nombre</td>" & vbCrLf & StrDup(12, vbTab) & "<td width=""45%"">" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLAfectadoNombre())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td width=""45%"">" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLAfectadoNombre2())
            ' The resource text here closes the name row and opens the first balance table, whose
            ' rows end in the literals after LSaldo1.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2760, 375, True))
            __parser.AddParsedSubObject(Me.__BuildControlLSaldoAnt1())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "<tr>" & vbCrLf & StrDup(15, vbTab) & "<td>Monto</td>" & vbCrLf & StrDup(15, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(16, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLMonto1())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "<tr>" & vbCrLf & StrDup(15, vbTab) & "<td>Saldo</td>" & vbCrLf & StrDup(15, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(16, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLSaldo1())
            ' Closes the first balance table and opens the middle-aligned cell for PanelAfectado2.
            ' While that panel is hidden, this cell renders empty.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "</TABLE>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(12, vbTab) & "<td align=""middle"">" & vbCrLf & StrDup(13, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlPanelAfectado2())
            ' Closes the name and balance layout, then opens the row that holds LTipoMov and
            ' LMensaje.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(8, vbTab) & "<tr>" & vbCrLf & StrDup(9, vbTab) & "<td>" & vbCrLf & StrDup(10, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLTipoMov())
            __parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(10, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLMensaje())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(8, vbTab) & "<tr>" & vbCrLf & StrDup(9, vbTab) & "<td align=""middle"">" & vbCrLf & StrDup(10, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnCancelarNota())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;&nbsp;" & vbCrLf & StrDup(10, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnSalir())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            __ctrl.Name = "forma"
            ' Runs the client function subm before each submit of the form.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            ' The seven hidden inputs come first in the form, before the main table opens.
            __parser.AddParsedSubObject(Me.__BuildControlidenvalidar())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlidenvalidar2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlad())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlna())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlur())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControladaptador())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlopcion())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' The main table opened here is closed by the last literal of the form.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlTitulo())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
            ' Hidden controls write nothing, so the only output from this stretch is the
            ' whitespace literals between them.
            __parser.AddParsedSubObject(Me.__BuildControlCNumEmpresa())
            __parser.AddParsedSubObject(Me.__BuildControlCNumEmpresa2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCNumCentro())
            __parser.AddParsedSubObject(Me.__BuildControlCTickets())
            __parser.AddParsedSubObject(Me.__BuildControlCNumUsuario())
            __parser.AddParsedSubObject(Me.__BuildControlCNumMov())
            __parser.AddParsedSubObject(Me.__BuildControlCMensaje())
            __parser.AddParsedSubObject(Me.__BuildControlCTipoMov())
            __parser.AddParsedSubObject(Me.__BuildControlCNumFactura())
            __parser.AddParsedSubObject(Me.__BuildControlCNumSerie())
            ' Whitespace only. It has no effect on layout.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & Space(24)))
            __parser.AddParsedSubObject(Me.__BuildControlCFechaFact())
            __parser.AddParsedSubObject(Me.__BuildControlCNumPosCarga())
            __parser.AddParsedSubObject(Me.__BuildControlCNumDepto())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBanderaEmpresa())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCDirIPConexion())
            ' Closes the cell that holds the hidden fields and opens the centered cell for the
            ' search box.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlPanelBusquedaRapida())
            ' Adds a blank row and then opens the centered cell that holds PanelNota. The cell
            ' stays empty until that panel is made visible.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>&nbsp;" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlPanelNota())
            ' Closes the main table. The render method writes the closing body and html tags after
            ' the form.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_cancelarnotas_cancelar_movimientos_aspx)
            ' Runs before any control is created, so a culture chosen there applies for the whole
            ' request, including currency formatting and date parsing.
            Me.InitializeCulture()
            ' Built before the form, so it comes first among the page's children.
            Dim __mensaje As BunnyBear.msgBox = Me.__BuildControlMensaje()
            ' Children are added through IParserAccessor, the same path used for controls parsed
            ' from markup, so they join the tree just as declared controls would.
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The message box is added first and the form second. The render method picks them by
            ' these positions.
            __parser.AddParsedSubObject(__mensaje)
            __parser.AddParsedSubObject(Me.__BuildControlforma())
            ' Rendering goes through __Render__control1 instead of the default child rendering.
            ' The menu script and the two children are written in that method's order.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Render delegate for the page. It writes head markup and menu script from resources,
        ''' reads the user's options from the database, writes menu entries for the granted options,
        ''' then renders the Mensaje control and the form and closes the document. The permission
        ''' checks here only shape the menu text.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Resource blocks are consecutive slices of one string. This one covers offsets 3135
            ' to 3537, and the next starts at 3538 (3135 + 403). The chain continues as 3538 +
            ' 3100 = 6638, 6638 + 443 = 7081, 7081 + 2563 = 9644 and so on, so changing any length
            ' moves every later offset.
            Me.WriteUTF8ResourceString(__w, 3135, 403, True)
            ' Every permission flag is an untyped Object that stays Nothing unless a matching
            ' option row sets it to True. In the late-bound comparisons below, Nothing compares
            ' equal to False. An option the user lacks therefore acts as False in both the "=
            ' True" and the "= False" tests.
            Dim administracion, pagosCuenta, opcion81, cancPagosCuenta, abonoCargo, conn, configuracion, consultaEmpresa, estaciones, consultaConductor, opcion89, consultaUsuario, depuracion, altaEmpresa, altaEstacion, altaConductor, altaUsuario, bajaConductor, bajaEmpresa, bajaEstacion, bajaUsuario, exportarId, facturas, facturaCredito, facturaDeposito, facturaRapida, ventaManual As Object
            ' The user is identified from session state, not from the posted hidden field of the
            ' same name.
            Dim identificador As Object = Session("idenvalidar")
            ' CreateObject creates the objects by ProgID.
            conn = CreateObject("Adodb.connection")
            ' The flags and the ADO objects are locals of this call, so permissions are read again
            ' on every render, postbacks included, and nothing carries over between requests.
            Dim listados, productos, corteEmpresas As Object
            ' Two recordsets are used one after the other, one per query, on the single connection
            ' opened below.
            Dim rs As Object = CreateObject("Adodb.recordset")
            Dim rs2 As Object = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, repCentro, repEmpresa, formatosTexto, sql, suspConductor, suspEmpresa, suspUsuario, transfiereDepto As Object
            ' The connection string comes from application state under the key ConexionAsp.
            conn.ConnectionString = Application("ConexionAsp")
            ' Open sits outside the Try, so if it throws, the Finally that closes the connection
            ' is never entered and the exception leaves the render.
            conn.Open()
            ' The Finally closes the connection on both normal exit and failure. A failure still
            ' propagates, so nothing after End Try is written in that case.
            Try
            ' The join returns one row per granted option. A user with no option rows still comes
            ' back as a single row whose opcion is null, and an unknown identifier returns no rows
            ' at all, leaving every flag unset. Single quotes are doubled before being placed in
            ' the literal, so O'Neil is sent as O''Neil and the quote stays inside the string.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            ' Cursor type 2 and lock type 3 are the ADO values for a dynamic cursor with
            ' optimistic locking. The loop below only reads forward.
            rs.Open(sql, conn, 2, 3)
            ' rs is late-bound, so members such as value and movenext are resolved at run time
            ' without regard to case, and a misspelled member only fails when that line runs.
            Do While Not rs.EOF
                ' Each row grants one option number. Numbers not listed here are ignored, and
                ' repeated rows just set the same flag again, so row order does not matter.
                Select Case If(IsDBNull(rs("opcion").value), 0, rs("opcion").value)
                    ' A null option was turned into 0 above, and no Case matches 0, so such a row
                    ' sets no flag.
                    Case 11
                        bajaEmpresa = True
                    Case 12
                        altaEmpresa = True
                    Case 13
                        abonoCargo = True
                    Case 14
                        suspEmpresa = True
                    Case 15
                        consultaEmpresa = True
                    Case 31
                        bajaConductor = True
                    Case 32
                        altaConductor = True
                    ' Case order has no effect. Option 93 sits among the conductor options because
                    ' it drives both the conductor and the vehicle menu entries.
                    Case 93
                        presupuesto = True
                    Case 33
                        suspConductor = True
                    Case 34
                        consultaConductor = True
                    Case 41
                        bajaUsuario = True
                    Case 42
                        altaUsuario = True
                    Case 43
                        suspUsuario = True
                    Case 44
                        consultaUsuario = True
                    Case 69
                        productos = True
                    Case 65
                        ventaManual = True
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
                        altaEstacion = True
                    Case 113
                        estaciones = True
                    Case 57
                        repEmpresa = True
                    Case 59
                        repCentro = True
                    Case 97
                        exportarId = True
                    Case 61
                        listados = True
                    Case 63
                        formatosTexto = True
                    Case 73
                        facturas = True
                    Case 75
                        facturaDeposito = True
                    Case 77
                        facturaCredito = True
                    Case 79
                        facturaRapida = True
                    ' Options 81 and 89 get no menu entry of their own. They only count toward the
                    ' invoicing resource block near the end.
                    Case 81
                        opcion81 = True
                    Case 83
                        reimpresion = True
                    Case 85
                        cancPagosCuenta = True
                    Case 87
                        pagosCuenta = True
                    Case 89
                        opcion89 = True
                End Select
                ' Advancing is required on every pass, or EOF is never reached and the loop does
                ' not end.
                rs.movenext()
            Loop
            ' The first recordset is closed before the second is opened on the same connection.
            rs.close()
            ' Reads the 13th character of the CodigoProducto setting. TOP 1 means the loop below
            ' runs at most once.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Reset before the query, so a session that carried 1 from an earlier request falls
            ' back to 0 when no configuration row exists. MetodoFacturacionE has no such reset and
            ' keeps its previous value in that case.
            Session("FacturacionElectronica") = "0"
            ' When no row matches, the loop body never runs and the session flag keeps the "0" set
            ' just above.
            rs2.Open(sql, conn, 2, 3)
            Do While Not rs2.EOF
                ' A 1 turns electronic invoicing on with the BUZONFISCAL method. A 2 turns it on
                ' with an empty method. Any other character turns it off and clears the method.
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
            Loop
            ' Closed before the connection, which the Finally closes next.
            rs2.close()
            ' The Administracion entry appears only when at least one of options 69, 95 or 51 is
            ' granted. The other entries written inside that submenu later do not affect this
            ' flag.
            administracion = True
            If productos = False And transfiereDepto = False And depuracion = False Then
                administracion = False
            End If
            ' The connection is closed once both queries are read. Everything after this point
            ' only writes output from the flags and needs no database.
            Finally
                conn.close()
            End Try
            ' This resource block covers offsets 3538 to 6637 and is written for every user,
            ' whatever their permissions.
            Me.WriteUTF8ResourceString(__w, 3538, 3100, True)
            ' Option 12 drives both the Alta entry here and the Modificacion entry below, so
            ' granting or revoking it changes both.
            If altaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consultaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If altaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If suspEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            ' The extra leading tab is whitespace in the script and does not change the entry.
            If abonoCargo = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' The leading brace closes the company menu block, which was opened in the resource
            ' text written before the company entries. Each hard-coded block must keep its braces
            ' balanced with its neighbours, or the client menu script will not parse.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Conductor options 31, 32, 33, 34 and 93 drive the same set of entries in both the
            ' conductores and the vehiculos menus. A change here normally needs the same change in
            ' the vehiculos block.
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            ' Option 32 adds a second entry here, the mass-edit variant, which uses the same URL
            ' with M=1 appended.
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The closing brace ends the conductores block, and the with statement opens the
            ' vehiculos block with the same margin, style and offset.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' These entries mirror the conductores block one for one, with vehicle URLs.
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes vehiculos and opens usuarios, using the same block settings.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The user menu follows the company pattern: option 42 gives both Alta and
            ' Modificacion. Worked example: a user holding only 42 and 44 sees Alta, Consulta and
            ' Modificacion, in that order.
            If altaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consultaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If altaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If suspUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' Closes usuarios and opens centro, the menu whose entries link to the submenus
            ' defined after it.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If administracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is written for every user, whatever their permissions.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            ' Option 91 is read only here, to add the Configuracion link.
            If configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' The administracion menu body is written for every user. Only the link to it from
            ' centro depends on the flag.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If productos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            ' Option 95 drives this entry and also the resource block written further down in the
            ' same menu.
            If transfiereDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            ' The ID assignment entry uses option 32, not an administration option. It can appear
            ' inside a submenu whose parent entry was left out.
            If altaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            ' Option 107 adds this entry without affecting the administracion link, which only
            ' looks at 69, 95 and 51. The same holds for option 97 below.
            If corteEmpresas = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                ' Resource block 6638 to 7080 is written only when option 95 is granted.
                Me.WriteUTF8ResourceString(__w, 6638, 443, True)
            End If
            ' Option 113 adds the link to the estaciones submenu. The submenu body below is
            ' written for every user.
            If estaciones = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Closes administracion and opens estaciones, using the same block settings.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If altaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' The station Consulta entry is written unconditionally. Option 113 only controls the
            ' Estaciones entry in the parent menu.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If altaEstacion = True Then
                ' Option 112 adds both Modificacion and the usuariosestaciones submenu entry.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Resource block 7081 to 9643 is written for every user.
            Me.WriteUTF8ResourceString(__w, 7081, 2563, True)
            If abonoCargo = True Then
                ' Resource block 9644 to 10382 depends on option 13, the same option that gives
                ' Abono/Cargo in the company menu.
                Me.WriteUTF8ResourceString(__w, 9644, 739, True)
            End If
            ' These entries go into whichever menu block the resource text before them left open.
            If ventaManual = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If cancPagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is written for every user. The string also closes the
            ' operations block and opens the reportes block.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Report entries in write order: Empresa, the two option 59 entries, Listados,
            ' Formatos Texto and Facturas.
            If repEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If repCentro = True Then
                ' Option 59 adds two report entries at once.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatosTexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Closes reportes and opens facturacion, using the same block settings.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Worked example: a user holding only option 77 gets Factura Credito, Factura Credito
            ' Tickets and Facturacion Automatica here, and also the invoicing resource block
            ' further down.
            If facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If facturaCredito = True Then
                ' Option 77 adds two credit invoice entries, with opcion 3 and opcion 6.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facturaDeposito = True Then
                ' Option 75 adds the deposit and debit entries, with opcion 2 and opcion 7.
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Automatic invoicing appears when any one of options 73, 75, 77 or 79 is granted.
            If facturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            ' Option 83 adds the reprint entry and also counts toward the invoicing resource block
            ' below.
            If reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            ' Option 87 also adds Pagos a Facturas here, in addition to its entry in the
            ' operations menu.
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Resource block 10383 to 11075 is written when any invoicing or payment option is
            ' granted: 73, 75, 77, 79, 81, 83, 85, 87 or 89.
            If facturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or opcion81 = True Or reimpresion = True Or cancPagosCuenta = True Or pagosCuenta = True Or opcion89 = True Then
                Me.WriteUTF8ResourceString(__w, 10383, 693, True)
            End If
            ' The last three blocks are unconditional and run 11076 + 597 = 11673, 11673 + 329 =
            ' 12002, and 12002 + 941 = 12943, the end of the resource text used here.
            Me.WriteUTF8ResourceString(__w, 11076, 597, True)
            Me.WriteUTF8ResourceString(__w, 11673, 329, True)
            Me.WriteUTF8ResourceString(__w, 12002, 941, True)
            ' Controls(0) is the message box and Controls(1) is the form, because
            ' __BuildControlTree adds them in that order. Adding, removing or reordering children
            ' there changes what these two indices render.
            parameterContainer.Controls(0).RenderControl(__w)
            ' The two line breaks separate the Mensaje output from the form on the page.
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            parameterContainer.Controls(1).RenderControl(__w)
            ' Closes the BODY and HTML elements, whose opening tags come from the resource text.
            __w.Write(vbCrLf & vbTab & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' Base setup runs first, before the resource handle and the control tree are set for
            ' this instance.
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the tree is built, because
            ' CreateResourceBasedLiteralControl and WriteUTF8ResourceString read from it.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' The tree is built here so that every control exists before the page's Init phase.
            Me.__BuildControlTree(Me)
            ' Registers the dependency list, so a change to any listed file makes the page rebuild
            ' on its next request.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation. Posted, query-string and cookie values that look like
            ' markup raise an exception when they are first read.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value for this page type that is used when posted view state is checked. A
            ' different value rejects view state from pages already sent to browsers.
            Return 1917777216
        End Function

        ''' <summary>
        ''' Asynchronous entry point used when the runtime calls the page as an IHttpAsyncHandler.
        ''' cb is called when processing ends, and the returned IAsyncResult is handed to
        ''' EndProcessRequest.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' Routes through AsyncPageBeginProcessRequest, as Mono has no AspCompatBeginProcessRequest.
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            ' Completes the request started in BeginProcessRequest, using the IAsyncResult that
            ' call returned.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' The synchronous path hands the whole request to the base page.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

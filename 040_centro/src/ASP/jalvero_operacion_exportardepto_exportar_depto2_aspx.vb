Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP

    ''' <summary>
    ''' The page class takes its control fields and any event logic from centro.exportar_depto2, and
    ''' here it only builds and renders the page. Each __BuildControl function creates one control,
    ''' stores it in the matching inherited field, configures it and returns it. The base class
    ''' therefore works with the same instance that is rendered. The form builder joins those
    ''' controls with literal markup, and a custom render delegate writes the head, a menu script
    ''' filtered by permissions, and the body around that form.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class jalvero_operacion_exportardepto_exportar_depto2_aspx
        Inherits Global.centro.exportar_depto2
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by every instance of this page type. It becomes True only after both other shared
        ''' fields are filled. If reading the resource or wrapping the dependencies throws, it stays
        ''' False and the next instance runs the setup again.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the page's block of fixed text. Every CreateResourceBasedLiteralControl and
        ''' WriteUTF8ResourceString call reads a slice of it by offset and length, so the block and
        ''' those numbers must match exactly.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped once from the dependency array in the constructor. FrameworkInitialize then
        ''' passes it to AddWrappedFileDependencies for every instance.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Each request gets its own instance. Everything outside the If block runs once per
        ''' request; the shared setup inside it runs once per type.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            ' The path is the same as dependencies(0), so the page's own markup is among the files
            ' it depends on.
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/exportardepto/exportar_depto2.aspx"
            ' The string resource and dependency list are built once per application domain. They
            ' are held in shared fields, and later instances reuse them.
            If Not __initialized Then
                ' The resource is looked up by this page's own type. Another type here would
                ' return another page's text, and every offset used below would point at the wrong
                ' characters.
                __stringResource = ReadStringResource(GetType(jalvero_operacion_exportardepto_exportar_depto2_aspx))
                ' Dim dependencies(6) gives seven slots, indexes 0 to 6. Adding a file means
                ' raising the bound and filling the new slot.
                Dim dependencies(6) As String
                dependencies(0) = "~/jalvero/operacion/exportardepto/exportar_depto2.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/exportardepto/exportar_depto2.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' An edit to any listed file, including the included menu files, invalidates this
                ' page so it is rebuilt.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Because the flag is set last, a later instance can only skip this block once
                ' both shared fields hold their values.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. It is set on every instance, so it covers whichever
            ' request that instance serves.
            Me.Server.ScriptTimeout = 30000000
            ' Setting the mode in the constructor puts it in force before the request pipeline
            ' starts processing this instance.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' This matches AutoEventWireup="false". Methods named like Page_Load are not bound by
        ''' name, so only explicitly wired handlers run.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Mensaje is the first control placed in the form. As in every builder here, the inherited
        ''' field is assigned before the control is configured. ApplyStyleSheetSkin runs before the
        ''' explicit properties, so values set after it override the theme's values.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlMensaje() As Global.BunnyBear.msgBox
            Dim __ctrl As New Global.BunnyBear.msgBox()
            Me.Mensaje = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Mensaje"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The hidden inputs get no skin call, unlike the web controls. The render method reads
        ''' Session("idenvalidar"), a session entry with the same name as this field. No shown code
        ''' copies the posted field into the session.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            ' The type attribute is set explicitly so the input renders as a hidden field.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Built exactly like idenvalidar; only the field and the ID differ. It starts with no
        ''' value, and any value comes from the inherited page code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The hidden inputs ad, na, ur, adaptador and opcion all follow the same pattern. Each
        ''' starts empty and renders in the form at the point where the form builder adds it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        ''' <summary>
        ''' This form field named opcion is not connected in code to the database column
        ''' rsmm("opcion") that the render method reads.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The title is a child literal, not the Text property. A Label renders its children only
        ''' while Text is empty, and setting Text replaces them. Code that assigns Titulo.Text
        ''' therefore replaces the heading.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The leading space of the title text is kept as written in the markup.
            __parser.AddParsedSubObject(New LiteralControl(" Exportar Empresa"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCSiglas() As TextBox
            Dim __ctrl As New TextBox()
            Me.CSiglas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CSiglas"
            __ctrl.Columns = 1
            ' This control is not rendered, so its Text is not posted back. Between postbacks the
            ' value survives only through view state.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            ' This control is not rendered either, so its value also lives only in view state.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' LUsuario has no text when built. It sits in the blue header row right after the literal
        ''' "Usuario:" and shows whatever server code assigns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        ''' <summary>
        ''' No items are added here, so the list stays empty until server code fills it. Its place
        ''' between the first two resource slices fixes where it appears in the blue table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlEmpresaOrigen() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.EmpresaOrigen = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "EmpresaOrigen"
            ' A selection change posts back immediately. A DropDownList does not cause validation
            ' by default, so this postback skips VEmpresaOrigen.
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' The validator sits right after the list in the same form, so the ID EmpresaOrigen
        ''' resolves within the same naming container. Text is left empty, so the ErrorMessage "*"
        ''' is what appears beside the list when the check fails.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlVEmpresaOrigen() As RequiredFieldValidator
            ' For a list, the check fails while the selected value equals InitialValue (empty by
            ' default). An item with an empty value therefore counts as no selection. Button
            ' clicks validate by default, so Transferir is held back until a company is chosen.
            Dim __ctrl As New RequiredFieldValidator()
            Me.VEmpresaOrigen = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VEmpresaOrigen"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "EmpresaOrigen"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Label1 is the caption of the company data section. Bold white text matches the blue
        ''' header rows. Its text is a child literal, so assigning Text would replace it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLabel1() As Label
            Dim __ctrl As New Label()
            Me.Label1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "Label1"
            __ctrl.CssClass = "Labels"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.White
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Datos de la Empresa"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Every detail label from LRazonSocial through LNumeroCuenta follows one recipe: bold,
        ''' size Smaller, and no text. Each is an empty value slot for server code to fill once a
        ''' company is chosen. Until then, only the captions next to them show.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLRazonSocial() As Label
            Dim __ctrl As New Label()
            Me.LRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRazonSocial"
            __ctrl.Font.Bold = True
            ' FontUnit.Smaller is relative to the enclosing font, so these values render one step
            ' smaller than the surrounding cell text.
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLSiglas() As Label
            Dim __ctrl As New Label()
            Me.LSiglas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSiglas"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLDireccion() As Label
            Dim __ctrl As New Label()
            Me.LDireccion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LDireccion"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCiudad() As Label
            Dim __ctrl As New Label()
            Me.LCiudad = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCiudad"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLColonia() As Label
            Dim __ctrl As New Label()
            Me.LColonia = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LColonia"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLEstado() As Label
            Dim __ctrl As New Label()
            Me.LEstado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LEstado"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCodigoPostal() As Label
            Dim __ctrl As New Label()
            Me.LCodigoPostal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCodigoPostal"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLRFC() As Label
            Dim __ctrl As New Label()
            Me.LRFC = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRFC"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLTelefono() As Label
            Dim __ctrl As New Label()
            Me.LTelefono = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTelefono"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCURP() As Label
            Dim __ctrl As New Label()
            Me.LCURP = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCURP"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLFax() As Label
            Dim __ctrl As New Label()
            Me.LFax = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFax"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCreditoMaximo() As Label
            Dim __ctrl As New Label()
            Me.LCreditoMaximo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCreditoMaximo"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCodAccesoRem() As Label
            Dim __ctrl As New Label()
            Me.LCodAccesoRem = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCodAccesoRem"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        ''' <summary>
        ''' LTipoEmpresa also gets an inline style attribute, set between its font settings. The
        ''' order of these assignments does not change the rendered result.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLTipoEmpresa() As Label
            Dim __ctrl As New Label()
            Me.LTipoEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTipoEmpresa"
            __ctrl.Font.Bold = True
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLDiasCreditoFact() As Label
            Dim __ctrl As New Label()
            Me.LDiasCreditoFact = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LDiasCreditoFact"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLEstadoOper() As Label
            Dim __ctrl As New Label()
            Me.LEstadoOper = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LEstadoOper"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumConductores() As Label
            Dim __ctrl As New Label()
            Me.LNumConductores = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LNumConductores"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumFactVencidas() As Label
            Dim __ctrl As New Label()
            Me.LNumFactVencidas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LNumFactVencidas"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumVehiculos() As Label
            Dim __ctrl As New Label()
            Me.LNumVehiculos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LNumVehiculos"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumeroCuenta() As Label
            Dim __ctrl As New Label()
            Me.LNumeroCuenta = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "LNumeroCuenta"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = FontUnit.Smaller
            Return __ctrl
        End Function

        ''' <summary>
        ''' Item rows of DatosConductores use the relative size Smaller inside a grid whose own font
        ''' is XSmall.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Smaller
        End Sub

        ''' <summary>
        ''' Header style for DatosConductores. DatosVehiculos gets its own identical copy from
        ''' __BuildControl__control11, so a color or font change must be made in both.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control3(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            ' The header color 0, 0, 153 is #000099, the same blue as the header row in the
            ' markup.
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Applied only to the first column's ItemStyle. Only the nickname cells are bold; headers
        ''' follow the grid header style.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control6(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
        End Sub

        ''' <summary>
        ''' First driver column: the SobreNombre field under the header "Nombre Corto", made bold by
        ''' __BuildControl__control6.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control5() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "SobreNombre"
            __ctrl.HeaderText = "Nombre Corto"
            Me.__BuildControl__control6(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Second driver column. The Nombre field is shown under a header with the same text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control7() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Nombre"
            __ctrl.HeaderText = "Nombre"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Third driver column. The Departamento field is shown under the short header "Depto", the
        ''' same field and header that the vehicle grid uses.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control8() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Departamento"
            __ctrl.HeaderText = "Depto"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control4(ByVal __ctrl As DataGridColumnCollection)
            ' The column order here is the order the columns appear in the grid.
            Dim columnSobreNombre As BoundColumn = Me.__BuildControl__control5()
            __ctrl.Add(columnSobreNombre)
            Dim columnNombre As BoundColumn = Me.__BuildControl__control7()
            __ctrl.Add(columnNombre)
            Dim columnDepartamento As BoundColumn = Me.__BuildControl__control8()
            __ctrl.Add(columnDepartamento)
        End Sub

        ''' <summary>
        ''' Numeric page links replace the default previous and next links. With 25 rows at 10 per
        ''' page, the pager shows links 1, 2 and 3.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control9(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        ''' <summary>
        ''' The style and column builders run after the grid's own properties. Each one touches a
        ''' separate style object or the column collection, so their order among themselves does not
        ''' change the result.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDatosConductores() As DataGrid
            Dim __ctrl As New DataGrid()
            Me.DatosConductores = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DatosConductores"
            ' The grid stays hidden until code makes it visible.
            __ctrl.Visible = False
            ' With ShowFooter on, an extra footer row is rendered even though no column defines
            ' footer text.
            __ctrl.ShowFooter = True
            ' The grid width is 95 percent of its cell.
            __ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            ' Only the three bound columns appear. The bound data must expose fields named
            ' SobreNombre, Nombre and Departamento, or binding throws.
            __ctrl.AutoGenerateColumns = False
            ' Paging shows one page of PageSize rows, 10 by default. For example, 25 drivers give
            ' 3 pages. Changing pages raises PageIndexChanged, and the grid only moves to another
            ' page if a handler sets CurrentPageIndex and rebinds.
            __ctrl.AllowPaging = True
            ' XSmall and Verdana set the base font for the whole grid. The item and header styles
            ' below refine it.
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.Font.Names = New String() {"Verdana"}
            Me.__BuildControl__control2(__ctrl.ItemStyle)
            Me.__BuildControl__control3(__ctrl.HeaderStyle)
            Me.__BuildControl__control4(__ctrl.Columns)
            Me.__BuildControl__control9(__ctrl.PagerStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Item style of DatosVehiculos, the same as the driver grid's item style.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Size = FontUnit.Smaller
        End Sub

        ''' <summary>
        ''' Header style of DatosVehiculos, a separate copy of the driver grid header with the same
        ''' font, alignment and #000099 background.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Bold is applied only to the first vehicle column, the Placas cells.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control13() As BoundColumn
            Dim __ctrl As New BoundColumn()
            ' The plate field is shown under the header "No. Economico".
            __ctrl.DataField = "Placas"
            __ctrl.HeaderText = "No. Economico"
            Me.__BuildControl__control14(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Second vehicle column. The Descripcion field is shown under a header with the same text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control15() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Descripcion"
            __ctrl.HeaderText = "Descripcion"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control16() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Departamento"
            __ctrl.HeaderText = "Depto"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The vehicle columns are added left to right: Placas, Descripcion, Departamento.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control12(ByVal __ctrl As DataGridColumnCollection)
            Dim columnPlacas As BoundColumn = Me.__BuildControl__control13()
            __ctrl.Add(columnPlacas)
            Dim columnDescripcion As BoundColumn = Me.__BuildControl__control15()
            __ctrl.Add(columnDescripcion)
            Dim columnDepartamento As BoundColumn = Me.__BuildControl__control16()
            __ctrl.Add(columnDepartamento)
        End Sub

        ''' <summary>
        ''' Numeric paging here too, so both grids show the same kind of pager.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control17(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        ''' <summary>
        ''' Same layout and styles as DatosConductores; only the bound columns differ. It renders in
        ''' the table cell to the right of the driver grid.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDatosVehiculos() As DataGrid
            Dim __ctrl As New DataGrid()
            Me.DatosVehiculos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DatosVehiculos"
            __ctrl.Visible = False
            __ctrl.ShowFooter = True
            __ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            ' The vehicle data must expose Placas, Descripcion and Departamento.
            __ctrl.AutoGenerateColumns = False
            ' The same paging rule applies here. For example, 11 vehicles give 2 pages at the
            ' default size of 10.
            __ctrl.AllowPaging = True
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.Font.Names = New String() {"Verdana"}
            Me.__BuildControl__control10(__ctrl.ItemStyle)
            Me.__BuildControl__control11(__ctrl.HeaderStyle)
            Me.__BuildControl__control12(__ctrl.Columns)
            Me.__BuildControl__control17(__ctrl.PagerStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' The checkbox Text renders as a label tied to the box, so clicking the words also toggles
        ''' it. Because of AutoPostBack, that click posts the form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlChkSeguirUtilizando() As CheckBox
            Dim __ctrl As New CheckBox()
            Me.ChkSeguirUtilizando = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ChkSeguirUtilizando"
            __ctrl.AutoPostBack = True
            __ctrl.Text = "Poder seguir utilizando esta Empresa"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ' The box starts checked on the first request. After a postback the posted state wins.
            ' Like the list, its autopostback does not cause validation.
            __ctrl.Checked = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' CausesValidation keeps its default, so the required-field check on EmpresaOrigen runs
        ''' before any click handler. No handler is attached here. Since SupportAutoEvents is False,
        ''' inherited code has to wire one explicitly.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Transferir"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the whole form subtree and returns it to __BuildControlTree, which makes it the
        ''' page's only child. Each control is built just before it is added, so all inherited
        ''' fields are set by the time this returns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            ' The client handler runs on every submit of the form, before the postback.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            __ctrl.Name = "forma"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Children are added in markup order. This order is the render order inside the form,
            ' so the literals must stay between the same controls.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            ' The message box is the first real child of the form, ahead of the hidden inputs and
            ' the main table.
            Dim ctrlMensaje As Global.BunnyBear.msgBox = Me.__BuildControlMensaje()
            __parser.AddParsedSubObject(ctrlMensaje)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            ' The seven hidden inputs render before the main table, each followed by a line-break
            ' literal.
            Dim ctrlIdenvalidar As HtmlInputHidden = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(ctrlIdenvalidar)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlIdenvalidar2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(ctrlIdenvalidar2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlAd As HtmlInputHidden = Me.__BuildControlad()
            __parser.AddParsedSubObject(ctrlAd)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlNa As HtmlInputHidden = Me.__BuildControlna()
            __parser.AddParsedSubObject(ctrlNa)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlUr As HtmlInputHidden = Me.__BuildControlur()
            __parser.AddParsedSubObject(ctrlUr)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlAdaptador As HtmlInputHidden = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(ctrlAdaptador)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlOpcion As HtmlInputHidden = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(ctrlOpcion)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' This literal opens the main table and the cell of the title row.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim ctrlTitulo As Label = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(ctrlTitulo)
            ' Closes the title row and opens the row that holds the two invisible text boxes.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>"))
            Dim ctrlCSiglas As TextBox = Me.__BuildControlCSiglas()
            __parser.AddParsedSubObject(ctrlCSiglas)
            ' The non-breaking space keeps this cell from being empty, since neither invisible box
            ' writes any markup.
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(6, vbTab)))
            Dim ctrlCNumUsuario As TextBox = Me.__BuildControlCNumUsuario()
            __parser.AddParsedSubObject(ctrlCNumUsuario)
            ' Closes that cell and opens the nested blue table. Its first row holds the "Usuario:"
            ' caption followed by LUsuario.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td align=""right"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            Dim ctrlLUsuario As Label = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(ctrlLUsuario)
            ' The literal text between controls comes from the string resource as offset and
            ' length pairs. The slices run end to end, for example 0 + 313 = 313 and 313 + 352 =
            ' 665 is where the next slice starts. Any change to one pair has to keep that chain
            ' intact.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 313, True))
            ' No literal separates the list from its validator, so the asterisk renders right
            ' after the list.
            Dim ctrlEmpresaOrigen As DropDownList = Me.__BuildControlEmpresaOrigen()
            __parser.AddParsedSubObject(ctrlEmpresaOrigen)
            Dim ctrlVEmpresaOrigen As RequiredFieldValidator = Me.__BuildControlVEmpresaOrigen()
            __parser.AddParsedSubObject(ctrlVEmpresaOrigen)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(313, 352, True))
            Dim ctrlLabel1 As Label = Me.__BuildControlLabel1()
            __parser.AddParsedSubObject(ctrlLabel1)
            ' From here the detail table is built as rows of two caption and value pairs. Captions
            ' use HTML entities for accented letters; for example, Raz&oacute;n renders as Razón.
            ' Each value label is followed by an empty FONT tag.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "</tr>" & vbCrLf & StrDup(16, vbTab) & "<tr>" & vbCrLf & StrDup(17, vbTab) & "<td><table width=""100%"" class=""TablaAncha"">" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Raz&oacute;n Social</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLRazonSocial As Label = Me.__BuildControlLRazonSocial()
            __parser.AddParsedSubObject(ctrlLRazonSocial)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Nombre Corto</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLSiglas As Label = Me.__BuildControlLSiglas()
            __parser.AddParsedSubObject(ctrlLSiglas)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Direcci&oacute;n</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLDireccion As Label = Me.__BuildControlLDireccion()
            __parser.AddParsedSubObject(ctrlLDireccion)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Ciudad</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLCiudad As Label = Me.__BuildControlLCiudad()
            __parser.AddParsedSubObject(ctrlLCiudad)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Colonia</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLColonia As Label = Me.__BuildControlLColonia()
            __parser.AddParsedSubObject(ctrlLColonia)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Estado</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLEstado As Label = Me.__BuildControlLEstado()
            __parser.AddParsedSubObject(ctrlLEstado)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">C&oacute;digo Postal</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLCodigoPostal As Label = Me.__BuildControlLCodigoPostal()
            __parser.AddParsedSubObject(ctrlLCodigoPostal)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">RFC</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLRFC As Label = Me.__BuildControlLRFC()
            __parser.AddParsedSubObject(ctrlLRFC)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Tel&eacute;fono</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLTelefono As Label = Me.__BuildControlLTelefono()
            __parser.AddParsedSubObject(ctrlLTelefono)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">CURP</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>" & vbCrLf & StrDup(21, vbTab)))
            Dim ctrlLCURP As Label = Me.__BuildControlLCURP()
            __parser.AddParsedSubObject(ctrlLCURP)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Fax</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLFax As Label = Me.__BuildControlLFax()
            __parser.AddParsedSubObject(ctrlLFax)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Cr&eacute;dito M&aacute;ximo</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLCreditoMaximo As Label = Me.__BuildControlLCreditoMaximo()
            __parser.AddParsedSubObject(ctrlLCreditoMaximo)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Cod. Acceso R.</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLCodAccesoRem As Label = Me.__BuildControlLCodAccesoRem()
            __parser.AddParsedSubObject(ctrlLCodAccesoRem)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">Tipo Empresa</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLTipoEmpresa As Label = Me.__BuildControlLTipoEmpresa()
            __parser.AddParsedSubObject(ctrlLTipoEmpresa)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td height=""17""><FONT size=""1"">D&iacute;as Cr&eacute;dito Facturas</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td height=""17"">"))
            Dim ctrlLDiasCreditoFact As Label = Me.__BuildControlLDiasCreditoFact()
            __parser.AddParsedSubObject(ctrlLDiasCreditoFact)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td height=""17""><FONT size=""1"">Edo. Operaci&oacute;n</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td height=""17"">"))
            Dim ctrlLEstadoOper As Label = Me.__BuildControlLEstadoOper()
            __parser.AddParsedSubObject(ctrlLEstadoOper)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">No. Conductores</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLNumConductores As Label = Me.__BuildControlLNumConductores()
            __parser.AddParsedSubObject(ctrlLNumConductores)
            ' The caption and value cells for overdue invoices span two rows, so the next row
            ' holds only the No. Vehiculos pair.
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td rowspan=""2""><FONT size=""1"">Susp. al llegar<br>" & vbCrLf & StrDup(22, vbTab) & "a Fact. Vencidas</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td rowspan=""2"">" & vbCrLf & StrDup(21, vbTab)))
            Dim ctrlLNumFactVencidas As Label = Me.__BuildControlLNumFactVencidas()
            __parser.AddParsedSubObject(ctrlLNumFactVencidas)
            __parser.AddParsedSubObject(New LiteralControl("<FONT size=""1""></FONT></td>" & vbCrLf & StrDup(19, vbTab) & "</tr>" & vbCrLf & StrDup(19, vbTab) & "<tr>" & vbCrLf & StrDup(20, vbTab) & "<td><FONT size=""1"">No. Vehiculos</FONT></td>" & vbCrLf & StrDup(20, vbTab) & "<td>"))
            Dim ctrlLNumVehiculos As Label = Me.__BuildControlLNumVehiculos()
            __parser.AddParsedSubObject(ctrlLNumVehiculos)
            ' This slice continues the chain from the earlier slices, 313 + 352 = 665, and ends at
            ' 665 + 299 = 964, the next offset.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(665, 299, True))
            Dim ctrlLNumeroCuenta As Label = Me.__BuildControlLNumeroCuenta()
            __parser.AddParsedSubObject(ctrlLNumeroCuenta)
            ' 964 + 604 = 1568, the offset of the next slice. The driver grid follows in the cell
            ' that this text opens.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(964, 604, True))
            Dim ctrlDatosConductores As DataGrid = Me.__BuildControlDatosConductores()
            __parser.AddParsedSubObject(ctrlDatosConductores)
            ' The vehicle grid goes in the next cell, aligned to the top, so the two grids stand
            ' side by side.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "<td vAlign=""top"" align=""middle"">"))
            Dim ctrlDatosVehiculos As DataGrid = Me.__BuildControlDatosVehiculos()
            __parser.AddParsedSubObject(ctrlDatosVehiculos)
            ' 1568 + 320 = 1888, where the slice before the button begins.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1568, 320, True))
            Dim ctrlChkSeguirUtilizando As CheckBox = Me.__BuildControlChkSeguirUtilizando()
            __parser.AddParsedSubObject(ctrlChkSeguirUtilizando)
            ' 1888 + 574 = 2462, the start of the form's last slice.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1888, 574, True))
            Dim ctrlBtnAceptar As Button = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(ctrlBtnAceptar)
            ' The last form slice ends at 2462 + 266 = 2728, exactly where the render method's
            ' first slice begins. The form slices and the render slices form one unbroken chain.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2462, 266, True))
            ' The form is returned unattached; __BuildControlTree adds it to the page.
            Return __ctrl
        End Function

        ''' <summary>
        ''' Gives the page exactly one parsed child, the form. The render method depends on this
        ''' when it renders Controls(0).
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_exportardepto_exportar_depto2_aspx)
            ' Culture is initialized before any control is created.
            Me.InitializeCulture()
            ' The form is built completely before it is attached, so every inherited field is set
            ' once this returns.
            Dim ctrlForma As HtmlForm = Me.__BuildControlforma()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(ctrlForma)
            ' The page's default child rendering is replaced by __Render__control1. All output
            ' order, including where the form lands, is decided by that method.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' This delegate writes the whole document, not only the page's children. Because it runs
        ''' at render time, the permission query and the session writes below happen after all
        ''' postback events, on every request including postbacks. parameterContainer is the page
        ''' itself, since the delegate was registered on Me.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' This is the first slice of fixed text, written before the permission queries run.
            ' The render slices continue the same chain, for example 2728 + 403 = 3131.
            Me.WriteUTF8ResourceString(__w, 2728, 403, True)
            ' Each variable here is declared without a type, so it is Object and starts as
            ' Nothing. The loop below only ever assigns True, so each flag ends as either Nothing
            ' or True.
            Dim bajaempre, altaempre, abonocargo, susactempre, consultaempre
            Dim bajaconductor, modifconductor, presupvehe, susactconductor, consultaconductor
            Dim bajauser, modifuser, suspuser, consultauser
            Dim maniproductos, fact, exportaid, depuracion, configuracion, cortaempre
            Dim bajaestacion, modifestacion, estaciones
            Dim reporteempre, reportecentro, asignarid, reportefact2, formatostex, reportefact
            Dim facturasdeps, facturascreds, facturascredsi, correos, reimpfact, canceldepop, pagoscuenta, cambiop
            Dim Adm
            Dim identificador
            Dim sqlmm
            Dim rsmm, rsfacelec
            Dim Conn
            ' If the session has no idenvalidar entry this is Nothing, and the query below then
            ' looks for an empty identifier.
            identificador = Session("idenvalidar")
            ' CreateObject makes these ADO objects by ProgID; they need no single-threaded apartment.
            Conn = CreateObject("Adodb.connection")
            rsmm = CreateObject("Adodb.recordset")
            rsfacelec = CreateObject("Adodb.recordset")
            ' The connection is opened and closed within this one render, so no connection
            ' outlives the request.
            Conn.ConnectionString = Application("ConexionAsp")
            ' Open is called before the Try, so if it throws the Finally block is never entered
            ' and the error leaves the render method.
            Conn.Open()
            ' The Try covers both queries and the Adm calculation. The Finally closes the
            ' connection whether they succeed or throw.
            Try
            ' Single quotes in the session value are doubled so it stays inside the SQL literal,
            ' for example a'b becomes a''b. Convert.ToString turns a missing session value into an
            ' empty string, so the query still runs. No matching user then means no rows and no
            ' flags set.
            sqlmm = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(Convert.ToString(identificador), "'", "''") & "'"
            ' The ADO constants 2 and 3 are adOpenDynamic and adLockOptimistic.
            rsmm.Open(sqlmm, Conn, 2, 3)
            ' The left outer join returns one row per option of the user. A user with no options
            ' still returns one row, with a null opcion.
            While Not (rsmm.EOF)
                ' Each row carries one option code, and each known code sets one flag. Unknown
                ' codes are ignored, and a repeated code just sets the same flag again. Rows can
                ' arrive in any order because the flags only ever go from unset to True.
                Select Case If(IsDBNull(rsmm("opcion").value), 0, rsmm("opcion").value)
                    ' The null-to-0 mapping covers that row: 0 matches no Case, so a user with no
                    ' options ends with every flag unset.
                    Case 11
                        bajaempre = True
                    Case 12
                        altaempre = True
                    Case 13
                        abonocargo = True
                    Case 14
                        susactempre = True
                    Case 15
                        consultaempre = True
                    Case 31
                        bajaconductor = True
                    Case 32
                        modifconductor = True
                    ' Case 93 sits between 32 and 33. Each Case value is distinct, so their order
                    ' has no effect on which flag is set.
                    Case 93
                        presupvehe = True
                    Case 33
                        susactconductor = True
                    Case 34
                        consultaconductor = True
                    Case 41
                        bajauser = True
                    Case 42
                        modifuser = True
                    Case 43
                        suspuser = True
                    Case 44
                        consultauser = True
                    Case 69
                        maniproductos = True
                    Case 65
                        fact = True
                    Case 95
                        exportaid = True
                    Case 51
                        depuracion = True
                    Case 91
                        configuracion = True
                    Case 107
                        cortaempre = True
                    Case 111
                        bajaestacion = True
                    Case 112
                        modifestacion = True
                    Case 113
                        estaciones = True
                    Case 57
                        reporteempre = True
                    Case 59
                        reportecentro = True
                    Case 97
                        asignarid = True
                    Case 61
                        reportefact2 = True
                    Case 63
                        formatostex = True
                    Case 73
                        reportefact = True
                    Case 75
                        facturasdeps = True
                    Case 77
                        facturascreds = True
                    Case 79
                        facturascredsi = True
                    Case 81
                        correos = True
                    Case 83
                        reimpfact = True
                    Case 85
                        canceldepop = True
                    Case 87
                        pagoscuenta = True
                    Case 89
                        cambiop = True
                End Select
                ' Without the advance the loop never reaches EOF.
                rsmm.movenext()
            End While
            ' The first recordset is closed before the same connection opens the second one.
            rsmm.close()
            'Obteniendo la configuracion de facturacion ELECTRONICA
            sqlmm = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' The flag is preset to "0" so that it stays "0" when no CodigoProducto row exists. In
            ' that case MetodoFacturacionE is not assigned at all and keeps whatever the session
            ' already held.
            Session("FacturacionElectronica") = "0"
            ' Same cursor and lock arguments as the first query.
            rsfacelec.Open(sqlmm, Conn, 2, 3)
            ' Top 1 limits this loop to at most one pass.
            While Not (rsfacelec.EOF)
                ' The setting is character 13 of Valor. For example, if Valor has '1' at position
                ' 13, FacturacionElectronica becomes "1" and MetodoFacturacionE becomes
                ' "BUZONFISCAL". A '2' gives "1" and an empty method. Any other character, or a
                ' Valor shorter than 13 characters (SUBSTRING then returns an empty string), gives
                ' "0" and an empty method.
                If rsfacelec("FE").Value = "1" Or rsfacelec("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsfacelec("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rsfacelec.movenext()
            End While
            ' The second recordset is closed before Adm is computed. The connection itself closes
            ' in Finally.
            rsfacelec.close()
            ' Adm controls the Administracion entry of the "centro" menu. It stays True if any of
            ' maniproductos, exportaid or depuracion was granted.
            Adm = True
            ' An ungranted flag is Nothing. Nothing = False is True, so this condition holds only
            ' when none of the three options came back for the user.
            If maniproductos = False And exportaid = False And depuracion = False Then
                Adm = False
            End If
            'cargar menu de superior
            Finally
                ' Closing here also covers an exception thrown by either recordset's Open or by
                ' reading a column.
                Conn.close()
            End Try
            ' Everything after the permission load is written in a fixed order: a slice of fixed
            ' text, then each menu entry whose flag is set. The flags must therefore be final
            ' before this line. A flag left unset is Nothing, and Nothing = True is False, so
            ' entries the user was not granted are simply not written.
            Me.WriteUTF8ResourceString(__w, 3131, 3100, True)
            ' The empresas menu is opened by the resource slice just written. Each aI call appends
            ' one item to it, in the order of these If blocks.
            If altaempre = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaempre = True Then
                ' List pages receive the option code that granted the entry. Here Baja passes
                ' opcion=11, the code that sets bajaempre.
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consultaempre = True Then
                ' Consulta passes opcion=15, the same code that sets consultaempre.
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            ' Alta and Modificacion both depend on altaempre. The list page receives opcion=12 for
            ' Modificacion.
            If altaempre = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If susactempre = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If abonocargo = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the empresas menu and opens the conductores menu with its margin, style and
            ' offset. Every later menu opens the same way.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Conductores Alta and both Modificacion entries all depend on modifconductor.
            If modifconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modifconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupvehe = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If susactconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modifconductor = True Then
                ' Modificacion Masiva passes M=1 as well as opcion=32, which is how the list page
                ' can tell it apart from the plain Modificacion entry.
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes conductores and opens the vehiculos menu.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The vehiculos menu uses the same driver flags and option codes as the conductores
            ' menu.
            If modifconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modifconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupvehe = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If susactconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modifconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes vehiculos and opens usuarios. Alta and Modificacion there both depend on
            ' modifuser, so a user granted only option 42 gets both entries.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modifuser = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If bajauser = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consultauser = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If modifuser = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If suspuser = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' Closes usuarios and opens the centro menu. Its items open submenus by name through
            ' showmenu instead of linking to pages.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' When Adm is False, the administracion submenu is still written below; only this link
            ' to it is left out.
            If Adm = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is written for every user.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            ' Only the link to the configuracion submenu depends on option 91.
            If configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Closes centro and opens administracion. Each item here checks its own flag,
            ' independent of Adm.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If maniproductos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If exportaid = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            ' This administration entry reuses modifconductor, the flag from option 32, instead of
            ' a code of its own.
            If modifconductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If cortaempre = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            ' asignarid comes from option 97 and gates only the Exportar ID entry.
            If asignarid = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' The slice at 6231 begins where the earlier fixed slice ended: 3131 + 3100 = 6231.
            ' Offsets are absolute, so skipping this slice when exportaid is unset does not move
            ' any later slice.
            If exportaid = True Then
                ' The Importar ID entry of the administracion menu is written from the resource
                ' rather than an inline string. It shares the exportaid flag with "Transferir
                ' Departamento".
                Me.WriteUTF8ResourceString(__w, 6231, 443, True)
            End If
            ' The Estaciones link inside administracion depends on option 113.
            If estaciones = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Closes administracion and opens the estaciones menu.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Alta and the later Modificacion entry both depend on modifestacion, from option 112.
            If modifestacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaestacion = True Then
                ' Baja passes opcion=111, the same code that sets bajaestacion.
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' The estaciones Consulta entry is written with no flag check. The estaciones submenu
            ' itself is only linked when the estaciones flag is set.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If modifestacion = True Then
                ' The Usuarios submenu of estaciones is linked only together with Modificacion,
                ' under modifestacion.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' This is a fixed slice with no flag checks. Everything in it is written for every
            ' user.
            Me.WriteUTF8ResourceString(__w, 6674, 2563, True)
            ' The preceding fixed slice ends at 6674 + 2563 = 9237, where this optional slice
            ' begins.
            If abonocargo = True Then
                ' The "Pago de Empresas" entry of the operaciones menu uses the same abonocargo
                ' flag as Abono/Cargo in the empresas menu.
                Me.WriteUTF8ResourceString(__w, 9237, 739, True)
            End If
            ' fact comes from option 65 and gates only this entry.
            If fact = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            ' pagoscuenta, from option 87, gates this entry and also Pagos a Facturas in the
            ' facturacion menu.
            If pagoscuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' canceldepop comes from option 85.
            If canceldepop = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is written for every user.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Each report entry follows its own flag. The reportecentro block below adds two
            ' entries at once.
            If reporteempre = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If reportecentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            ' reportefact2 comes from option 61 and gates only Listados.
            If reportefact2 = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatostex = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If reportefact = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Closes reportes and opens the facturacion menu.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' facturascredsi comes from option 79. The entry passes opcion=4, which is not that
            ' code.
            If facturascredsi = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            ' A single flag, from option 77, writes two entries, with opcion=3 and opcion=6.
            If facturascreds = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facturasdeps = True Then
                ' AspCompatMode is set in the constructor. It matches AspCompat="true" in the page directive.
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica appears when any one of these four flags is set.
            If reportefact = True Or facturasdeps = True Or facturascreds = True Or facturascredsi = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            ' reimpfact comes from option 83 and also counts toward the nine-flag test below.
            If reimpfact = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            ' The same pagoscuenta flag as Pagos a la Cuenta in the operaciones menu.
            If pagoscuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' A user granted only correos (81) passes this test but not the four-flag test above,
            ' and so gets Importar Facturas without Facturacion Automatica. The slice offset
            ' follows the chain: 9237 + 739 = 9976.
            If reportefact = True Or facturasdeps = True Or facturascreds = True Or facturascredsi = True Or correos = True Or reimpfact = True Or canceldepop = True Or pagoscuenta = True Or cambiop = True Then
                ' The Importar Facturas entry appears when any one of the nine billing-related
                ' flags is set.
                Me.WriteUTF8ResourceString(__w, 9976, 693, True)
            End If
            ' This fixed slice closes the facturacion menu before the subm script is written.
            Me.WriteUTF8ResourceString(__w, 10669, 597, True)
            ' The form's onsubmit handler calls subm, which is defined in this script block.
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbTab & vbTab & vbTab & vbCrLf & vbTab & vbTab & vbTab & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
            ' This is fixed body text written before the two line breaks and the form.
            Me.WriteUTF8ResourceString(__w, 11266, 941, True)
            ' The body slice starts at 10669 + 597 = 11266 and ends at 11266 + 941 = 12207. The
            ' two breaks written here follow it, ahead of the form.
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' This writes the server form inside the body. It relies on the form being the only
            ' parsed child of the page, at index 0. If another control is parsed before it, this
            ' line renders the wrong control.
            parameterContainer.Controls(0).RenderControl(__w)
            ' These closing tags end the document after the form. Nothing may be written after
            ' them.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' Runs once per instance, before the page lifecycle. Its steps depend on each other's
        ''' order: base setup, resource pointer, control tree, dependencies, then input validation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialization runs first, before any of this page's own setup.
            MyBase.FrameworkInitialize()
            ' The resource pointer must be set before the control tree is built, because the
            ' literal controls and render slices read from it.
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Building the tree here, before Init, means every inherited field is set before any
            ' base-class event code runs.
            Me.__BuildControlTree(Me)
            ' The shared wrapped list is reused by every instance; only the constructor builds it.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Request validation is switched on here. Posted values that look like markup throw
            ' when they are first read.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            ' ASP.NET mixes this value into its view state checks. If it changes, view state
            ' posted from a page rendered before the change no longer matches this type.
            Return 637715317
        End Function

        ''' <summary>
        ''' The callback cb and the state object data are passed through unchanged. The full page
        ''' lifecycle, including the render that queries the database, runs on this path.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' The request is routed through the AsyncPage path (Mono has no ASP-compatibility path).
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' ar must be the IAsyncResult returned by BeginProcessRequest for the same request.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            ' This completes the request started in BeginProcessRequest.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' Used when the handler is called synchronously. It bypasses the asynchronous pair above
        ''' and hands the request straight to the base page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            ' The synchronous path just defers to the base page.
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace

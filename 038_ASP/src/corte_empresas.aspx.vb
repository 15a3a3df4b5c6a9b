' Builds the credit-company cut-off page: a post-back form with company details, a cut-off date
' and hhmm time with validators, two amount boxes with adjust buttons and an invoice grid, plus a
' second, hidden invoice grid placed after the form. FrameworkInitialize runs BuildControlTree,
' which assembles the form from the builder functions in markup order, adds the hidden grid and
' hands all output to RenderPage. RenderPage opens an ADODB connection, turns the session user's
' permission rows into flags and stores the electronic-invoicing setting in Session. It then
' closes the connection and writes a client-side menu script shaped by those flags, followed by
' the form and the grid. Requests enter through the asynchronous handler pair, and one file
' dependency list is built once and shared by every instance.
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
Partial Public Class facturacion_marcar_desmarcar_corte_empresas_aspx
    Inherits centro.corte_empresas
    Implements IHttpAsyncHandler

    ''' <summary>
    ''' Shared flag that records whether fileDependencies has been built, so the dependency list is
    ''' computed on the first construction in the application domain and reused after that.
    ''' </summary>
    Private Shared initialized As Boolean
    ''' <summary>
    ''' Wrapped dependency list returned by GetWrappedFileDependencies. It is built once in the
    ''' constructor and attached to every instance in FrameworkInitialize.
    ''' </summary>
    Private Shared fileDependencies As Object

    ''' <summary>
    ''' Each request gets a new instance, so the constructor runs per request. Only the first
    ''' construction does the dependency work, and the timeout and AspCompat settings are applied
    ''' every time.
    ''' </summary>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/facturacion/marcar_desmarcar/corte_empresas.aspx"
        If Not initialized Then
            ' VB array bounds are inclusive, so dependencies(6) has seven slots, indexes 0 through
            ' 6, and each one is filled below. Adding a path means raising the bound as well.
            Dim dependencies(6) As String
            dependencies(0) = "~/facturacion/marcar_desmarcar/corte_empresas.aspx"
            dependencies(1) = "~/comunes/sql.aspx"
            dependencies(2) = "~/comunes/sql.aspx.vb"
            dependencies(3) = "~/facturacion/marcar_desmarcar/corte_empresas.aspx.vb"
            dependencies(4) = "~/comunes/menu_arriba.asp"
            dependencies(5) = "~/comunes/arriba.asp"
            dependencies(6) = "~/comunes/idents.asp"
            ' The flag is set only after fileDependencies is assigned, so a constructor that sees
            ' initialized as True also finds the list already in place.
            fileDependencies = GetWrappedFileDependencies(dependencies)
            initialized = True
        End If
        ' ScriptTimeout is measured in seconds. This value lets a request run far longer than the
        ' default before the runtime stops it.
        Server.ScriptTimeout = 30000000
        ' AspCompat mode asks for an STA thread; the AsyncPage entry points below do not give one.
        ' RenderPage creates ADODB objects through CreateObject, which needs none.
        AspCompatMode = True
    End Sub

    ''' <summary>
    ''' Returning False stops the framework from hooking up handlers by name, so a method called
    ''' Page_Load is not run just because of its name. Any handler has to be attached explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' The new message control is assigned to the Mensaje field before it is returned, so code that
    ''' reads Mensaje later reaches the same instance that BuildControlforma places at the top of
    ''' the form.
    ''' </summary>
    Private Function BuildControlMensaje() As BunnyBear.msgBox
        Dim control As New BunnyBear.msgBox()
        Mensaje = control
        ' ApplyStyleSheetSkin applies the page's style sheet theme skin first, so any property set
        ' after this call overrides the skin's value. The same order is kept in every builder
        ' below that applies a skin.
        CType(control, Control).ApplyStyleSheetSkin(Me)
        CType(control, Control).ID = "Mensaje"
        Return control
    End Function

    ''' <summary>
    ''' This hidden input and the six after it render as input elements inside forma, so their
    ''' values travel with every post back. Each builder also stores the instance in the field of
    ''' the same name, which lets server code read the posted value.
    ''' </summary>
    Private Function BuildControlidenvalidar() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        idenvalidar = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "idenvalidar"
        control.Name = "idenvalidar"
        Return control
    End Function

    Private Function BuildControlidenvalidar2() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        idenvalidar2 = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "idenvalidar2"
        control.Name = "idenvalidar2"
        Return control
    End Function

    Private Function BuildControlad() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        ad = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "ad"
        control.Name = "ad"
        Return control
    End Function

    Private Function BuildControlna() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        na = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "na"
        control.Name = "na"
        Return control
    End Function

    Private Function BuildControlur() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        ur = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "ur"
        control.Name = "ur"
        Return control
    End Function

    Private Function BuildControladaptador() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        adaptador = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "adaptador"
        control.Name = "adaptador"
        Return control
    End Function

    Private Function BuildControlopcion() As HtmlInputHidden
        Dim control As New HtmlInputHidden()
        opcion = control
        CType(control, IAttributeAccessor).SetAttribute("type", "hidden")
        control.ID = "opcion"
        control.Name = "opcion"
        Return control
    End Function

    ''' <summary>
    ''' Static ClientIDMode makes the rendered id exactly "hdnOperacion", whatever its naming
    ''' container, so client script can find the field by that fixed id. The value starts empty on
    ''' every fresh build.
    ''' </summary>
    Private Function BuildControlhdnOperacion() As HiddenField
        Dim control As New HiddenField()
        hdnOperacion = control
        control.ID = "hdnOperacion"
        control.ClientIDMode = System.Web.UI.ClientIDMode.Static
        control.Value = ""
        Return control
    End Function

    ''' <summary>
    ''' When a Label receives a single literal as a parsed child, it takes that literal's text as
    ''' its Text. The title therefore shows " Corte a Empresas de Credito", including the leading
    ''' space.
    ''' </summary>
    Private Function BuildControlTitulo() As Label
        Dim control As New Label()
        Titulo = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "Titulo"
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(" Corte a Empresas de Credito"))
        Return control
    End Function

    ''' <summary>
    ''' This TextBox and the four that follow are invisible, so they produce no HTML and are not
    ''' posted. Their Text still persists between post backs through view state, which makes them
    ''' server-side storage for numbers kept across requests rather than user inputs.
    ''' </summary>
    Private Function BuildControlCNumEmpresa() As TextBox
        Dim control As New TextBox()
        CNumEmpresa = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "CNumEmpresa"
        control.Visible = False
        control.Columns = 1
        Return control
    End Function

    Private Function BuildControlCNumSerie() As TextBox
        Dim control As New TextBox()
        CNumSerie = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "CNumSerie"
        control.Visible = False
        control.Columns = 1
        Return control
    End Function

    Private Function BuildControlCNumUsuario() As TextBox
        Dim control As New TextBox()
        CNumUsuario = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "CNumUsuario"
        control.Visible = False
        control.Columns = 1
        Return control
    End Function

    Private Function BuildControlCNumCentro() As TextBox
        Dim control As New TextBox()
        CNumCentro = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "CNumCentro"
        control.Visible = False
        control.Columns = 1
        Return control
    End Function

    ''' <summary>
    ''' The default "0" gives the stored amount a numeric starting value, so parsing it before
    ''' anything has been assigned yields zero instead of failing on an empty string.
    ''' </summary>
    Private Function BuildControlCImportePagoFacturas() As TextBox
        Dim control As New TextBox()
        CImportePagoFacturas = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "CImportePagoFacturas"
        control.Visible = False
        control.Columns = 1
        control.Text = "0"
        Return control
    End Function

    Private Function BuildControlLUsuario() As Label
        Dim control As New Label()
        LUsuario = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LUsuario"
        control.CssClass = "Labels"
        Return control
    End Function

    Private Function BuildControlLRazonSocial() As Label
        Dim control As New Label()
        LRazonSocial = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LRazonSocial"
        control.Font.Bold = True
        Return control
    End Function

    Private Function BuildControlLSiglas() As Label
        Dim control As New Label()
        LSiglas = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LSiglas"
        control.Font.Bold = True
        Return control
    End Function

    Private Function BuildControlLDireccion() As Label
        Dim control As New Label()
        LDireccion = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LDireccion"
        control.Font.Bold = True
        Return control
    End Function

    ''' <summary>
    ''' lblSaldo is rendered right after LDireccion in the same cell but starts invisible, so it
    ''' shows nothing until some code sets Visible to True.
    ''' </summary>
    Private Function BuildControllblSaldo() As Label
        Dim control As New Label()
        lblSaldo = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "lblSaldo"
        control.Font.Bold = True
        control.Visible = False
        Return control
    End Function

    Private Function BuildControlLRFC() As Label
        Dim control As New Label()
        LRFC = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "LRFC"
        control.Font.Bold = True
        Return control
    End Function

    ''' <summary>
    ''' As with Titulo, the literal child becomes the label's Text, so lblSaldoPorFacturar shows "0"
    ''' until code replaces it.
    ''' </summary>
    Private Function BuildControllblSaldoPorFacturar() As Label
        Dim control As New Label()
        lblSaldoPorFacturar = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSaldoPorFacturar"
        control.Font.Bold = True
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl("0"))
        Return control
    End Function

    ''' <summary>
    ''' This is a plain HTML input, not a TextBox, so it carries no server-side skin. Clicking it
    ''' calls the client function displayCalendar with the element. Size 10 matches the 10
    ''' characters of the DD-MM-YYYY format shown in its title.
    ''' </summary>
    Private Function BuildControlCFechaHasta() As HtmlInputText
        Dim control As New HtmlInputText()
        CFechaHasta = control
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "CFechaHasta"
        CType(control, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(control, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        control.Size = 10
        control.Name = "CFechaHasta"
        Return control
    End Function

    ''' <summary>
    ''' MaxLength 4 holds exactly the hhmm form that REHoraHasta checks. For example, 0930 fits,
    ''' while 09:30 would be cut at four characters and then fail the pattern.
    ''' </summary>
    Private Function BuildControlCHoraHasta() As TextBox
        Dim control As New TextBox()
        CHoraHasta = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "CHoraHasta"
        control.Columns = 1
        control.MaxLength = 4
        Return control
    End Function

    ''' <summary>
    ''' Buttons cause validation by default, and no validator on this page sets a ValidationGroup.
    ''' Actualizar and both adjust buttons therefore require every validator to pass, including the
    ''' Range check on txtSaldoDeseadoFacturado, before a click counts as valid.
    ''' </summary>
    Private Function BuildControlBtnActualizar() As Button
        Dim control As New Button()
        BtnActualizar = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "BtnActualizar"
        control.Text = "Actualizar"
        Return control
    End Function

    ''' <summary>
    ''' Compare and regular-expression validators accept an empty value, so this required-field
    ''' check is what rejects a blank time. VFechaHasta does the same for the date.
    ''' </summary>
    Private Function BuildControlVHoraHasta() As RequiredFieldValidator
        Dim control As New RequiredFieldValidator()
        VHoraHasta = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "VHoraHasta"
        control.ControlToValidate = "CHoraHasta"
        control.ErrorMessage = "*"
        Return control
    End Function

    Private Function BuildControlVFechaHasta() As RequiredFieldValidator
        Dim control As New RequiredFieldValidator()
        VFechaHasta = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "VFechaHasta"
        control.ControlToValidate = "CFechaHasta"
        control.ErrorMessage = "*"
        Return control
    End Function

    ''' <summary>
    ''' The check passes only for dates strictly after 01-01-2003, so that date itself fails.
    ''' Because day and month are both 01, the reference date reads the same whether the culture
    ''' puts the day or the month first. Text that cannot be parsed as a date also fails and shows
    ''' "dd-mm-aaaa".
    ''' </summary>
    Private Function BuildControlREFechaHasta() As CompareValidator
        Dim control As New CompareValidator()
        REFechaHasta = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "REFechaHasta"
        control.ControlToValidate = "CFechaHasta"
        control.ErrorMessage = "dd-mm-aaaa"
        control.Type = ValidationDataType.Date
        control.ValueToCompare = "01-01-2003"
        control.Operator = ValidationCompareOperator.GreaterThan
        Return control
    End Function

    ''' <summary>
    ''' A regular-expression validator must match the whole value. The first group accepts hours 00
    ''' to 23 and the second accepts minutes 00 to 59. So 2359 passes, while 2400 fails because 2
    ''' must be followed by 0 to 3, and 1260 fails on the minutes.
    ''' </summary>
    Private Function BuildControlREHoraHasta() As RegularExpressionValidator
        Dim control As New RegularExpressionValidator()
        REHoraHasta = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "REHoraHasta"
        control.ControlToValidate = "CHoraHasta"
        control.ErrorMessage = "hhmm"
        control.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Return control
    End Function

    ''' <summary>
    ''' The right-aligned box starts at "0". No validator is bound to it, because the Range
    ''' validator next to it points at txtSaldoDeseadoFacturado.
    ''' </summary>
    Private Function BuildControltxtSaldoDeseado() As TextBox
        Dim control As New TextBox()
        txtSaldoDeseado = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0; TEXT-ALIGN: right")
        control.ID = "txtSaldoDeseado"
        control.Text = "0"
        Return control
    End Function

    ''' <summary>
    ''' The fixed 230-pixel width matches BtnAjustarSaldoFacturado, so the two adjust buttons line
    ''' up even though their captions differ in length.
    ''' </summary>
    Private Function BuildControlbtnAjustarSaldoPorFacturar() As Button
        Dim control As New Button()
        btnAjustarSaldoPorFacturar = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "btnAjustarSaldoPorFacturar"
        control.Text = "Ajustar Movimientos"
        control.Width = New Unit(230.0R, UnitType.Pixel)
        Return control
    End Function

    Private Function BuildControllblSaldoFacturado() As Label
        Dim control As New Label()
        lblSaldoFacturado = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "lblSaldoFacturado"
        control.Font.Bold = True
        Return control
    End Function

    Private Function BuildControlRange() As RangeValidator
        Dim control As New RangeValidator()
        Range = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "Range"
        ' This validator is tied by ID to txtSaldoDeseadoFacturado, not to the movements box it
        ' sits beside. Renaming that box breaks the link. It requires a Double of at least 0.
        ' A RangeValidator with no MaximumValue throws while the page renders: it gets a bound no
        ' amount reaches.
        control.ControlToValidate = "txtSaldoDeseadoFacturado"
        control.ErrorMessage = "*"
        control.Type = ValidationDataType.Double
        control.MinimumValue = "0"
        control.MaximumValue = "999999999999"
        Return control
    End Function

    ''' <summary>
    ''' This and the other Aux builders style dgFacturasAUX. The second set further down does the
    ''' same for dgFacturas, because a style or column object can belong to only one grid.
    ''' </summary>
    Private Sub BuildItemStyleAux(ByVal style As TableItemStyle)
        style.Wrap = False
    End Sub

    ''' <summary>
    ''' FromArgb(0, 0, 153) is the colour #000099, the same colour the form's literal markup uses
    ''' for the "Datos Empresa" header row. White bold Verdana header text stays readable on it.
    ''' </summary>
    Private Sub BuildHeaderStyleAux(ByVal style As TableItemStyle)
        style.Font.Names = New String() {"Verdana"}
        style.Font.Bold = True
        style.Wrap = False
        style.HorizontalAlign = HorizontalAlign.Center
        style.ForeColor = System.Drawing.Color.White
        style.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
    End Sub

    ''' <summary>
    ''' The NumFactura and NumSerie columns are bound but not displayed, so each row still holds its
    ''' invoice number and series in cells 0 and 1 for server code to read, without showing them.
    ''' </summary>
    Private Function BuildColumnNumFacturaAux() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "NumFactura"
        Return column
    End Function

    Private Function BuildColumnNumSerieAux() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "NumSerie"
        Return column
    End Function

    Private Sub BuildColumnFacturaItemStyleAux(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    Private Function BuildColumnFacturaAux() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Factura"
        column.HeaderText = "Factura"
        BuildColumnFacturaItemStyleAux(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumnFechaEmisionItemStyleAux(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    ''' <summary>
    ''' "{0:d}" formats Fecha_Emision as a short date in the current culture's pattern, so the day
    ''' and month order shown follows the culture set by InitializeCulture.
    ''' </summary>
    Private Function BuildColumnFechaEmisionAux() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Fecha_Emision"
        column.HeaderText = "Fecha Emision"
        column.DataFormatString = "{0:d}"
        BuildColumnFechaEmisionItemStyleAux(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumnMontoItemStyleAux(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Right
    End Sub

    Private Function BuildColumnMontoAux() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Monto"
        column.HeaderText = "Monto"
        BuildColumnMontoItemStyleAux(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumnAdeudoItemStyleAux(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Right
    End Sub

    Private Function BuildColumnAdeudoAux() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Adeudo"
        column.HeaderText = "Adeudo"
        BuildColumnAdeudoItemStyleAux(column.ItemStyle)
        Return column
    End Function

    ''' <summary>
    ''' The order of the Add calls fixes the column indexes: NumFactura 0, NumSerie 1, Factura 2,
    ''' Fecha_Emision 3, Monto 4, Adeudo 5. Code that reads cells by index depends on this order.
    ''' With AutoGenerateColumns off, only these six columns appear, and a data source without one
    ''' of these fields fails when bound.
    ''' </summary>
    Private Sub BuildColumnsAux(ByVal columns As DataGridColumnCollection)
        columns.Add(BuildColumnNumFacturaAux())
        columns.Add(BuildColumnNumSerieAux())
        columns.Add(BuildColumnFacturaAux())
        columns.Add(BuildColumnFechaEmisionAux())
        columns.Add(BuildColumnMontoAux())
        columns.Add(BuildColumnAdeudoAux())
    End Sub

    ''' <summary>
    ''' This is the visible invoice grid inside the form, 95 percent wide with a footer row. The set
    ''' of properties matches dgFacturas except that this grid is visible and sits inside forma.
    ''' </summary>
    Private Function BuildControldgFacturasAUX() As DataGrid
        Dim control As New DataGrid()
        dgFacturasAUX = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "dgFacturasAUX"
        control.AutoGenerateColumns = False
        control.BackColor = System.Drawing.Color.White
        control.HorizontalAlign = HorizontalAlign.Center
        control.Font.Names = New String() {"Verdana"}
        control.Font.Size = FontUnit.XSmall
        control.ShowFooter = True
        control.Width = New Unit(95.0R, UnitType.Percentage)
        BuildItemStyleAux(control.ItemStyle)
        BuildHeaderStyleAux(control.HeaderStyle)
        BuildColumnsAux(control.Columns)
        Return control
    End Function

    ''' <summary>
    ''' Text starts at "0", which the Range validator accepts as the minimum. Because that validator
    ''' checks this box, a non-numeric or negative entry here blocks every button on the form.
    ''' </summary>
    Private Function BuildControltxtSaldoDeseadoFacturado() As TextBox
        Dim control As New TextBox()
        txtSaldoDeseadoFacturado = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0; TEXT-ALIGN: right")
        control.ID = "txtSaldoDeseadoFacturado"
        control.Text = "0"
        Return control
    End Function

    Private Function BuildControlBtnAjustarSaldoFacturado() As Button
        Dim control As New Button()
        BtnAjustarSaldoFacturado = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "BtnAjustarSaldoFacturado"
        control.Text = "Ajustar Facturas"
        control.Width = New Unit(230.0R, UnitType.Pixel)
        Return control
    End Function

    ''' <summary>
    ''' The form posts back to the page and calls the client function subm on submit. Its children
    ''' are added in the exact order they appear in the markup: literals carry the table layout and
    ''' builder calls insert each server control at its place. Moving a call moves the control in
    ''' the HTML.
    ''' </summary>
    Private Function BuildControlforma() As HtmlForm
        Dim control As New HtmlForm()
        forma = control
        control.ID = "forma"
        CType(control, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
        control.Method = "post"
        control.Name = "forma"
        Dim parser As IParserAccessor = control
        ' The literal whitespace between controls only keeps the rendered HTML indented. The
        ' message control comes first, so it renders at the top of the form, above the hidden
        ' fields and tables.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        parser.AddParsedSubObject(BuildControlMensaje())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
        parser.AddParsedSubObject(BuildControlidenvalidar())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControlidenvalidar2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControlad())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControlna())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControlur())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControladaptador())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControlopcion())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        parser.AddParsedSubObject(BuildControlhdnOperacion())
        ' This opens the outer table T1. Its first row holds the title, its second row the
        ' invisible storage boxes, and its third row the nested company-data table. Every table
        ' and row opened here is closed in the final literal of this function.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table id=""T1"" class=""TablaPrincipal"" align=""center"">" & vbCrLf &
            StrDup(4, vbTab) & "<tr>" & vbCrLf &
            StrDup(5, vbTab) & "<td align=""middle"">"))
        parser.AddParsedSubObject(BuildControlTitulo())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(4, vbTab) & "</tr>" & vbCrLf &
            StrDup(4, vbTab) & "<tr>" & vbCrLf &
            StrDup(5, vbTab) & "<td>" & vbCrLf &
            StrDup(6, vbTab) & "<hr>" & vbCrLf &
            StrDup(6, vbTab)))
        ' These five invisible boxes sit in their own table cell, but they render nothing, so the
        ' row shows only the horizontal rule written before them.
        parser.AddParsedSubObject(BuildControlCNumEmpresa())
        parser.AddParsedSubObject(BuildControlCNumSerie())
        parser.AddParsedSubObject(BuildControlCNumUsuario())
        parser.AddParsedSubObject(BuildControlCNumCentro())
        parser.AddParsedSubObject(BuildControlCImportePagoFacturas())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(4, vbTab) & "</tr>" & vbCrLf &
            StrDup(4, vbTab) & "<tr>" & vbCrLf &
            StrDup(5, vbTab) & "<td>" & vbCrLf &
            StrDup(6, vbTab) & "<table class=""TablaSecAzul"" align=""center"">" & vbCrLf &
            StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf &
            StrDup(8, vbTab) & "<td width=""80%"">Datos Empresa</td>" & vbCrLf &
            StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf &
            StrDup(9, vbTab)))
        parser.AddParsedSubObject(BuildControlLUsuario())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(7, vbTab) & "</tr>" & vbCrLf &
            StrDup(7, vbTab) & "<tr>" & vbCrLf &
            StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf &
            StrDup(9, vbTab) & "<table class=""TablaAncha"">" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td>Razon Social" & vbCrLf &
            StrDup(11, vbTab) & "</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControlLRazonSocial())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>Nombre Corto</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControlLSiglas())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td>Direccion</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControlLDireccion())
        ' LDireccion and the hidden lblSaldo share one cell, so making lblSaldo visible places its
        ' text right after the address.
        parser.AddParsedSubObject(BuildControllblSaldo())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>RFC</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControlLRFC())
        parser.AddParsedSubObject(New LiteralControl("&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;" & vbCrLf &
            "                                            </td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        ' The unlabeled cell after RFC holds lblSaldoPorFacturar. The cut-off date, time and
        ' Actualizar button share the cell under "A la Fecha".
        parser.AddParsedSubObject(BuildControllblSaldoPorFacturar())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td align=""right"">A la Fecha</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControlCFechaHasta())
        parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
        parser.AddParsedSubObject(BuildControlCHoraHasta())
        parser.AddParsedSubObject(New LiteralControl("&nbsp;"))
        parser.AddParsedSubObject(BuildControlBtnActualizar())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td></td>" & vbCrLf &
            StrDup(11, vbTab) & "<td width=""10%"" align=""right""></td>" & vbCrLf &
            StrDup(11, vbTab) & "<td align=""right""></td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        ' All four date and time validators sit together in the last cell of the next row. Their
        ' "*", "dd-mm-aaaa" and "hhmm" messages appear there rather than beside the inputs.
        parser.AddParsedSubObject(BuildControlVHoraHasta())
        parser.AddParsedSubObject(BuildControlVFechaHasta())
        parser.AddParsedSubObject(BuildControlREFechaHasta())
        parser.AddParsedSubObject(BuildControlREHoraHasta())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td colSpan=""4"">" & vbCrLf &
            StrDup(12, vbTab) & "<hr>" & vbCrLf &
            StrDup(11, vbTab) & "</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td>Ajustar Movs a</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td align=""right"">"))
        parser.AddParsedSubObject(BuildControltxtSaldoDeseado())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            StrDup(11, vbTab) & "    &nbsp;" & vbCrLf &
            StrDup(12, vbTab) & "    Mexico: "))
        ' The movements row holds txtSaldoDeseado, its adjust button, lblSaldoFacturado and the
        ' Range validator. That validator checks the invoice box further down, so its "*" appears
        ' on this row.
        parser.AddParsedSubObject(BuildControlbtnAjustarSaldoPorFacturar())
        parser.AddParsedSubObject(BuildControllblSaldoFacturado())
        parser.AddParsedSubObject(BuildControlRange())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td></td>" & vbCrLf &
            StrDup(11, vbTab) & "<td></td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td colSpan=""4"" align=""middle"">"))
        ' The grid occupies a row spanning all four columns. The invoice adjust row follows after
        ' another rule.
        parser.AddParsedSubObject(BuildControldgFacturasAUX())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td colSpan=""4"">" & vbCrLf &
            StrDup(12, vbTab) & "<hr>" & vbCrLf &
            StrDup(11, vbTab) & "</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(10, vbTab) & "<tr>" & vbCrLf &
            StrDup(11, vbTab) & "<td>Ajustar Facturas a</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControltxtSaldoDeseadoFacturado())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;&nbsp;</td>" & vbCrLf &
            StrDup(11, vbTab) & "<td>"))
        parser.AddParsedSubObject(BuildControlBtnAjustarSaldoFacturado())
        parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf &
            StrDup(10, vbTab) & "</tr>" & vbCrLf &
            StrDup(9, vbTab) & "</table>" & vbCrLf &
            StrDup(8, vbTab) & "</td>" & vbCrLf &
            StrDup(7, vbTab) & "</tr>" & vbCrLf &
            StrDup(6, vbTab) & "</table>" & vbCrLf &
            StrDup(5, vbTab) & "</td>" & vbCrLf &
            StrDup(4, vbTab) & "</tr>" & vbCrLf &
            StrDup(3, vbTab) & "</table>" & vbCrLf &
            StrDup(2, vbTab)))
        Return control
    End Function

    ''' <summary>
    ''' Second style and column builders, used only by dgFacturas. Their settings mirror the Aux set
    ''' so the two grids share columns and look.
    ''' </summary>
    Private Sub BuildItemStyle(ByVal style As TableItemStyle)
        style.Wrap = False
    End Sub

    Private Sub BuildHeaderStyle(ByVal style As TableItemStyle)
        style.Font.Names = New String() {"Verdana"}
        style.Font.Bold = True
        style.Wrap = False
        style.HorizontalAlign = HorizontalAlign.Center
        style.ForeColor = System.Drawing.Color.White
        style.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
    End Sub

    Private Function BuildColumnNumFactura() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "NumFactura"
        Return column
    End Function

    Private Function BuildColumnNumSerie() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "NumSerie"
        Return column
    End Function

    Private Sub BuildColumnFacturaItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    Private Function BuildColumnFactura() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Factura"
        column.HeaderText = "Factura"
        BuildColumnFacturaItemStyle(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumnFechaEmisionItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Center
    End Sub

    Private Function BuildColumnFechaEmision() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Fecha_Emision"
        column.HeaderText = "Fecha Emision"
        column.DataFormatString = "{0:d}"
        BuildColumnFechaEmisionItemStyle(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumnMontoItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Right
    End Sub

    Private Function BuildColumnMonto() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Monto"
        column.HeaderText = "Monto"
        BuildColumnMontoItemStyle(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumnAdeudoItemStyle(ByVal style As TableItemStyle)
        style.HorizontalAlign = HorizontalAlign.Right
    End Sub

    Private Function BuildColumnAdeudo() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Adeudo"
        column.HeaderText = "Adeudo"
        BuildColumnAdeudoItemStyle(column.ItemStyle)
        Return column
    End Function

    Private Sub BuildColumns(ByVal columns As DataGridColumnCollection)
        columns.Add(BuildColumnNumFactura())
        columns.Add(BuildColumnNumSerie())
        columns.Add(BuildColumnFactura())
        columns.Add(BuildColumnFechaEmision())
        columns.Add(BuildColumnMonto())
        columns.Add(BuildColumnAdeudo())
    End Sub

    ''' <summary>
    ''' The grid starts invisible and is added to the page after the form, not inside it. It renders
    ''' only once code sets Visible to True, and its column indexes follow BuildColumns in the same
    ''' order as dgFacturasAUX.
    ''' </summary>
    Private Function BuildControldgFacturas() As DataGrid
        Dim control As New DataGrid()
        dgFacturas = control
        control.ApplyStyleSheetSkin(Me)
        CType(control, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        control.ID = "dgFacturas"
        control.Visible = False
        control.Width = New Unit(95.0R, UnitType.Percentage)
        control.ShowFooter = True
        control.Font.Size = FontUnit.XSmall
        control.Font.Names = New String() {"Verdana"}
        control.HorizontalAlign = HorizontalAlign.Center
        control.BackColor = System.Drawing.Color.White
        control.AutoGenerateColumns = False
        BuildItemStyle(control.ItemStyle)
        BuildHeaderStyle(control.HeaderStyle)
        BuildColumns(control.Columns)
        Return control
    End Function

    ''' <summary>
    ''' Children are added to the page in a fixed order: the form is child 0 and dgFacturas is child
    ''' 1. RenderPage renders them by those indexes, so changing the order here changes what it
    ''' writes.
    ''' </summary>
    Private Sub BuildControlTree(ByVal ctrl As facturacion_marcar_desmarcar_corte_empresas_aspx)
        ' Culture is set before any control is built, so the culture-dependent date handling in
        ' the validators and grids already uses it when the tree is assembled.
        InitializeCulture()
        Dim form As HtmlForm = BuildControlforma()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(BuildControldgFacturas())
        ' With this delegate the page writes its output through RenderPage instead of rendering
        ' its children itself. The controls still take part in post back and view state, and
        ' RenderPage decides where they appear.
        ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderPage))
    End Sub

    ''' <summary>
    ''' RenderPage reads the session user's permissions and the electronic-invoicing setting from
    ''' the database, then writes a client-side menu script. Each menu item is emitted only when its
    ''' flag is set. After that it renders the form and the hidden grid, followed by closing body
    ''' and html tags.
    ''' </summary>
    Private Sub RenderPage(ByVal writer As HtmlTextWriter, ByVal parameterContainer As Control)
        ' These flags have no type, so each one starts as Nothing. In a late-bound comparison
        ' Nothing equals False and does not equal True. An option the user lacks therefore leaves
        ' its item out, and center's False test treats an unset flag as False.
        Dim center, ROperador, rcancpagoscuenta, rprecargos, Rabonocargo, Parradmva, alta, ConConciliacion, PDepadm, PBloquarPuntos
        Dim RepEmp, OpDeposit, Modificacion, ConFicTrafico, Pconfig, RepCentro, PConsultas, Baja, ConsultarFacturas, PRep
        Dim Rexportarid, rfacturas, rmanualmente, rdocini, rpagoscuenta, OpPagFact, Rfecope, OpFact, OpRepFact
        Dim RfacturarRFID, rkilometraje, Rfacdepenc, Rlistados, RfmlTexto, PAdmvas, suspension, PFact, rCorteEmpresa
        ' The identifier comes from Session("idenvalidar"). If it is missing, concatenating it
        ' with "" below turns it into an empty string rather than Nothing.
        Dim identificador = Session("idenvalidar")
        Dim conn = CreateObject("Adodb.connection")
        Dim rs = CreateObject("Adodb.recordset")
        Dim rs2 = CreateObject("Adodb.recordset")
        Dim sql
        conn.ConnectionString = Application("ConexionAsp")
        conn.Open()
        ' The placeholder keeps the session identifier out of the SQL text, and the value is
        ' passed as a parameter instead. The left outer join returns one row per option granted to
        ' the matching user.
        sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador=?"
        Dim cmd = CreateObject("Adodb.command")
        cmd.ActiveConnection = conn
        cmd.CommandText = sql
        Dim valorIdentificador As String = CStr("" & identificador)
        ' In ADODB, 200 is adVarChar and 1 is adParamInput. The size is the identifier's length
        ' but at least 1, so an empty identifier is sent with size 1 and "abc" with size 3.
        cmd.Parameters.Append(cmd.CreateParameter("identificador", 200, 1, Math.Max(1, valorIdentificador.Length), valorIdentificador))
        ' In ADODB, cursor type 2 is adOpenDynamic and lock type 3 is adLockOptimistic.
        ' Missing.Value leaves the connection argument empty, because the command already carries
        ' its active connection.
        rs.Open(cmd, System.Reflection.Missing.Value, 2, 3)

        ' Each row's opcion value is matched against the listed numbers, and a match sets the
        ' corresponding flag. An unlisted number is ignored, and a repeated number sets the same
        ' flag again with no further effect. Flags are never reset to False.
        While Not rs.EOF
            Select Case rs("opcion").value
                Case 11 : Baja = True
                Case 12 : Modificacion = True
                Case 13 : Rabonocargo = True
                Case 14 : suspension = True
                Case 15 : alta = True
                Case 31 : PConsultas = True
                Case 32 : Pconfig = True
                Case 93 : RfacturarRFID = True
                Case 33 : PAdmvas = True
                Case 34 : PDepadm = True
                Case 41 : PRep = True
                Case 42 : RepCentro = True
                Case 43 : PFact = True
                Case 44 : RepEmp = True
                Case 69 : OpFact = True
                Case 65 : OpPagFact = True
                Case 95 : rCorteEmpresa = True
                Case 51 : OpDeposit = True
                Case 91 : Parradmva = True
                Case 107 : OpRepFact = True
                Case 111 : ConsultarFacturas = True
                Case 112 : ConFicTrafico = True
                Case 113 : ConConciliacion = True
                Case 57 : Rlistados = True
                Case 59 : Rfacdepenc = True
                Case 97 : Rexportarid = True
                Case 61 : Rfecope = True
                Case 63 : RfmlTexto = True
                Case 73 : rfacturas = True
                Case 75 : rdocini = True
                Case 77 : rmanualmente = True
                Case 79 : rpagoscuenta = True
                Case 81 : rcancpagoscuenta = True
                Case 83 : rkilometraje = True
                Case 85 : rprecargos = True
                Case 87 : ROperador = True
                Case 89 : PBloquarPuntos = True
            End Select
            rs.movenext()
        End While

        ' The permission recordset is closed before rs2 reuses the connection for the
        ' configuration query.
        rs.close()
        ' The query takes the 13th character of the CodigoProducto value, aliased as FE. Top 1
        ' returns at most one row, so the loop below runs at most once.
        sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"

        ' The setting defaults to "0" before the query runs. If TConfiguracion has no
        ' CodigoProducto row, it stays "0" and MetodoFacturacionE keeps whatever value Session
        ' already held.
        Session("FacturacionElectronica") = "0"
        rs2.Open(sql, conn, 2, 3)

        While Not rs2.EOF
            ' FE "1" sets FacturacionElectronica to "1" and the method to "BUZONFISCAL". FE "2"
            ' sets it to "1" with an empty method. Any other character sets "0" and an empty
            ' method.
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

        ' Administracion appears in the centro menu when at least one of the three flags is set.
        ' For example, a user whose only option is 69 sets OpFact, keeps center True and so sees
        ' the entry. A user with none of 69, 95 or 51 gets center False.
        center = True
        If OpFact = False And rCorteEmpresa = False And OpDeposit = False Then
            center = False
        End If
        ' The connection is closed before any output is written, so none of the menu writing below
        ' holds a database connection.
        conn.close()

        ' This loads the menu scripts and opens the menu definitions. The empresas menu is left
        ' open here, and the conditional writes that follow add its items before the next literal
        ' closes it.
        writer.Write(vbCrLf & vbTab & "<script type=""text/javascript"" src=""/comunes/javascripts/ajax.js""></script>" & vbCrLf &
            vbTab & "<script language=""JavaScript"" src=""/comunes/milonic/milonic_src.js"" type=""text/javascript""></script>" & vbCrLf &
            vbTab & "<script language=""JavaScript"" src=""/comunes/milonic/mmenu.js""></script>" & vbCrLf &
            vbTab & "<script language=""JavaScript"">" & vbCrLf &
            vbTab & vbTab & "with(milonic=new menuname(""Main"")){" & vbCrLf &
            vbTab & vbTab & "top=""offset=2""" & vbCrLf &
            vbTab & vbTab & "style = menuStyle;" & vbCrLf &
            vbTab & vbTab & "margin=3;" & vbCrLf &
            vbTab & vbTab & "aI(""text=Facilidades;url=/centro/facilidades/listar_facilidades.aspx;"")" & vbCrLf &
            vbTab & vbTab & "aI(""text=Bitacora;showmenu=paginas;"")" & vbCrLf &
            vbTab & vbTab & vbTab & "aI(""text=Salir;url=/comunes/logoff.asp"");" & vbCrLf &
            vbTab & vbTab & "}" & vbCrLf &
            vbTab & "with(milonic=new menuname(""empresas"")){" & vbCrLf &
            vbTab & "margin=3;" & vbCrLf &
            vbTab & "style=vertStyle;" & vbCrLf &
            vbTab & "top=""offset=2"";" & vbCrLf &
            vbTab)
        ' Each empresas item is gated by its own flag. Modificacion gates both "Alta" and
        ' "Modificacion", and alta gates "Consulta", so a user with option 12 sees two entries.
        If Modificacion = True Then
            writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
        End If
        If Baja = True Then
            writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
        End If
        If alta = True Then
            writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
        End If
        If Modificacion = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
        End If
        If suspension = True Then
            writer.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
        End If
        If Rabonocargo = True Then
            writer.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""conductores"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' Pconfig gates three conductores items: Alta, Modificacion and Modificacion Masiva.
        ' Masiva uses the same opcion=32 link with M=1 added.
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
        End If
        If PConsultas = True Then
            writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If PDepadm = True Then
            writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If RfacturarRFID = True Then
            writer.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If PAdmvas = True Then
            writer.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' The vehiculos menu uses the same flags and links as conductores, pointed at the vehicle
        ' pages. A change to one menu's rules usually needs the same change in the other.
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
        End If
        If PConsultas = True Then
            writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
        End If
        If PDepadm = True Then
            writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
        End If
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
        End If
        If RfacturarRFID = True Then
            writer.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
        End If
        If PAdmvas = True Then
            writer.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
        End If
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""usuarios"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' RepCentro gates both Alta and Modificacion for usuarios. The other three entries each
        ' depend on a single flag.
        If RepCentro = True Then
            writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
        End If
        If PRep = True Then
            writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
        End If
        If RepEmp = True Then
            writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
        End If
        If RepCentro = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
        End If
        If PFact = True Then
            writer.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf &
            "    with(milonic=new menuname(""centro"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' Consultas is always listed in centro, Administracion only when center is True, and
        ' Configuracion only with Parradmva.
        If center = True Then
            writer.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
        If Parradmva = True Then
            writer.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        }" & vbCrLf & vbCrLf &
            "    with(milonic=new menuname(""administracion"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' rCorteEmpresa controls two administration items, the department transfer and the client
        ' export backup. Estaciones appears only with ConConciliacion.
        If OpFact = True Then
            writer.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
        End If
        If rCorteEmpresa = True Then
            writer.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
        End If
        If Pconfig = True Then
            writer.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
        End If
        If OpDeposit = True Then
            writer.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
        End If
        If OpRepFact = True Then
            writer.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If Rexportarid = True Then
            writer.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
        End If
        If rCorteEmpresa = True Then
            writer.Write(vbCrLf & "        aI(""text=Respaldar para exportar clientes;url=/centro/jalvero/administracion/exportar_clientes/listar_Exportar_clientes.aspx;"");" & vbCrLf & "        ")
        End If
        If ConConciliacion = True Then
            writer.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf &
            "    with(milonic=new menuname(""estaciones"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' Consulta in the estaciones menu is written unconditionally. ConFicTrafico gates both
        ' Alta and the pair Modificacion plus the Usuarios submenu, and ConsultarFacturas gates
        ' Baja.
        If ConFicTrafico = True Then
            writer.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
        End If
        If ConsultarFacturas = True Then
            writer.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
        If ConFicTrafico = True Then
            writer.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf &
                "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
        End If
        ' These two menus, usuariosestaciones and consultas, are written in full with no flag
        ' checks, so every user who reaches this point gets all of their items.
        writer.Write(vbCrLf & "    }" & vbCrLf & vbCrLf &
            "    with(milonic=new menuname(""usuariosestaciones"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/usuarioestaciones/alta_usuario_estaciones.aspx;"");" & vbCrLf &
            "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/usuarioestaciones/listar_usuarios_estaciones.aspx?opcion=115;"");" & vbCrLf &
            "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/usuarioestaciones/listar_usuarios_estaciones.aspx?opcion=117;"");" & vbCrLf &
            "        aI(""text=Reset Password;url=/centro/jalvero/administracion/estaciones/usuarioestaciones/listar_usuarios_estaciones.aspx?opcion=116;"");" & vbCrLf &
            "    }" & vbCrLf & vbCrLf &
            "    with(milonic=new menuname(""consultas"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        aI(""text=Transacciones;url=/centro/consultas/listar_empresas_consultas.aspx?opcion=122;"");" & vbCrLf &
            "        aI(""text=Facturas;url=/centro/consultas/listar_empresas_consultas.aspx?opcion=123;"");" & vbCrLf &
            "        aI(""text=Estados de cuenta;url=/centro/jalvero/operacion/estadoscuenta/estados-cuenta.aspx;"");" & vbCrLf &
            "    }" & vbCrLf & vbCrLf &
            "    with(milonic=new menuname(""operacion"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' Three operacion items depend on their own flags. Captura de Kilometraje is written
        ' unconditionally in the next literal, just before the menu closes.
        If OpPagFact = True Then
            writer.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
        End If
        If ROperador = True Then
            writer.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        If rprecargos = True Then
            writer.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf &
            "    }" & vbCrLf & "  " & vbCrLf &
            "    with(milonic=new menuname(""reportes"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' Rfacdepenc gates two reportes items together, Centro Selvoto and Personalizados. Each
        ' other item depends on one flag.
        If Rlistados = True Then
            writer.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
        End If
        If Rfacdepenc = True Then
            writer.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf &
                "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
        End If
        If Rfecope = True Then
            writer.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
        End If
        If RfmlTexto = True Then
            writer.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
        End If
        If rfacturas = True Then
            writer.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        writer.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf &
            "    with(milonic=new menuname(""facturacion"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        ")
        ' rmanualmente and rdocini each add two invoice entries, and each entry links to the same
        ' listing page with a different opcion value.
        If rpagoscuenta = True Then
            writer.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
        End If
        If rmanualmente = True Then
            writer.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf &
                "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
        End If
        If rdocini = True Then
            writer.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf &
                "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
        End If
        ' Facturacion Automatica appears if any one of the four invoicing flags is set. For
        ' example, a user holding only option 79 (rpagoscuenta) gets both Factura Rapida and this
        ' entry.
        If rfacturas = True Or rdocini = True Or rmanualmente = True Or rpagoscuenta = True Then
            writer.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
        End If
        If rkilometraje = True Then
            writer.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
        End If
        If ROperador = True Then
            writer.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
        End If
        ' The corteemp submenu entry appears when any of nine flags is set. The corteemp menu
        ' itself is defined unconditionally right after, with one fixed link.
        If rfacturas = True Or rdocini = True Or rmanualmente = True Or rpagoscuenta = True Or rcancpagoscuenta = True Or rkilometraje = True Or rprecargos = True Or ROperador = True Or PBloquarPuntos = True Then
            writer.Write(vbCrLf & "        aI(""showmenu=corteemp;text=Corte a Empresas de Credito;"");" & vbCrLf & "        ")
        End If
        ' The facturacion menu is closed here and corteemp is defined next, with its single Corte
        ' Empresas item.
        writer.Write(vbCrLf & "    }" & vbCrLf & vbCrLf &
            "    with(milonic=new menuname(""corteemp"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=vertStyle;" & vbCrLf &
            "        top=""offset=2"";" & vbCrLf &
            "        aI(""text=Corte Empresas;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx"");" & vbCrLf &
            "    }" & vbCrLf)
        ' The session menu is always visible and horizontal. Its two items have no url, so they
        ' only show text unless client code acts on them.
        writer.Write(vbCrLf &
            "    with(milonic=new menuname(""session"")){" & vbCrLf &
            "        margin=3;" & vbCrLf &
            "        style=menustyle;" & vbCrLf &
            "        alwaysvisible=1;" & vbCrLf &
            "        orientation=""horizontal""" & vbCrLf &
            "        top=""offset=2""" & vbCrLf &
            "        aI(""text=Menu"");" & vbCrLf &
            "        aI(""text=Logout"");" & vbCrLf &
            "    }" & vbCrLf)
        ' The script defines logout, which sends the browser to the log-off page, and calls
        ' drawMenus only after every menu definition above, so each referenced menu already exists
        ' when drawing starts.
        writer.Write(vbCrLf &
            "    function logout()" & vbCrLf &
            "    {" & vbCrLf &
            "        window.location.href=""/comunes/logoff.asp""" & vbCrLf &
            "    }" & vbCrLf &
            "    drawMenus();" & vbCrLf &
            vbTab & "</SCRIPT>" & vbCrLf &
            vbTab & "<DIV id=""dibujo"">")
        writer.Write(vbCrLf & "        <br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
        ' Controls(0) is the form added first in BuildControlTree, written inside the dibujo div
        ' after two line breaks.
        parameterContainer.Controls(0).RenderControl(writer)
        writer.Write(vbCrLf & vbTab & vbTab)
        ' Controls(1) is dgFacturas. While it is invisible it renders nothing, and once made
        ' visible it appears below the form, outside the form element.
        parameterContainer.Controls(1).RenderControl(writer)
        writer.Write(vbCrLf & vbTab & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf)
    End Sub

    ''' <summary>
    ''' The base initialization runs first. Then the control tree is built, the shared dependency
    ''' list is attached, and request validation is turned on, all before any post-back data is
    ''' processed.
    ''' </summary>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        AddWrappedFileDependencies(fileDependencies)
        ' ValidateInput makes the form, query string and cookie collections be checked when they
        ' are next read. A value flagged as dangerous raises an exception at that read instead of
        ' reaching page code.
        Request.ValidateInput()
    End Sub

    ''' <summary>
    ''' The framework uses this value when checking that posted view state belongs to this page
    ''' type. Changing it causes view state from pages rendered before the change to fail that
    ''' check.
    ''' </summary>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1130108958
    End Function

    Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
        ' Requests are routed through the AsyncPage begin/end pair (Mono has no AspCompat pair).
        Return AsyncPageBeginProcessRequest(context, cb, data)
    End Function

    ''' <summary>
    ''' This completes the asynchronous request started in BeginProcessRequest by handing the same
    ''' IAsyncResult back to the AsyncPage end method.
    ''' </summary>
    Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
        AsyncPageEndProcessRequest(ar)
    End Sub

    ''' <summary>
    ''' This only delegates to the base class. Requests normally arrive through the AsyncPage
    ''' pair above.
    ''' </summary>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        ' A direct synchronous call runs the base pipeline, which still builds the tree in
        ' FrameworkInitialize and renders through RenderPage.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

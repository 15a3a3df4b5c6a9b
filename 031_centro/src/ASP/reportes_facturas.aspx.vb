Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP

    ''' <summary>
    ''' The page class adds a control tree, a render method and request entry points on top of
    ''' centro.reportes_facturas. Each builder that gives its control an ID also stores that control
    ''' in a base-class field of the same name, such as Mensaje, TipoReporte or PanelFechas. The
    ''' base class must therefore declare each of those fields with a matching type. Implementing
    ''' IHttpAsyncHandler lets the runtime start a request through BeginProcessRequest and finish it
    ''' through EndProcessRequest.
    ''' </summary>
    <Global.System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()>
    Public Class reportes_facturas_reportes_facturas_aspx
        Inherits Global.centro.reportes_facturas
        Implements Global.System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared flag that the constructor reads and sets. Once it is True, later instances in the
        ''' same application domain reuse __stringResource and __fileDependencies. They do not read
        ''' the resource or build the dependency array again.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Filled by ReadStringResource on the first construction and kept as Object.
        ''' FrameworkInitialize passes it to SetStringResourcePointer on every request. Every offset
        ''' and length slice written through CreateResourceBasedLiteralControl or
        ''' WriteUTF8ResourceString is read from it, up to offset 10,529 (9,588 + 941).
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Holds what GetWrappedFileDependencies returns for the five paths listed in the
        ''' constructor. It is built once and handed to AddWrappedFileDependencies in
        ''' FrameworkInitialize, so each request registers the same dependencies without rebuilding
        ''' them.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs once per page instance, so once per request. The Shared block runs only while
        ''' __initialized is False. ScriptTimeout and AspCompatMode are set on every instance, after
        ''' that block.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Sub New()
            ' The base constructor runs first, so anything the base class prepares in its own
            ' constructor is already in place when AppRelativeVirtualPath is assigned.
            MyBase.New()
            ' The path is relative to the application root and repeats the first dependency entry
            ' below. Moving the page means changing both strings together.
            Me.AppRelativeVirtualPath = "~/reportes/facturas/reportes_facturas.aspx"
            ' The string resource and the dependency list are built once per application domain
            ' and shared by later instances through the Shared fields.
            If (__initialized = False) Then
                ' The resource is looked up by this page type, so renaming the class changes which
                ' resource is read. The result is kept only in the Shared field.
                __stringResource = ReadStringResource(GetType(reportes_facturas_reportes_facturas_aspx))
                ' Declared without bounds. The ReDim below sizes the array before any slot is
                ' written.
                Dim dependencies() As String
                ' ReDim dependencies(4) gives five slots, indices 0 to 4, so adding a dependency
                ' means raising the bound.
                ReDim dependencies(4)
                ' The page markup is the first dependency and its code file the second, so editing
                ' either one invalidates the cached page.
                dependencies(0) = "~/reportes/facturas/reportes_facturas.aspx"
                dependencies(1) = "~/reportes/facturas/reportes_facturas.aspx.vb"
                ' Besides the page and its code file, the three shared .asp files under comunes
                ' are tracked, so editing any of them invalidates the page.
                dependencies(2) = "~/comunes/menu_arriba.asp"
                dependencies(3) = "~/comunes/arriba.asp"
                dependencies(4) = "~/comunes/idents.asp"
                ' Wrapping happens only here. FrameworkInitialize reuses the wrapped list on each
                ' request instead of wrapping the paths again.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set only after both Shared fields have values. If ReadStringResource or
                ' GetWrappedFileDependencies throws, the flag stays False and the next instance
                ' runs the setup again.
                __initialized = True
            End If
            ' ScriptTimeout is in seconds. 30,000,000 seconds is about 347 days.
            Me.Server.ScriptTimeout = 30000000
            ' AspCompatMode asks for a single-threaded apartment thread. The ADODB objects created
            ' with CreateObject need none, and BeginProcessRequest and EndProcessRequest below go
            ' through the AsyncPage calls, which give none.
            Me.AspCompatMode = True
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                ' Returning False means Page_Load and similar handlers are not hooked up by name.
                ' They must be attached explicitly.
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Builds the message box and stores it in Mensaje. The control is not placed in any
        ''' container here. __BuildControlTree adds it as the page's first child, and the render
        ''' method writes it after the last resource slice.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlMensaje() As Global.BunnyBear.msgBox
            Dim __ctrl As Global.BunnyBear.msgBox
            __ctrl = New Global.BunnyBear.msgBox()
            Me.Mensaje = __ctrl
            ' The page's stylesheet theme skin, if one applies, is copied onto the control before
            ' its ID is set. Any property assigned after this call overrides the skin's value for
            ' that property.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Mensaje"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Each of the seven hidden-field builders takes the same steps. It creates the input,
        ''' stores it in its base-class field, forces type="hidden", then gives ID and Name the same
        ''' string. Because ID and Name match, the posted form key equals the control's ID, and that
        ''' key is how the posted value finds its way back to the control on postback.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            ' Stored in the base field before any property is set, so base-class code reads and
            ' writes this same object through idenvalidar.
            Me.idenvalidar = __ctrl
            ' Hidden fields post back with the form, so their values make a round trip through the
            ' browser.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ' ID and Name both use "idenvalidar". The render method reads Session("idenvalidar"),
            ' which is a separate value kept on the server. Nothing in these builders copies one
            ' into the other.
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same construction as idenvalidar, under the ID and name idenvalidar2.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field with ID and name ad, built like the others. Its Value is whatever server
        ''' code assigns, and on postback it takes whatever the browser sends back under the key ad.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field na, with the same construction and postback behaviour as ad.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field ur, with the same construction and postback behaviour as ad.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field adaptador, with the same construction and postback behaviour as ad.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden field opcion, built like ad. The menu URLs written in the render method also
        ''' carry an opcion query parameter, but that parameter goes to other pages and is not this
        ''' field.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the page title label. The heading text is added as a literal child instead of
        ''' through Text, and setting Text from code later replaces it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The literal "Reportes de Facturas" becomes the label's content at build time, so the
            ' title shows on the first load without any code setting it.
            __parser.AddParsedSubObject(New LiteralControl("Reportes de Facturas"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Server-side TextBox for the centre number. It is never rendered, so the browser never
        ''' posts it, and its value can only come from server code.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumCentro() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CNumCentro = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumCentro"
            ' Visible False keeps the box out of the HTML, while its value still survives
            ' postbacks through view state.
            __ctrl.Visible = False
            ' Columns 1 affects only rendering, which does not happen while Visible is False.
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the user label that sits in the header row after the text "Usuario:".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            ' Labels is a CSS class shared with TipoReporte, CTTFactura, COtros and RadioOrden, so
            ' one stylesheet rule styles all of them.
            __ctrl.CssClass = "Labels"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The label shows Undefined until its text is set.
            __parser.AddParsedSubObject(New LiteralControl("Undefined"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' The three centre labels (company name, short name and tax ID) are bold and have no
        ''' initial text. They render as empty spans until code assigns their Text.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLRazonSocialCentro() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.LRazonSocialCentro = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRazonSocialCentro"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSiglasCentro() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.LSiglasCentro = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSiglasCentro"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLRFCCentro() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.LRFCCentro = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRFCCentro"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' The TipoReporte items are each built by their own function and added in order by
        ''' __BuildControl__control2. Value "1" is preselected, so a user who never touches the list
        ''' still posts "1".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control3() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "1"
            ' The first report type is preselected, so a first load already has a choice.
            __ctrl.Selected = True
            __ctrl.Text = "Reporte de Facturas"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Value 5 is shown second. Code reading SelectedValue gets "5" for this choice, while
        ''' SelectedIndex is 1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "5"
            __ctrl.Text = "Intervalo de Facturas"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Display positions 2, 3 and 4 hold values 2, 3 and 4, so for these three items
        ''' SelectedIndex equals the numeric value. For the first item (index 0, value 1), the
        ''' second (index 1, value 5) and the last (index 5, value 7) it does not.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Reporte de Facturas Vencidas"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "3"
            __ctrl.Text = "Reporte de Clientes Principales"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control7() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "4"
            __ctrl.Text = "Reporte Facturado Por Producto"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Value 7 is the last item and the highest of the six values.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "7"
            __ctrl.Text = "Reporte con IEPS"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the six report types to the collection it is given, which is TipoReporte.Items. The
        ''' call order here sets both display order and index order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
            ' List order is display order, but the server reads Value: "Intervalo de Facturas" (5)
            ' sits second, "Reporte con IEPS" is 7, and there is no 6.
            Dim __ctrl1 As ListItem = Me.__BuildControl__control3()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control4()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As ListItem = Me.__BuildControl__control5()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As ListItem = Me.__BuildControl__control6()
            __ctrl.Add(__ctrl4)
            Dim __ctrl5 As ListItem = Me.__BuildControl__control7()
            __ctrl.Add(__ctrl5)
            Dim __ctrl6 As ListItem = Me.__BuildControl__control8()
            __ctrl.Add(__ctrl6)
        End Sub

        ''' <summary>
        ''' Report-type selector with a fixed item set. The form places it right after the resource
        ''' slice that follows the centre labels.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTipoReporte() As RadioButtonList
            Dim __ctrl As RadioButtonList
            __ctrl = New RadioButtonList()
            Me.TipoReporte = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "TipoReporte"
            ' CssClass is set before the items are added. Nothing here depends on the items, so
            ' the order of these steps has no effect.
            __ctrl.CssClass = "Labels"
            ' A change of report type posts the form at once, before Aceptar is pressed. The list
            ' keeps CausesValidation at its default of False, so this postback skips the
            ' validators.
            __ctrl.AutoPostBack = True
            ' The items are filled last, through the helper that receives this list's Items
            ' collection.
            Me.__BuildControl__control2(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' A plain HTML input rather than a TextBox, so no skin is applied and no MaxLength is set.
        ''' Size 10 fits exactly the ten characters of DD-MM-YYYY. The posted text is read through
        ''' Value.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCFechaInicial() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.CFechaInicial = __ctrl
            __ctrl.ID = "CFechaInicial"
            ' The title shows the expected DD-MM-YYYY format. The click calls displayCalendar,
            ' which must exist in the page's client script.
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            ' onclick fires on every click in the box, including a click meant only to place the
            ' cursor.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            __ctrl.Size = 10
            __ctrl.Name = "CFechaInicial"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Four-digit hhmm box. Columns 1 keeps it narrow even though it holds four characters.
        ''' MaxLength limits only typing in the browser, while REHoraInicial checks the format
        ''' itself.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCHoraInicial() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHoraInicial"
            __ctrl.Columns = 1
            ' MaxLength 4 matches the four digits that REHoraInicial requires.
            __ctrl.MaxLength = 4
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same setup as CFechaInicial, for the end date.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCFechaFinal() As HtmlInputText
            Dim __ctrl As HtmlInputText
            __ctrl = New HtmlInputText()
            Me.CFechaFinal = __ctrl
            __ctrl.ID = "CFechaFinal"
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            __ctrl.Size = 10
            __ctrl.Name = "CFechaFinal"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same setup as CHoraInicial, for the end time. REHoraFinal applies the same pattern to
        ''' it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCHoraFinal() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CHoraFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHoraFinal"
            __ctrl.Columns = 1
            __ctrl.MaxLength = 4
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for the start date. ControlToValidate holds an ID string that is resolved
        ''' within the same naming container. A Panel is not a naming container, so the lookup
        ''' reaches CFechaInicial even though both sit inside PanelFechas.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVFechaInicial() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VFechaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFechaInicial"
            ' The "*" appears at the validator's own position, in the cell below the inputs, when
            ' the box is empty.
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CFechaInicial"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for the start time. An empty time fails here while REHoraInicial stays
        ''' silent, so only one marker shows for it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVHoraInicial() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoraInicial"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHoraInicial"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Date comparison against a fixed bound. Both the entered text and ValueToCompare are
        ''' converted as dates before they are compared. Empty text is skipped and left to
        ''' VFechaInicial.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREFechaInicial() As CompareValidator
            Dim __ctrl As CompareValidator
            __ctrl = New CompareValidator()
            Me.REFechaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaInicial"
            __ctrl.ErrorMessage = "dd-mm-aaaa"
            __ctrl.ControlToValidate = "CFechaInicial"
            __ctrl.Operator = ValidationCompareOperator.GreaterThan
            ' Only dates strictly after 01-01-2003 pass, and text that is not a date also fails
            ' with the same dd-mm-aaaa message. The bound reads alike in day-month and month-day
            ' order, while the entered text is parsed by the page culture.
            __ctrl.ValueToCompare = "01-01-2003"
            __ctrl.Type = ValidationDataType.Date
            Return __ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlREHoraInicial() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator
            __ctrl = New RegularExpressionValidator()
            Me.REHoraInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHoraInicial"
            __ctrl.ErrorMessage = "hhmm"
            ' The minute group lists the tens digits 0 to 5 one alternative at a time, so it
            ' accepts exactly 00 to 59. "1975" fails at minute 75, and "930" fails because three
            ' digits cannot fill two two-digit groups.
            __ctrl.ControlToValidate = "CHoraInicial"
            ' The pattern reads hhmm on a 24-hour clock, with hours 00–23 and minutes 00–59.
            ' "0930" and "2359" pass; "2400" and "0960" fail. The whole text must match, and empty
            ' text is left to VHoraInicial.
            __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for the end date, set up the same way as VFechaInicial.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVFechaFinal() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VFechaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFechaFinal"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CFechaFinal"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for the end time, set up the same way as VHoraInicial.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVHoraFinal() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VHoraFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoraFinal"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHoraFinal"
            Return __ctrl
        End Function

        ''' <summary>
        ''' The end date uses the same bound and operator as the start date, and each date is
        ''' checked against the bound on its own.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREFechaFinal() As CompareValidator
            Dim __ctrl As CompareValidator
            __ctrl = New CompareValidator()
            Me.REFechaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaFinal"
            __ctrl.ErrorMessage = "dd-mm-aaaa"
            __ctrl.ControlToValidate = "CFechaFinal"
            __ctrl.Operator = ValidationCompareOperator.GreaterThan
            __ctrl.ValueToCompare = "01-01-2003"
            __ctrl.Type = ValidationDataType.Date
            Return __ctrl
        End Function

        ''' <summary>
        ''' hhmm check for the end time. With VHoraFinal it covers an empty box and a malformed one
        ''' with separate markers.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREHoraFinal() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator
            __ctrl = New RegularExpressionValidator()
            Me.REHoraFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHoraFinal"
            __ctrl.ErrorMessage = "hhmm"
            __ctrl.ControlToValidate = "CHoraFinal"
            ' This uses the same hhmm pattern as the initial time, so both ends of the range
            ' accept 0000 to 2359.
            __ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the date and time range panel. The first table row holds the start date and time,
        ''' then the end date and time. The second row puts each side's four validators in a cell
        ''' spanning two columns beneath that side's inputs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelFechas() As Panel
            Dim __ctrl As Panel
            __ctrl = New Panel()
            Me.PanelFechas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            ' A validator inside a panel whose Visible is False counts as valid. The required date
            ' and time checks here therefore apply only while this panel shows, and it shows by
            ' default.
            __ctrl.ID = "PanelFechas"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The tab runs only indent the emitted HTML. Changing them alters whitespace, not
            ' layout.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAncha"">" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Fecha Inicial</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            ' Children render in the order they are added: the date input, a non-breaking space,
            ' then the time box.
            Dim __ctrl1 As HtmlInputText = Me.__BuildControlCFechaInicial()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl2 As TextBox = Me.__BuildControlCHoraInicial()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Fecha Final</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl3 As HtmlInputText = Me.__BuildControlCFechaFinal()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl4 As TextBox = Me.__BuildControlCHoraFinal()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td colSpan=""2"" align=""middle"">" &
                vbCrLf & StrDup(19, vbTab)))
            ' The four start-side validators share one cell that spans the two start columns, so
            ' their markers appear under the start inputs.
            Dim __ctrl5 As RequiredFieldValidator = Me.__BuildControlVFechaInicial()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl6 As RequiredFieldValidator = Me.__BuildControlVHoraInicial()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl7 As CompareValidator = Me.__BuildControlREFechaInicial()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl8 As RegularExpressionValidator = Me.__BuildControlREHoraInicial()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td colSpan=""2"" align=""middle"">" &
                vbCrLf & StrDup(19, vbTab)))
            ' The end-side validators fill the second two-column cell, under the end inputs.
            Dim __ctrl9 As RequiredFieldValidator = Me.__BuildControlVFechaFinal()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl10 As RequiredFieldValidator = Me.__BuildControlVHoraFinal()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl11 As CompareValidator = Me.__BuildControlREFechaFinal()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl12 As RegularExpressionValidator = Me.__BuildControlREHoraFinal()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(16, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(15, vbTab)))
            ' Returned to __BuildControlforma, which places it in the first row of the filter
            ' table.
            Return __ctrl
        End Function

        ''' <summary>
        ''' Start invoice number. Columns 8 sets the visible width, and MaxLength 10 caps typing,
        ''' but REFacturaInicial accepts at most eight digits.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCFacturaInicial() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CFacturaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CFacturaInicial"
            __ctrl.Columns = 8
            __ctrl.MaxLength = 10
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check. An empty start invoice number fails here only while PanelIntervalo is
        ''' visible.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVFacturaInicial() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VFacturaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFacturaInicial"
            __ctrl.ControlToValidate = "CFacturaInicial"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Whole-number range check for the start invoice. "1" and "99999999" pass, and "000123"
        ''' converts to 123 and passes. "0" fails as below the minimum, and "12.5" fails because it
        ''' is not an Integer. Empty text is skipped and left to VFacturaInicial.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREFacturaInicial() As RangeValidator
            Dim __ctrl As RangeValidator
            __ctrl = New RangeValidator()
            Me.REFacturaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFacturaInicial"
            __ctrl.ControlToValidate = "CFacturaInicial"
            __ctrl.ErrorMessage = "12369"
            __ctrl.Type = ValidationDataType.[Integer]
            ' The allowed range is 1 to 99,999,999, eight digits, while MaxLength allows ten. A
            ' nine- or ten-digit number can be typed but is rejected.
            __ctrl.MaximumValue = "99999999"
            ' Both bounds are converted with the Integer type, so the comparison is numeric. "9"
            ' counts as less than "10" even though it would sort after it as text.
            __ctrl.MinimumValue = "1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' End invoice number, with the same width and length limit as the start box.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCFacturaFinal() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CFacturaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CFacturaFinal"
            __ctrl.Columns = 8
            __ctrl.MaxLength = 10
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for the end invoice, active under the same visibility rule as the start
        ''' one.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVFacturaFinal() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VFacturaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFacturaFinal"
            __ctrl.ControlToValidate = "CFacturaFinal"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same range check as the start invoice except for the minimum. Here "0" passes, while
        ''' "-1" and "100000000" fail.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREFacturaFinal() As RangeValidator
            Dim __ctrl As RangeValidator
            __ctrl = New RangeValidator()
            Me.REFacturaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFacturaFinal"
            __ctrl.ControlToValidate = "CFacturaFinal"
            __ctrl.ErrorMessage = "12369"
            __ctrl.Type = ValidationDataType.[Integer]
            __ctrl.MaximumValue = "99999999"
            ' Unlike the initial invoice, the final invoice accepts 0.
            __ctrl.MinimumValue = "0"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Series selector with no built-in items. Until items are added at run time it renders an
        ''' empty drop-down, and SelectedValue is empty.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCSerie() As DropDownList
            Dim __ctrl As DropDownList
            __ctrl = New DropDownList()
            Me.CSerie = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CSerie"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the invoice-interval panel. One row holds the start and end invoice numbers, each
        ''' followed by its required and range validators. A second row holds the series drop-down.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelIntervalo() As Panel
            Dim __ctrl As Panel
            __ctrl = New Panel()
            Me.PanelIntervalo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelIntervalo"
            ' This panel starts hidden, so its required invoice numbers do not block a submit
            ' until it is made visible.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAncha"">" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Factura Inicial</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl1 As TextBox = Me.__BuildControlCFacturaInicial()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl2 As RequiredFieldValidator = Me.__BuildControlVFacturaInicial()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl3 As RangeValidator = Me.__BuildControlREFacturaInicial()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Factura Final</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl4 As TextBox = Me.__BuildControlCFacturaFinal()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl5 As RequiredFieldValidator = Me.__BuildControlVFacturaFinal()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl6 As RangeValidator = Me.__BuildControlREFacturaFinal()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Serie</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            ' The series drop-down takes the second cell of the second row. The empty cell after
            ' it spans two columns to complete the row.
            Dim __ctrl7 As DropDownList = Me.__BuildControlCSerie()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td colSpan=""2""></td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(16, vbTab) & "</table>" &
                vbCrLf & StrDup(15, vbTab)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' First period box, kept narrow by Columns 1. Each of the three period boxes gets the same
        ''' validator pair: required, plus an integer range of 0 to 90,000.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCPeriodo1() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CPeriodo1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CPeriodo1"
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for Periodo 1, active only while PanelVencidas shows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredFieldValidator1() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.RequiredFieldValidator1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RequiredFieldValidator1"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CPeriodo1"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Range check for Periodo 1. "30" passes. "-1" fails below the minimum, "90001" fails
        ''' above the maximum, and "30.5" fails as not an Integer. The message shown is "Error".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRangeValidator1() As RangeValidator
            Dim __ctrl As RangeValidator
            __ctrl = New RangeValidator()
            Me.RangeValidator1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RangeValidator1"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ControlToValidate = "CPeriodo1"
            __ctrl.Type = ValidationDataType.[Integer]
            ' The bounds are compared as integers, so "0" is the lowest accepted value and leading
            ' zeros such as "007" still pass as 7.
            __ctrl.MinimumValue = "0"
            ' Each period takes whole numbers from 0 to 90,000. Empty text fails only the required
            ' check, because the range check skips empty input.
            __ctrl.MaximumValue = "90000"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Company drop-down with no built-in items. It sits in a cell spanning the three period
        ''' rows, to the right of the period inputs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa() As DropDownList
            Dim __ctrl As DropDownList
            __ctrl = New DropDownList()
            Me.CNumEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumEmpresa"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Second period box, set up the same way as CPeriodo1.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCPeriodo2() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CPeriodo2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CPeriodo2"
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for Periodo 2.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredFieldValidator2() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.RequiredFieldValidator2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RequiredFieldValidator2"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CPeriodo2"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same 0 to 90,000 integer range as RangeValidator1, with the same "Error" message.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRangeValidator2() As RangeValidator
            Dim __ctrl As RangeValidator
            __ctrl = New RangeValidator()
            Me.RangeValidator2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RangeValidator2"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ControlToValidate = "CPeriodo2"
            __ctrl.Type = ValidationDataType.[Integer]
            __ctrl.MinimumValue = "0"
            __ctrl.MaximumValue = "90000"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Third period box, set up the same way as the first two.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCPeriodo3() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CPeriodo3 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CPeriodo3"
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for Periodo 3.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRequiredFieldValidator3() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.RequiredFieldValidator3 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RequiredFieldValidator3"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CPeriodo3"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same 0 to 90,000 integer range as the other two periods.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRangeValidator3() As RangeValidator
            Dim __ctrl As RangeValidator
            __ctrl = New RangeValidator()
            Me.RangeValidator3 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RangeValidator3"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ControlToValidate = "CPeriodo3"
            __ctrl.Type = ValidationDataType.[Integer]
            __ctrl.MinimumValue = "0"
            __ctrl.MaximumValue = "90000"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the overdue-invoices panel. It has three rows, each with a label and a period box
        ''' followed by its two validators. Beside the first row is a company drop-down that spans
        ''' all three rows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelVencidas() As Panel
            Dim __ctrl As Panel
            __ctrl = New Panel()
            Me.PanelVencidas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelVencidas"
            ' This panel starts hidden, so the three required periods are not checked until it is
            ' shown.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAngosta"">" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td class=""auto-style1"">Periodo 1</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td class=""auto-style1"">" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl1 As TextBox = Me.__BuildControlCPeriodo1()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl2 As RequiredFieldValidator = Me.__BuildControlRequiredFieldValidator1()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl3 As RangeValidator = Me.__BuildControlRangeValidator1()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td rowSpan=""3"">" &
                vbCrLf & StrDup(19, vbTab)))
            ' Because this cell has rowSpan 3, the second and third rows carry only two cells
            ' each, as the literals below write them.
            Dim __ctrl4 As DropDownList = Me.__BuildControlCNumEmpresa()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Periodo 2</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl5 As TextBox = Me.__BuildControlCPeriodo2()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl6 As RequiredFieldValidator = Me.__BuildControlRequiredFieldValidator2()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl7 As RangeValidator = Me.__BuildControlRangeValidator2()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Periodo 3</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl8 As TextBox = Me.__BuildControlCPeriodo3()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl9 As RequiredFieldValidator = Me.__BuildControlRequiredFieldValidator3()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl10 As RangeValidator = Me.__BuildControlRangeValidator3()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(16, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(15, vbTab)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Start company text. It has no MaxLength or Columns, so its length is not limited and
        ''' only its character set is checked.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCEmpresaInicial() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CEmpresaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CEmpresaInicial"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Character check for the start company. It accepts ASCII letters, the listed accented
        ''' vowels and ñ, digits, underscore, period, hyphen, # and whitespace, in any order and
        ''' amount. "Norte 2" and "A-10 #3" pass. "Norte, Sur" fails on the comma, and a name
        ''' containing ü fails because ü is not in the class.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREEmpresaInicial() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator
            __ctrl = New RegularExpressionValidator()
            Me.REEmpresaInicial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REEmpresaInicial"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ControlToValidate = "CEmpresaInicial"
            ' Neither company field has a required check, and this validator skips empty text, so
            ' both fields may be left blank.
            __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*\-*)*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' End company text, set up the same way as the start company.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCEmpresaFinal() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CEmpresaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CEmpresaFinal"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same pattern and message as REEmpresaInicial, applied to the end company.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREEmpresaFinal() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator
            __ctrl = New RegularExpressionValidator()
            Me.REEmpresaFinal = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REEmpresaFinal"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ControlToValidate = "CEmpresaFinal"
            __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*\-*)*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Invoice-type check list that fills the left three-column cell of PanelFacturas.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCTTFactura() As CheckBoxList
            ' There are no fixed items, so this renders empty unless items are added at run time.
            Dim __ctrl As CheckBoxList
            __ctrl = New CheckBoxList()
            Me.CTTFactura = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CTTFactura"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        ''' <summary>
        ''' COtros items carry values 1 to 4 in display order, so index 0 is value 1 and index 3 is
        ''' value 4.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control10() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "1"
            ' Pagadas and Detallado start checked together, and any mix of boxes can be on at
            ' once.
            __ctrl.Selected = True
            __ctrl.Text = "Pagadas"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adeudo, value 2, unchecked at start.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control11() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Adeudo"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Canceladas, value 3, unchecked at start.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "3"
            __ctrl.Text = "Canceladas"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Detallado, value 4, checked at start like Pagadas.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control13() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "4"
            __ctrl.Selected = True
            __ctrl.Text = "Detallado"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the four COtros items in order. Several can be checked at once, so code must read
        ''' Selected on each item. SelectedValue gives only the first checked one, which is "1" with
        ''' the default checks.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control9(ByVal __ctrl As ListItemCollection)
            Dim __ctrl1 As ListItem = Me.__BuildControl__control10()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control11()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As ListItem = Me.__BuildControl__control12()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As ListItem = Me.__BuildControl__control13()
            __ctrl.Add(__ctrl4)
        End Sub

        ''' <summary>
        ''' Second check list, placed to the right of CTTFactura in the same row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCOtros() As CheckBoxList
            Dim __ctrl As CheckBoxList
            __ctrl = New CheckBoxList()
            Me.COtros = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "COtros"
            __ctrl.CssClass = "Labels"
            Me.__BuildControl__control9(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' First of four sort options. RadioButtonList allows a single choice, so exactly one sort
        ''' value is posted.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control15() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "1"
            ' Display order differs from value order (1, 4, 2, 3). Code reading RadioOrden sees
            ' the value, not the position.
            __ctrl.Selected = True
            __ctrl.Text = "Agrupado Tipo Empresa"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Value 4, second in display order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "4"
            __ctrl.Text = "Agrupado RFC"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Value 2, third in display order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Orden por No. Factura"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Value 3, last in display order.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControl__control18() As ListItem
            Dim __ctrl As ListItem
            __ctrl = New ListItem()
            __ctrl.Value = "3"
            __ctrl.Text = "Orden por Empresas"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fills RadioOrden in the order 1, 4, 2, 3. Choosing "Agrupado RFC" gives SelectedIndex 1
        ''' but SelectedValue "4".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As ListItemCollection)
            Dim __ctrl1 As ListItem = Me.__BuildControl__control15()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As ListItem = Me.__BuildControl__control16()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As ListItem = Me.__BuildControl__control17()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As ListItem = Me.__BuildControl__control18()
            __ctrl.Add(__ctrl4)
        End Sub

        ''' <summary>
        ''' Sort choice list. It has no AutoPostBack, so a change reaches the server only with the
        ''' next submit of the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlRadioOrden() As RadioButtonList
            Dim __ctrl As RadioButtonList
            __ctrl = New RadioButtonList()
            Me.RadioOrden = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RadioOrden"
            __ctrl.CssClass = "Labels"
            Me.__BuildControl__control14(__ctrl.Items)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the invoice filter panel, which is visible by default. It holds a row with the
        ''' start and end company boxes and their pattern checks, a spacer row, then a row with the
        ''' two check lists, a resource slice and the sort list.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelFacturas() As Panel
            Dim __ctrl As Panel
            __ctrl = New Panel()
            Me.PanelFacturas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelFacturas"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAngosta"">" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Empresa Inicial</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl1 As TextBox = Me.__BuildControlCEmpresaInicial()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl2 As RegularExpressionValidator = Me.__BuildControlREEmpresaInicial()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Empresa Final</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl3 As TextBox = Me.__BuildControlCEmpresaFinal()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl4 As RegularExpressionValidator = Me.__BuildControlREEmpresaFinal()
            __parser.AddParsedSubObject(__ctrl4)
            ' The empty row spanning six columns separates the company row from the check lists.
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td colSpan=""6""></td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td colSpan=""3"">" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl5 As CheckBoxList = Me.__BuildControlCTTFactura()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td colSpan=""3"">" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl6 As CheckBoxList = Me.__BuildControlCOtros()
            ' COtros fills the right three-column cell. The resource slice added next follows it
            ' inside the same panel, before RadioOrden.
            __parser.AddParsedSubObject(__ctrl6)
            ' The page markup comes from one string resource read in back-to-back slices, each
            ' starting where the last ended: 0+264=264, 264+510=774, 774+403=1177, 1177+3100=4277,
            ' 4277+443=4720, 4720+2563=7283, 7283+739=8022, 8022+693=8715, 8715+597=9312,
            ' 9312+276=9588, 9588+941=10529. Changing one length shifts every later offset.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 264, True))
            ' RadioOrden follows the 264-character slice and comes before the closing cell and
            ' table tags.
            Dim __ctrl7 As RadioButtonList = Me.__BuildControlRadioOrden()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(16, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(15, vbTab)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Consumption threshold box, eight columns wide and without MaxLength. Longer entries can
        ''' be typed and are then rejected by REConsumio.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlCConsumio() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CConsumio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CConsumio"
            __ctrl.Columns = 8
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check for the threshold, active only while PanelConsumio shows.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlVConsumio() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator
            __ctrl = New RequiredFieldValidator()
            Me.VConsumio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VConsumio"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CConsumio"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Integer range check. "0" and "9999999" pass. "10000000" (eight digits) and "-5" fail.
        ''' Empty text is left to VConsumio.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlREConsumio() As RangeValidator
            Dim __ctrl As RangeValidator
            __ctrl = New RangeValidator()
            Me.REConsumio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REConsumio"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ControlToValidate = "CConsumio"
            __ctrl.Type = ValidationDataType.[Integer]
            __ctrl.MinimumValue = "0"
            ' The allowed range is whole numbers from 0 to 9,999,999 (seven digits). Columns 8
            ' sets only the box width.
            __ctrl.MaximumValue = "9999999"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Single Detallado checkbox for the consumption panel. It is separate from the Detallado
        ''' item in COtros, and each keeps its own state.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlChkDetallado() As CheckBox
            Dim __ctrl As CheckBox
            __ctrl = New CheckBox()
            Me.ChkDetallado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ChkDetallado"
            __ctrl.Text = "Detallado"
            ' Detallado starts checked, so an untouched box sends the detailed form.
            __ctrl.Checked = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the consumption panel. One row holds the threshold box and its two validators,
        ''' and a second row holds the Detallado checkbox.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelConsumio() As Panel
            Dim __ctrl As Panel
            __ctrl = New Panel()
            Me.PanelConsumio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelConsumio"
            ' This panel starts hidden, so the required consumption value is checked only once it
            ' is shown.
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab) & "<table class=""TablaAngosta"">" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>Consumio mas de&nbsp;" &
                vbCrLf & StrDup(18, vbTab) & "</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl1 As TextBox = Me.__BuildControlCConsumio()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl2 As RequiredFieldValidator = Me.__BuildControlVConsumio()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl3 As RangeValidator = Me.__BuildControlREConsumio()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(17, vbTab) & "<tr>" &
                vbCrLf & StrDup(18, vbTab) & "<td>" &
                vbCrLf & StrDup(19, vbTab)))
            Dim __ctrl4 As CheckBox = Me.__BuildControlChkDetallado()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(18, vbTab) & "<td></td>" &
                vbCrLf & StrDup(17, vbTab) & "</tr>" &
                vbCrLf & StrDup(16, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(15, vbTab)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Accept button, 100 by 40 pixels. It keeps CausesValidation at its default of True, so a
        ''' click runs the validators of the visible panels. With client validation enabled, a
        ''' failing check stops the submit in the browser. No Click handler is attached in this
        ''' builder.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button
            __ctrl = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnAceptar"
            ' Width and Height are fixed pixel units built from Double literals, so a skin value
            ' for either is overridden.
            __ctrl.Width = New Unit(100.0R, UnitType.Pixel)
            __ctrl.Text = "Aceptar"
            __ctrl.Font.Bold = True
            __ctrl.Height = New Unit(40.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Cancel button with the same size and bold font as Aceptar. No Click handler is attached
        ''' here either.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelar() As Button
            Dim __ctrl As Button
            __ctrl = New Button()
            Me.BtnCancelar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnCancelar"
            ' Cancelar keeps CausesValidation at its default of True, so the same validators run
            ' for it as for Aceptar.
            __ctrl.Width = New Unit(100.0R, UnitType.Pixel)
            __ctrl.Text = "Cancelar"
            __ctrl.Font.Bold = True
            __ctrl.Height = New Unit(40.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        ''' <summary>
        ''' A page can render only one server-side HtmlForm. This one holds every input control, so
        ''' all of them post back together.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            ' This builds the single server form: seven hidden fields first, then the title,
            ' centre data, report type, the five filter panels and the two buttons, in render
            ' order.
            Dim __ctrl As HtmlForm
            __ctrl = New HtmlForm()
            Me.forma = __ctrl
            ' ID and Name both use "forma". The onsubmit handler is set as a raw attribute and
            ' renders exactly as written.
            __ctrl.ID = "forma"
            __ctrl.Name = "forma"
            ' The form calls the client function subm() on every submit, so the page's script must
            ' define it.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The seven hidden fields come first inside the form, each followed by a line-break
            ' literal, before any visible markup.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            Dim __ctrl1 As HtmlInputHidden = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl3 As HtmlInputHidden = Me.__BuildControlad()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl4 As HtmlInputHidden = Me.__BuildControlna()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl5 As HtmlInputHidden = Me.__BuildControlur()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl6 As HtmlInputHidden = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim __ctrl7 As HtmlInputHidden = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Main layout table. Its first row holds the title.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" &
                vbCrLf & StrDup(4, vbTab) & "<tr>" &
                vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim __ctrl8 As Label = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(4, vbTab) & "</tr>" &
                vbCrLf & StrDup(4, vbTab) & "<tr>" &
                vbCrLf & StrDup(5, vbTab) & "<td>" &
                vbCrLf & StrDup(6, vbTab) & "<hr>" &
                vbCrLf & StrDup(6, vbTab)))
            ' CNumCentro sits in the row under the horizontal rule. Since it is not visible, it
            ' adds nothing to the HTML.
            Dim __ctrl9 As TextBox = Me.__BuildControlCNumCentro()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(4, vbTab) & "<tr>" &
                vbCrLf & StrDup(5, vbTab) & "<td>" &
                vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" &
                vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" &
                vbCrLf & StrDup(8, vbTab) & "<td>Datos Estacion de Centro Selvoto</td>" &
                vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" &
                vbCrLf & StrDup(9, vbTab)))
            ' The user label follows the text "Usuario:" in the blue header row.
            Dim __ctrl10 As Label = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(7, vbTab) & "</tr>" &
                vbCrLf & StrDup(7, vbTab) & "<tr>" &
                vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" &
                vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" align=""center"">" &
                vbCrLf & StrDup(10, vbTab) & "<tr>" &
                vbCrLf & StrDup(11, vbTab) & "<td>Raz&oacute;n Social</td>" &
                vbCrLf & StrDup(11, vbTab) & "<td>"))
            ' The company name, short name and tax ID labels fill the inner table of centre data.
            Dim __ctrl11 As Label = Me.__BuildControlLRazonSocialCentro()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(11, vbTab) & "<td>Nombre Corto</td>" &
                vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim __ctrl12 As Label = Me.__BuildControlLSiglasCentro()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(10, vbTab) & "</tr>" &
                vbCrLf & StrDup(10, vbTab) & "<tr>" &
                vbCrLf & StrDup(11, vbTab) & "<td>RFC</td>" &
                vbCrLf & StrDup(11, vbTab) & "<td>"))
            ' The RFC label is the last of the three. The resource slice added next carries the
            ' markup up to the report-type list.
            Dim __ctrl13 As Label = Me.__BuildControlLRFCCentro()
            __parser.AddParsedSubObject(__ctrl13)
            ' This is the slice from offset 264 of length 510, ending at 774, exactly where the
            ' first slice in __Render__control1 begins.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(264, 510, True))
            ' TipoReporte follows the 510-character slice that starts at offset 264.
            Dim __ctrl14 As RadioButtonList = Me.__BuildControlTipoReporte()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(10, vbTab) & "</tr>" &
                vbCrLf & StrDup(10, vbTab) & "<tr>" &
                vbCrLf & StrDup(11, vbTab) & "<td vAlign=""top"" align=""left"">" &
                vbCrLf & StrDup(12, vbTab) & "<table class=""TablaAncha"">" &
                vbCrLf & StrDup(13, vbTab) & "<tr>" &
                vbCrLf & StrDup(14, vbTab) & "<td>"))
            ' The five panels follow, each in its own row of an inner table, in the order Fechas,
            ' Intervalo, Vencidas, Facturas, Consumio. A hidden panel renders no markup, but the
            ' literals around it still write its row and cell.
            Dim __ctrl15 As Panel = Me.__BuildControlPanelFechas()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(13, vbTab) & "</tr>" &
                vbCrLf & "                                                    <tr>" &
                vbCrLf & StrDup(14, vbTab) & "<td>"))
            Dim __ctrl16 As Panel = Me.__BuildControlPanelIntervalo()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(13, vbTab) & "</tr>" &
                vbCrLf & StrDup(13, vbTab) & "<tr>" &
                vbCrLf & StrDup(14, vbTab) & "<td>"))
            Dim __ctrl17 As Panel = Me.__BuildControlPanelVencidas()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(13, vbTab) & "</tr>" &
                vbCrLf & StrDup(13, vbTab) & "<tr>" &
                vbCrLf & StrDup(14, vbTab) & "<td>"))
            Dim __ctrl18 As Panel = Me.__BuildControlPanelFacturas()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(13, vbTab) & "</tr>" &
                vbCrLf & StrDup(13, vbTab) & "<tr>" &
                vbCrLf & StrDup(14, vbTab) & "<td>"))
            Dim __ctrl19 As Panel = Me.__BuildControlPanelConsumio()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(13, vbTab) & "</tr>" &
                vbCrLf & StrDup(12, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(11, vbTab) & "</td>" &
                vbCrLf & StrDup(10, vbTab) & "</tr>" &
                vbCrLf & StrDup(10, vbTab) & "<tr>" &
                vbCrLf & StrDup(11, vbTab) & "<td></td>" &
                vbCrLf & StrDup(11, vbTab) & "<td align=""right"">"))
            ' Aceptar and Cancelar share the right-aligned cell, separated by a non-breaking
            ' space.
            Dim __ctrl20 As Button = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
            Dim __ctrl21 As Button = Me.__BuildControlBtnCancelar()
            __parser.AddParsedSubObject(__ctrl21)
            __parser.AddParsedSubObject(New LiteralControl("</td>" &
                vbCrLf & StrDup(10, vbTab) & "</tr>" &
                vbCrLf & StrDup(9, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(8, vbTab) & "</td>" &
                vbCrLf & StrDup(7, vbTab) & "</tr>" &
                vbCrLf & StrDup(6, vbTab) & "</TABLE>" &
                vbCrLf & StrDup(5, vbTab) & "</td>" &
                vbCrLf & StrDup(4, vbTab) & "</tr>" &
                vbCrLf & StrDup(3, vbTab) & "</table>" &
                vbCrLf & StrDup(2, vbTab)))
            ' Returned to __BuildControlTree, which adds the form after the message box.
            Return __ctrl
        End Function

        ''' <summary>
        ''' This builds the page's two children in a fixed order. That order decides the indices
        ''' used when rendering.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As reportes_facturas_reportes_facturas_aspx)
            ' The culture is set before any control is built.
            Me.InitializeCulture()
            ' The message box is built before the form, matching the order in which both are added
            ' to the page.
            Dim __ctrl1 As Global.BunnyBear.msgBox = Me.__BuildControlMensaje()
            ' Adding through IParserAccessor appends to the page's Controls collection in call
            ' order.
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' This is added first so it becomes Controls(0), an index the render method relies on.
            __parser.AddParsedSubObject(__ctrl1)
            ' The form builder in turn builds every other control, so when it returns all base
            ' fields except Mensaje's predecessor order are set and the tree is complete.
            Dim __ctrl2 As HtmlForm = Me.__BuildControlforma()
            ' This becomes Controls(1) and renders after the two line breaks written in the render
            ' method.
            __parser.AddParsedSubObject(__ctrl2)
            ' From here on the page renders through __Render__control1 rather than by walking its
            ' children, so the two children appear only where that method renders them.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' This writes the whole page: the opening markup, then a navigation menu filtered by the
        ''' options granted to the signed-in user, then the message box, the form and the closing
        ''' tags. The options and the invoicing configuration are read from the database on every
        ''' render.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' This starts at 774, the end of the last slice used while building controls, and runs
            ' 403 characters to 1177.
            Me.WriteUTF8ResourceString(__w, 774, 403, True)
            ' Every flag is a late-bound Object that starts as Nothing.
            Dim verAdministracion, pagosCuenta, permiso81, cancPagosCuenta, abonoCargoEmpresa, conexion, verConfiguracion, consultaEmpresa, verEstaciones, consultaConductor, permiso89, consultaUsuario, depuracion, modificaEmpresa, modificaEstacion, modificaConductor, modificaUsuario, bajaConductor, bajaEmpresa, bajaEstacion, bajaUsuario, exportarId, reporteFacturas, facturaCredito, facturaDeposito, facturaRapida, finalizarVenta As Object
            ' The permission lookup is keyed on the identifier held in session under idenvalidar.
            Dim identificador As Object = Session("idenvalidar")
            ' CreateObject returns a late-bound COM object, so calls such as ConnectionString and
            ' Open are resolved at run time, which needs Option Strict Off. The connection and
            ' both recordsets are created fresh on every render.
            conexion = CreateObject("Adodb.connection")
            Dim reporteListados, manejoProductos, corteEmpresas As Object
            ' Each query has its own recordset: rsOpciones for the options join and rsConfig for
            ' the configuration value. Each is opened once and closed after its loop.
            Dim rsOpciones As Object = CreateObject("Adodb.recordset")
            Dim rsConfig As Object = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, reporteCentro, reporteEmpresa, formatosTexto, sql, suspendeConductor, suspendeEmpresa, suspendeUsuario, transfiereDepto As Object
            ' The connection string is read from application state under ConexionAsp.
            conexion.ConnectionString = Application("ConexionAsp")
            ' Open runs before the Try, so if it throws, the Finally below does not run and the
            ' exception leaves the render method without a close call.
            conexion.Open()
            ' The Try spans both queries and the flag derivation. The Finally closes the
            ' connection whether they complete or throw.
            Try
            ' Doubling single quotes keeps an identifier containing an apostrophe inside the SQL
            ' string literal.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            ' Cursor type 2 and lock type 3 are ADO's dynamic cursor and optimistic locking. The
            ' left outer join keeps the user row even with no granted option. Each granted option
            ' adds one row, so the loop sees one opcion per row.
            rsOpciones.Open(sql, conexion, 2, 3)
            ' When the identifier matches no user, the query returns zero rows, the loop is
            ' skipped and every option flag stays Nothing.
            Do While Not rsOpciones.EOF
                ' Each known option code turns on one flag. Unknown codes are ignored, and a
                ' repeated code just sets the same flag again, so row order does not matter. A
                ' flag never set stays Nothing, and every later test against True or False treats
                ' Nothing as False.
                Select Case If(IsDBNull(rsOpciones("opcion").value), 0, rsOpciones("opcion").value)
                    ' A user with no granted options still yields one joined row whose opcion is
                    ' NULL. The If above maps that to 0, which no Case matches. Each Case
                    ' comparison happens at run time, so a numeric column value of 11 matches Case
                    ' 11.
                    Case 11
                        bajaEmpresa = True
                    Case 12
                        modificaEmpresa = True
                    Case 13
                        abonoCargoEmpresa = True
                    Case 14
                        suspendeEmpresa = True
                    Case 15
                        consultaEmpresa = True
                    Case 31
                        bajaConductor = True
                    Case 32
                        modificaConductor = True
                    ' Case 93 sits among the 3x driver codes. Each code appears in only one Case,
                    ' so their order in the list has no effect.
                    Case 93
                        presupuesto = True
                    Case 33
                        suspendeConductor = True
                    Case 34
                        consultaConductor = True
                    Case 41
                        bajaUsuario = True
                    Case 42
                        modificaUsuario = True
                    Case 43
                        suspendeUsuario = True
                    Case 44
                        consultaUsuario = True
                    ' Codes 69 and 65 are listed out of numeric order, like 93 above. Only the
                    ' value decides which flag is set.
                    Case 69
                        manejoProductos = True
                    Case 65
                        finalizarVenta = True
                    Case 95
                        transfiereDepto = True
                    Case 51
                        depuracion = True
                    Case 91
                        verConfiguracion = True
                    ' The three-digit codes, 107 and 111 to 113, cover corteEmpresas and the
                    ' station permissions.
                    Case 107
                        corteEmpresas = True
                    Case 111
                        bajaEstacion = True
                    Case 112
                        modificaEstacion = True
                    Case 113
                        verEstaciones = True
                    Case 57
                        reporteEmpresa = True
                    Case 59
                        reporteCentro = True
                    Case 97
                        exportarId = True
                    Case 61
                        reporteListados = True
                    Case 63
                        formatosTexto = True
                    Case 73
                        reporteFacturas = True
                    Case 75
                        facturaDeposito = True
                    Case 77
                        facturaCredito = True
                    Case 79
                        facturaRapida = True
                    ' permiso81 and, further down, permiso89 are read only in the final
                    ' facturacion condition, where either one can turn on the 693-character slice.
                    Case 81
                        permiso81 = True
                    Case 83
                        reimpresion = True
                    Case 85
                        cancPagosCuenta = True
                    Case 87
                        pagosCuenta = True
                    Case 89
                        permiso89 = True
                End Select
                ' movenext must run on every pass; without it the loop never reaches EOF.
                rsOpciones.movenext()
            Loop
            ' Closed before rsConfig opens. The same connection serves the second query.
            rsOpciones.close()
            ' This reads the 13th character of the CodigoProducto value. Top 1 means the loop
            ' below runs at most once. A Valor shorter than 13 characters gives an empty
            ' SUBSTRING, which falls to the else branch.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Electronic invoicing is defaulted to "0" before the query, so with no CodigoProducto
            ' row it stays off. MetodoFacturacionE is not reset here, so with no row it keeps
            ' whatever the session already holds.
            Session("FacturacionElectronica") = "0"
            rsConfig.Open(sql, conexion, 2, 3)
            Do While Not rsConfig.EOF
                ' Both "1" and "2" turn electronic invoicing on. Only "1" sets a method name; "2"
                ' leaves it empty. Any other character turns invoicing off and clears the method.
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
                ' Without this step the loop would never end.
                rsConfig.movenext()
            Loop
            ' At this point the session holds FacturacionElectronica as "1" or "0".
            rsConfig.close()
            ' verAdministracion starts True and turns False only when none of manejoProductos,
            ' transfiereDepto and depuracion is set. For example, a user granted only option 51
            ' still gets the Administracion entry.
            verAdministracion = True
            ' And evaluates all three comparisons. With manejoProductos Nothing, transfiereDepto
            ' Nothing and depuracion True, the last comparison is False, so the whole condition is
            ' False and verAdministracion stays True.
            If manejoProductos = False And transfiereDepto = False And depuracion = False Then
                verAdministracion = False
            End If
            ' All permission flags and configuration values are read before the connection closes.
            ' Nothing below touches the database.
            Finally
                ' Closing here keeps the connection open only for the two queries, not for the
                ' rest of the render.
                conexion.close()
            End Try
            ' This slice runs from 1177 to 4277. The items written next are followed by a closing
            ' brace at the next unconditional write, so this slice has to end inside an open menu
            ' block.
            Me.WriteUTF8ResourceString(__w, 1177, 3100, True)
            ' Each aI call writes one menu item inside the current menuname block, and an item
            ' appears only when its flag is set. The opcion in each url repeats the option code
            ' that grants it: 11 for Baja, 15 for Consulta, 12 for Modificacion.
            If modificaEmpresa = True Then
                ' Alta carries no opcion in its URL. The list-page entries that follow each pass
                ' the option code that grants them.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            ' Baja and Consulta both point at listar_empresas.aspx and differ only in the opcion
            ' value, 11 or 15.
            If bajaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consultaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            ' Option 12 gates both Alta above and Modificacion here.
            If modificaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            ' Option 14 gives Susp/Activar and option 13 gives Abono/Cargo.
            If suspendeEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If abonoCargoEmpresa = True Then
                ' The leading tab adds whitespace only.
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Block closings and openings are written unconditionally, so a block with no items is
            ' still well formed.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The conductores items follow the empresas pattern. Alta needs option 32, and each
            ' list entry passes its own option code.
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            ' Presupuesto, option 93, sits between Modificacion and Susp/Activar in this menu.
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspendeConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            ' modificaConductor also gates the bulk edit, which differs from the single edit only
            ' by M=1 in the url.
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The vehicle menu reuses the driver flags and option codes. Only the target pages
            ' differ.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Uses the same seven conditions, in the same order, as the driver menu, but points at
            ' vehicle pages.
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspendeConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Closes the vehiculos block and opens usuarios. This closing brace is indented
            ' differently from the one that closed conductores, and only the whitespace differs.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' User Alta needs option 42, the same flag that gates Modificacion below.
            If modificaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consultaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If modificaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            ' Option 43 is labelled Suspender here rather than Susp/Activar.
            If suspendeUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' Closes usuarios and opens the centro menu, whose items open other named menus
            ' through showmenu instead of URLs.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' Administracion is offered only when verAdministracion survived the check above.
            If verAdministracion = True Then
                ' showmenu=administracion opens the administracion block written a few lines
                ' below.
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is always listed, unlike Administracion and Configuracion.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If verConfiguracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Opens administracion. Each entry below needs its own flag, and the block is still
            ' written when none is set.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If manejoProductos = True Then
                ' Manejo de Productos needs option 69.
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            ' Assigning IDs to drivers and vehicles is gated by modificaConductor, option 32.
            If modificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                ' Depuracion de Movimientos needs option 51.
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corteEmpresas = True Then
                ' Corte a Empresas de Credito needs option 107 and points into the facturacion
                ' pages.
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarId = True Then
                ' Exportar ID needs option 97.
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' Option 95 brings two things: the Transferir item written above and the 443-character
            ' slice written here.
            If transfiereDepto = True Then
                ' This slice runs from 4277 to 4720 and is written only when transfiereDepto is
                ' set.
                Me.WriteUTF8ResourceString(__w, 4277, 443, True)
            End If
            ' The Estaciones entry under administracion needs option 113.
            If verEstaciones = True Then
                ' showmenu=estaciones points at the estaciones block opened in the next write.
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Closes administracion and opens estaciones.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modificaEstacion = True Then
                ' Station Alta needs option 112, as with empresas and usuarios, and Baja needs
                ' 111.
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' The station Consulta item is written even without verEstaciones. Whether anyone
            ' reaches it depends on the Estaciones entry above.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If modificaEstacion = True Then
                ' Option 112 brings both Modificacion and the Usuarios submenu.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' The slice from 4720 to 7283 is always written. The slice from 7283 to 8022 below
            ' follows only with abonoCargoEmpresa.
            Me.WriteUTF8ResourceString(__w, 4720, 2563, True)
            ' Option 13 gates this slice as well as the Abono/Cargo entry in the empresas menu.
            If abonoCargoEmpresa = True Then
                Me.WriteUTF8ResourceString(__w, 7283, 739, True)
            End If
            If finalizarVenta = True Then
                ' Finalizar Manualmente una Venta needs option 65.
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                ' Pagos a la Cuenta needs option 87.
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If cancPagosCuenta = True Then
                ' The cancellation entry needs option 85, a flag separate from pagosCuenta.
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is always listed. The same write closes the block and opens
            ' the reportes block.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If reporteEmpresa = True Then
                ' The Empresa report needs option 57.
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If reporteCentro = True Then
                ' Option 59 adds two report items at once.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If reporteListados = True Then
                ' Listados needs option 61.
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatosTexto = True Then
                ' Formatos Texto needs option 63.
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            ' This page's own menu entry appears only with option 73.
            If reporteFacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Closes reportes and opens facturacion.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If facturaRapida = True Then
                ' Option 79 gives Factura Rapida, but its URL passes opcion 4. In this block the
                ' opcion passed to listar_empresas_factura.aspx is not the permission code.
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If facturaCredito = True Then
                ' Option 77 adds two credit items, with opcion 3 and 6 in their urls.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facturaDeposito = True Then
                ' Option 75 adds the deposit and debit items, with opcion 2 and 7.
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica needs any one of options 73, 75, 77 or 79.
            If reporteFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
                ' For example, a user with only option 79 sees Factura Rapida and Facturacion
                ' Automatica and nothing else in this block.
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                ' ReImpresion Facturas needs option 83.
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            ' pagosCuenta (87) adds this item in addition to the earlier Pagos a la Cuenta entry.
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Or evaluates every comparison. The nine flags cover options 73, 75, 77, 79, 81, 83,
            ' 85, 87 and 89, so a user with only option 85, for example, still gets the slice.
            If reporteFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or permiso81 = True Or reimpresion = True Or cancPagosCuenta = True Or pagosCuenta = True Or permiso89 = True Then
                ' The slice from 8022 to 8715 is written when any one of these nine flags is set.
                Me.WriteUTF8ResourceString(__w, 8022, 693, True)
            End If
            ' The last three slices (8715 to 9312, 9312 to 9588, 9588 to 10529) are always
            ' written, in this order, before the message box and the form.
            Me.WriteUTF8ResourceString(__w, 8715, 597, True)
            Me.WriteUTF8ResourceString(__w, 9312, 276, True)
            Me.WriteUTF8ResourceString(__w, 9588, 941, True)
            ' Controls(0) is the message box and Controls(1) the form, fixed by the order they are
            ' added in __BuildControlTree. Reordering those adds would swap what renders here.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Two line breaks separate the message box from the form.
            __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' The form renders with everything __BuildControlforma placed in it, including the
            ' hidden fields and all five panels.
            parameterContainer.Controls(1).RenderControl(__w)
            ' Closes the body and the HTML document after the form.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' The order of steps matters. The resource pointer is set before the tree is built,
        ''' because the PanelFacturas and form builders read slices from it. The dependencies and
        ''' input validation follow.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            ' The base framework setup runs first.
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            ' Builds the whole control tree on every request, because each request gets a new page
            ' instance.
            Me.__BuildControlTree(Me)
            ' Registers the five shared file dependencies for this request's page.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' This turns on request validation for form, query string and cookie values, applied
            ' when those collections are first read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' A fixed value per page type that the framework uses to identify this page, for
            ' example when checking view state.
            Return -1063113739
        End Function

        ''' <summary>
        ''' Paired with EndProcessRequest. The IAsyncResult returned here is the one the runtime
        ''' passes back there.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' The request goes through the AsyncPage path (Mono has no AspCompat one).
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            ' Completes the request started in BeginProcessRequest, using the same IAsyncResult.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' Synchronous entry point that adds nothing to the base behaviour.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

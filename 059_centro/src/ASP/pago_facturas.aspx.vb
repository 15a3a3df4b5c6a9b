' Serves the invoice-payment page. It builds a server control tree holding one HTML form, which
' contains hidden inputs, bold read-only labels for company and invoice data, the payment inputs
' with their validators, and two buttons. It then renders the whole HTML document around that
' form. FrameworkInitialize fixes the order of work: it points the page at its string resource,
' builds the tree (each builder also stores its control in the page's field of the same name), and
' attaches the file dependencies. During rendering, __Render__control1 reads the current user's
' permission rows and one configuration row through ADO, sets two session values, and writes a
' JavaScript menu whose items depend on those permissions. Last, it renders the form, which is the
' page's only child.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP
    ''' <summary>
    ''' Page class for recording a payment against an invoice. It builds the payment form as a
    ''' control tree and renders the page shell and the per-user menu script around it. The menu
    ''' permissions are read through ADO objects.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class facturacion_mantenimiento_facturas_pago_facturas_aspx
        Inherits centro.pago_facturas
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by every instance of the page. The constructor loads the string resource and the
        ''' dependency list only while this is False, and nothing here ever sets it back.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's string resource, loaded once. FrameworkInitialize passes it to
        ''' SetStringResourcePointer, and the resource-based literals and the
        ''' WriteUTF8ResourceString calls then cut their text out of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped form of the seven dependency paths. Every instance attaches it in
        ''' FrameworkInitialize, so the page is tied to those files.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            ' Set on every instance, outside the one-time block, because it is per-object state
            ' rather than shared state.
            Me.AppRelativeVirtualPath = "~/facturacion/mantenimiento_facturas/pago_facturas.aspx"
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(facturacion_mantenimiento_facturas_pago_facturas_aspx))
                ' VB arrays are declared by upper bound, so bound 6 gives exactly the seven slots
                ' filled below.
                Dim dependencies(6) As String
                dependencies(0) = "~/facturacion/mantenimiento_facturas/pago_facturas.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/facturacion/mantenimiento_facturas/pago_facturas.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' The flag is set only after both shared fields are assigned, so a later instance
                ' that skips this block finds both fields already filled.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds and is applied per instance on each
            ' construction.
            Me.Server.ScriptTimeout = 30000000
            ' ADODB objects created through CreateObject need no single-threaded apartment.
            ' BeginProcessRequest routes through the AsyncPage path, which gives none.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' Returning False stops ASP.NET from binding handlers such as Page_Load by method name.
        ''' Any handler this page needs must be attached explicitly.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            ' The builder stores the new control in the page field before configuring it, so code
            ' that reads Me.idenvalidar works with the same object that ends up inside the form.
            Me.idenvalidar = __ctrl
            ' Setting the type attribute explicitly keeps the rendered input element marked as
            ' hidden.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            ' Name is given the same value as ID, so the posted field and the control use one
            ' identifier.
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Follows the same pattern as __BuildControlidenvalidar for a second hidden input. The
        ''' form adds seven such inputs in this order: idenvalidar, idenvalidar2, ad, na, ur,
        ''' adaptador, opcion.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same hidden-input pattern again. Because it is added to the form, its value goes back to
        ''' the server on every submit of forma.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label = New Label()
            Me.Titulo = __ctrl
            ' The skin is applied before ID and the other properties are set, so any value
            ' assigned afterwards replaces what the skin supplied.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' When a Label receives a literal child, it takes the literal as its Text. The title
            ' therefore reads "Pagos a Facturas" unless code assigns Text later.
            __parser.AddParsedSubObject(New LiteralControl("Pagos a Facturas"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumEmpresa"
            ' An invisible control is not rendered at all, so the browser never receives or posts
            ' this box. Any value it holds stays on the server side of the page.
            __ctrl.Visible = False
            ' Columns has no visible effect while the box is hidden.
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumFactura() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumFactura = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumFactura"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumSerie() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumSerie = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumSerie"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            ' Visible is assigned after Columns here and before it in the sibling builders; the
            ' order makes no difference to the result.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The user label starts with the text "Undefined" and keeps it until code assigns a
            ' new Text. It sits in the header row of the company table.
            __parser.AddParsedSubObject(New LiteralControl("Undefined"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLRazonSocial() As Label
            Dim __ctrl As Label = New Label()
            Me.LRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRazonSocial"
            ' No literal child is given, so the label renders empty until its Text is set. The
            ' other bold data labels below follow the same pattern.
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLRFC() As Label
            Dim __ctrl As Label = New Label()
            Me.LRFC = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRFC"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLDireccion() As Label
            Dim __ctrl As Label = New Label()
            Me.LDireccion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LDireccion"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLCiudad() As Label
            Dim __ctrl As Label = New Label()
            Me.LCiudad = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCiudad"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLFactura() As Label
            Dim __ctrl As Label = New Label()
            Me.LFactura = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFactura"
            __ctrl.Font.Bold = True
            __ctrl.Font.Underline = True
            ' Bold, underlined and extra-small text set this invoice label apart from the other
            ' data labels.
            __ctrl.Font.Size = FontUnit.XSmall
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLCancelada() As Label
            Dim __ctrl As Label = New Label()
            Me.LCancelada = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCancelada"
            ' Starts hidden in bold red. It appears only if something later sets Visible to True,
            ' and it occupies its own cell on the invoice row.
            __ctrl.Visible = False
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Red
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLConcepto() As Label
            Dim __ctrl As Label = New Label()
            Me.LConcepto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LConcepto"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLInfoAdicional() As Label
            Dim __ctrl As Label = New Label()
            Me.LInfoAdicional = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LInfoAdicional"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Black
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLTipoPago() As Label
            Dim __ctrl As Label = New Label()
            Me.LTipoPago = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTipoPago"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Black
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLFecha_Emision() As Label
            Dim __ctrl As Label = New Label()
            Me.LFecha_Emision = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFecha_Emision"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMonto() As Label
            Dim __ctrl As Label = New Label()
            Me.LMonto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMonto"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLTipoFactura() As Label
            Dim __ctrl As Label = New Label()
            Me.LTipoFactura = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTipoFactura"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Black
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLFecha_Real() As Label
            Dim __ctrl As Label = New Label()
            Me.LFecha_Real = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFecha_Real"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMontoPagado() As Label
            Dim __ctrl As Label = New Label()
            Me.LMontoPagado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMontoPagado"
            __ctrl.Font.Bold = True
            ' Only the amount-paid label is blue. The debt label further down uses red, so the two
            ' amounts can be told apart.
            __ctrl.ForeColor = System.Drawing.Color.Blue
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUsuarioF() As Label
            Dim __ctrl As Label = New Label()
            Me.LUsuarioF = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuarioF"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Black
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLFecha_Pago() As Label
            Dim __ctrl As Label = New Label()
            Me.LFecha_Pago = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFecha_Pago"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLAdeudo() As Label
            Dim __ctrl As Label = New Label()
            Me.LAdeudo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LAdeudo"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Red
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCMonto() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CMonto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CMonto"
            ' Right alignment is set as an inline style attribute rather than through a typed
            ' property, so it reaches the rendered input unchanged.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcion"
            __ctrl.Columns = 20
            __ctrl.Rows = 3
            ' MultiLine makes the box render as a textarea, and Columns and Rows become its width
            ' in characters and its height in lines, here 20 by 3.
            __ctrl.TextMode = TextBoxMode.MultiLine
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFecha() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CFecha = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            ' The inline z-index style is written onto the rendered input as given.
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CFecha"
            __ctrl.Columns = 8
            ' MaxLength caps typed input at 10 characters, while Columns sets a display width of
            ' only 8.
            __ctrl.MaxLength = 10
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCHora() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CHora = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHora"
            __ctrl.Columns = 1
            ' The four-character limit matches the four-digit bounds that REHora checks.
            __ctrl.MaxLength = 4
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVFechaCaducidad() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VFechaCaducidad = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFechaCaducidad"
            ' A RequiredFieldValidator fails when the trimmed text of CFecha equals its initial
            ' value, which is empty by default. Its message is a single asterisk.
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CFecha"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVHoraDeEjecucion() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VHoraDeEjecucion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoraDeEjecucion"
            __ctrl.ErrorMessage = "*"
            ' ControlToValidate is resolved by ID within the same naming container, so this string
            ' must stay equal to CHora's ID.
            __ctrl.ControlToValidate = "CHora"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREHora() As RangeValidator
            Dim __ctrl As RangeValidator = New RangeValidator()
            Me.REHora = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHora"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHora"
            __ctrl.Type = ValidationDataType.Integer
            __ctrl.MinimumValue = "0001"
            ' Integer comparison: "0930" parses to 930 and passes, while "0000" parses to 0 and
            ' fails the minimum of 1. A range validator skips empty input, so the empty case is
            ' caught by VHoraDeEjecucion.
            __ctrl.MaximumValue = "2359"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidadMayor() As CompareValidator
            Dim __ctrl As CompareValidator = New CompareValidator()
            Me.REFechaCaducidadMayor = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaCaducidadMayor"
            __ctrl.ErrorMessage = "La Fecha Valor debe ser Menor que la Fecha Actual"
            __ctrl.ControlToValidate = "CFecha"
            __ctrl.Type = ValidationDataType.Date
            ' With Type Date, CFecha must first parse as a date; text that does not parse fails. A
            ' parsed date passes only when it is less than or equal to the value it is compared
            ' with.
            __ctrl.Operator = ValidationCompareOperator.LessThanEqual
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidadMenor() As CompareValidator
            Dim __ctrl As CompareValidator = New CompareValidator()
            Me.REFechaCaducidadMenor = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaCaducidadMenor"
            __ctrl.ErrorMessage = "La Fecha Valor no debe ser Posterior a un Mes"
            __ctrl.ControlToValidate = "CFecha"
            __ctrl.Type = ValidationDataType.Date
            ' Uses GreaterThan on the same field. Like the other compare validator, it treats
            ' empty text as valid, leaving that case to VFechaCaducidad.
            __ctrl.Operator = ValidationCompareOperator.GreaterThan
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Aceptar"
            ' Both buttons get the same fixed 70-pixel width so they line up side by side.
            __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnCancelar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnCancelar"
            __ctrl.Text = "Cancelar"
            __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            __ctrl.Name = "forma"
            ' The submit handler calls subm(). The render method writes subm with an empty body,
            ' so submission goes ahead unchanged.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Children render in the order they are added, so the sequence of literals and builder
            ' calls below is the exact markup order inside the form.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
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
            ' The outer layout table opens here. Its first row holds the title label in a centered
            ' cell.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlTitulo())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlCNumEmpresa())
            ' The three hidden text boxes are added back to back with no literal between them.
            ' Since none of them renders, they leave no trace in the markup.
            __parser.AddParsedSubObject(Me.__BuildControlCNumFactura())
            __parser.AddParsedSubObject(Me.__BuildControlCNumSerie())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCNumUsuario())
            ' This literal opens the blue section table, whose header row shows the section title
            ' and the user label.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos de Empresa</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLUsuario())
            ' Opens the wide inner table in which each row pairs caption cells with data labels.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" id=""Table1"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Razon Social</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLRazonSocial())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>RFC</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLRFC())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Direccion</td>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""3"">"))
            __parser.AddParsedSubObject(Me.__BuildControlLDireccion())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;"))
            __parser.AddParsedSubObject(Me.__BuildControlLCiudad())
            ' Takes 478 characters at offset 23247 from the string resource. This only works
            ' because FrameworkInitialize sets the resource pointer before the tree is built.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23247, 478, True))
            __parser.AddParsedSubObject(Me.__BuildControlLFactura())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLCancelada())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Concepto</td>" & vbCrLf & StrDup(11, vbTab) & "<td colspan=""3"">"))
            __parser.AddParsedSubObject(Me.__BuildControlLConcepto())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Comentarios</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLInfoAdicional())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Tipo de Pago</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLTipoPago())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Fecha Emision</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLFecha_Emision())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Monto</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLMonto())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Tipo Factura</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLTipoFactura())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""18"">Fecha Real</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""18"">"))
            __parser.AddParsedSubObject(Me.__BuildControlLFecha_Real())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""18"">Monto Pagado</td>" & vbCrLf & StrDup(11, vbTab) & "<td height=""18"">"))
            __parser.AddParsedSubObject(Me.__BuildControlLMontoPagado())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Usuario</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLUsuarioF())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Fecha Pago</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlLFecha_Pago())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab) & "Adeudo</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlLAdeudo())
            ' Another resource-based literal comes between the debt label and the amount input.
            ' Its offset and length must match the resource set in FrameworkInitialize.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(23725, 700, True))
            __parser.AddParsedSubObject(Me.__BuildControlCMonto())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td>Descripci&oacute;n</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            __parser.AddParsedSubObject(Me.__BuildControlCDescripcion())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td>Fecha Valor</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & StrDup(12, vbTab)))
            ' The payment-date input, the hour input and their three validators share one cell, so
            ' all their asterisks appear next to the inputs.
            __parser.AddParsedSubObject(Me.__BuildControlCFecha())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlCHora())
            __parser.AddParsedSubObject(Me.__BuildControlVFechaCaducidad())
            __parser.AddParsedSubObject(Me.__BuildControlVHoraDeEjecucion())
            __parser.AddParsedSubObject(Me.__BuildControlREHora())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td colSpan=""6"">"))
            ' The two date-comparison validators sit in a six-column row of their own, where their
            ' longer messages have room to show.
            __parser.AddParsedSubObject(Me.__BuildControlREFechaCaducidadMayor())
            __parser.AddParsedSubObject(Me.__BuildControlREFechaCaducidadMenor())
            ' This resource-based literal is the markup placed between the date validators and the
            ' buttons.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(24425, 344, True))
            __parser.AddParsedSubObject(Me.__BuildControlBtnAceptar())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(12, vbTab)))
            __parser.AddParsedSubObject(Me.__BuildControlBtnCancelar())
            ' Closes every table opened above, innermost first, and ends with an empty
            ' right-aligned row.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""right"">&nbsp;&nbsp;&nbsp;" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(2, vbTab)))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As facturacion_mantenimiento_facturas_pago_facturas_aspx)
            ' Runs before any control is created, so any culture set there is already in effect
            ' while the tree is built.
            Me.InitializeCulture()
            Dim formaCtrl As HtmlForm = Me.__BuildControlforma()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The form is the page's only parsed child. __Render__control1 depends on this when it
            ' renders Controls(0).
            __parser.AddParsedSubObject(formaCtrl)
            ' From this point the page's children are not rendered in the default way;
            ' __Render__control1 writes the entire document and places the form itself.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Writes the leading document markup from the string resource before any database work
            ' begins.
            Me.WriteUTF8ResourceString(__w, 24769, 403, True)
            ' All permission flags are Object variables and start as Nothing. With late binding,
            ' Nothing = True evaluates to False and Nothing = False evaluates to True, so a flag
            ' that no row sets acts as not granted in every test below.
            Dim menuAdministracion, pagosCuenta, opcion81, cancPagosCuenta, abonoCargo, conexion, configuracion, consultaEmpresa, estaciones, consultaConductor, opcion89, consultaUsuario, depuracion, modificaEmpresa, modificaEstacion, modificaConductor, modificaUsuario, bajaConductor, bajaEmpresa, bajaEstacion, bajaUsuario, exportarId, reporteFacturas, facturaCredito, facturaDeposito, facturaRapida, finalizaManual As Object
            ' The session value is the identifier that the permission query matches against.
            Dim identificador As Object = Session("idenvalidar")
            conexion = CreateObject("Adodb.connection")
            Dim listados, manejoProductos, corteEmpresas As Object
            Dim rs As Object = CreateObject("Adodb.recordset")
            Dim rs2 As Object = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, reporteCentro, reporteEmpresa, formatosTexto, sql, suspendeConductor, suspendeEmpresa, suspendeUsuario, transfiereDepto As Object
            ' The connection string comes from application state. The connection is opened before
            ' the Try, so if Open fails there is nothing for the Finally to close.
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            Try
            ' The left outer join returns one row for a user who has no option rows, with a NULL
            ' opcion. Single quotes in the identifier are doubled before it is placed in the SQL
            ' text.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            ' In ADO, 2 means a dynamic cursor and 3 means optimistic locking.
            rs.Open(sql, conexion, 2, 3)
            Do While Not rs.EOF
                ' A NULL opcion becomes 0, which matches no Case, so that row sets nothing.
                ' Example: rows holding 12 and 15 set modificaEmpresa and consultaEmpresa. Codes
                ' that match no Case are ignored, and a repeated code just sets the same flag
                ' again.
                Select Case If(IsDBNull(rs("opcion").value), 0, rs("opcion").value)
                    Case 11
                        bajaEmpresa = True
                    Case 12
                        modificaEmpresa = True
                    Case 13
                        abonoCargo = True
                    Case 14
                        suspendeEmpresa = True
                    Case 15
                        consultaEmpresa = True
                    Case 31
                        bajaConductor = True
                    Case 32
                        modificaConductor = True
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
                    Case 69
                        manejoProductos = True
                    Case 65
                        finalizaManual = True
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
                        modificaEstacion = True
                    Case 113
                        estaciones = True
                    Case 57
                        reporteEmpresa = True
                    Case 59
                        reporteCentro = True
                    Case 97
                        exportarId = True
                    Case 61
                        listados = True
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
                ' The loop advances one row at a time and ends at EOF. An empty result leaves
                ' every flag as Nothing.
                rs.movenext()
            Loop
            rs.close()
            ' Reads the single character at position 13 of Valor from the CodigoProducto row. Top
            ' 1 means the loop below runs at most once.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Reset to "0" first, so when there is no matching row the session still says "0". In
            ' that case MetodoFacturacionE keeps whatever it held before.
            Session("FacturacionElectronica") = "0"
            rs2.Open(sql, conexion, 2, 3)
            Do While Not rs2.EOF
                ' Example: "1" sets FacturacionElectronica to "1" and MetodoFacturacionE to
                ' "BUZONFISCAL". "2" sets "1" and an empty method. Any other character sets "0"
                ' and an empty method.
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
            rs2.close()
            menuAdministracion = True
            ' The administration submenu stays enabled unless all three flags test as False.
            ' Example: a user holding only option 51 sets depuracion, so the menu stays on; a user
            ' with none of 69, 95 or 51 loses it.
            If manejoProductos = False And transfiereDepto = False And depuracion = False Then
                menuAdministracion = False
            End If
            Finally
                ' Closes the connection even when a query throws. An exception still propagates
                ' past this point, and then no menu script is written.
                conexion.close()
            End Try
            ' Writes the markup that opens the script and the company menu, up to the point where
            ' its conditional items go.
            Me.WriteUTF8ResourceString(__w, 25172, 3100, True)
            ' Each aI call adds one menu item and is written only when its flag tests True.
            ' modificaEmpresa controls both the Alta item and the Modificacion item.
            If modificaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consultaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If modificaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If suspendeEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If abonoCargo = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the company menu and opens the drivers menu with the same margin, style and
            ' offset settings.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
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
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspendeConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                ' Modificacion Masiva reuses opcion=32 and adds M=1, so it needs the same
                ' modificaConductor flag as plain Modificacion.
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The vehicles menu checks exactly the same driver flags as the drivers menu and
            ' differs only in its URLs.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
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
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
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
            If suspendeUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The link to the administration submenu depends on the flag computed inside the Try,
            ' while the Consultas link below is written for every user.
            If menuAdministracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If manejoProductos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If modificaConductor = True Then
                ' The ID-assignment item is gated by modificaConductor, not by any administration
                ' flag.
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corteEmpresas = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                ' transfiereDepto adds a second block from the string resource in addition to its
                ' own menu item above.
                Me.WriteUTF8ResourceString(__w, 28272, 443, True)
            End If
            ' The Estaciones link inside the administration menu needs option 113.
            If estaciones = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modificaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' The station Consulta item is written for every user, whether or not the estaciones
            ' flag is set.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If modificaEstacion = True Then
                ' modificaEstacion adds both the Modificacion item and the link to the
                ' station-users submenu.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Writes a fixed block from the string resource between the stations menu and the
            ' operations items.
            Me.WriteUTF8ResourceString(__w, 28715, 2563, True)
            If abonoCargo = True Then
                ' abonoCargo adds another block from the resource here, besides its item in the
                ' company menu.
                Me.WriteUTF8ResourceString(__w, 31278, 739, True)
            End If
            If finalizaManual = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If cancPagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' The mileage-capture item is written unconditionally. It closes the operations menu
            ' and opens the reports menu.
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If reporteEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If reporteCentro = True Then
                ' reporteCentro adds two items at once: the centre reports and the personalised
                ' reports.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatosTexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If reporteFacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If facturaCredito = True Then
                ' facturaCredito adds two items, plain credit invoices with opcion=3 and ticket
                ' credit invoices with opcion=6.
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facturaDeposito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Automatic invoicing appears when any one of the four invoicing or invoice-report
            ' flags is granted. Example: a user holding only option 79 still sees it.
            If reporteFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            ' The Pagos a Facturas item shares the pagosCuenta flag (option 87) with the
            ' account-payments item above.
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' The extra resource block is written when any one of these nine flags tests True.
            ' Example: only option 89 is enough.
            If reporteFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or opcion81 = True Or reimpresion = True Or cancPagosCuenta = True Or pagosCuenta = True Or opcion89 = True Then
                Me.WriteUTF8ResourceString(__w, 32017, 693, True)
            End If
            Me.WriteUTF8ResourceString(__w, 32710, 597, True)
            ' Defines subm, which the form's onsubmit attribute calls, with an empty body. It then
            ' closes the head and opens the body.
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
            Me.WriteUTF8ResourceString(__w, 33307, 941, True)
            __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' Renders the form, the page's first and only child, at this point in the body, after
            ' the menu and the two line breaks.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Closes the body and the document. Nothing after this point is written by the page.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' The resource pointer is set before the tree is built, because the builders call
            ' CreateResourceBasedLiteralControl, which reads from it.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Attaches the shared dependency list that the constructor loaded once for all
            ' instances.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so the form, query string and cookie collections are
            ' checked for dangerous input when they are read.
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Returns a fixed constant, so every instance of this page type reports the same
            ' value.
            Return 333825979
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            ' The AsyncPage path stands in for the AspCompat path, which Mono does not have.
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            ' Completes the request that BeginProcessRequest started on the same async page path.
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            ' The synchronous entry point hands processing straight to the base page.
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

' Builds the server control tree for a page that completes a pending ticket-based sale, filling
' the inherited page fields as each control is created. The constructor does one-time setup per
' type. FrameworkInitialize then sets the string-resource pointer and calls __BuildControlTree,
' which descends through __BuildControlforma into nested panels and leaf builders in markup order.
' What renders depends on panel visibility: PanelBusqueda shows by default, while PanelAutomatico,
' PanelBusquedaEmpresa (with the company grid, company detail and movement form inside it) and
' PanelInfo all start hidden. Validators in the movement form run when Aceptar posts.
Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP

    ''' <summary>
    ''' A new instance serves each request. The Shared fields below hold per-type data that the
    ''' first construction computes and every later instance reuses.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class jalvero_operacion_ventascombustibles_basadasentickets_finalizar_ventas_basadas_en_tickets_aspx
        Inherits Global.centro.finalizar_ventas_basadas_en_tickets

        ''' <summary>
        ''' Gate for the one-time block in New. Once it is True, later instances skip reading the
        ''' string resource and rebuilding the dependency list, so both Shared values keep what the
        ''' first instance stored.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's string resource. FrameworkInitialize passes it to
        ''' SetStringResourcePointer, and each CreateResourceBasedLiteralControl call then cuts a
        ''' slice of markup out of it by offset and length.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped form of the three paths listed in New. FrameworkInitialize adds it to every
        ''' response, so all instances share one list.
        ''' </summary>
        Private Shared __fileDependencies As Object

        ''' <summary>
        ''' Runs the base constructor first, then sets this page's app-relative path, then does the
        ''' Shared setup once. The timeout at the end is set on every instance because it belongs to
        ''' the current request, not to the type.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            ' The path must match the page's real location under the application root. Relative
            ' URL resolution for this page works from it.
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_basadas_en_tickets.aspx"
            If Not __initialized Then
                ' Reads the resource tied to this exact type. Using GetType of the current class
                ' rather than the base class keeps the lookup on this page's own resource.
                __stringResource = ReadStringResource(GetType(jalvero_operacion_ventascombustibles_basadasentickets_finalizar_ventas_basadas_en_tickets_aspx))
                ' With Dim dependencies(2), the upper bound is 2, so the array has three slots
                ' (indexes 0, 1 and 2), one for each file assigned below.
                Dim dependencies(2) As String
                dependencies(0) = "~/jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_basadas_en_tickets.aspx"
                dependencies(1) = "~/jalvero/operacion/ventascombustibles/basadasentickets/finalizar_ventas_basadas_en_tickets.aspx.vb"
                ' The shared include is listed with the page markup and its code file, so a change
                ' to it is treated the same as a change to either of those.
                dependencies(2) = "~/comunes/idents.asp"
                ' Converts the plain path array into the wrapped form that
                ' AddWrappedFileDependencies expects later in FrameworkInitialize.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                ' Set last, so the flag only becomes True after both Shared values above have been
                ' assigned.
                __initialized = True
            End If
            ' ScriptTimeout is measured in seconds. 30000000 seconds divided by 86400 gives about
            ' 347 days, so in practice a long-running request on this page is not stopped by this
            ' limit.
            Me.Server.ScriptTimeout = 30000000
        End Sub

        ''' <summary>
        ''' Returning False turns off wiring of handlers by method name. A method called Page_Load,
        ''' for example, does not run unless it is attached with Handles or AddHandler.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Creates the Mensaje control and stores it in the inherited field before configuring it.
        ''' Page code reaches it as Me.Mensaje, and it is added at the top of the page ahead of the
        ''' form.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlMensaje() As Global.BunnyBear.msgBox
            Dim __ctrl As Global.BunnyBear.msgBox = New Global.BunnyBear.msgBox()
            Me.Mensaje = __ctrl
            ' The style-sheet skin is applied before ID and the other properties are set. Anything
            ' assigned after this call overrides the skin's value for that property.
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Mensaje"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden input that renders no visible element. Its Value is posted back with the form on
        ''' each submit, and server code reads and writes it through Me.idenvalidar.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            ' IAttributeAccessor.SetAttribute writes directly into the control's attribute
            ' collection, so type=hidden is rendered exactly as given.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Same hidden-input pattern as idenvalidar. It is the second of seven hidden inputs
        ''' written at the top of forma.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Third hidden input in forma, built the same way as idenvalidar. Its value round-trips
        ''' with every post.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fourth hidden input in forma, same pattern. Page code reaches it as Me.na.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Fifth hidden input in forma, same pattern. Page code reaches it as Me.ur.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Sixth hidden input in forma, same pattern. Page code reaches it as Me.adaptador.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Seventh and last of the hidden inputs at the top of forma. Its posted value is read as
        ''' Me.opcion.Value.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Heading label in the middle cell of the page header row. It is shown at Medium font
        ''' size.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label = New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            __ctrl.Font.Size = FontUnit.Medium
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The literal becomes the label's content, so the heading reads this text unless page
            ' code later assigns Text.
            __parser.AddParsedSubObject(New LiteralControl("Finalizar Venta Manual"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bold label in the right-hand header cell. It is XSmall and has no content of its own, so
        ''' it shows blank until page code sets its Text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCentro() As Label
            Dim __ctrl As Label = New Label()
            Me.LCentro = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCentro"
            __ctrl.Font.Size = FontUnit.XSmall
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Visible=False means the text box produces no markup at all. The browser never shows or
        ''' posts it, and any Text set on the server survives postbacks only through view state. The
        ''' same holds for CRazonSocial, CNumUsuario, Textbox1 and CDirIPConexion.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumEmpresa"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden server-side holder like CNumEmpresa. It has one column and is never rendered.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCRazonSocial() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CRazonSocial"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden server-side holder like CNumEmpresa. Its value lives only in view state.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden server-side holder like CNumEmpresa. It has no markup output.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlTextbox1() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.Textbox1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Textbox1"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Unlike the hidden text boxes, this hidden input is rendered and posted. It starts at "1"
        ''' on the first render; after a postback, the value the browser sent replaces it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlAvance() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.Avance = __ctrl
            __ctrl.ID = "Avance"
            ' The Value is set before the type attribute and Name. Order does not matter here,
            ' because none of these assignments depends on another.
            __ctrl.Value = "1"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Name = "Avance"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Not rendered, because Visible is False, so the Z-INDEX style never reaches the browser.
        ''' It still carries the attribute if page code makes the control visible.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCDirIPConexion() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CDirIPConexion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CDirIPConexion"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Label in the green section header, next to the pending-sale caption. It is empty until
        ''' page code fills it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Folio search box. TabIndex 1 puts it first in keyboard order. Columns 10 sets the
        ''' visible width in characters, and MaxLength 60 makes the browser refuse input past 60
        ''' characters.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCBusquedaNumMov() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CBusquedaNumMov = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CBusquedaNumMov"
            __ctrl.TabIndex = CType(1, Short)
            __ctrl.Columns = 10
            __ctrl.MaxLength = 60
            Return __ctrl
        End Function

        ''' <summary>
        ''' Search button for the folio. CausesValidation=False lets this postback go through even
        ''' when the movement form's validators would fail. For example, an empty CHora does not
        ''' block a search.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlButton1() As Button
            Dim __ctrl As Button = New Button()
            Me.Button1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Button1"
            ' Shares TabIndex 2 with BtnUltimaVenta. When tab indexes are equal, browsers order by
            ' position in the document, so Tab goes from the folio box to Buscar and then to
            ' Ultima Venta.
            __ctrl.TabIndex = CType(2, Short)
            __ctrl.Text = "Buscar"
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Second search-row button. It also skips validation, so it posts back whatever the state
        ''' of the movement form fields.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnUltimaVenta() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnUltimaVenta = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnUltimaVenta"
            __ctrl.TabIndex = CType(2, Short)
            __ctrl.Text = "Ultima Venta"
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Search row shown by default: a folio caption, CBusquedaNumMov, Buscar, Ultima Venta and
        ''' a client-only Salir button, laid out in a single table row. The builders are called in
        ''' that order so the controls sit between the matching table-cell literals.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelBusqueda() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelBusqueda = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelBusqueda"
            Dim __ctrl1 As TextBox
            Dim __ctrl2 As Button
            Dim __ctrl3 As Button
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 10) & "<table class=""TablaAncha"">" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>No. Folio</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl1 = Me.__BuildControlCBusquedaNumMov()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl2 = Me.__BuildControlButton1()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl3 = Me.__BuildControlBtnUltimaVenta()
            __parser.AddParsedSubObject(__ctrl3)
            ' Salir is plain HTML, not a server control. Clicking it runs the client function
            ' abrir with a path and a second argument, and causes no postback to this page.
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<INPUT onclick=""abrir('/centro/selvoto.aspx','jalvero')"" value=""Salir"" type=""button""></td>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 10) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 9)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' First of the bold read-only labels in PanelAutomatico. It starts empty and displays
        ''' whatever text page code assigns.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLFolio() As Label
            Dim __ctrl As Label = New Label()
            Me.LFolio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFolio"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumEs() As Label
            Dim __ctrl As Label = New Label()
            Me.LNumEs = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LNumEs"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Third label in the folio cell, written right after LNumEs with only whitespace between
        ''' them. It has an inline Z-INDEX style along with bold text.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLConn1() As Label
            Dim __ctrl As Label = New Label()
            Me.LConn1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "LConn1"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Volume value in the first row of the detail table. It is filled by page code.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLVolumen() As Label
            Dim __ctrl As Label = New Label()
            Me.LVolumen = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LVolumen"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLProducto() As Label
            Dim __ctrl As Label = New Label()
            Me.LProducto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LProducto"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLPrecio() As Label
            Dim __ctrl As Label = New Label()
            Me.LPrecio = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LPrecio"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLFecha() As Label
            Dim __ctrl As Label = New Label()
            Me.LFecha = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFecha"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Amount value, paired with Fecha in the third row of the detail table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLMonto() As Label
            Dim __ctrl As Label = New Label()
            Me.LMonto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMonto"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Description value. It sits in a cell that spans three columns, so it can use the full
        ''' width of the table.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLDescripcion() As Label
            Dim __ctrl As Label = New Label()
            Me.LDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LDescripcion"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Detail table of the found sale. It starts hidden, and an invisible panel renders none of
        ''' its children, so all nine labels stay off the page until Visible is set True.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelAutomatico() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelAutomatico = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelAutomatico"
            __ctrl.Visible = False
            Dim __ctrl1, __ctrl2, __ctrl3, __ctrl4, __ctrl5, __ctrl6, __ctrl7, __ctrl8, __ctrl9 As Label
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Opens a four-row table of caption/value pairs: Folio/Volumen, Producto/Precio,
            ' Fecha/Monto, and Descripcion spanning the rest of the last row.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 10) & "<table class=""TablaAncha"">" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Folio</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl1 = Me.__BuildControlLFolio()
            __parser.AddParsedSubObject(__ctrl1)
            ' A non-breaking space separates LFolio from LNumEs, while LNumEs and LConn1 are
            ' separated only by line-break whitespace. All three render in one cell.
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl2 = Me.__BuildControlLNumEs()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl3 = Me.__BuildControlLConn1()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Volumen</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl4 = Me.__BuildControlLVolumen()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Producto</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl5 = Me.__BuildControlLProducto()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Precio</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl6 = Me.__BuildControlLPrecio()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Fecha</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl7 = Me.__BuildControlLFecha()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Monto</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl8 = Me.__BuildControlLMonto()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>Descripcion</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td colSpan=""3"">" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl9 = Me.__BuildControlLDescripcion()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 10) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 9)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Company search box. It is wider than the folio box (30 columns) with the same
        ''' 60-character limit, and also has TabIndex 1.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCBusqueda() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CBusqueda = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CBusqueda"
            __ctrl.TabIndex = CType(1, Short)
            __ctrl.Columns = 30
            __ctrl.MaxLength = 60
            Return __ctrl
        End Function

        ''' <summary>
        ''' Company search button. Skipping validation lets a search post back while the movement
        ''' form below holds invalid or empty fields.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnBuscar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnBuscar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnBuscar"
            __ctrl.TabIndex = CType(2, Short)
            __ctrl.Text = "Buscar"
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Header row style for DatosEmpresa: bold Verdana, no wrapping, centred, white text on a
        ''' dark blue background.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            ' FromArgb with three arguments gives an opaque color with red 0, green 0 and blue
            ' 153.
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        ''' <summary>
        ''' Hidden column bound to NumEmpresa. A hidden DataGrid column still binds, so the cell's
        ''' Text holds the company number for page code even though the browser never sees it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control4() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "NumEmpresa"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden column bound to EstadoOper. It is the second cell of every row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control5() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "EstadoOper"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Item style for the Siglas column: bold, centred.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' First visible column. It shows Siglas under the header "Nombre Corto".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control6() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.DataField = "Siglas"
            __ctrl.HeaderText = "Nombre Corto"
            Me.__BuildControl__control7(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' Visible name column, bound to RazonSocial and centred.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control8() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.DataField = "RazonSocial"
            __ctrl.HeaderText = "Nombre"
            Me.__BuildControl__control9(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden RFC column. Its header text is unused while it stays hidden, but the value is
        ''' still bound into the cell.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control10() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "RFC"
            __ctrl.HeaderText = "RFC"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        ''' <summary>
        ''' Saldo is shown as currency using the current culture. For example, 1234.5 renders as
        ''' $1,234.50 under en-US. The culture is fixed by InitializeCulture before the tree is
        ''' built.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control11() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.DataField = "Saldo"
            __ctrl.HeaderText = "Saldo"
            __ctrl.DataFormatString = "{0:c}"
            Me.__BuildControl__control12(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        ''' <summary>
        ''' Push button in each row. CommandName "Select" makes the DataGrid set SelectedIndex to
        ''' that row and raise SelectedIndexChanged in addition to ItemCommand.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control13() As ButtonColumn
            Dim __ctrl As ButtonColumn = New ButtonColumn()
            __ctrl.Text = "Elegir"
            __ctrl.ButtonType = ButtonColumnType.PushButton
            __ctrl.HeaderText = "Aceptar"
            __ctrl.CommandName = "Select"
            Me.__BuildControl__control14(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Hidden last column, bound to EstadoOperEmp.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control15() As BoundColumn
            Dim __ctrl As BoundColumn = New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "EstadoOperEmp"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Adds the columns in a fixed order that sets each row's cell indexes: 0 NumEmpresa, 1
        ''' EstadoOper, 2 Siglas, 3 RazonSocial, 4 RFC, 5 Saldo, 6 the Elegir button, 7
        ''' EstadoOperEmp. Code that reads Cells by index depends on this order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control3(ByVal __ctrl As DataGridColumnCollection)
            Dim __ctrl1 As BoundColumn = Me.__BuildControl__control4()
            __ctrl.Add(__ctrl1)
            Dim __ctrl2 As BoundColumn = Me.__BuildControl__control5()
            __ctrl.Add(__ctrl2)
            Dim __ctrl3 As BoundColumn = Me.__BuildControl__control6()
            __ctrl.Add(__ctrl3)
            Dim __ctrl4 As BoundColumn = Me.__BuildControl__control8()
            __ctrl.Add(__ctrl4)
            Dim __ctrl5 As BoundColumn = Me.__BuildControl__control10()
            __ctrl.Add(__ctrl5)
            Dim __ctrl6 As BoundColumn = Me.__BuildControl__control11()
            __ctrl.Add(__ctrl6)
            Dim __ctrl7 As ButtonColumn = Me.__BuildControl__control13()
            __ctrl.Add(__ctrl7)
            Dim __ctrl8 As BoundColumn = Me.__BuildControl__control15()
            __ctrl.Add(__ctrl8)
        End Sub

        ''' <summary>
        ''' Numeric pager. With PageSize 3 and paging enabled, 7 rows would give pages 1, 2 and 3,
        ''' the last holding one row.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control16(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        ''' <summary>
        ''' Grid of companies found by the search, 95% wide and centred. It lists the eight declared
        ''' columns with header and pager styles applied.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDatosEmpresa() As DataGrid
            Dim __ctrl As DataGrid = New DataGrid()
            Me.DatosEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "DatosEmpresa"
            __ctrl.Font.Size = FontUnit.XSmall
            ' PageSize and the pager style only take effect while AllowPaging is True. Until then,
            ' every bound row is shown.
            __ctrl.PageSize = 3
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.Font.Names = New String() {"Verdana"}
            ' With auto-generation off, only the eight declared columns appear, whatever other
            ' fields the data source carries.
            __ctrl.AutoGenerateColumns = False
            __ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            ' The header style, the column collection and the pager style are independent
            ' sub-objects of the grid, each filled by its own builder.
            Me.__BuildControl__control2(__ctrl.HeaderStyle)
            Me.__BuildControl__control3(__ctrl.Columns)
            Me.__BuildControl__control16(__ctrl.PagerStyle)
            Return __ctrl
        End Function

        ''' <summary>
        ''' Bold label showing the chosen company's name in PanelEmpresa.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLRazonSocial() As Label
            Dim __ctrl As Label = New Label()
            Me.LRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LRazonSocial"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLSiglas() As Label
            Dim __ctrl As Label = New Label()
            Me.LSiglas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSiglas"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Color is set explicitly after the skin is applied, so the operation-state text is black
        ''' unless page code changes ForeColor.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLEstadoOperEmp() As Label
            Dim __ctrl As Label = New Label()
            Me.LEstadoOperEmp = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LEstadoOperEmp"
            __ctrl.Font.Bold = True
            __ctrl.ForeColor = System.Drawing.Color.Black
            Return __ctrl
        End Function

        ''' <summary>
        ''' Summary of the selected company. It starts hidden and sits inside PanelEmpresas, so it
        ''' shows only when it, PanelEmpresas and PanelBusquedaEmpresa are all visible.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelEmpresa() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelEmpresa"
            __ctrl.Visible = False
            Dim __ctrl1, __ctrl2, __ctrl3 As Label
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The leading markup comes from the string resource: offset 0, length 285 characters.
            ' The literals after LRazonSocial close tags opened there, so a change to one side
            ' needs the matching change on the other.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 285, True))
            __ctrl1 = Me.__BuildControlLRazonSocial()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Nombre Corto:" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl2 = Me.__BuildControlLSiglas()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Estado De Operacion:" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl3 = Me.__BuildControlLEstadoOperEmp()
            __parser.AddParsedSubObject(__ctrl3)
            ' Closes the inner row and table, then the outer cell, row and table opened by the
            ' resource slice, and adds a line break before the movement form.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</td>" & _
                vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 9) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 9) & "<BR>" & _
                vbCrLf & New String(ControlChars.Tab, 8)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Amount entry box. It is right-aligned through an inline style and 6 columns wide, with
        ''' no length limit.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCMonto() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CMonto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            __ctrl.ID = "CMonto"
            __ctrl.Columns = 6
            Return __ctrl
        End Function

        ''' <summary>
        ''' Description box, prefilled with "Venta Ticket". MaxLength 30 caps what the browser
        ''' accepts.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCDescripcion() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcion"
            __ctrl.Columns = 10
            __ctrl.MaxLength = 30
            __ctrl.Text = "Venta Ticket"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Despite its name, this required check is on CDescripcion. The value is trimmed before
        ''' comparison, so an entry of only spaces fails and shows "*".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlRRazonSocial() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.RRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RRazonSocial"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CDescripcion"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Pattern check on CDescripcion. The whole value must match. An empty value is not checked
        ''' here, which is why RRazonSocial is paired with it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            Me.VRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VRazonSocial"
            __ctrl.ErrorMessage = "E"
            __ctrl.ControlToValidate = "CDescripcion"
            ' The character class allows letters, digits, accented vowels, ñ/Ñ, whitespace, _ . -
            ' # @ + and [. For example, "Venta Ticket" passes, but "Venta;Ticket" fails with "E"
            ' because ; is not in the class.
            __ctrl.ValidationExpression = "[[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#@+0-9\d\s]*"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Plain HTML date input, referenced by validators through its ID CFecha. Clicking it calls
        ''' the client function displayCalendar with the input itself.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCFecha() As HtmlInputText
            Dim __ctrl As HtmlInputText = New HtmlInputText()
            Me.CFecha = __ctrl
            __ctrl.ID = "CFecha"
            ' The title attribute only shows a tooltip with the expected day-month-year layout. It
            ' does not enforce the format.
            CType(__ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
            __ctrl.Size = 10
            __ctrl.Name = "CFechaInicial"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Time-of-day entry as up to four digits. MaxLength 4 stops longer input in the browser.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCHora() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CHora = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CHora"
            __ctrl.Columns = 1
            __ctrl.MaxLength = 4
            Return __ctrl
        End Function

        ''' <summary>
        ''' Checks CHora as an integer from 1 to 2359. For example, "0930" parses to 930 and passes,
        ''' "2400" fails, "0000" fails because 0 is below the minimum, and non-numeric text fails to
        ''' convert. An empty value is not checked here.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlREHora() As RangeValidator
            Dim __ctrl As RangeValidator = New RangeValidator()
            Me.REHora = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REHora"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHora"
            __ctrl.Type = ValidationDataType.Integer
            __ctrl.MaximumValue = "2359"
            __ctrl.MinimumValue = "0001"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check on CHora. It covers the empty case that REHora skips.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlVHoraDeEjecucion() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VHoraDeEjecucion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VHoraDeEjecucion"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CHora"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Required check on the date input. Without it, an empty date would pass both compare
        ''' validators, since they skip empty values.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlVFechaCaducidad() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VFechaCaducidad = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VFechaCaducidad"
            __ctrl.ErrorMessage = "*"
            __ctrl.ControlToValidate = "CFecha"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Department list. AutoPostBack posts the form as soon as the selection changes. A
        ''' DropDownList does not cause validation by default, so that post is not blocked by the
        ''' validators.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumDepto() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.CNumDepto = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumDepto"
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Driver list with no declared items. It renders empty unless page code fills it before
        ''' render.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumConductor() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.CNumConductor = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumConductor"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Vehicle list with no declared items. It is filled the same way as CNumConductor.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumVehiculo() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.CNumVehiculo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumVehiculo"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Date comparison on CFecha: valid when the date is on or before this validator's compare
        ''' value. No ValueToCompare or ControlToCompare is assigned in this builder, so the bound
        ''' must be set on REFechaCaducidadMayor before validation runs.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlREFechaCaducidadMayor() As CompareValidator
            Dim __ctrl As CompareValidator = New CompareValidator()
            Me.REFechaCaducidadMayor = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaCaducidadMayor"
            __ctrl.ErrorMessage = "Error Fecha"
            __ctrl.ControlToValidate = "CFecha"
            __ctrl.Type = ValidationDataType.Date
            __ctrl.Operator = ValidationCompareOperator.LessThanEqual
            Return __ctrl
        End Function

        ''' <summary>
        ''' Counterpart of REFechaCaducidadMayor: valid when the date is on or after its compare
        ''' value. Together the two bracket CFecha between two bounds.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlREFechaCaducidadMenor() As CompareValidator
            Dim __ctrl As CompareValidator = New CompareValidator()
            Me.REFechaCaducidadMenor = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "REFechaCaducidadMenor"
            __ctrl.ErrorMessage = "Error Fecha"
            __ctrl.ControlToValidate = "CFecha"
            __ctrl.Type = ValidationDataType.Date
            __ctrl.Operator = ValidationCompareOperator.GreaterThanEqual
            Return __ctrl
        End Function

        ''' <summary>
        ''' Starts checked on the first render. After a postback, the state the browser sent
        ''' replaces this default.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlchkImprimirTicket() As CheckBox
            Dim __ctrl As CheckBox = New CheckBox()
            Me.chkImprimirTicket = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "chkImprimirTicket"
            __ctrl.Text = "Imprimir Ticket"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        ''' <summary>
        ''' Submit button that keeps the default CausesValidation. With no ValidationGroup on any
        ''' validator, a click runs every visible, enabled validator, and page code should check
        ''' IsValid before acting.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Aceptar"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Cancel posts back without validation, so it works even when the form holds invalid data.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnCancelar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnCancelar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnCancelar"
            __ctrl.Text = "Cancelar"
            __ctrl.CausesValidation = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Movement entry form for the selected company. It starts hidden and lives inside
        ''' PanelEmpresas, so its parents must also be visible for it to render.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelMovimiento() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelMovimiento = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelMovimiento"
            __ctrl.Visible = False
            Dim __ctrl1 As TextBox
            Dim __ctrl2, __ctrl3, __ctrl4 As DropDownList
            Dim __ctrl5, __ctrl6 As CompareValidator
            Dim __ctrl7 As CheckBox
            Dim __ctrl8, __ctrl9 As Button
            Dim __ctrl10 As TextBox
            Dim __ctrl11 As RequiredFieldValidator
            Dim __ctrl12 As RegularExpressionValidator
            Dim __ctrl13 As HtmlInputText
            Dim __ctrl14 As TextBox
            Dim __ctrl15 As RangeValidator
            Dim __ctrl16, __ctrl17 As RequiredFieldValidator
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Leading markup from the string resource: offset 285, length 276. It starts exactly
            ' where PanelEmpresa's slice ends (0 + 285 = 285).
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(285, 276, True))
            __ctrl1 = Me.__BuildControlCMonto()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Descripci&oacute;n</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            ' Panels are not naming containers, so the validators' ControlToValidate IDs resolve
            ' against the page. Moving CDescripcion or CHora into a naming container, such as a
            ' grid template, would break that lookup.
            __ctrl10 = Me.__BuildControlCDescripcion()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl11 = Me.__BuildControlRRazonSocial()
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl12 = Me.__BuildControlVRazonSocial()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Fecha Fact.</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            ' The date input, CHora and its three validators share one cell, so their error
            ' markers appear beside the date and time fields.
            __ctrl13 = Me.__BuildControlCFecha()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl14 = Me.__BuildControlCHora()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl15 = Me.__BuildControlREHora()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl16 = Me.__BuildControlVHoraDeEjecucion()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl17 = Me.__BuildControlVFechaCaducidad()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Departamento</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            ' Department sits in the same row as the date/time cell. Conductor and vehicle follow
            ' in the next row.
            __ctrl2 = Me.__BuildControlCNumDepto()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Conductor</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl3 = Me.__BuildControlCNumConductor()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>Vehiculo</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl4 = Me.__BuildControlCNumVehiculo()
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td colSpan=""2"">" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            ' Both date-comparison messages share one two-column cell. The print checkbox takes
            ' the other two columns.
            __ctrl5 = Me.__BuildControlREFechaCaducidadMayor()
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl6 = Me.__BuildControlREFechaCaducidadMenor()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td colSpan=""2"">" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl7 = Me.__BuildControlchkImprimirTicket()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td colSpan=""4"">" & _
                vbCrLf & New String(ControlChars.Tab, 15) & "<HR>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td colSpan=""2""></td>" & _
                vbCrLf & New String(ControlChars.Tab, 14) & "<td colSpan=""2"">" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            ' Aceptar and Cancelar sit in the right half of the last row, separated by a
            ' non-breaking space.
            __ctrl8 = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;" & _
                vbCrLf & New String(ControlChars.Tab, 15)))
            __ctrl9 = Me.__BuildControlBtnCancelar()
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 13) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</td>" & _
                vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 9) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 8)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Groups the company grid, the company summary and the movement form. It starts hidden,
        ''' and hiding it removes all three at once.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelEmpresas() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelEmpresas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelEmpresas"
            __ctrl.Visible = False
            Dim __ctrl1 As DataGrid
            Dim __ctrl2, __ctrl3 As Panel
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The builders are called in grid, summary, movement order, so the page stacks them in
            ' that order, with a line break after the grid.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 8)))
            __ctrl1 = Me.__BuildControlDatosEmpresa()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 8) & "<BR>" & _
                vbCrLf & New String(ControlChars.Tab, 8)))
            __ctrl2 = Me.__BuildControlPanelEmpresa()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 8)))
            __ctrl3 = Me.__BuildControlPanelMovimiento()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 7)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Company search section. It starts hidden and wraps PanelEmpresas, so nothing from the
        ''' company grid down renders until this panel is visible.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelBusquedaEmpresa() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelBusquedaEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelBusquedaEmpresa"
            __ctrl.Visible = False
            Dim __ctrl1 As TextBox
            Dim __ctrl2 As Button
            Dim __ctrl3 As Panel
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' Leading markup from the string resource: offset 561, length 269. 285 + 276 = 561, so
            ' it follows PanelMovimiento's slice directly.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(561, 269, True))
            __ctrl1 = Me.__BuildControlCBusqueda()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 12) & "<td>" & _
                vbCrLf & New String(ControlChars.Tab, 13)))
            __ctrl2 = Me.__BuildControlBtnBuscar()
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 11) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 10) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 9) & "</td>" & _
                vbCrLf & New String(ControlChars.Tab, 8) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 7) & "</TABLE>" & _
                vbCrLf & New String(ControlChars.Tab, 7) & "<BR>" & _
                vbCrLf & New String(ControlChars.Tab, 7)))
            ' Placed after the search table closes, so the results and forms appear below the
            ' search box.
            __ctrl3 = Me.__BuildControlPanelEmpresas()
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 6)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Message label. It takes its look from the Labels CSS class rather than inline font
        ''' settings.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLInfo() As Label
            Dim __ctrl As Label = New Label()
            Me.LInfo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LInfo"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Message area. It starts hidden and holds only LInfo, so a message shows only when page
        ''' code makes this panel visible.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelInfo() As Panel
            Dim __ctrl As Panel = New Panel()
            Me.PanelInfo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelInfo"
            __ctrl.Visible = False
            Dim __ctrl1 As Label
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 7)))
            __ctrl1 = Me.__BuildControlLInfo()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 6)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' The page's single server form. Every posted value, from the hidden inputs to the
        ''' movement fields, travels through it.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            ' onsubmit runs the client function subm before the browser sends the form.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            __ctrl.Method = "post"
            __ctrl.Name = "forma"
            Dim __ctrl1 As HtmlInputHidden
            Dim __ctrl2, __ctrl3, __ctrl4, __ctrl5 As TextBox
            Dim __ctrl6 As HtmlInputHidden
            Dim __ctrl7 As TextBox
            Dim __ctrl8 As Label
            Dim __ctrl9, __ctrl10, __ctrl11 As Panel
            Dim __ctrl12 As HtmlInputHidden
            Dim __ctrl13 As Panel
            Dim __ctrl14, __ctrl15, __ctrl16, __ctrl17, __ctrl18 As HtmlInputHidden
            Dim __ctrl19, __ctrl20 As Label
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The seven hidden inputs are written first, each on its own line, ahead of the header
            ' table.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3)))
            __ctrl1 = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl12 = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl14 = Me.__BuildControlad()
            __parser.AddParsedSubObject(__ctrl14)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl15 = Me.__BuildControlna()
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl16 = Me.__BuildControlur()
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl17 = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __ctrl18 = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Header table: an image in the first cell, Titulo centred in the second, LCentro
            ' right-aligned in the third.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3) & "<table width=""100%"" align=""center"">" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td><IMG src=""/centro/design/radeccentro2.gif""></td>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td align=""middle"">"))
            __ctrl19 = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(__ctrl19)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td vAlign=""baseline"" align=""right"">"))
            __ctrl20 = Me.__BuildControlLCentro()
            __parser.AddParsedSubObject(__ctrl20)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td colSpan=""3"">" & _
                vbCrLf & New String(ControlChars.Tab, 6) & "<hr>" & _
                vbCrLf & New String(ControlChars.Tab, 6)))
            ' These four text boxes are invisible, so they add no markup. Avance is rendered right
            ' after them as a hidden input.
            __ctrl2 = Me.__BuildControlCNumEmpresa()
            __parser.AddParsedSubObject(__ctrl2)
            __ctrl3 = Me.__BuildControlCRazonSocial()
            __parser.AddParsedSubObject(__ctrl3)
            __ctrl4 = Me.__BuildControlCNumUsuario()
            __parser.AddParsedSubObject(__ctrl4)
            __ctrl5 = Me.__BuildControlTextbox1()
            __parser.AddParsedSubObject(__ctrl5)
            __ctrl6 = Me.__BuildControlAvance()
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 6)))
            __ctrl7 = Me.__BuildControlCDirIPConexion()
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td colSpan=""3"">" & _
                vbCrLf & New String(ControlChars.Tab, 6) & "<table class=""TablaSecVerde"" align=""center"">" & _
                vbCrLf & New String(ControlChars.Tab, 7) & "<tr bgColor=""#006600"">" & _
                vbCrLf & New String(ControlChars.Tab, 8) & "<td>Venta Basada en Ticket Pendiente</td>" & _
                vbCrLf & New String(ControlChars.Tab, 8) & "<td>"))
            ' LUsuario sits in the green header row, next to the fixed pending-sale caption.
            __ctrl8 = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 7) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 8) & "<td colSpan=""2"">"))
            ' PanelBusqueda and PanelAutomatico share one cell. Each one's visibility decides
            ' independently whether it shows.
            __ctrl9 = Me.__BuildControlPanelBusqueda()
            __parser.AddParsedSubObject(__ctrl9)
            __ctrl10 = Me.__BuildControlPanelAutomatico()
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 6) & "</table>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "</td>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td colSpan=""3"">" & _
                vbCrLf & New String(ControlChars.Tab, 6) & "<hr>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "</td>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & _
                vbCrLf & New String(ControlChars.Tab, 5) & "<td colSpan=""3"" align=""middle"">"))
            ' The company search section and the message panel share the bottom centred cell below
            ' the second rule.
            __ctrl11 = Me.__BuildControlPanelBusquedaEmpresa()
            __parser.AddParsedSubObject(__ctrl11)
            __ctrl13 = Me.__BuildControlPanelInfo()
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & _
                vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & _
                vbCrLf & New String(ControlChars.Tab, 3) & "</table>" & _
                vbCrLf & New String(ControlChars.Tab, 2)))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the whole page in order: a resource slice of leading markup, the Mensaje control,
        ''' the form, then the closing body and html tags. The page itself is the parser target.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_ventascombustibles_basadasentickets_finalizar_ventas_basadas_en_tickets_aspx)
            ' Culture is set before any control is built, so formats that depend on culture, such
            ' as the Saldo currency column, follow the request's culture.
            Me.InitializeCulture()
            Dim __ctrl1 As Global.BunnyBear.msgBox
            Dim __ctrl2 As HtmlForm
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The page's leading markup is the last resource slice: offset 830, length 890. 561 +
            ' 269 = 830, so the four slices together cover offsets 0 through 1719 with no gaps.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(830, 890, True))
            __ctrl1 = Me.__BuildControlMensaje()
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 2)))
            __ctrl2 = Me.__BuildControlforma()
            __parser.AddParsedSubObject(__ctrl2)
            ' Closes the body and html elements that the leading resource slice opened.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf))
        End Sub

        ''' <summary>
        ''' The order here matters. SetStringResourcePointer must come before __BuildControlTree,
        ''' because every CreateResourceBasedLiteralControl call reads from that pointer.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Offset 0 means the slice offsets used in the builders count from the start of the
            ' resource.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Adds the three files from New as response file dependencies. Output caching uses
            ' them to invalidate cached output when a file changes.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation. Reading Form, QueryString or Cookies afterwards throws
            ' HttpRequestValidationException when the input looks like markup or script.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' The base Page uses this value when checking view state. A page that reports a different
        ''' value rejects view state produced under the old one.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return -729091327
        End Function

        ''' <summary>
        ''' Forwards the request unchanged to the base page's processing.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

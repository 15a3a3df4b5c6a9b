' Builds and renders the page titled "Consulta de Posicion de Carga": one server form with hidden
' inputs, a title, a user label and four panels of labels, preceded by a script menu filtered by
' the signed-in user's options. The constructor loads a string resource and a dependency list once
' for the type, and FrameworkInitialize points the page at that resource before building the
' control tree. The control tree comes from the __BuildControl functions, each of which stores its
' control in a field of centro.posicion_carga. At render time __Render__control1 reads the user's
' option rows and the electronic invoicing setting through ADO, writes the menu and page head,
' then renders the form.
Imports centro
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP

    ''' <summary>
    ''' Page class for posicion_carga.aspx, built on centro.posicion_carga, which declares the
    ''' control fields assigned here (Titulo, PanelPosCarga, idenvalidar and the rest). It also
    ''' implements IHttpAsyncHandler so requests can come in through
    ''' BeginProcessRequest/EndProcessRequest as well as ProcessRequest.
    ''' </summary>
    <CompilerGlobalScope()>
    Public Class jalvero_consultas_posicioncarga_posicion_carga_aspx
        Inherits centro.posicion_carga
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by every instance of the page type; false until the first constructor has loaded
        ''' the resource and dependencies, so later instances skip that work.
        ''' </summary>
        Private Shared __initialized As Boolean
        ''' <summary>
        ''' Holds the string resource read for this type. FrameworkInitialize hands it to
        ''' SetStringResourcePointer, and each CreateResourceBasedLiteralControl and
        ''' WriteUTF8ResourceString call then reads a slice of it given as offset and length.
        ''' </summary>
        Private Shared __stringResource As Object
        ''' <summary>
        ''' Wrapped dependency list built once and added to every instance in FrameworkInitialize,
        ''' so a change to any listed file makes the page stale.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            ' Set on every instance, before the shared one-time block, because it is per-page
            ' state rather than shared state.
            Me.AppRelativeVirtualPath = "~/jalvero/consultas/posicioncarga/posicion_carga.aspx"
            ' Runs only while the shared flag is false. The resource and dependency fields are
            ' filled before the flag is set, so the flag is never true while they are empty.
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(jalvero_consultas_posicioncarga_posicion_carga_aspx))
                ' New String(6) holds seven slots, indexes 0 through 6, which matches the seven
                ' paths written below. Adding a path means raising this bound as well.
                Dim dependencies As String() = New String(6) {}
                dependencies(0) = "~/jalvero/consultas/posicioncarga/posicion_carga.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/consultas/posicioncarga/posicion_carga.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                ' Converts the virtual paths into the wrapped form that AddWrappedFileDependencies
                ' expects later in FrameworkInitialize.
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Set on every construction, not only the first, because it applies to the current
            ' request's server object.
            Me.Server.ScriptTimeout = 30000000
            ' AspCompat asks for a single-threaded apartment thread; the AsyncPage entry points below
            ' do not give one. The ADO objects in the render method are created through CreateObject
            ' and need none.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' Returning False turns off automatic wiring of handlers by name (Page_Load and similar).
        ''' Only handlers attached explicitly, for example with Handles clauses, will run for page
        ''' events.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each hidden-input builder follows the same steps: create the control, store it in the
        ''' base-class field so page code can read it, force type="hidden", and give it the same ID
        ''' and Name so the posted form key matches the ID.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar = ctrl
            ' The type is set through IAttributeAccessor, as a raw attribute, so it is emitted as
            ' written in the markup.
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        ''' <summary>
        ''' Same pattern as the other hidden inputs. ID and Name must stay equal for the posted
        ''' value to be found under idenvalidar2.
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
        ''' Hidden input "ad", built the same way as its siblings and placed in the form in the
        ''' order set by __BuildControlforma.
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

        ''' <summary>
        ''' Hidden input "na"; apart from its name it has the same shape as the other hidden inputs.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input "ur", created the same way and stored in the field ur.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input "adaptador", stored in the field of the same name.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        ''' <summary>
        ''' Hidden input "opcion", the last of the seven hidden inputs added to the form.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the title label. Its text comes from a literal child rather than the Text
        ''' property, so the fixed title is part of the control tree.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As Label = New Label()
            Me.Titulo = ctrl
            ' The theme skin is applied first. Properties set after this call, such as ID and font
            ' settings in the other builders, override any value the skin gave.
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = ctrl
            ' A parsed literal child becomes the label's content. If Text were set later, it would
            ' replace this child content.
            parser.AddParsedSubObject(New LiteralControl("Consulta de Posicion de Carga"))
            Return ctrl
        End Function

        ''' <summary>
        ''' Label for the user name area. Only a CSS class is set here, so its look comes from the
        ''' "Labels" rule and any skin.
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

        <DebuggerNonUserCode()>
        Private Function __BuildControlLEstacion() As Label
            Dim ctrl As Label = New Label()
            Me.LEstacion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ' The inline style is written as a raw attribute, so it is emitted unchanged next to
            ' the style produced by ForeColor and Font.Bold.
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "LEstacion"
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Label for the charge position number, styled like LEstacion: black and bold with the
        ''' same inline style attribute.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLNumPosCarga() As Label
            Dim ctrl As Label = New Label()
            Me.LNumPosCarga = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "LNumPosCarga"
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLProducto() As Label
            Dim ctrl As Label = New Label()
            Me.LProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LProducto"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Bold label for the authorized amount; unlike LMonto it sets no ForeColor, so its color
        ''' comes from the skin or CSS.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlLMontoAut() As Label
            Dim ctrl As Label = New Label()
            Me.LMontoAut = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LMontoAut"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLMonto() As Label
            Dim ctrl As Label = New Label()
            Me.LMonto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LMonto"
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSecDespacho() As Label
            Dim ctrl As Label = New Label()
            Me.LSecDespacho = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSecDespacho"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the charge position panel. It is the only one of the four panels left visible by
        ''' default, and its body is a table whose labels sit between fixed cell markup.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelPosCarga() As Panel
            Dim ctrl As Panel = New Panel()
            Me.PanelPosCarga = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelPosCarga"
            ' Locals only hold each child label until it is added. The page fields set inside each
            ' builder are what other code uses.
            Dim estacionLabel, numPosCargaLabel, productoLabel, montoAutLabel, montoLabel, secDespachoLabel As Label
            Dim parser As IParserAccessor = ctrl
            ' Leading markup for the panel comes from the shared resource, read by offset and
            ' length. If the resource changes, these offsets have to change with it.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10058, 277, True))
            estacionLabel = Me.__BuildControlLEstacion()
            parser.AddParsedSubObject(estacionLabel)
            ' Each literal closes the previous cell and opens the next with its caption. The call
            ' order here is the render order, so labels and captions must stay interleaved this
            ' way.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>No. Posicion Carga:" & vbCrLf & StrDup(16, vbTab)))
            numPosCargaLabel = Me.__BuildControlLNumPosCarga()
            parser.AddParsedSubObject(numPosCargaLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Producto:" & vbCrLf & StrDup(16, vbTab)))
            productoLabel = Me.__BuildControlLProducto()
            parser.AddParsedSubObject(productoLabel)
            ' Closes the first table row and starts the second, so station, number and product
            ' fill one row and the amounts and dispatch sequence fill the next.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "<tr>" & vbCrLf & StrDup(15, vbTab) & "<td>Monto Autorizado:" & vbCrLf & StrDup(16, vbTab)))
            montoAutLabel = Me.__BuildControlLMontoAut()
            parser.AddParsedSubObject(montoAutLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Monto:" & vbCrLf & StrDup(16, vbTab)))
            montoLabel = Me.__BuildControlLMonto()
            parser.AddParsedSubObject(montoLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Secuencia de Despacho:" & vbCrLf & StrDup(16, vbTab)))
            secDespachoLabel = Me.__BuildControlLSecDespacho()
            parser.AddParsedSubObject(secDespachoLabel)
            ' Closes both nested tables, the enclosing cell and the row. The tab counts only
            ' affect the indentation of the output.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "</TABLE>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLRazonSocial() As Label
            Dim ctrl As Label = New Label()
            Me.LRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LRazonSocial"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSiglas() As Label
            Dim ctrl As Label = New Label()
            Me.LSiglas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSiglas"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLEstadoOperEmp() As Label
            Dim ctrl As Label = New Label()
            Me.LEstadoOperEmp = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LEstadoOperEmp"
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the company panel. Visible=False means neither the panel nor any of its children
        ''' is rendered until Visible is set to True.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelEmpresa() As Panel
            Dim ctrl As Panel = New Panel()
            Me.PanelEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresa"
            ctrl.Visible = False
            Dim razonSocialLabel, siglasLabel, estadoOperEmpLabel As Label
            Dim parser As IParserAccessor = ctrl
            ' Opening markup from the resource, read at a different offset and length from the
            ' other panels'.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10335, 295, True))
            razonSocialLabel = Me.__BuildControlLRazonSocial()
            parser.AddParsedSubObject(razonSocialLabel)
            ' Two rows: the company name alone in the first, and the short name and operation
            ' state in the second.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "<tr>" & vbCrLf & StrDup(15, vbTab) & "<td>Nombre Corto:" & vbCrLf & StrDup(16, vbTab)))
            siglasLabel = Me.__BuildControlLSiglas()
            parser.AddParsedSubObject(siglasLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Estado De Operacion:" & vbCrLf & StrDup(16, vbTab)))
            estadoOperEmpLabel = Me.__BuildControlLEstadoOperEmp()
            parser.AddParsedSubObject(estadoOperEmpLabel)
            ' Same closing sequence as the other panels, so all four panels end at the same
            ' nesting depth.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "</TABLE>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLIdentificadorCond() As Label
            Dim ctrl As Label = New Label()
            Me.LIdentificadorCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LIdentificadorCond"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSobreNombreCond() As Label
            Dim ctrl As Label = New Label()
            Me.LSobreNombreCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSobreNombreCond"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLNombreCond() As Label
            Dim ctrl As Label = New Label()
            Me.LNombreCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LNombreCond"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLEstadoOperCond() As Label
            Dim ctrl As Label = New Label()
            Me.LEstadoOperCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LEstadoOperCond"
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the driver panel, hidden by default like the company panel, with four labels laid
        ''' out two per row.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelCond() As Panel
            Dim ctrl As Panel = New Panel()
            Me.PanelCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelCond"
            ctrl.Visible = False
            Dim identificadorLabel, sobreNombreLabel, nombreLabel, estadoOperLabel As Label
            Dim parser As IParserAccessor = ctrl
            ' Opening markup for this panel, taken from the resource by offset and length.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10630, 284, True))
            identificadorLabel = Me.__BuildControlLIdentificadorCond()
            parser.AddParsedSubObject(identificadorLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Nombre Corto:" & vbCrLf & StrDup(16, vbTab)))
            sobreNombreLabel = Me.__BuildControlLSobreNombreCond()
            parser.AddParsedSubObject(sobreNombreLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "<tr>" & vbCrLf & StrDup(15, vbTab) & "<td>Nombre:" & vbCrLf & StrDup(16, vbTab)))
            nombreLabel = Me.__BuildControlLNombreCond()
            parser.AddParsedSubObject(nombreLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Estado De Operacion:" & vbCrLf & StrDup(16, vbTab)))
            estadoOperLabel = Me.__BuildControlLEstadoOperCond()
            parser.AddParsedSubObject(estadoOperLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "</TABLE>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab)))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLIdentificadorVehi() As Label
            Dim ctrl As Label = New Label()
            Me.LIdentificadorVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LIdentificadorVehi"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLSobreNombreVehi() As Label
            Dim ctrl As Label = New Label()
            Me.LSobreNombreVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSobreNombreVehi"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLNombreVehi() As Label
            Dim ctrl As Label = New Label()
            Me.LNombreVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LNombreVehi"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLEstadoOperVehi() As Label
            Dim ctrl As Label = New Label()
            Me.LEstadoOperVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LEstadoOperVehi"
            ctrl.ForeColor = System.Drawing.Color.Black
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the vehicle panel. It reuses the driver panel layout, but the captions read
        ''' "Placas" and "Descripcion" in place of "Nombre Corto" and "Nombre".
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlPanelVehi() As Panel
            Dim ctrl As Panel = New Panel()
            Me.PanelVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelVehi"
            ctrl.Visible = False
            Dim identificadorLabel, sobreNombreLabel, nombreLabel, estadoOperLabel As Label
            Dim parser As IParserAccessor = ctrl
            ' Opening markup for the vehicle panel, read from the resource by offset and length.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(10914, 283, True))
            identificadorLabel = Me.__BuildControlLIdentificadorVehi()
            parser.AddParsedSubObject(identificadorLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Placas:" & vbCrLf & StrDup(16, vbTab)))
            sobreNombreLabel = Me.__BuildControlLSobreNombreVehi()
            parser.AddParsedSubObject(sobreNombreLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "<tr>" & vbCrLf & StrDup(15, vbTab) & "<td>Descripcion:" & vbCrLf & StrDup(16, vbTab)))
            nombreLabel = Me.__BuildControlLNombreVehi()
            parser.AddParsedSubObject(nombreLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "<td>Estado De Operacion:" & vbCrLf & StrDup(16, vbTab)))
            estadoOperLabel = Me.__BuildControlLEstadoOperVehi()
            parser.AddParsedSubObject(estadoOperLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(14, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "</TABLE>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab)))
            Return ctrl
        End Function

        ''' <summary>
        ''' Builds the single server form that holds every other control. The render method renders
        ''' it as the page's first child.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As HtmlForm = New HtmlForm()
            Me.forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            ' Submitting the form calls subm(). The render method writes that function with an
            ' empty body, so submission goes ahead unchanged.
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim idenvalidarHidden As HtmlInputHidden
            Dim posCargaPanel, empresaPanel, condPanel, vehiPanel As Panel
            Dim idenvalidar2Hidden, adHidden, naHidden, urHidden, adaptadorHidden, opcionHidden As HtmlInputHidden
            Dim tituloLabel, usuarioLabel As Label
            Dim parser As IParserAccessor = ctrl
            ' The children are added in output order: the seven hidden inputs first, each followed
            ' by a line break literal, then the layout table.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            idenvalidarHidden = Me.__BuildControlidenvalidar()
            parser.AddParsedSubObject(idenvalidarHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            idenvalidar2Hidden = Me.__BuildControlidenvalidar2()
            parser.AddParsedSubObject(idenvalidar2Hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            adHidden = Me.__BuildControlad()
            parser.AddParsedSubObject(adHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            naHidden = Me.__BuildControlna()
            parser.AddParsedSubObject(naHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            urHidden = Me.__BuildControlur()
            parser.AddParsedSubObject(urHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            adaptadorHidden = Me.__BuildControladaptador()
            parser.AddParsedSubObject(adaptadorHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            opcionHidden = Me.__BuildControlopcion()
            parser.AddParsedSubObject(opcionHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Opens the main layout table. The title label goes in its first cell.
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            tituloLabel = Me.__BuildControlTitulo()
            parser.AddParsedSubObject(tituloLabel)
            ' Resource markup between the title and the user label, read by offset and length.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11197, 263, True))
            usuarioLabel = Me.__BuildControlLUsuario()
            parser.AddParsedSubObject(usuarioLabel)
            ' Closes the user cell, adds a spacer row and opens the full-width cell that holds the
            ' four panels.
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colspan=""2"">&nbsp;</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td align=""middle"" colspan=""2"">" & vbCrLf & StrDup(9, vbTab)))
            ' The panels are added in a fixed sequence (charge position, company, driver,
            ' vehicle), with a break and rule between each pair.
            posCargaPanel = Me.__BuildControlPanelPosCarga()
            parser.AddParsedSubObject(posCargaPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(9, vbTab) & "<BR>" & vbCrLf & StrDup(9, vbTab) & "<HR>" & vbCrLf & StrDup(9, vbTab)))
            empresaPanel = Me.__BuildControlPanelEmpresa()
            parser.AddParsedSubObject(empresaPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(9, vbTab) & "<BR>" & vbCrLf & StrDup(9, vbTab) & "<HR>" & vbCrLf & StrDup(9, vbTab)))
            condPanel = Me.__BuildControlPanelCond()
            parser.AddParsedSubObject(condPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(9, vbTab) & "<br>" & vbCrLf & StrDup(9, vbTab) & "<hr>" & vbCrLf & StrDup(9, vbTab)))
            vehiPanel = Me.__BuildControlPanelVehi()
            parser.AddParsedSubObject(vehiPanel)
            ' Closing markup for the layout table, taken from the resource.
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(11460, 358, True))
            Return ctrl
        End Function

        ''' <summary>
        ''' Puts the form under the page and replaces the page's default rendering with
        ''' __Render__control1. Through that delegate the page's children are reached as
        ''' parameterContainer.Controls.
        ''' </summary>
        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_consultas_posicioncarga_posicion_carga_aspx)
            ' Culture is set before any control is created, so culture-dependent settings made
            ' while building see the request's culture.
            Me.InitializeCulture()
            Dim formaCtrl As HtmlForm = Me.__BuildControlforma()
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(formaCtrl)
            ' From here on, page rendering runs __Render__control1, which must render Controls(0)
            ' itself, or the form never appears.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the complete HTML document. First the user's options are read into local flags,
        ''' then the session settings are stored, then menu script is written with items gated by
        ''' the flags, then the form is rendered and the document closed. Database work finishes
        ''' before any gated output, because every condition depends on the flags.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            ' Opening document markup from the resource, written before any database access.
            Me.WriteUTF8ResourceString(__w, 11818, 403, True)
            ' These locals are declared without a type, so they are Object and start as Nothing. A
            ' flag never set to True compares unequal to True in the late-bound tests below, so
            ' its menu item is omitted.
            Dim administracion, paga_factura, kilometraje, reimpresion, abono_cargo_empresa, conConexion, control_informacion
            Dim consulta_empresa, consulta_estacion, consulta_conductor, BloqueoFacturado, consulta_usuario, depuracion
            Dim alta_empresa, alta_estacion, alta_conductor, modif_usuario, baja_conductor, baja_empresa, baja_estacion, baja_usuario
            Dim exportar, rep_facturas, factura_credito, factura_debito, factura_rapida, asignar_id
            Dim rep_listados, transferir, corte, presupuesto_conductor, cancpagos, rep_centro, rep_empresa, rep_texto
            Dim strSQLOpciones, susp_act_conductor, susp_act_empresa, susp_usuario, depuracion_tickets
            Dim rsOpciones, rsFacturacionElectronica, cmdOpciones

            ' Read from session, not from the hidden input of the same name, so the lookup depends
            ' on what an earlier request stored.
            Dim idenvalidar As Object = Session("idenvalidar")
            ' The ADO objects are late bound through CreateObject, so every member call on them is
            ' resolved at run time.
            conConexion = CreateObject("Adodb.connection")
            rsOpciones = CreateObject("Adodb.recordset")
            rsFacturacionElectronica = CreateObject("Adodb.recordset")

            ' The connection string comes from application state under "ConexionAsp".
            conConexion.ConnectionString = Application("ConexionAsp")
            ' Opened before the Try, so an Open failure skips the Finally. Only a connection that
            ' actually opened is closed there.
            conConexion.Open()
            Try

            ' Concatenating with an empty string turns a missing session value (Nothing) into ""
            ' rather than failing. The query then matches only users whose identificador is empty.
            Dim identificador As String = "" & idenvalidar
            ' The left outer join yields one row per option the user holds. A user with no options
            ' still yields one row, with opcion null. An unknown identificador yields no rows at
            ' all.
            strSQLOpciones = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador=?"
            cmdOpciones = CreateObject("Adodb.command")
            cmdOpciones.ActiveConnection = conConexion
            cmdOpciones.CommandText = strSQLOpciones
            ' ADO type 200 is adVarChar and direction 1 is adParamInput. The size is the text
            ' length plus one; for example, "abc" gives a size of 4.
            cmdOpciones.Parameters.Append(cmdOpciones.CreateParameter("identificador", 200, 1, Len(identificador) + 1, identificador))
            ' Cursor type 2 (adOpenDynamic) and lock type 3 (adLockOptimistic) are set before
            ' Open, so the recordset opens with them.
            rsOpciones.CursorType = 2
            rsOpciones.LockType = 3
            rsOpciones.Open(cmdOpciones)

            ' Every row is visited, and each matching option code sets one flag. Repeated codes
            ' just set the same flag again, and flags are never reset to False.
            While Not rsOpciones.EOF
                ' A null opcion, from the outer join, becomes 0. No case handles 0, so such a row
                ' sets nothing.
                Select Case If(IsDBNull(rsOpciones("opcion").value), 0, rsOpciones("opcion").value)
                    Case 11
                        baja_empresa = True
                    Case 12
                        alta_empresa = True
                    Case 13
                        abono_cargo_empresa = True
                    Case 14
                        susp_act_empresa = True
                    Case 15
                        consulta_empresa = True
                    Case 31
                        baja_conductor = True
                    Case 32
                        alta_conductor = True
                    ' Case order does not matter; code 93 is listed among the driver codes but is
                    ' matched like any other. Codes not listed here are ignored.
                    Case 93
                        presupuesto_conductor = True
                    Case 33
                        susp_act_conductor = True
                    Case 34
                        consulta_conductor = True
                    Case 41
                        baja_usuario = True
                    Case 42
                        modif_usuario = True
                    Case 43
                        susp_usuario = True
                    Case 44
                        consulta_usuario = True
                    Case 69
                        transferir = True
                    Case 65
                        asignar_id = True
                    Case 95
                        depuracion_tickets = True
                    Case 51
                        depuracion = True
                    Case 91
                        control_informacion = True
                    Case 107
                        corte = True
                    Case 111
                        baja_estacion = True
                    Case 112
                        alta_estacion = True
                    Case 113
                        consulta_estacion = True
                    Case 57
                        rep_empresa = True
                    Case 59
                        rep_centro = True
                    Case 97
                        exportar = True
                    Case 61
                        rep_listados = True
                    Case 63
                        rep_texto = True
                    Case 73
                        rep_facturas = True
                    Case 75
                        factura_debito = True
                    Case 77
                        factura_credito = True
                    Case 79
                        factura_rapida = True
                    Case 81
                        kilometraje = True
                    Case 83
                        cancpagos = True
                    Case 85
                        reimpresion = True
                    Case 87
                        paga_factura = True
                    Case 89
                        BloqueoFacturado = True
                End Select

                rsOpciones.movenext()
            End While
            ' Closed before the recordset for the next query is opened.
            rsOpciones.close()

            ' SUBSTRING is 1-based, so FE is the single character at position 13 of Valor. Top 1
            ' returns at most one row.
            strSQLOpciones = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Set to "0" first, so the value is "0" even when the query returns no row.
            ' MetodoFacturacionE is not touched in that case and keeps any earlier session value.
            Session("FacturacionElectronica") = "0"
            rsFacturacionElectronica.Open(strSQLOpciones, conConexion, 2, 3)
            While Not rsFacturacionElectronica.EOF
                ' FE of "1" or "2" turns electronic invoicing on. Only "1" also sets the method
                ' string; "2" leaves it empty. Any other value turns it off and clears the method.
                If rsFacturacionElectronica("FE").Value = "1" Or rsFacturacionElectronica("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsFacturacionElectronica("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                ' With Top 1 the loop body runs at most once. If it ran more often, the last row
                ' would decide the session values.
                rsFacturacionElectronica.movenext()
            End While
            rsFacturacionElectronica.close()

            ' Administration starts enabled and is turned off only when all three flags are false.
            ' For example, a user holding only code 51 has depuracion True, so administracion
            ' stays True.
            administracion = True

            ' Flags left as Nothing compare equal to False here, so a user holding none of the
            ' three codes gets administracion set to False.
            If transferir = False And depuracion_tickets = False And depuracion = False Then
                administracion = False
            End If

            Finally
                ' Closes the connection whether the option queries succeed or throw. An exception
                ' still propagates, and in that case nothing after the Try is written.
                conConexion.close()
            End Try

            ' Resource block with the menu script up to the inside of the companies menu, so the
            ' company items written next fall inside it.
            Me.WriteUTF8ResourceString(__w, 12221, 3100, True)
            ' Each item is an aI call written into the current menuname block. alta_empresa
            ' controls both "Alta" and "Modificacion".
            If alta_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If baja_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consulta_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If alta_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If susp_act_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            ' Last company item. The next write closes the companies block.
            If abono_cargo_empresa = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the companies block and opens "conductores". Each block's braces must stay
            ' balanced across these writes, or the script breaks.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If baja_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consulta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            ' alta_conductor controls "Alta", "Modificacion" and "Modificacion Masiva" in this
            ' block.
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If susp_act_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Opens "vehiculos". Its items use the same driver flags and option numbers as the
            ' drivers menu, but point to vehicle pages.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If baja_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consulta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If susp_act_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' Opens "usuarios". modif_usuario controls both "Alta" and "Modificacion".
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modif_usuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If baja_usuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consulta_usuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If modif_usuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If susp_usuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' Opens the top "centro" menu, whose items open submenus through showmenu.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            ' The Administracion entry needs the combined flag computed after the option loop.
            If administracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is always listed, with no flag check.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If control_informacion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' Opens the "administracion" submenu. Each item below is gated by the single flag
            ' named in its test.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If transferir = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion_tickets = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If alta_conductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corte = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportar = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' Extra administration items come from the resource and are written only for
            ' depuracion_tickets.
            If depuracion_tickets = True Then
                Me.WriteUTF8ResourceString(__w, 15321, 443, True)
            End If
            ' The Estaciones entry opens the "estaciones" submenu defined next.
            If consulta_estacion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            ' Opens "estaciones". Alta and Baja are gated, and Consulta is always written.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If alta_estacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If baja_estacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If alta_estacion = True Then
                ' One write adds both Modificacion and the Usuarios submenu entry, so both depend
                ' on alta_estacion.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' Large fixed resource block written for every user, whatever their flags.
            Me.WriteUTF8ResourceString(__w, 15764, 2563, True)
            If abono_cargo_empresa = True Then
                ' Extra resource markup written only when abono_cargo_empresa is set.
                Me.WriteUTF8ResourceString(__w, 18327, 739, True)
            End If
            If asignar_id = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If paga_factura = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Writes the always-present kilometraje entry, closes the current block and opens
            ' "reportes".
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If rep_empresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If rep_centro = True Then
                ' rep_centro adds two entries at once, the centre report and the custom reports.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If rep_listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If rep_texto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If rep_facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Opens "facturacion". Credit and debit each add two entries.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If factura_rapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If factura_credito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If factura_debito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Automatic invoicing appears when any one of the four invoicing flags is set. For
            ' example, factura_rapida alone is enough.
            If rep_facturas = True Or factura_debito = True Or factura_credito = True Or factura_rapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If cancpagos = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If paga_factura = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' The resource block is written when any of these nine flags is set. When none is, it
            ' is skipped entirely.
            If rep_facturas = True Or factura_debito = True Or factura_credito = True Or factura_rapida = True Or kilometraje = True Or cancpagos = True Or reimpresion = True Or paga_factura = True Or BloqueoFacturado = True Then
                Me.WriteUTF8ResourceString(__w, 19066, 693, True)
            End If
            ' Resource markup written for everyone, just before the script that defines subm.
            Me.WriteUTF8ResourceString(__w, 19759, 597, True)
            ' Defines the empty subm() that the form's onsubmit calls, then closes the head and
            ' opens the body.
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab)
            ' Fixed body markup from the resource, placed before the form.
            Me.WriteUTF8ResourceString(__w, 20356, 941, True)
            __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' Controls(0) is the form, because __BuildControlTree adds only that one child to the
            ' page. Adding another child ahead of it would change what is rendered here.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Closes body and html after the form, so the page's markup ends here.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' The order matters: the resource pointer must be set before the control tree is built,
        ''' because the panel and form builders read literal markup from it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Points the page's string resource reads at the shared resource, starting at offset
            ' 0, which the offsets in the builders and the render method are relative to.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            ' Adds the dependency list prepared once in the constructor.
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on request validation, so posted values, query string and cookies are
            ' validated when they are read.
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            ' Fixed value returned by this page type.
            Return 1061663164
        End Function

        ''' <summary>
        ''' Requests enter through this asynchronous path, the AsyncPage one (Mono has no
        ''' AspCompat one).
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements IHttpAsyncHandler.BeginProcessRequest
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Finishes a request begun through BeginProcessRequest and must be given the IAsyncResult
        ''' returned from it.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' The synchronous path. It only delegates to the base page handler.
        ''' </summary>
        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class

End Namespace

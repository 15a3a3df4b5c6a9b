' Builds and renders step 2 of the custom-report wizard, whose title reads "Establecer Orden de
' las Columnas". The form is built as a server control tree: hidden inputs, hidden text boxes,
' labels, a disabled checkbox, a multi-select list and a submit button, placed inside table
' markup. Each builder stores its control in a field of the inherited page class, so code there
' can read and fill them. Rendering goes through a custom delegate. It first queries the user's
' permission options and a product configuration value, then writes a client-side menu script
' whose entries depend on those options, and only then renders the form.
Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    ''' <summary>
    ''' The page class for the .aspx markup. It inherits the code-behind class and supplies the
    ''' control-building and rendering logic that the markup describes.
    ''' </summary>
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class reportes_reportespersonalizados_nuevo_reporte_personalizado2_aspx
        Inherits centro.nuevo_reporte_personalizado2
        Implements System.Web.IHttpAsyncHandler

        ''' <summary>
        ''' Shared by every instance in the application domain, so the resource and dependency setup
        ''' in the constructor runs only for the first instance that sees it False.
        ''' </summary>
        Private Shared __initialized As Boolean

        ''' <summary>
        ''' Holds the page's embedded string resource. FrameworkInitialize points the page at it,
        ''' and the offset/length pairs passed to CreateResourceBasedLiteralControl and
        ''' WriteUTF8ResourceString read text from it.
        ''' </summary>
        Private Shared __stringResource As Object

        ''' <summary>
        ''' Wrapped list of the markup and code files this page depends on. FrameworkInitialize
        ''' attaches it to each request.
        ''' </summary>
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado2.aspx"
            ' Both shared fields are filled on first construction and reused afterwards. The flag
            ' is set last, so it turns True only after both assignments have run.
            If (__initialized = False) Then
                __stringResource = ReadStringResource(GetType(reportes_reportespersonalizados_nuevo_reporte_personalizado2_aspx))
                ' VB array bounds are inclusive, so dependencies(6) has seven slots, indexes 0 to
                ' 6, one for each path assigned below.
                Dim dependencies(6) As String
                dependencies(0) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado2.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado2.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            ' Server.ScriptTimeout is in seconds, so this allows the request to run for 30,000,000
            ' seconds before ASP.NET stops it.
            Me.Server.ScriptTimeout = 30000000
            ' AspCompatMode asks for a single-threaded apartment thread. The ADO objects created
            ' with CreateObject in the render method need none, and BeginProcessRequest below goes
            ' through the AsyncPage path, which gives none.
            Me.AspCompatMode = True
        End Sub

        ''' <summary>
        ''' Returning False means ASP.NET does not wire handlers such as Page_Load by name. Any page
        ''' event handling must be attached explicitly, for example with Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Each __BuildControl function follows the same pattern. It creates the control, stores it
        ''' in the matching inherited field so page code can use it, sets its attributes and ID, and
        ''' returns it so the form builder can insert it in document order.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            ' Writes type="hidden" as a raw attribute on the input, next to the ID and Name set
            ' below. The Name gives the posted form key.
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden
            __ctrl = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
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
        ''' The page heading label. Its text is added as a parsed child literal, not through the
        ''' Text property.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The "<br>" inside the literal is emitted as markup, so the heading renders on two
            ' lines.
            __parser.AddParsedSubObject(New LiteralControl(" Reporte Personalizado -> Paso 2<br> Establecer Orden de las Columnas"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Visible=False keeps this text box out of the rendered HTML. The field still exists on
        ''' the server for the inherited page code to use.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            ' Columns=1 affects the width only if the box is ever made visible.
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Another hidden text box, like CNumUsuario. Its inline style is kept even though the box
        ''' is not rendered while Visible stays False.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumFormatoReporte() As TextBox
            Dim __ctrl As TextBox
            __ctrl = New TextBox()
            Me.CNumFormatoReporte = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CNumFormatoReporte"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Label that receives the user text, inside the blue header row next to "Usuario:".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Its initial content is the literal "Label". Unless page code replaces the text, that
        ''' word is what appears beside "Descripcion".
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As Label
            Dim __ctrl As Label
            __ctrl = New Label()
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcion"
            __ctrl.CssClass = "Labels"
            __ctrl.Font.Bold = True
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Label"))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Starts checked and disabled, so the user sees "Detallado" ticked but cannot toggle it in
        ''' the browser.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlChkDetallado() As CheckBox
            Dim __ctrl As CheckBox
            __ctrl = New CheckBox()
            Me.ChkDetallado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ChkDetallado"
            __ctrl.Checked = True
            __ctrl.Text = "Detallado"
            __ctrl.Enabled = False
            Return __ctrl
        End Function

        ''' <summary>
        ''' Multi-select list showing 15 rows at a time. It is created with no options here, so any
        ''' column entries must be added by the inherited page code before render.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlColumnasAut() As HtmlSelect
            Dim __ctrl As HtmlSelect
            __ctrl = New HtmlSelect()
            Me.ColumnasAut = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "ColumnasAut"
            __ctrl.Multiple = True
            __ctrl.Size = 15
            __ctrl.Name = "ColumnasAut"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Submit button labelled "Siguiente &gt;&gt;" that posts the form back.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button
            __ctrl = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Siguiente >>"
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the single server form and fills it, in order, with the hidden inputs, then the
        ''' nested tables holding the title, hidden text boxes, user label, description, checkbox,
        ''' column list and button. The order of AddParsedSubObject calls is the order of the HTML
        ''' output, so moving a call moves the control in the page.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm
            __ctrl = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            ' Raw onsubmit attribute calling the client function subm() before the browser posts
            ' the form.
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            __ctrl.Name = "forma"
            Dim ctrlIdenvalidar As HtmlInputHidden
            Dim ctrlCNumFormatoReporte As TextBox
            Dim ctrlLUsuario, ctrlCDescripcion As Label
            Dim ctrlChkDetallado As CheckBox
            Dim ctrlColumnasAut As HtmlSelect
            Dim ctrlBtnAceptar As Button
            Dim ctrlIdenvalidar2, ctrlAd, ctrlNa, ctrlUr, ctrlAdaptador, ctrlOpcion As HtmlInputHidden
            Dim ctrlTitulo As Label
            Dim ctrlCNumUsuario As TextBox
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            ' The whitespace literals only reproduce the markup's line breaks and tabs. They have
            ' no effect on behaviour.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3)))
            ctrlIdenvalidar = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(ctrlIdenvalidar)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ctrlIdenvalidar2 = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(ctrlIdenvalidar2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ctrlAd = Me.__BuildControlad()
            __parser.AddParsedSubObject(ctrlAd)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ctrlNa = Me.__BuildControlna()
            __parser.AddParsedSubObject(ctrlNa)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ctrlUr = Me.__BuildControlur()
            __parser.AddParsedSubObject(ctrlUr)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ctrlAdaptador = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(ctrlAdaptador)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ctrlOpcion = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(ctrlOpcion)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            ' Opens the outer TablaPrincipal table and its first cell, which the title label
            ' fills.
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & New String(ControlChars.Tab, 3) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 5) & "<td align=""middle"">"))
            ctrlTitulo = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(ctrlTitulo)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 5) & "<td>"))
            ' Both hidden text boxes go in the same table cell, right after each other.
            ctrlCNumUsuario = Me.__BuildControlCNumUsuario()
            __parser.AddParsedSubObject(ctrlCNumUsuario)
            ctrlCNumFormatoReporte = Me.__BuildControlCNumFormatoReporte()
            __parser.AddParsedSubObject(ctrlCNumFormatoReporte)
            ' Opens the nested TablaSecAzul table. Its first row holds "Datos Generales" and the
            ' "Usuario:" cell where LUsuario goes.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & New String(ControlChars.Tab, 4) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 5) & "<td>" & vbCrLf & New String(ControlChars.Tab, 6) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & New String(ControlChars.Tab, 7) & "<tr bgColor=""#000099"">" & vbCrLf & New String(ControlChars.Tab, 8) & "<td>Datos Generales</td>" & vbCrLf & New String(ControlChars.Tab, 8) & "<td width=""20%"">Usuario:" & vbCrLf & New String(ControlChars.Tab, 9)))
            ctrlLUsuario = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(ctrlLUsuario)
            ' Opens the inner TablaAncha table whose first row shows "Descripcion" and the
            ' CDescripcion label.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" & vbCrLf & New String(ControlChars.Tab, 7) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 8) & "<td colSpan=""2"">" & vbCrLf & New String(ControlChars.Tab, 9) & "<table class=""TablaAncha"" align=""center"">" & vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td>Descripcion</td>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
            ctrlCDescripcion = Me.__BuildControlCDescripcion()
            __parser.AddParsedSubObject(ctrlCDescripcion)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" & vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" & vbCrLf & New String(ControlChars.Tab, 10) & "<tr>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td></td>" & vbCrLf & New String(ControlChars.Tab, 11) & "<td>"))
            ctrlChkDetallado = Me.__BuildControlChkDetallado()
            __parser.AddParsedSubObject(ctrlChkDetallado)
            ' Inserts a block of markup taken from the string resource at offset 26472 with length
            ' 775, placed between the checkbox and the column list.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(26472, 775, True))
            ctrlColumnasAut = Me.__BuildControlColumnasAut()
            __parser.AddParsedSubObject(ctrlColumnasAut)
            ' Another resource block, offset 27247 and length 1176, placed between the column list
            ' and the button.
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(27247, 1176, True))
            ctrlBtnAceptar = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(ctrlBtnAceptar)
            ' Closes every table, row and cell opened above, from the innermost TablaAncha out to
            ' TablaPrincipal, so the nesting is balanced again.
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & New String(ControlChars.Tab, 10) & "</tr>" & vbCrLf & New String(ControlChars.Tab, 9) & "</table>" & vbCrLf & New String(ControlChars.Tab, 8) & "</td>" & vbCrLf & New String(ControlChars.Tab, 7) & "</tr>" & vbCrLf & New String(ControlChars.Tab, 6) & "</table>" & vbCrLf & New String(ControlChars.Tab, 5) & "</td>" & vbCrLf & New String(ControlChars.Tab, 4) & "</tr>" & vbCrLf & New String(ControlChars.Tab, 3) & "</table>" & vbCrLf & vbTab & vbTab))
            Return __ctrl
        End Function

        ''' <summary>
        ''' Builds the page's child tree. The form becomes the page's first child, Controls(0), and
        ''' __Render__control1 then renders it by that index.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As reportes_reportespersonalizados_nuevo_reporte_personalizado2_aspx)
            ' Culture is set up before any control is built, so culture-dependent formatting
            ' during construction uses it.
            Me.InitializeCulture()
            Dim ctrlForma As HtmlForm = Me.__BuildControlforma()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(ctrlForma)
            ' Replaces normal child rendering with __Render__control1. The page's output then
            ' comes only from that method, which renders the form itself.
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ''' <summary>
        ''' Writes the whole response. It outputs the leading resource text, loads permission flags
        ''' and billing settings from the database, writes menu script using those flags, writes
        ''' further resource text, and finally renders the form. The flags are untyped locals that
        ''' start as Nothing. In the late-bound "= True" tests below, Nothing compares as False, so
        ''' any option the user lacks hides its menu entries.
        ''' </summary>
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 28423, 403, True)
            Dim verAdministracion, opcion87, opcion81, opcion85, opcion13, opcion91, opcion15, opcion113, opcion34, opcion89, opcion44, opcion51, opcion12, opcion112, opcion32, opcion42, opcion31, opcion11, opcion111, opcion41, opcion97, opcion73, opcion77, opcion75, opcion79, opcion65
            ' The session value "idenvalidar" identifies the user row. CStr below turns it into
            ' the text used in the WHERE clause.
            Dim identificador = Session("idenvalidar")
            Dim conexion = CreateObject("Adodb.connection")
            Dim opcion61, opcion69, opcion107
            Dim rs = CreateObject("Adodb.recordset")
            Dim rsConfiguracion = CreateObject("Adodb.recordset")
            Dim opcion93, opcion83, opcion59, opcion57, opcion63, sql, opcion33, opcion14, opcion43, opcion95
            ' The ADO connection string comes from application state under "ConexionAsp". It is
            ' opened before the Try, so the Finally block runs only once the open has succeeded.
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            Try
            ' Single quotes in the identifier are doubled so it stays inside the SQL string
            ' literal. The left outer join returns one row per assigned option, and still returns
            ' a user row with NULL opcion when the user has no options.
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            ' In ADO, cursor type 2 is adOpenDynamic and lock type 3 is adLockOptimistic.
            rs.Open(sql, conexion, 2, 3)
            ' Each row switches on one flag. If no user matches, the loop never runs and every
            ' flag stays Nothing.
            Do While Not rs.EOF
                ' A NULL opcion, from the outer join when no option row exists, is mapped to 0. No
                ' Case matches 0, so such a row sets nothing. A repeated option number just sets
                ' the same flag to True again.
                Select Case If(IsDBNull(rs("opcion").value), 0, rs("opcion").value)
                    Case 11
                        opcion11 = True
                    Case 12
                        opcion12 = True
                    Case 13
                        opcion13 = True
                    Case 14
                        opcion14 = True
                    Case 15
                        opcion15 = True
                    Case 31
                        opcion31 = True
                    Case 32
                        opcion32 = True
                    Case 93
                        opcion93 = True
                    Case 33
                        opcion33 = True
                    Case 34
                        opcion34 = True
                    Case 41
                        opcion41 = True
                    Case 42
                        opcion42 = True
                    Case 43
                        opcion43 = True
                    Case 44
                        opcion44 = True
                    Case 69
                        opcion69 = True
                    Case 65
                        opcion65 = True
                    Case 95
                        opcion95 = True
                    Case 51
                        opcion51 = True
                    Case 91
                        opcion91 = True
                    Case 107
                        opcion107 = True
                    Case 111
                        opcion111 = True
                    Case 112
                        opcion112 = True
                    Case 113
                        opcion113 = True
                    Case 57
                        opcion57 = True
                    Case 59
                        opcion59 = True
                    Case 97
                        opcion97 = True
                    Case 61
                        opcion61 = True
                    Case 63
                        opcion63 = True
                    Case 73
                        opcion73 = True
                    Case 75
                        opcion75 = True
                    Case 77
                        opcion77 = True
                    Case 79
                        opcion79 = True
                    Case 81
                        opcion81 = True
                    Case 83
                        opcion83 = True
                    Case 85
                        opcion85 = True
                    Case 87
                        opcion87 = True
                    Case 89
                        opcion89 = True
                End Select
                ' Moves to the next row. Without this, EOF is never reached and the loop does not
                ' end.
                rs.movenext()
            Loop
            rs.close()
            ' Reads one character, the 13th (SUBSTRING is 1-based), of the Valor stored under the
            ' CodigoProducto setting. Top 1 limits the result to at most one row.
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            ' Defaults to "0" before the query, so the flag is "0" when the setting is missing. In
            ' that case MetodoFacturacionE keeps whatever the session already held.
            Session("FacturacionElectronica") = "0"
            rsConfiguracion.Open(sql, conexion, 2, 3)
            Do While Not rsConfiguracion.EOF
                ' "1" sets FacturacionElectronica to "1" and MetodoFacturacionE to "BUZONFISCAL".
                ' "2" sets FacturacionElectronica to "1" with an empty method. Any other character
                ' resets both to "0" and "".
                If rsConfiguracion("FE").Value = "1" Or rsConfiguracion("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsConfiguracion("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rsConfiguracion.movenext()
            Loop
            rsConfiguracion.close()
            ' The Administracion submenu is shown unless the user lacks all three of options 69,
            ' 95 and 51. Example: a user holding only option 95 still gets it.
            verAdministracion = True
            If opcion69 = False And opcion95 = False And opcion51 = False Then
                verAdministracion = False
            End If
            Finally
                ' Closes the connection on both normal and failing paths. If the queries throw,
                ' the exception still propagates after the close and no further output is written.
                conexion.close()
            End Try
            ' Writes the resource text that follows the data access. The first conditional entries
            ' after it belong to the empresas menu.
            Me.WriteUTF8ResourceString(__w, 28826, 3100, True)
            ' Each aI(...) line is one entry in the current milonic menu block, written only when
            ' its flag is set. Because the text is written straight to the response, the
            ' JavaScript must stay syntactically valid for every combination of flags.
            If opcion12 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion11 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If opcion15 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            ' Option 12 drives both Alta and Modificacion, so both entries appear or neither does.
            If opcion12 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If opcion14 = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If opcion13 = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            ' Closes the previous menu block and opens "conductores". Each block sets margin 3,
            ' the vertical style and a top offset of 2.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion31 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If opcion34 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If opcion93 = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If opcion33 = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            ' Option 32 controls Alta, Modificacion and this bulk-edit entry. The bulk edit reuses
            ' opcion=32 and adds M=1.
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The vehiculos menu uses the same option numbers as conductores (32, 31, 34, 93, 33),
            ' so the two menus always show matching entries.
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion31 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If opcion34 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If opcion93 = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If opcion33 = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            ' The usuarios menu is driven by options 42, 41, 44 and 43. Option 42 gives both Alta
            ' and Modificacion.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion42 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion41 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If opcion44 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If opcion42 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If opcion43 = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            ' The top-level "centro" menu only links to submenus by showmenu name. Each named
            ' submenu is defined in its own with(...) block.
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If verAdministracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            ' Consultas is linked for every user, with no option check.
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If opcion91 = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            ' The administracion block is always written. When verAdministracion is False nothing
            ' links to it.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion69 = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion95 = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion51 = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion107 = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion97 = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            ' Option 95 also adds a block of resource text at offset 31926 with length 443, after
            ' the Exportar ID entry.
            If opcion95 = True Then
                Me.WriteUTF8ResourceString(__w, 31926, 443, True)
            End If
            ' The Estaciones link sits inside administracion. The estaciones block below is
            ' written whether or not option 113 is set.
            If opcion113 = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion112 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion111 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            ' Consulta under estaciones is written for every user. It always uses opcion=113, even
            ' when option 113 was not granted.
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If opcion112 = True Then
                ' Option 112 adds both Modificacion and the link to the usuariosestaciones
                ' submenu.
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            ' A fixed resource block of 2563 characters that closes estaciones and leads into the
            ' following menus.
            Me.WriteUTF8ResourceString(__w, 32369, 2563, True)
            ' Option 13 adds the resource block at offset 34932 with length 739, in addition to
            ' the Abono/Cargo entry it controls in the empresas menu.
            If opcion13 = True Then
                Me.WriteUTF8ResourceString(__w, 34932, 739, True)
            End If
            If opcion65 = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion87 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion85 = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            ' Captura de Kilometraje is written for every user. The same write closes that menu
            ' and opens "reportes".
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion57 = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion59 = True Then
                ' Option 59 adds two report entries at once: the centre report and the
                ' custom-report list that leads into this wizard.
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion61 = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion63 = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion73 = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' Opens the facturacion menu. Its entries below depend on options 73 to 89.
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If opcion79 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If opcion77 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If opcion75 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            ' Facturacion Automatica needs at least one of options 73, 75, 77 or 79. Example: a
            ' user with only 77 sees it along with both credit-invoice entries.
            If opcion73 = True Or opcion75 = True Or opcion77 = True Or opcion79 = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion83 = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If opcion87 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            ' The resource block at offset 35671 is written if the user has any of the nine
            ' billing options from 73 to 89, in odd steps.
            If opcion73 = True Or opcion75 = True Or opcion77 = True Or opcion79 = True Or opcion81 = True Or opcion83 = True Or opcion85 = True Or opcion87 = True Or opcion89 = True Then
                Me.WriteUTF8ResourceString(__w, 35671, 693, True)
            End If
            ' These three resource blocks are written for every user and finish the page head and
            ' body before the form.
            Me.WriteUTF8ResourceString(__w, 36364, 597, True)
            Me.WriteUTF8ResourceString(__w, 36961, 2482, True)
            Me.WriteUTF8ResourceString(__w, 39443, 941, True)
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            ' Controls(0) is the form added in __BuildControlTree. It must stay the first child,
            ' or this renders the wrong control.
            parameterContainer.Controls(0).RenderControl(__w)
            ' Closes body and HTML after the form, so nothing may be written after this line.
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        ''' <summary>
        ''' The order matters. The string resource pointer must be set before building the tree,
        ''' because CreateResourceBasedLiteralControl reads from it. File dependencies are attached
        ''' afterwards.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ' Points the page at the shared resource loaded in the constructor, starting at offset
            ' 0, so later offsets such as 26472 are measured from its start.
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            ' Turns on ASP.NET request validation, so potentially dangerous markup in posted form
            ' or query values raises an error when those values are read.
            Me.Request.ValidateInput()
        End Sub

        ''' <summary>
        ''' Returns a fixed value that identifies this page type to ASP.NET, which includes it in
        ''' view-state validation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1487760377
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            ' Requests enter through this asynchronous path, the AsyncPage one. ProcessRequest
            ' below is the synchronous route.
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        ''' <summary>
        ''' Finishes a request that was started through BeginProcessRequest, using the matching
        ''' AsyncPage call.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        ''' <summary>
        ''' Delegates unchanged to the base Page implementation.
        ''' </summary>
        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

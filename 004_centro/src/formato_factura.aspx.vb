' Lets a user edit one invoice print format. On every request, Page_Load refreshes the session
' identifier, checks privileges, finds the workstation's center and reads the current VAT rate. On
' the first request it also calls DoDataBind, which fills the header fields and a grid listing
' every invoice element with its row, column, size and alignment. BtnAceptar_Click writes the
' header, the element positions and a log entry in one transaction. After the commit it may render
' a preview of an invoice that uses this format. Every query is keyed on the format number that
' the request places in CNumFormatoFactura.
Imports System.Data.SqlClient
Imports System.Web.UI.WebControls

Partial Public Class formato_factura
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere el siguiente método de marcador de posición
    'No se debe modificar mediante el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs before any button handler on every request, postbacks included, so the identifier,
    ''' privilege, center and VAT checks apply to saving and cancelling too.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cn As SqlConnection
        Dim cmd As New SqlCommand
        Dim dr As SqlDataReader
        Dim sqlstring As String

        'Creamos un identificador de session
        Try
            ' Both session values are rebuilt on each request by the Identificador helpers, using
            ' the client address, the stored session values and the posted idenvalidar2.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador( _
            Application("Conexion"), _
            Session("IDSession"), _
            Session("idenvalidar"), _
            Request("idenvalidar2"), _
            1 _
        )
            ' The hidden field carries the identifier back on postback, and BtnCancelar_Click
            ' forwards it in its query string.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect ends the request by default, so a failure here stops the rest of
            ' the page from running.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'Leemos el Adaptador de Cartas
        Try
            ' The adaptador value is just the session id. Later it is matched against the
            ' workstation Identificador column to find the center.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try



        'Leemos la cadena de conexion de base de datos
        Dim conex As String = Application("Conexion")

        'Leemos el numero de formato de factura
        CNumFormatoFactura.Text = Request("NumFormatoFactura")
        'Abrimos las conexiones
        Try
            ' This connection serves only the center lookup below and is closed on both its
            ' success and failure paths.
            cn = New SqlConnection(conex)
            cn.Open()
            cmd.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + "&sql=")
        End Try

        ' Permiso is tried with up to four codes in turn. A result of -1 moves to the next code, 1
        ' grants access, 2 means the user is suspended and 0 goes to the error page. Only when all
        ' four return -1 is access denied. Any other value matches no case and leaves LUsuario and
        ' CNumUsuario empty. Example: -1 for the first code and 1 for the second fills the user
        ' fields from the second check.
        Dim Privilegios As New ClassSelvoto
        Select Case Privilegios.Permiso(Application("Conexion"), Session("idenvalidar"), 73)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description(), ""))
            Case -1 'Tiene un 0 en Catalogos
                Select Case Privilegios.Permiso(Application("Conexion"), Session("idenvalidar"), 75)
                    Case 0
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description(), ""))
                    Case -1 'Tiene un 0 en Catalogos, Configuracion
                        Select Case Privilegios.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
                            Case 0
                                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description(), ""))
                            Case -1 'Tiene un 0 en Catalogos, Configuracion y Configuracion Facturación
                                Select Case Privilegios.Permiso(Application("Conexion"), Session("idenvalidar"), 79)
                                    Case 0
                                        Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description(), ""))
                                    Case -1
                                        ' The four session messages are read by the page the
                                        ' redirect goes to.
                                        Session("mensaje1") = "Usuario no tiene Privilegios"
                                        Session("mensaje2") = "Privilegio Denegado: Formato Factura"
                                        Session("mensaje3") = "Opcion: Facturacion Contado, Debito, Credito, Rapida"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/radecred/selvoto.asp?mensaje=1")
                                    Case 1
                                        ' The granted branch repeats at every nesting level, so a
                                        ' change to what is captured on access must be made in all
                                        ' four places. CNumUsuario later identifies the user in
                                        ' the log insert.
                                        LUsuario.Text = Privilegios.SobreNombre
                                        CNumUsuario.Text = Privilegios.NumUsuario
                                    Case 2
                                        Session("mensaje1") = "Usuario Suspendido"
                                        Session("mensaje2") = "Pongase en Contacto con"
                                        Session("mensaje3") = "el Administrador del Sistema"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/radecred/selvoto.asp?mensaje=1")
                                End Select
                            Case 1
                                LUsuario.Text = Privilegios.SobreNombre
                                CNumUsuario.Text = Privilegios.NumUsuario
                            Case 2
                                Session("mensaje1") = "Usuario Suspendido"
                                Session("mensaje2") = "Pongase en Contacto con"
                                Session("mensaje3") = "el Administrador del Sistema"
                                Session("mensaje4") = ""
                                Response.Redirect("/radecred/selvoto.asp?mensaje=1")
                        End Select
                    Case 1
                        LUsuario.Text = Privilegios.SobreNombre
                        CNumUsuario.Text = Privilegios.NumUsuario
                    Case 2
                        Session("mensaje1") = "Usuario Suspendido"
                        Session("mensaje2") = "Pongase en Contacto con"
                        Session("mensaje3") = "el Administrador del Sistema"
                        Session("mensaje4") = ""
                        Response.Redirect("/radecred/selvoto.asp?mensaje=1")
                End Select
            Case 1
                LUsuario.Text = Privilegios.SobreNombre
                CNumUsuario.Text = Privilegios.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/radecred/selvoto.asp?mensaje=1")
        End Select

        'Leemos el numero de centro
        Try
            ' Finds the workstation by identifier and returns its center only if that center
            ' exists in TCentrosSelvoto. If there is no row, Read returns False and reading
            ' NumCentro throws. The Catch then sends the user to the workstation registration
            ' page.
            sqlstring = "Select NumCentro " & _
                        " From TCentrosSelvoto" & _
                        " Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
            cmd.CommandText = sqlstring
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
            dr = cmd.ExecuteReader
            dr.Read()
            CNumCentro.Text = dr("NumCentro")
            dr.Close()
        Catch
            cn.Close()
            Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
        End Try
        ' Reached only on success, because the Catch already closes the connection before
        ' redirecting.
        cn.Close()

        'Obtenemos el valor del IVA
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), Now)
        ' A negative value from DameIVA marks a failed lookup. The same VAT text is later passed
        ' to ImprimirFactura for the preview.
        If CInt(CIVA.Text) < 0 Then Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))

        'Llenamos los campos con los datos del formato de la factura
        If Not Page.IsPostBack Then
            ' Binding only on the first request lets the grid and field edits kept in view state
            ' reach BtnAceptar_Click instead of being reloaded from the database.
            DoDataBind()
        End If
    End Sub

    ''' <summary>
    ''' Fills the header controls and the element grid for the format number already placed in
    ''' CNumFormatoFactura by Page_Load. The header reader and the adapter share one connection,
    ''' which the final Finally closes.
    ''' </summary>
    Protected Sub DoDataBind()
        'Variables para la conexion
        Dim cn As SqlConnection
        Dim cmd As New SqlCommand
        Dim dr As SqlDataReader
        Dim sqlstring As String

        'Leemos la cadena de conexion de base de datos
        Dim conex As String = Application("Conexion")
        Dim DsElementosFact As SqlDataAdapter
        Dim DtsElementosFact As DataSet
        Dim i As Integer

        'Abrimos las conexiones
        Try
            ' Failure to open redirects immediately, so the queries below never run against a
            ' closed connection.
            cn = New SqlConnection(conex)
            cn.Open()
            cmd.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + "&sql=")
        End Try

        Try
            ' If the format number matches no row, Read returns False and the first field access
            ' throws. That leads to the error page with back=-2.
            sqlstring = "Select Descripcion, NumArtFact, TamañoFact, Inicio, RenglonesTickets, ClavePemex, IVADesglosado, AjustarVolumen " & _
                        "From TTFormatoFactura " & _
                        "Where NumFormatoFactura = @NumFormatoFactura"
            cmd.CommandText = sqlstring
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
            dr = cmd.ExecuteReader
            dr.Read()
            CFormatoFactura.Text = Trim(CType(dr("Descripcion"), String))
            CNumArtFact.Text = Trim(CType(dr("NumArtFact"), String))
            CTamanoFact.Text = Trim(CType(dr("TamañoFact"), String))
            CInicio.Text = Trim(CType(dr("Inicio"), String))
            CRenglonesTickets.Text = Trim(CType(dr("RenglonesTickets"), String))
            ' The flags are stored as integers, and any value other than 1 leaves the checkbox
            ' unchecked. BtnAceptar_Click writes them back as 0 or 1.
            If dr("ClavePemex") = 1 Then
                ChkClavePemex.Checked = True
            Else
                ChkClavePemex.Checked = False
            End If

            If dr("IVADesglosado") = 1 Then
                ChkIVADesglosado.Checked = True
            Else
                ChkIVADesglosado.Checked = False
            End If

            If dr("AjustarVolumen") = 1 Then
                ChkAjustarVolumen.Checked = True
            Else
                ChkAjustarVolumen.Checked = False
            End If

            ' The reader must be closed before the adapter below runs a second command on the same
            ' connection.
            dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description(), sqlstring))
        End Try

        Try
            ' Returns every row of TElementosFact with its four position values from TPosFactura
            ' for this format, or 0 when the element has no position row. Each correlated subquery
            ' must find at most one row per element and format, or the whole query fails.
            sqlstring = "Select " & vbTab & "TElementosFact.NumElementoFact, " & _
                        "TElementosFact.Descripcion, " & _
                        "Renglon=isnull((Select Renglon From TPosFactura Where NumElementoFact = TElementosFact.NumElementoFact and NumFormatoFactura = @NumFormatoFactura),0), " & _
                        "Columna=isnull((Select Columna From TPosFactura Where NumElementoFact = TElementosFact.NumElementoFact and NumFormatoFactura = @NumFormatoFactura),0), " & _
                        "Tamaño =isnull((Select Tamaño  From TPosFactura Where NumElementoFact = TElementosFact.NumElementoFact and NumFormatoFactura = @NumFormatoFactura),0), " & _
                        "Alineacion=isnull((Select Alineacion From TPosFactura Where NumElementoFact = TElementosFact.NumElementoFact and NumFormatoFactura = @NumFormatoFactura),0)" & _
                        "From TElementosFact"
            'Ejecutamos el query
            DsElementosFact = New SqlDataAdapter(sqlstring, cn)
            ' The one parameter value covers all four subqueries, because they share the same
            ' parameter name.
            DsElementosFact.SelectCommand.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
            DtsElementosFact = New DataSet

            ' The adapter opens nothing here, because cn is already open; the Finally below closes
            ' it.
            DsElementosFact.Fill(DtsElementosFact, "TElementosFact")
            DatosElementosFact.DataSource = DtsElementosFact.Tables("TElementosFact").DefaultView
            DatosElementosFact.DataBind()

            ' Cell 7 holds the alignment value as text in the grid layout. A 1 selects the first
            ' dropdown item and a 2 the second. Any other value keeps the dropdown's default.
            For i = 0 To DatosElementosFact.Items.Count - 1
                If (DatosElementosFact.Items(i).Cells(7).Text = 1) Then
                    CType(DatosElementosFact.Items(i).FindControl("CAlineacion"), DropDownList).SelectedIndex = 0
                ElseIf DatosElementosFact.Items(i).Cells(7).Text = 2 Then
                    CType(DatosElementosFact.Items(i).FindControl("CAlineacion"), DropDownList).SelectedIndex = 1
                End If
                ' An element whose row shows 0 has no stored position, so its include checkbox is
                ' cleared. Elements with a stored position keep the checkbox state the grid markup
                ' gives them.
                If CType(DatosElementosFact.Items(i).FindControl("CRenglon"), TextBox).Text = 0 Then
                    CType(DatosElementosFact.Items(i).FindControl("ChkAgregarElemento"), CheckBox).Checked = False
                End If
            Next i
        Catch
            ' The Finally still closes the connection when this redirect ends the request.
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description() + "&sql=" + sqlstring)
        Finally
            cn.Close()
        End Try
    End Sub


    ''' <summary>
    ''' Saves the edited format. The header update, position inserts or updates, deletes and log
    ''' entry share Trans. Each failure rolls back, closes and redirects, so none of these changes
    ''' commits alone. Reading the sample invoice happens in the same transaction, just before the
    ''' commit.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Trans As SqlTransaction
        Dim cn As SqlConnection
        Dim cmd As New SqlCommand
        Dim drUltimoNumFact As SqlDataReader
        Dim ClavePemex, IVADesglosado, AjustarVolumen, Alineacion As Integer
        Dim numfact, numserie As Integer
        Dim sqlstring, NumElemFact As String
        Dim ElemFactBorrar As New List(Of String)
        Dim Renglon, Columna, Tamano As Integer
        Dim i, p As Integer
        Dim strSalida As String
        Dim SalidaMsgLine As Array

        'Leemos la cadena de conexion de base de datos
        Dim conex As String = Application("Conexion")
        'Variables
        NumElemFact = ""
        'Creamos nuestra primer conexion
        Try
            cn = New SqlConnection(conex)
            cn.Open()
            ' The command must be bound to the transaction as well. SqlCommand will not execute on
            ' a connection with a pending local transaction unless its Transaction property is
            ' set.
            Trans = cn.BeginTransaction
            'asignamos la conexion del comand al objeto conexion
            cmd.Connection = cn
            cmd.Transaction = Trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + "&sql=")
        End Try

        ' Checkbox states become the 0/1 integers that DoDataBind tests with = 1.
        If ChkClavePemex.Checked Then
            ClavePemex = 1
        Else
            ClavePemex = 0
        End If

        If ChkIVADesglosado.Checked Then
            IVADesglosado = 1
        Else
            IVADesglosado = 0
        End If

        If ChkAjustarVolumen.Checked Then
            AjustarVolumen = 1
        Else
            AjustarVolumen = 0
        End If

        ' An empty start value is replaced with 27 before saving, and the textbox then shows that
        ' default.
        If CInicio.Text = "" Then
            CInicio.Text = "27"
        End If

        Try
            'Actualizamos los datos del encabezado del formato
            sqlstring = "Update TTFormatoFactura Set  " & _
                        " Descripcion = @Descripcion, " & _
                        "NumArtFact = @NumArtFact, " & _
                        "TamañoFact = @TamanoFact, " & _
                        "Inicio = @Inicio , " & _
                        "ClavePemex = @ClavePemex , " & _
                        "IVADesglosado = " & IVADesglosado.ToString & ", " & _
                        "AjustarVolumen = " & AjustarVolumen.ToString & ", " & _
                        "RenglonesTickets = @RenglonesTickets " & _
                        "Where NumFormatoFactura = @NumFormatoFactura"
            cmd.CommandText = sqlstring
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@Descripcion", CFormatoFactura.Text)
            cmd.Parameters.AddWithValue("@NumArtFact", CNumArtFact.Text)
            cmd.Parameters.AddWithValue("@TamanoFact", CTamanoFact.Text)
            cmd.Parameters.AddWithValue("@Inicio", CInicio.Text)
            cmd.Parameters.AddWithValue("@ClavePemex", ClavePemex.ToString)
            cmd.Parameters.AddWithValue("@RenglonesTickets", CRenglonesTickets.Text)
            cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
            cmd.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            cn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=130&error=" + Err.Description() + "&sql=" + sqlstring)
        End Try

        'Actualizamos el detalle de los elementos en los renglones
        For i = 0 To DatosElementosFact.Items.Count - 1 'Barremos todos los caches del DataGrid
            ' Checked rows are upserted. An insert is tried first, and any exception from that Try
            ' leads to the update. The conversions from textbox text to Integer are inside the Try
            ' too, so non-numeric input also takes the update path. There it throws again, and the
            ' whole transaction rolls back.
            If CType(DatosElementosFact.Items(i).FindControl("ChkAgregarElemento"), CheckBox).Checked = True Then  'Revisamos si hay que meter el elemento a la factura, si es asi, actualizamos el renglon correspondiente, si no continuamos con el siguiente elemento
                Try 'Intentamos un Insert, si el Insert no la hace, el Update funcionara
                    Renglon = CType(DatosElementosFact.Items(i).FindControl("CRenglon"), TextBox).Text
                    Columna = CType(DatosElementosFact.Items(i).FindControl("CColumna"), TextBox).Text
                    Tamano = CType(DatosElementosFact.Items(i).FindControl("CTamano"), TextBox).Text
                    Alineacion = CType(DatosElementosFact.Items(i).FindControl("CAlineacion"), DropDownList).SelectedItem.Value
                    sqlstring = "Insert Into TPosFactura (NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) values (" & _
                                "@NumFormatoFactura," & _
                                "@NumElementoFact," & _
                                Renglon.ToString & "," & _
                                Columna.ToString & "," & _
                                Tamano.ToString & "," & _
                                Alineacion.ToString & ")"
                    cmd.CommandText = sqlstring
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
                    ' Cell 0 holds the element number bound from TElementosFact.NumElementoFact.
                    cmd.Parameters.AddWithValue("@NumElementoFact", DatosElementosFact.Items(i).Cells(0).Text)
                    cmd.ExecuteNonQuery()
                Catch
                    Try
                        Renglon = CType(DatosElementosFact.Items(i).FindControl("CRenglon"), TextBox).Text
                        Columna = CType(DatosElementosFact.Items(i).FindControl("CColumna"), TextBox).Text
                        Tamano = CType(DatosElementosFact.Items(i).FindControl("CTamano"), TextBox).Text
                        Alineacion = CType(DatosElementosFact.Items(i).FindControl("CAlineacion"), DropDownList).SelectedItem.Value
                        ' The update matches on element and format, so it changes nothing if no
                        ' position row exists yet.
                        sqlstring = "Update TPosFactura set Renglon = " & Renglon.ToString & ", " & _
                                    "Columna = " & Columna.ToString & ", " & _
                                    "Tamaño  = " & Tamano.ToString & ", " & _
                                    "Alineacion = " & Alineacion.ToString & " " & _
                                    "Where NumElementoFact = @NumElementoFact and NumFormatoFactura = @NumFormatoFactura"
                        cmd.CommandText = sqlstring
                        cmd.Parameters.Clear()
                        cmd.Parameters.AddWithValue("@NumElementoFact", DatosElementosFact.Items(i).Cells(0).Text)
                        cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
                        cmd.ExecuteNonQuery()
                    Catch
                        Trans.Rollback()
                        cn.Close()
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description() + "&sql=" + sqlstring)
                    End Try
                End Try
            Else
                ' Unchecked rows collect numbered parameter names whose order matches
                ' ElemFactBorrar. Example: if the second and fifth rows are unchecked, NumElemFact
                ' becomes @NumElementoFact0,@NumElementoFact1 and the list holds those two element
                ' numbers in the same order.
                If (NumElemFact <> "") Then
                    NumElemFact = NumElemFact & ","
                End If
                NumElemFact = NumElemFact & "@NumElementoFact" & ElemFactBorrar.Count.ToString
                ElemFactBorrar.Add(DatosElementosFact.Items(i).Cells(0).Text.ToString)
            End If 'if que nos revisa si hay que borrar el renglon
        Next i 'Siguiente renglon del DataGrid

        If NumElemFact <> "" Then
            Try
                ' One statement removes the positions of every unchecked element for this format.
                ' It is skipped entirely when every row is checked.
                sqlstring = "Delete From TPosFactura Where NumElementoFact in (" & NumElemFact & ") and NumFormatoFactura = @NumFormatoFactura"
                cmd.CommandText = sqlstring
                cmd.Parameters.Clear()
                For p = 0 To ElemFactBorrar.Count - 1
                    ' Parameter p is bound to the p-th collected element, matching the names built
                    ' in the loop above.
                    cmd.Parameters.AddWithValue("@NumElementoFact" & p.ToString, ElemFactBorrar(p))
                Next p
                cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
                cmd.ExecuteNonQuery()
            Catch
                Trans.Rollback()
                cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description() + "&sql=" + sqlstring)
            End Try
        End If
        'Insertamos en Bitacora
        Try
            ' The log entry uses the user number captured during the privilege check. The
            ' description keeps only the first 31 characters of the format name.
            sqlstring = "Insert Into TBitacora (NumUsuario, NumFormatoFactura, Descripcion) Values (@NumUsuario,@NumFormatoFactura,@Descripcion)"
            cmd.CommandText = sqlstring
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
            cmd.Parameters.AddWithValue("@Descripcion", "Modif Formato Factura: " & Left(CFormatoFactura.Text, 31))
            cmd.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            cn.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Modificacion de Formato de Factura: " + CFormatoFactura.Text + "&error=" + Err.Description() + "&sql=" + sqlstring)
        End Try

        'Buscamos el ultimo numero de factura generado
        Try
            ' Picks one invoice row from the first series linked to this format. The query has no
            ' ordering, so the row returned is whichever the server yields first.
            sqlstring = "Select Top 1 NumFactura, NumSerie " & _
                            "From TFacturas " & _
                            "Where NumFactura > 0 and NumEmpresa > 0 and NumSerie = (Select Top 1 NumSerie From TSeriesFact Where NumFormatoFactura = @NumFormatoFactura)"
            cmd.CommandText = sqlstring
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
            drUltimoNumFact = cmd.ExecuteReader
            ' With no matching row, Read returns False and the field access throws. The empty
            ' Catch swallows that, leaving numfact and numserie at 0, which later skips the
            ' preview.
            drUltimoNumFact.Read()
            numfact = drUltimoNumFact("NumFactura")
            numserie = drUltimoNumFact("NumSerie")
        Catch

        Finally
            ' The reader has to be closed before Commit, because the transaction's connection
            ' cannot run another command while it is open.
            drUltimoNumFact.Close()
        End Try

        Try
            ' Commit happens only after every write has succeeded. The Finally closes the
            ' connection in every outcome.
            Trans.Commit()
        Catch
            Trans.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=140&error=" + Err.Description() + "&sql=" + sqlstring)
        Finally
            cn.Close()
        End Try

        ' A preview is produced only when a positive invoice number and series were found.
        ' ImprimirFactura returns "0" or "1" as error codes, and otherwise the rendered invoice
        ' text.
        If numfact > 0 And numserie > 0 Then
            strSalida = Facturas.ImprimirFactura(conex, numfact.ToString, numserie.ToString, CIVA.Text, Now, False, Application("BD_FEC"), False, False)
            Try
                Select Case strSalida
                    Case "0"
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description() + "&sql=")
                    Case "1"
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Err.Description() + "&sql=" + sqlstring)
                    Case Else
                        'Generamos un archivo para poder hacer una vista previa del ticket
                        Dim i_filename, i_fso, i_file
                        ' The rendered text is written under the application's invoice folder to
                        ' FacturaPrevia.txt. CreateTextFile overwrites that file by default, so
                        ' each save replaces the previous preview.
                        i_filename = Application("FolderFacturas") + "FacturaPrevia.txt" 'Loc. relativa del file
                        i_fso = CreateObject("Scripting.FileSystemObject")
                        i_file = i_fso.CreateTextFile(Server.MapPath(i_filename))
                        i_file.writeLine(strSalida)
                        i_file.close()
                End Select
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Err.Description() + "&sql=" + sqlstring)
            End Try

            ' The output is split on colons. When the first piece is Error, the second piece names
            ' the overlapping text and is shown in an alert. Any other output goes to the formats
            ' list with the flag that displays the invoice.
            SalidaMsgLine = Split(strSalida, ":")
            If SalidaMsgLine(0) = "Error" Then
                Mensaje.alert("ERROR, se esta empalmando una o varias cadenas de texto. Error en: " + SalidaMsgLine(1))
            Else
                Response.Redirect("/centro/facturacion/formatos/formatos.aspx?MostrarFactura=1")
            End If
        End If
    End Sub

    ''' <summary>
    ''' Returns to the formats list without saving and forwards both hidden identifiers. Page_Load
    ''' has still run its checks before this handler.
    ''' </summary>
    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/facturacion/formatos/formatos.aspx?idenvalidar=" & idenvalidar.Value & "&adaptador=" & adaptador.Value)
    End Sub
End Class

' Registers a new invoice print format for the centre tied to the session's workstation. On every
' request Page_Load refreshes the session identifier, checks the user's rights through
' ClassSelvoto and looks up the centre number, redirecting when any step fails. The element grid
' is filled only on the first request. BtnAceptar_Click then writes the format row, one position
' row per checked grid element and a log row inside one transaction. It links them through the
' identity of the new format row, commits, and returns to the format list.
Imports System.Data.SqlClient
Imports System.Math
Imports System.Web.UI.WebControls

Public Class alta_formato
    Inherits System.Web.UI.Page

#Region "Web Form Designer Generated Code"

    'This call is required by the Web Form Designer.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: This method call is required by the Web Form Designer
        'Do not modify it using the code editor.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The identifier is kept both in Session and in the hidden field idenvalidar, so it
            ' travels with the form and is handed on to the format list in BtnAceptar_Click's
            ' final redirect.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables.Item("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        Try
            ' The session id becomes the workstation key: it is the @Identificador of the centre
            ' lookup below and is passed on in the final redirect through the hidden field
            ' adaptador.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch e1 As Exception
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
        End Try
        Dim Comando As New SqlCommand
        Dim Conex As SqlConnection
        Dim ConexCad As String
        Dim Registro As SqlDataReader
        Dim SqlCmd As String
        ConexCad = Application("Conexion")
        ' This connection serves only the centre lookup further down and is closed either in that
        ' lookup's Catch or right after it.
        Try
            Conex = New SqlConnection(ConexCad)
            Conex.Open()
            Comando.Connection = Conex
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try
        Dim Permiso As New ClassSelvoto
        ' Each Permiso call returns a state. 0 sends the user to the error page, 1 grants access
        ' and shows the user's nickname and number, 2 means suspended, and -1 moves on to the next
        ' code. If all four codes return -1, the user is sent back with a no-privilege message.
        ' For example, 73 returning -1 and then 75 returning 1 lets the user in. A value outside
        ' these four matches no case, so the page goes on with the user labels unset.
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 73)
            Case 0
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 75)
                    Case 0
                        Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                    Case -1
                        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
                            Case 0
                                Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                            Case -1
                                Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 79)
                                    Case 0
                                        Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
                                    Case -1
                                        ' Reached only when every code tried has returned -1; the
                                        ' four message lines are read by the page the redirect
                                        ' goes to.
                                        Session("mensaje1") = "Usuario no tiene Privilegios"
                                        Session("mensaje2") = "Privilegio Denegado: Formato Factura"
                                        Session("mensaje3") = "Opcion: Facturacion Contado, Debito, Credito, Rapida"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                                    Case 1
                                        ' CNumUsuario is read again when the log row is written,
                                        ' so it must be set before BtnAceptar_Click runs.
                                        LUsuario.Text = Permiso.SobreNombre
                                        CNumUsuario.Text = Permiso.NumUsuario
                                    Case 2
                                        Session("mensaje1") = "Usuario Suspendido"
                                        Session("mensaje2") = "Pongase en Contacto con"
                                        Session("mensaje3") = "el Administrador del Sistema"
                                        Session("mensaje4") = ""
                                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                                End Select
                            Case 1
                                LUsuario.Text = Permiso.SobreNombre
                                CNumUsuario.Text = Permiso.NumUsuario
                            Case 2
                                Session("mensaje1") = "Usuario Suspendido"
                                Session("mensaje2") = "Pongase en Contacto con"
                                Session("mensaje3") = "el Administrador del Sistema"
                                Session("mensaje4") = ""
                                Response.Redirect("/centro/selvoto.asp?mensaje=1")
                        End Select
                    Case 1
                        LUsuario.Text = Permiso.SobreNombre
                        CNumUsuario.Text = Permiso.NumUsuario
                    Case 2
                        Session("mensaje1") = "Usuario Suspendido"
                        Session("mensaje2") = "Pongase en Contacto con"
                        Session("mensaje3") = "el Administrador del Sistema"
                        Session("mensaje4") = ""
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            Case 1
                LUsuario.Text = Permiso.SobreNombre
                CNumUsuario.Text = Permiso.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        Try
            ' The inner select finds the workstation's centre, and the outer select keeps it only
            ' if that centre also exists in TCentrosSelvoto.
            SqlCmd = "Select NumCentro From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )"
            Comando.CommandText = SqlCmd
            Comando.Parameters.AddWithValue("@Identificador", Session("adaptador").ToString)
            Registro = Comando.ExecuteReader()
            ' When no row matches, Read returns False and reading the column throws, so the Catch
            ' sends the user to register the workstation instead. CNumCentro later becomes the
            ' NumCentro of the new format.
            Registro.Read()
            CNumCentro.Text = Registro("NumCentro")
            Registro.Close()
        Catch
            Conex.Close()
            Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx")
        End Try
        Conex.Close()
        ' On a postback the grid rows come back from view state with the user's checkboxes and
        ' text boxes. Binding again here would replace them before BtnAceptar_Click reads them.
        If Not Me.Page.IsPostBack Then
            DoDataBind()
        End If
    End Sub

    ''' <summary>
    ''' Fills the grid with every row of TElementosFact on its own connection, which the Finally
    ''' closes on both success and failure.
    ''' </summary>
    Protected Sub DoDataBind()
        Dim dsCmd As SqlDataAdapter
        Dim Comando As New SqlCommand
        Dim sqlCmd As String

        Dim tmpConn As SqlConnection
        Dim ConexCad As String

        ConexCad = Application("Conexion")
        Try
            tmpConn = New SqlConnection(ConexCad)
            tmpConn.Open()
            Comando.Connection = tmpConn
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        Try
            sqlCmd = "Select NumElementoFact, Descripcion From TElementosFact"
            dsCmd = New SqlDataAdapter(sqlCmd, tmpConn)
            Dim ds As New DataSet
            dsCmd.Fill(ds, "TElementosFact")
            DatosElementosFact.DataSource = ds.Tables("TElementosFact").DefaultView
            DatosElementosFact.DataBind()
        Catch
            ' back=-2 here, unlike the -1 used elsewhere on this page.
            Response.Redirect(Application("PaginaError") & "?back=-2&err=-1&error=" & Err.Description & "&sql=" & sqlCmd)
        Finally
            tmpConn.Close()
        End Try
    End Sub

    Private Sub DatosElementosFact_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DatosElementosFact.SelectedIndexChanged
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim Comando As New SqlCommand
        Dim Conex As SqlConnection
        Dim ConexCad As String
        Dim i As Integer
        Dim Registro As SqlDataReader
        Dim SqlCmd As String
        Dim Transaccion As SqlTransaction

        ConexCad = Application("Conexion")
        Try
            Conex = New SqlConnection(ConexCad)
            Conex.Open()
            ' Every insert below runs on this one transaction, so the format, its positions and
            ' its log entry are committed together or rolled back together when any step fails.
            Transaccion = Conex.BeginTransaction
            Comando.Connection = Conex
            Comando.Transaction = Transaccion
        Catch
            Response.Redirect(Application("PaginaError") & "?back=-1&err=0" & "&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
        End Try

        'Statement para hacer la tabla TTFormatoFactura

        Dim Renglon, Columna, Alineacion, Tamaño As Integer
        Dim Clavepemex, IVADesglosado, AjustarVolumen As Integer

        If ChkClavePemex.Checked Then
            Clavepemex = 1
        Else
            Clavepemex = 0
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

        ' An empty start field is filled with 27 before the insert, and the field keeps that value
        ' on the page.
        If CInicio.Text = "" Then
            CInicio.Text = "27"
        End If

        Try
            ' Each value is passed as page text, and the server converts it to the column's type
            ' when the insert runs.
            SqlCmd = "Insert Into TTFormatoFactura (NumCentro, Descripcion, NumArtFact, TamañoFact, Inicio) Values (@NumCentro, @Descripcion, @NumArtFact, @TamanoFact, @Inicio)"
            Comando.CommandText = SqlCmd
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumCentro", CNumCentro.Text)
            Comando.Parameters.AddWithValue("@Descripcion", CFormatoFactura.Text)
            Comando.Parameters.AddWithValue("@NumArtFact", CNumArtFact.Text)
            Comando.Parameters.AddWithValue("@TamanoFact", CTamanoFact.Text)
            Comando.Parameters.AddWithValue("@Inicio", CInicio.Text)
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=130" & "&error=" & Err.Description & "&sql=" & SqlCmd)
        End Try

        'Statement para sacar la llave primaria de la tabla TTFormatoFactura

        Try
            ' Run on the same connection and transaction, this reads the identity value generated
            ' by the insert above. CNumFormatoFactura holds it so the position and log rows can
            ' point at the new format.
            Comando.CommandText = "Select @@IDENTITY as ident"
            Comando.Parameters.Clear()
            Registro = Comando.ExecuteReader()
            Registro.Read()
            CNumFormatoFactura.Text = Registro("ident")
            Registro.Close()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=1008" & "&error=" & Err.Description & "&sql=" & SqlCmd)
        End Try

        'Statement para hacer la tabla TPosFactura

        For i = 0 To DatosElementosFact.Items.Count - 1
            ' Only checked rows produce a position row, so a format with no checked elements still
            ' gets its format row and log row.
            If CType(DatosElementosFact.Items(i).FindControl("ChkAgregarElemento"), CheckBox).Checked Then
                Try
                    ' CInt throws on empty or non-numeric text, and also on values outside the
                    ' Integer range. The Catch then rolls back everything written so far,
                    ' including the format row.
                    Renglon = CInt(CType(DatosElementosFact.Items(i).FindControl("CRenglon"), TextBox).Text)
                    Columna = CInt(CType(DatosElementosFact.Items(i).FindControl("CColumna"), TextBox).Text)
                    Tamaño = CInt(CType(DatosElementosFact.Items(i).FindControl("CTamano"), TextBox).Text)
                    Alineacion = CInt(CType(DatosElementosFact.Items(i).FindControl("CAlineacion"), DropDownList).SelectedItem.Value)
                    ' The four integers are written into the SQL text, while the format and
                    ' element numbers go as parameters. For example, row 3, column 10, size 8 and
                    ' alignment 1 give "... values (@NumFormatoFactura, @NumElementoFact,
                    ' 3,10,8,1)".
                    SqlCmd = "Insert Into TPosFactura (NumFormatoFactura, NumElementoFact, Renglon, Columna, Tamaño, Alineacion) values (@NumFormatoFactura, @NumElementoFact, " & Renglon.ToString & "," & Columna.ToString & "," & Tamaño.ToString & "," & Alineacion.ToString & ")"
                    Comando.CommandText = SqlCmd
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
                    ' The element number comes from the first cell of the grid row, so that column
                    ' must stay first in the grid's layout.
                    Comando.Parameters.AddWithValue("@NumElementoFact", DatosElementosFact.Items(i).Cells(0).Text)
                    Comando.ExecuteNonQuery()
                Catch
                    Transaccion.Rollback()
                    Conex.Close()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=-1" & "&error=" & Err.Description & "&sql=" & SqlCmd)
                End Try
            End If
        Next

        'Statement para hacer la tabla TBitacora

        Try
            SqlCmd = "Insert Into TBitacora (NumUsuario, NumFormatoFactura, Descripcion) Values (@NumUsuario, @NumFormatoFactura, @Descripcion)"
            Comando.CommandText = SqlCmd
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Comando.Parameters.AddWithValue("@NumFormatoFactura", CNumFormatoFactura.Text)
            ' The prefix is 22 characters and the format name is cut to 31, so the log description
            ' is at most 53 characters long.
            Comando.Parameters.AddWithValue("@Descripcion", "Alta Formato Factura: " & Left(CFormatoFactura.Text, 31))
            Comando.ExecuteNonQuery()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=118" & "&ref=Alta de Formato de " & "Factura: " & CFormatoFactura.Text & "&error=" & Err.Description & "&sql=" & SqlCmd)
        End Try

        'Commit de la Transaccion

        Try
            ' The Finally closes the connection; the redirect to the formats list after End Try
            ' runs only when the commit succeeds.
            Transaccion.Commit()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=140" & "&error=" & Err.Description & "&sql=" & SqlCmd)
        Finally
            Conex.Close()
        End Try
        ' Handing on idenvalidar and adaptador lets the format list page receive the same
        ' identifier and workstation key.
        Response.Redirect("/centro/facturacion/formatos/formatos.aspx?idenvalidar=" & idenvalidar.Value & "&adaptador=" & adaptador.Value)

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' Unlike the accept path, this redirect carries no identifier or workstation values, and
        ' nothing is written.
        Response.Redirect("/centro/facturacion/formatos/formatos.aspx")
    End Sub

End Class

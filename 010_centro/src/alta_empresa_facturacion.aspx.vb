Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Drawing
Imports System.Web
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data.SqlClient

Partial Class alta_empresa_facturacion
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier returned here replaces the session value and is copied into the
            ' idenvalidar hidden field on the next line, so the page and the success redirect in
            ' BtnAceptar_Click both carry the same value that the permission check below reads
            ' from the session.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            ' Response.Redirect with one argument ends the response, so none of the code after it
            ' in Page_Load runs; the same holds for every redirect in this class.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim da As SqlDataAdapter
        Dim cmd As New SqlCommand
        Dim cn As SqlConnection
        Dim dr As SqlDataReader
        Dim ds As DataSet
        Dim sql As String
        ' Both event handlers read the connection string from application state and open their own
        ' connection; nothing is shared between requests.
        Dim strcnn As String = Application("Conexion")
        Try
            cn = New SqlConnection(strcnn)
            cn.Open()
            cmd.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Dim selvoto As New ClassSelvoto
        ' Only result 1 lets the page continue, and it fills the user labels; results 0, -1 and 2
        ' each redirect away. The value 79 is passed unchanged to the check.
        Select Case selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 79)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Alta Empresa de Facturacion"
                Session("mensaje3") = "Opcion: Facturacion Rapida"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = selvoto.SobreNombre
                ' This runs on every request, postbacks included, so BtnAceptar_Click can read
                ' CNumUsuario.Text for the log insert.
                CNumUsuario.Text = selvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' The dropdown and the generated Siglas are built only on the first request; on a postback
        ' the controls keep their values through view state, so the user's selection and the
        ' Siglas are not regenerated.
        If Not Page.IsPostBack Then
            Try
                sql = "Select * From TEstados"
                da = New SqlDataAdapter(sql, cn)
                ds = New DataSet
                da.Fill(ds, "TEstados")
                CEstado.DataTextField = "Descripcion"
                CEstado.DataValueField = "Estado"
                CEstado.DataSource = ds.Tables("TEstados").DefaultView
                CEstado.DataBind()
                CEstado.Items.Insert(0, " ")
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=20&error=" + Err.Description + "&sql=" + sql)
            End Try

            ' Starting at 0 makes the loop run at least once; it stops only when a candidate
            ' Siglas matches no row in TEmpresas.
            Dim numempresa As Integer = 0
            cmd.Connection = cn
            While numempresa <> -1
                ' Rnd() is in [0,1), so Int(Rnd()*1000000) is 0 to 999999 and Left keeps at most
                ' six characters; for example 0.123456 gives "123456", while 0.0425 gives "42500",
                ' with no zero padding.
                CSiglas.Text = Left(Int(Rnd() * 1000000), 6)
                sql = "Select NumEmpresa From TEmpresas Where Siglas = @Siglas"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@Siglas", CSiglas.Text)
                dr = cmd.ExecuteReader
                dr.Read()
                Try
                    ' When no row matches, Read returned False and reading the column throws, so
                    ' the Catch sets -1 to end the loop; when a row matches, its number is kept
                    ' and another candidate is tried.
                    numempresa = dr("NumEmpresa")
                Catch
                    numempresa = -1
                End Try
                ' The reader must be closed before the next ExecuteReader on the same connection,
                ' because a connection allows only one open reader at a time here.
                dr.Close()
            End While
            ds.Clear()
            cn.Close()
        End If
        ' On a postback the first-load block is skipped, so this closes the connection that was
        ' opened earlier.
        If cn.State = ConnectionState.Open Then cn.Close()
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.asp")
    End Sub

    ''' <summary>
    ''' The duplicate check, the company insert, the identity read and the log insert all run in one
    ''' transaction and are committed together at the end.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim sql As String
        Dim cmd As New SqlCommand
        Dim dr As SqlDataReader
        Dim numempresa As Integer
        Dim valor As String
        Dim strcnn As String = Application("Conexion")
        Dim cn As New SqlConnection(strcnn)
        cn.Open()
        Dim trx As SqlTransaction = cn.BeginTransaction

        cmd.Connection = cn
        ' SqlClient refuses to run a command on a connection with a pending local transaction
        ' unless the command is enlisted in that transaction.
        cmd.Transaction = trx

        ' This returns one row whose three columns each hold the NumEmpresa of a matching company,
        ' or NULL when none matches. The checks run in order RazonSocial, Siglas, RFC, so if both
        ' Siglas and RFC exist, only the Siglas message is shown.
        sql = "Select " & vbTab & "RazonSocial=(Select NumEmpresa From TEmpresas Where RazonSocial=@RazonSocial)," & _
              " Siglas=(Select NumEmpresa From TEmpresas Where Siglas=@Siglas)," & _
              "RFC=(Select NumEmpresa From TEmpresas Where RFC=@RFC)"
        cmd.CommandText = sql
        cmd.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
        cmd.Parameters.AddWithValue("@Siglas", CSiglas.Text)
        cmd.Parameters.AddWithValue("@RFC", CRFC.Text)
        dr = cmd.ExecuteReader
        dr.Read()
        If IsNumeric(dr("RazonSocial")) Then
            valor = dr("Razonsocial")
            dr.Close()
            ' Closing the connection without a commit discards the open transaction, so nothing is
            ' written on a duplicate.
            cn.Close()
            cn = Nothing
            LError.Text = "RAZON SOCIAL YA EXISTE, CAMBIELA E INTENTE DE NUEVO"
            LError.Visible = True
        ElseIf IsNumeric(dr("Siglas")) Then
            valor = dr("Siglas")
            dr.Close()
            cn.Close()
            cn = Nothing
            LError.Text = "SIGLAS YA EXISTE, CAMBIELA E INTENTE DE NUEVO"
            LError.Visible = True
        ElseIf IsNumeric(dr("RFC")) Then
            valor = dr("RFC")
            dr.Close()
            cn.Close()
            cn = Nothing
            LError.Text = "RFC YA EXISTE, CAMBIELO E INTENTE DE NUEVO"
            LError.Visible = True
        Else

            dr.Close()
            ' Set DateFormat runs in the same batch as the insert; TipoEmpresa is written as the
            ' fixed value 3.
            sql = "Set DateFormat dmy " & _
                  "Insert Into TEmpresas (RazonSocial,Siglas,Direccion,Colonia,Estado,Ciudad,CodigoPostal,Telefono," & _
                                         "Fax,RFC,CURP,TipoEmpresa,Email) " & _
                                 "Values(@RazonSocial,@Siglas,@Direccion," & _
                                             "@Colonia,@Estado,@Ciudad," & _
                                             "@CodigoPostal,@Telefono,@Fax," & _
                                             "@RFC,@CURP,3, @Email)"
            cmd.CommandText = sql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            cmd.Parameters.AddWithValue("@Siglas", CSiglas.Text)
            cmd.Parameters.AddWithValue("@Direccion", CDireccion.Text)
            cmd.Parameters.AddWithValue("@Colonia", CColonia.Text)
            cmd.Parameters.AddWithValue("@Estado", CEstado.SelectedItem.Value)
            cmd.Parameters.AddWithValue("@Ciudad", CCiudad.Text)
            cmd.Parameters.AddWithValue("@CodigoPostal", CCodigoPostal.Text)
            cmd.Parameters.AddWithValue("@Telefono", CTelefono.Text)
            ' Fax is stored padded with a space on each side, so "5551234" is saved as " 5551234
            ' ".
            cmd.Parameters.AddWithValue("@Fax", " " & CFax.Text & " ")
            cmd.Parameters.AddWithValue("@RFC", CRFC.Text)
            cmd.Parameters.AddWithValue("@CURP", CCURP.Text)
            cmd.Parameters.AddWithValue("@Email", CEmail.Text)
            Try
                cmd.ExecuteNonQuery()
            Catch
                ' The insert is rolled back before the redirect ends the request, so the following
                ' steps never run.
                trx.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=101&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' The identity is read right after the company insert and before the log insert,
                ' so it still refers to the new TEmpresas row on this connection.
                cmd.CommandText = "Select @@IDENTITY as ident"
                dr = cmd.ExecuteReader
                dr.Read()
                numempresa = dr("ident")
                dr.Close()
            Catch
                trx.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=1001&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' The new company number is embedded as integer text, while the user and the
                ' description go in as parameters.
                sql = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) " & _
                      "Values (@NumUsuario," & _
                                   numempresa.ToString & "," & _
                                   "@Descripcion)"
                cmd.CommandText = sql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                ' The name is cut to 43 characters, so a 60-character name is logged as "Alta de
                ' Empresa: " plus its first 43 characters.
                cmd.Parameters.AddWithValue("@Descripcion", "Alta de Empresa: " & Left(CRazonSocial.Text, 43))
                cmd.ExecuteNonQuery()
            Catch
                trx.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Alta de Empresa: " + CRazonSocial.Text + "&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Committing makes the company row and its log row visible together; the Finally
                ' block closes the connection whether the commit succeeds or the
                ' rollback-and-redirect path runs.
                trx.Commit()
            Catch
                trx.Rollback()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=140&error=" + Err.Description + "&sql=" + sql)
            Finally
                cn.Close()
            End Try  'cerramos la conexión
            ' On success the user goes to the company list, with the incoming opcion and the
            ' identifier from the hidden field passed along.
            Response.Redirect("/centro/facturacion/listar_empresas_factura.aspx?opcion=" & Request("opcion") & "&idenvalidar=" & idenvalidar.Value)
        End If

    End Sub

End Class

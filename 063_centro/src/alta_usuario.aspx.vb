Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Public Class alta_usuario
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    ''' <summary>
    ''' Hidden field that receives the session value Session("idenvalidar") on every load, so the
    ''' browser posts it back; BtnLeer_Click reads it from Request as the third argument to
    ''' Identificador.ObtenerIdentificador.
    ''' </summary>
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents CIdentificadorAnt As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents CLocalizacion As System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds the number of the logged-in user, set on every load when the Selvoto permission check
    ''' returns 1; it filters the options offered and is logged as NumUsuario in TBitacora.
    ''' </summary>
    Protected WithEvents CNumUsuarioMaster As System.Web.UI.WebControls.TextBox
    Protected WithEvents CClaveAnt As System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CIdentificador As System.Web.UI.WebControls.TextBox
    Protected WithEvents VIdentificador As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REIdentificador As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents BtnLeer As System.Web.UI.WebControls.Button
    Protected WithEvents CEstadoOper As System.Web.UI.WebControls.DropDownList
    Protected WithEvents CNombre As System.Web.UI.WebControls.TextBox
    Protected WithEvents VNombre As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RENombre As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CSobreNombre As System.Web.UI.WebControls.TextBox
    Protected WithEvents VSobreNombre As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RESobreNombre As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CDias As System.Web.UI.WebControls.TextBox
    Protected WithEvents VCDias As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents RangeValidator2 As System.Web.UI.WebControls.RangeValidator
    Protected WithEvents COpcionesRemoto As System.Web.UI.WebControls.TextBox
    Protected WithEvents CHoras As System.Web.UI.WebControls.TextBox
    Protected WithEvents VHoras As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REHoraInicial As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents CClave As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnOpcionesAutorizadas As System.Web.UI.HtmlControls.HtmlInputButton
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Filled on first load with the options the logged-in user is authorized for, one item per
    ''' TOpciones row, with Opcion as the item value.
    ''' </summary>
    Protected WithEvents OpcionesDisp As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents OpcionesAut As System.Web.UI.HtmlControls.HtmlSelect
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included, and before the button handlers, so the session
    ''' identifier, the permission check and CNumUsuarioMaster are always refreshed before
    ''' BtnAceptar_Click or BtnLeer_Click use them.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session.Item("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The session's previous idenvalidar and the posted idenvalidar2 go into the helper
            ' with a final argument of 1; BtnLeer_Click calls the same helper with 2.
            Session.Item("idenvalidar") = Identificador.ObtenerIdentificador(Application.Item("Conexion"), Session.Item("IDSession"), Session.Item("idenvalidar"), Request.Item("idenvalidar2"), 1)
            idenvalidar.Value = Session.Item("idenvalidar")
        Catch
            ' Response.Redirect with a single argument ends the response, so nothing later in the
            ' page runs after any redirect in this class.
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        'Se Obtiene la conexion
        Dim CadenaConexion As String = Application.Item("Conexion")
        Dim CnxLet As SqlClient.SqlConnection
        Dim Comando As New SqlClient.SqlCommand
        Try
            ' This connection serves only the permission branches and the first-load queries, and
            ' is closed at the end of Page_Load on every path that does not redirect.
            CnxLet = New SqlClient.SqlConnection(CadenaConexion)
            CnxLet.Open()
            Comando.Connection = CnxLet
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description)
        End Try

#Region " Verificación del Permiso de Selvoto "

        Dim Selvoto As New ClassSelvoto
        ' Permiso is checked for privilege 42 with the connection string, not with CnxLet. 0 is an
        ' error, -1 is no privilege, 1 is allowed and 2 is a suspended user. Any other value
        ' matches no Case and the page goes on loading with LUsuario and CNumUsuarioMaster left as
        ' they were.
        Select Case Selvoto.Permiso(Application.Item("Conexion"), Session.Item("idenvalidar"), 42)
            Case 0
                CnxLet.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description)
            Case -1
                ' The three mensaje session values are the text that selvoto.asp?mensaje=1 is sent
                ' to show, as also done after a successful registration.
                Session.Item("mensaje1") = "Usuario no tiene Privilegios"
                Session.Item("mensaje2") = "Privilegio Denegado: Alta de Usuario"
                Session.Item("mensaje3") = "Opcion: Editar Usuario"
                CnxLet.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuarioMaster.Text = Selvoto.NumUsuario
            Case 2
                Session.Item("mensaje1") = "Usuario Suspendido"
                Session.Item("mensaje2") = "Pongase en Contacto con"
                Session.Item("mensaje3") = "el Administrador del Sistema"
                CnxLet.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

#End Region

        ' The lists are queried only on the first GET; on postbacks their contents come back with
        ' the page's state and no query runs.
        If Not Page.IsPostBack Then
            Dim DRSelect As SqlClient.SqlDataReader
            Dim DAL As SqlClient.SqlDataAdapter
            Dim DSL As New DataSet
            Dim Sql As String

            '-- Obtención de los estados del Usuario
            Try
                Sql = "Select EstadoOper, RTrim(LTrim(Descripcion)) as Descripcion From TTEstadoOper"
                DAL = New SqlClient.SqlDataAdapter(Sql, CnxLet)
                DAL.Fill(DSL, "TTEstadoOper")
                CEstadoOper.DataSource = DSL.Tables("TTEstadoOper").DefaultView
                CEstadoOper.DataBind()
                ' If no item has the text ACTIVO, FindByText returns Nothing, IndexOf returns -1
                ' and no state is explicitly preselected.
                CEstadoOper.SelectedIndex = CEstadoOper.Items.IndexOf(CEstadoOper.Items.FindByText("ACTIVO"))
            Catch
                CnxLet.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=22&error=" + Err.Description + "&sql=" + Sql)
            End Try

            '-- Cargar las Opciones Autorizadas
            Try
                ' Only options already authorized for the logged-in user are offered, so a new
                ' user can be given at most the creator's own options.
                Sql = "Select * From TOpciones Where Opcion in (Select Opcion From TOpcionesAut Where NumUsuario = @NumUsuario)"
                Comando.CommandText = Sql
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuarioMaster.Text)
                DRSelect = Comando.ExecuteReader
                Dim Turno As Integer
                Dim DescripcionT As String
                Dim kx As ListItem
                Do While DRSelect.Read
                    DescripcionT = ""
                    ' Each level adds one leading dot to show depth: Nivel 2 and Descripcion
                    ' Ventas give "..Ventas"; Nivel 0 skips the loop and gives the bare
                    ' description.
                    For Turno = 1 To CInt(DRSelect.Item("Nivel"))
                        DescripcionT = DescripcionT & "."
                    Next
                    DescripcionT = DescripcionT + DRSelect.Item("Descripcion")
                    kx = New ListItem(DescripcionT, DRSelect.Item("Opcion"))
                    OpcionesDisp.Items.Add(kx)
                Loop
            Catch
                CnxLet.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=172&ref=Usuario que esta Asigando Opciones: " + CNumUsuarioMaster.Text + "&error=" + Err.Description + "&sql=" + Sql)
            Finally
                DRSelect.Close()
            End Try
        End If
        CnxLet.Close()
    End Sub

    ''' <summary>
    ''' Every database step below shares one transaction on one connection. Each failure rolls back,
    ''' closes and redirects with its own err code, so a user is either fully registered with
    ''' identifier, options and log entry, or not at all.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        'Se Obtiene la conexion
        Dim CadenaConexion As String = Application.Item("Conexion")
        Dim CnxLet As SqlClient.SqlConnection
        Dim Comando As New SqlClient.SqlCommand
        Dim Sql As String
        Dim NumUsuAux As Integer
        Dim ArregloOpc As Array
        Dim I As Integer

        ' The expiry is built from a fixed base date in the code plus CDias days, then the first
        ' two characters of CHoras as hours and the last two as minutes. For example, 30 days and
        ' 08:15 give base + 30 days, 8 hours, 15 minutes. Each step stores the Date in a String
        ' and parses it back with CDate.
        Dim FechaArrojada As String = DateAdd(DateInterval.Day, CDbl(CDias.Text), CDate("28-01-1979"))
        FechaArrojada = DateAdd(DateInterval.Hour, CDbl(Left(CHoras.Text, 2)), CDate(FechaArrojada))
        FechaArrojada = DateAdd(DateInterval.Minute, CDbl(Right(CHoras.Text, 2)), CDate(FechaArrojada))
        FechaArrojada = Fechas.FechaHora(FechaArrojada)

        Dim DRSelect As SqlClient.SqlDataReader
        Dim Trans As SqlClient.SqlTransaction
        Try
            CnxLet = New SqlClient.SqlConnection(CadenaConexion)
            CnxLet.Open()
            Trans = CnxLet.BeginTransaction()
            Comando.Connection = CnxLet
            Comando.Transaction = Trans
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description)
        End Try

        '-- Localizacion del Identificador Seleccionado, los Identificadores con menor de 2
        '-- no podrian ser aceptados
        '-------------------------------------------------------------
        Try
            ' The identifier is accepted only if a row exists with TLocalizacionId of 1 or less.
            ' With no row, Read returns False, reading Item throws and the catch redirects with
            ' err 359 before anything is written.
            Sql = "Select * From TIdentificadores Where TLocalizacionId<=1 and Identificador=@Identificador"
            Comando.CommandText = Sql
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
            DRSelect = Comando.ExecuteReader
            DRSelect.Read()
            ' The value is read into Sql only to force that throw when no row matched; Sql is
            ' overwritten below.
            Sql = DRSelect.Item("Identificador")
            DRSelect.Close()

        Catch
            CnxLet.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=359&ref=" + CIdentificador.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try
        DRSelect.Close()

        '-- Insertar Tabla de Usuarios

        Sql = "Set DateFormat dmy " & _
              "Insert Into TUsuarios (Identificador, Nombre, SobreNombre, EstadoOper, FechaCadMovs, OpcionesRemoto, Clave) " & _
              "Values (@Identificador, @Nombre, @SobreNombre, @EstadoOper, @FechaCadMovs, @OpcionesRemoto, @Clave)"

        ' The batch starts with Set DateFormat dmy so that SQL Server reads the FechaCadMovs
        ' string day-month-year when it converts it.
        Comando.CommandText = Sql
        Comando.Parameters.Clear()
        Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
        Comando.Parameters.AddWithValue("@Nombre", CNombre.Text)
        Comando.Parameters.AddWithValue("@SobreNombre", CSobreNombre.Text)
        Comando.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value.ToString)
        Comando.Parameters.AddWithValue("@FechaCadMovs", FechaArrojada)
        Comando.Parameters.AddWithValue("@OpcionesRemoto", COpcionesRemoto.Text)
        ' The password is stored as the output of encripta.encriptar applied to CClave.
        Comando.Parameters.AddWithValue("@Clave", encripta.encriptar(CClave.Text))

        Try
            Comando.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            CnxLet.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=105&error=" + Err.Description + "&sql=" + Sql)
        End Try

        '-- Se Obtiene el Numero del Usuario(Ident)
        Try
            ' @@IDENTITY runs on the same connection and transaction right after the insert,
            ' giving the new TUsuarios key used as NumUsuAux by every later step.
            Comando.CommandText = "Select @@IDENTITY as ident"
            DRSelect = Comando.ExecuteReader
            DRSelect.Read()
            NumUsuAux = DRSelect.Item("ident")
            DRSelect.Close()
        Catch
            Trans.Rollback()
            CnxLet.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=1004&error=" + Err.Description + "&sql=" + Sql)
        End Try

        '-- Ya que se ha dado de alta al Usuario, Se marca al Identificador con el NumUsuario
        Try
            ' Setting TLocalizacionId to 7 ties the identifier to the new user and stops it
            ' passing the TLocalizacionId<=1 check in a later registration.
            Sql = "Update TIdentificadores set TLocalizacionId = 7, NumProp = " & NumUsuAux.ToString & " Where Identificador = @Identificador and Identificador <> '0000000000000000'"
            Comando.CommandText = Sql
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@Identificador", CIdentificador.Text)
            Comando.ExecuteNonQuery()

        Catch
            Trans.Rollback()
            CnxLet.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=373&ref=" + CIdentificador.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        '-- Se insertan las Opciones Autorizadas
        ArregloOpc = Split(Request.Item("OpcionesAut"), ",")
        ' Split of an empty or missing value yields one empty string, which CLng would reject; an
        ' empty array makes the loop insert nothing. A select posting several values arrives
        ' comma-joined, so 3,7,12 gives three inserts.
        If Request.Item("OpcionesAut") = "" Then ArregloOpc = New String() {}
        For I = 0 To ArregloOpc.Length - 1
            Try
                Comando.CommandText = "Insert Into TOpcionesAut Values (" & NumUsuAux.ToString & ",@Opcion)"
                Comando.Parameters.Clear()
                ' CLng throws on a non-numeric element, which rolls back the whole registration
                ' and reports that element as ref.
                Comando.Parameters.AddWithValue("@Opcion", CLng(ArregloOpc.GetValue(I).ToString))
                Comando.ExecuteNonQuery()
            Catch
                Trans.Rollback()
                CnxLet.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=11900&ref=" + ArregloOpc.GetValue(I).ToString + "&error=" + Err.Description + "&sql=" + Sql)
            End Try
        Next

        '-- Insertar Bitácora
        '---------------------------------------------------------------
        Try
            ' NumUsuario records who performed the registration (CNumUsuarioMaster) and NumUsu the
            ' user just created.
            Sql = "Insert Into TBitacora (NumUsuario, NumUsu, Descripcion) Values (@NumUsuario," & NumUsuAux.ToString & ",@Descripcion)"
            Comando.CommandText = Sql
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuarioMaster.Text)
            ' The name is cut to 43 characters, so with the 17-character prefix "Alta de Usuario:
            ' " the description is at most 60 characters.
            Comando.Parameters.AddWithValue("@Descripcion", "Alta de Usuario: " & Left(CNombre.Text, 43))
            Comando.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            CnxLet.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=118&ref=Alta de Usuario: " + CNombre.Text + "&error=" + Err.Description + "&sql=" + Sql)
        End Try

        '----- Aceptar la Transaccion y Hacer Reload de la pagina
        '----------------------------------------------------------------
        Try
            ' Commit is the only place the inserts and the update become permanent; the Finally
            ' closes the connection whether it succeeds or not.
            Trans.Commit()
        Catch
            Trans.Rollback()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=144&error=" + Err.Description + "&sql=" + Sql)
        Finally
            CnxLet.Close()
        End Try
        ' Reached only after a successful commit; the messages tell selvoto.asp which user was
        ' registered.
        Session.Item("mensaje1") = "Alta de Usuario"
        Session.Item("mensaje2") = "Nombre: " & CNombre.Text
        Session.Item("mensaje3") = "Nombre Corto: " & CSobreNombre.Text
        Response.Redirect("/centro/selvoto.asp?mensaje=1")
    End Sub

    ''' <summary>
    ''' Fills CIdentificador from the helper with final argument 2, passing the idenvalidar and
    ''' idenvalidar2 values posted by the browser rather than the session copy that Page_Load has
    ''' just refreshed.
    ''' </summary>
    Private Sub BtnLeer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnLeer.Click
        Try
            CIdentificador.Text = Identificador.ObtenerIdentificador(Application.Item("Conexion"), Session.Item("IDSession"), Request.Item("idenvalidar"), Request.Item("idenvalidar2"), 2)
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
    End Sub

End Class

Imports System.Data.SqlClient
''' <summary>
''' Page that records a credit (abono) or a charge (cargo) against one company account. The first
''' load checks the user's permission and shows the company's data. The button runs the matching
''' stored procedure inside a transaction and then reloads the data, so the balance on screen
''' includes the new movement.
''' </summary>
Public Class abono_cargo_empresa
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    ''' <summary>
    ''' BtnAceptar_Click calls alert on this control with the completion text once the stored
    ''' procedure has run.
    ''' </summary>
    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    ''' <summary>
    ''' Set on every load from Session("idenvalidar"). The value posted back under the name
    ''' idenvalidar2 is what Page_Load passes to ObtenerIdentificador.
    ''' </summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Gets a copy of Session("IDSession") each time the button is clicked.
    ''' </summary>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CNumEmpresa As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CRazonSocial As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CSiglas As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CRFC As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CSaldo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CCreditoMaximo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CMonto As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents VMonto As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REMonto As Global.System.Web.UI.WebControls.RangeValidator
    Protected WithEvents CDescripcion As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents VDescripcion As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REDescripcion As Global.System.Web.UI.WebControls.RegularExpressionValidator
    ''' <summary>
    ''' Value "0" means credit and "1" means charge. It decides the procedure, the error code and
    ''' the CSS class of CMonto.
    ''' </summary>
    Protected WithEvents TipoMovimiento As Global.System.Web.UI.WebControls.RadioButtonList
    Protected WithEvents ChkImprimir As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents BtnAceptar As Global.System.Web.UI.WebControls.Button
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere la siguiente declaración del marcador de posición.
    'No se debe eliminar o mover.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included, and before the click handler. Any failure while
    ''' refreshing the identifier sends the user to the error page with code 1100.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The new identifier is built from the connection string, the session id, the previous
            ' identifier and the posted idenvalidar2 value; the final argument is 1.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        ' On postback the labels keep their values from view state. BtnAceptar_Click calls
        ' Llenar_datos itself after posting a movement.
        If Page.IsPostBack = False Then
            Llenar_datos()
        End If
    End Sub
    ''' <summary>
    ''' Reads the company number from the request, checks permission option 13, and fills the labels
    ''' from the single matching row in TEmpresas.
    ''' </summary>
    Private Sub Llenar_datos()
        Dim Command As New SqlCommand
        Dim cn As SqlConnection
        Dim Sql As String
        Dim rs As SqlDataReader
        Dim NumEmpresa As Integer
        Dim Datos As String = Application("Conexion")
        ' Request returns text, which is converted to Integer here. The conversion happens before
        ' any Try block, so a missing or non-numeric value is not handled by this method's Catch
        ' clauses.
        NumEmpresa = Request("NumEmpresa")
        Try
            cn = New SqlConnection(Datos)
            cn.Open()
            Command.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try
        Dim Selvoto As New ClassSelvoto
        ' Permiso results: 0 goes to the error page; -1 (no privilege or unknown user) and 2
        ' (suspended) put three message lines in Session and redirect to selvoto.asp; 1 shows the
        ' user's nickname and number.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'No Tiene Permiso para esta opcion o no existe el usuario
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Cargo o Abono a Empresas"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuario.Text = Selvoto.NumUsuario
            Case 2   'El usuario esta suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        Try
            ' vbTab only separates the keyword from the column list; SQL Server treats it as
            ' whitespace.
            Sql = "Select" & vbTab & "NumEmpresa, RazonSocial, Siglas, RFC, Saldo, CreditoMaximo" & _
                  " From TEmpresas Where NumEmpresa = " & NumEmpresa.ToString

            Command.CommandText = Sql
            rs = Command.ExecuteReader
            ' Only the first row is read. If the number matches no company, rs.Item throws, and
            ' the Catch redirects with code 160, the company number and the SQL text.
            rs.Read()
            CNumEmpresa.Text = rs.Item("NumEmpresa")
            CRazonSocial.Text = rs.Item("RazonSocial")
            CSiglas.Text = rs.Item("Siglas")
            CRFC.Text = rs.Item("RFC")
            ' FormatCurrency uses the current culture, for example 1500 becomes "$1,500.00" under
            ' en-US.
            CCreditoMaximo.Text = FormatCurrency(rs.Item("CreditoMaximo"))
            CSaldo.Text = FormatCurrency(rs.Item("Saldo"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=160&ref=" + NumEmpresa.ToString + "&error=" + Err.Description + "&sql=" + Sql)
        Finally
            ' The reader is closed here, before the connection is closed after the Try.
            rs.Close()
        End Try
        cn.Close()
    End Sub

    ''' <summary>
    ''' Re-checks permission, opens a connection with a transaction, runs the credit or charge
    ''' procedure, reads the new movement number, optionally opens the receipt, then clears the
    ''' inputs and reloads the company data.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim cn As SqlConnection
        Dim Command As New SqlCommand
        Dim Sql As String
        Dim NumMov As Integer
        Dim rs As SqlDataReader
        Dim Tabla As Integer       'tabla que se modificara 
        Dim Movimiento As String
        Dim Titulo As String
        Dim Datos As String = Application("Conexion")
        Dim trn As SqlTransaction
        Try
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        Dim Selvoto As New ClassSelvoto
        ' Same check as in Llenar_datos, plus a Case Else that redirects on any result other than
        ' 0, -1, 1 or 2.
        Select Case Selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 13)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1 'No Tiene Permiso para esta opcion o no existe el usuario
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Cargo o Abono a Empresas"
                Session("mensaje3") = "Opcion: Cargo y Abono a Empresa"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Selvoto.SobreNombre
                CNumUsuario.Text = Selvoto.NumUsuario
            Case 2   'El usuario esta suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case Else
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select
        Try
            cn = New SqlConnection(Datos)
            cn.Open()
            ' The command is bound to this transaction, so the procedure and the @@IDENTITY query
            ' share one transaction.
            trn = cn.BeginTransaction
            Command.Connection = cn
            Command.Transaction = trn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' SelectedItem.Value is the string "0" or "1" and is converted implicitly to match the
        ' integer cases. Tabla (107 or 108) is used only as the error code if the procedure fails.
        Select Case TipoMovimiento.SelectedItem.Value
            Case 0  'Abono a la Empresa
                Movimiento = "Exec AbonoEmpresa 0, @NumEmpresa, @NumUsuario, @Monto, @Descripcion"
                Tabla = 107
                Titulo = "Se Completo la Transaccion de Abono a la Empresa: " & Trim(CRazonSocial.Text)
            Case 1  'Cargo a la Empresa
                Movimiento = "Exec CargoEmpresa 0, @NumEmpresa, @NumUsuario, @Fecha, @Monto, @Descripcion"
                Tabla = 108
                Titulo = "Se Completo la Transaccion de Cargo a la Empresa: " & Trim(CRazonSocial.Text)
        End Select
        ' All five parameters are added for both movement types. The AbonoEmpresa text references
        ' four of them, so @Fecha is ignored for a credit. The values are bound as strings.
        Command.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Command.Parameters.AddWithValue("@NumUsuario", CStr(Selvoto.NumUsuario))
        Command.Parameters.AddWithValue("@Monto", CMonto.Text)
        Command.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
        Command.Parameters.AddWithValue("@Fecha", Now)
        Try
            Command.CommandText = Movimiento
            Command.ExecuteNonQuery()
            Mensaje.alert(Titulo)
            ' @@IDENTITY gives the last identity value produced on this connection. That value is
            ' taken as the movement number shown on the receipt.
            Command.CommandText = "Select @@IDENTITY as ident"
            rs = Command.ExecuteReader
            rs.Read()
            NumMov = rs.Item("ident")
            rs.Close()
            If ChkImprimir.Checked = True Then
                ' The script is written to the response ahead of the page markup, so the receipt
                ' window opens when the browser loads the page.
                Response.Write("<script>window.open('/centro/comunes/comprobante_cargo_abono.aspx?NumMov=" & NumMov.ToString & "','ComprobantePC','resizable=no,width=1023,height=690,left=0,top=0');</script>")
            End If
        Catch
            ' Undoes the movement, then redirects with the table code, the company number, the
            ' error text and the procedure call.
            trn.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=" + Tabla.ToString + _
                                                "&ref=" + CNumEmpresa.Text + _
                                                "&error=" + Err.Description + "&sql=" + Movimiento)
        Finally
            ' After Commit or Rollback, SqlTransaction.Connection becomes Nothing. This check
            ' therefore commits only a transaction that is still open.
            If trn.Connection IsNot Nothing Then trn.Commit()
            cn.Close()
        End Try
        ' Clears the inputs for the next movement. Llenar_datos then reloads the row so CSaldo
        ' shows the updated balance.
        CMonto.Text = ""
        CDescripcion.Text = ""
        Llenar_datos()
    End Sub
    ''' <summary>
    ''' Changes only the look of the amount box so the user can see whether a credit or a charge
    ''' will be posted; nothing is saved here.
    ''' </summary>
    Private Sub TipoMovimiento_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TipoMovimiento.SelectedIndexChanged
        Select Case TipoMovimiento.SelectedItem.Value
            Case 0
                CMonto.CssClass = "Abono"
            Case 1
                CMonto.CssClass = "Cargo"
        End Select

    End Sub
End Class

' centro.pagos_cuenta, the base class of ASP/pagos_cuenta.aspx.vb, which no part holds: written from
' canc_pagos_cuenta (the same form) for the payment to a company's account that 019 undoes with
' CancPagoCuenta; 87 is the option the menu's "Pagos a la Cuenta" item asks for.
Imports System
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Data
Imports System.Data.SqlClient

Imports BunnyBear

Public Class pagos_cuenta
    Inherits System.Web.UI.Page


#Region " Código generado por el Diseñador de Web Forms "

    Protected WithEvents Mensaje As msgBox
    Protected WithEvents idenvalidar As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents adaptador As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As System.Web.UI.WebControls.Label
    Protected WithEvents CNumUsuario As System.Web.UI.WebControls.TextBox
    Protected WithEvents Avance As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents LUsuario As System.Web.UI.WebControls.Label
    Protected WithEvents CBusqueda As System.Web.UI.WebControls.TextBox
    Protected WithEvents BtnBuscar As System.Web.UI.WebControls.Button
    Protected WithEvents PanelBusqueda As System.Web.UI.WebControls.Panel
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents PanelEmpresas As System.Web.UI.WebControls.Panel
    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As System.Web.UI.WebControls.Label
    Protected WithEvents LEstadoOperEmp As System.Web.UI.WebControls.Label
    Protected WithEvents CNumEmpresa As System.Web.UI.WebControls.TextBox
    Protected WithEvents PanelEmpresa As System.Web.UI.WebControls.Panel
    Protected WithEvents CMonto As System.Web.UI.WebControls.TextBox
    Protected WithEvents VPrecioProductoB As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REPrecioProductoB As System.Web.UI.WebControls.RangeValidator
    Protected WithEvents CDescripcion As System.Web.UI.WebControls.TextBox
    Protected WithEvents RRazonSocial As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents VRazonSocial As System.Web.UI.WebControls.RegularExpressionValidator
    Protected WithEvents LUltimoMovimiento As System.Web.UI.WebControls.Label
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancelar As System.Web.UI.WebControls.Button
    Protected WithEvents PanelMovimiento As System.Web.UI.WebControls.Panel
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm
    Protected WithEvents Cuerpo As System.Web.UI.HtmlControls.HtmlGenericControl

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el código siguiente lo requiere el Diseñador de Web Forms
        '"No" lo modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region


    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), ObtenerIDSession.Si)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim Permiso As New ClassSelvoto
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 87)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Pagos a la Cuenta"
                Session("mensaje3") = "Opcion: Pagos a la Cuenta"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Permiso.SobreNombre
                CNumUsuario.Text = Permiso.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        If Not Page.IsPostBack Then

            CBusqueda.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnBuscar');document.forma.Avance.value=1")
            CMonto.Attributes.Add("onkeypress", "javascript: ponerfocus('CDescripcion');")
            CDescripcion.Attributes.Add("onkeypress", "javascript: submitbuscar('BtnAceptar');")
            Javascript.SetFocusControl("CBusqueda", Page)

        End If

        Select Case Avance.Value
            Case "1"
                Javascript.SetFocusControl("CMonto", Page)
                Avance.Value = "2"
            Case "2"
                Javascript.SetFocusControl("CBusqueda", Page)
        End Select

    End Sub

    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        BuscarEmpresas()
    End Sub

    Protected Sub BuscarEmpresas()
        Session("CBusqueda") = CBusqueda.Text
        DoDataBind()
        Try
            CNumEmpresa.Text = DatosEmpresa.Items.Item(0).Cells.Item(0).Text
            LSiglas.Text = DatosEmpresa.Items.Item(0).Cells.Item(2).Text
            LRazonSocial.Text = DatosEmpresa.Items.Item(0).Cells.Item(3).Text
            LEstadoOperEmp.Text = DatosEmpresa.Items.Item(0).Cells.Item(7).Text
            PanelEmpresa.Visible = True
            PanelEmpresas.Visible = True
            PanelMovimiento.Visible = True
        Catch
            PanelEmpresa.Visible = False
            PanelEmpresas.Visible = False
            PanelMovimiento.Visible = False
            Mensaje.alert("No se Encontro Ninguna Empresa")
        End Try

    End Sub

    Protected Sub DoDataBind()
        Dim DataSet As DataSet
        Dim DataAdapter As SqlDataAdapter
        Dim queryString As String
        Dim Conn As SqlConnection

        Dim connectionString As String = Application("Conexion")

        Try
            Conn = New SqlConnection(connectionString)
            Conn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        Try
            queryString = "Select Top 3 NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, EstadoOperEmp=(Select Descripcion From TTEstadoOperEmpresas Where EstadoOperEmpresas = TEmpresas.EstadoOper) From TEmpresas Where TipoEmpresa in (1,2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & "Order By RazonSocial"
            DataAdapter = New SqlDataAdapter(queryString, Conn)
            DataAdapter.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            DataSet = New DataSet()
            DataAdapter.Fill(DataSet, "TEmpresas")
            DatosEmpresa.DataSource = DataSet.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            Dim Y As Integer
            For Y = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items.Item(Y).Cells.Item(1).Text = "0" Then
                    DatosEmpresa.Items.Item(Y).BackColor = System.Drawing.Color.Red
                    DatosEmpresa.Items.Item(Y).ForeColor = System.Drawing.Color.White
                ElseIf DatosEmpresa.Items.Item(Y).Cells.Item(1).Text = "2" Then
                    DatosEmpresa.Items.Item(Y).BackColor = System.Drawing.Color.White
                    DatosEmpresa.Items.Item(Y).ForeColor = System.Drawing.Color.Red
                End If
            Next Y
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + queryString)
        Finally
            Conn.Close()
        End Try

    End Sub

    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand
        If e.Item.Cells.Item(0).Text > "0" Then
            CNumEmpresa.Text = e.Item.Cells.Item(0).Text
            LRazonSocial.Text = e.Item.Cells.Item(3).Text
            LSiglas.Text = e.Item.Cells.Item(2).Text
            LEstadoOperEmp.Text = e.Item.Cells.Item(7).Text
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        AplicarPago()
    End Sub

    Protected Sub AplicarPago()
        Dim Cmd As New SqlCommand
        Dim Conn As SqlConnection
        Dim Dr As SqlDataReader
        Dim Tran As SqlTransaction
        Dim IdSesion As Integer
        Dim CadenaSQL As String

        Dim connectionString As String = Application("Conexion")

        Try
            Conn = New SqlConnection(connectionString)
            Conn.Open()
            Tran = Conn.BeginTransaction()
            Cmd.Connection = Conn
            Cmd.Transaction = Tran
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        '*** Obtenemos el Identificador de la Sesion ***
        Try
            CadenaSQL = "Select NumEs From TEstaciones " & "Where NumEs = (Select NumEs From TEstacionesTrabajo Where Identificador = @Identificador)"
            Cmd.CommandText = CadenaSQL
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@Identificador", Convert.ToString(Session("adaptador")))
            Dr = Cmd.ExecuteReader
            Dr.Read()
            IdSesion = Trim(Dr.Item("NumEs"))
            Dr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=19&ref=" + Session("adaptador") + "&error=" + Err.Description)
        End Try

        '*** Agregamos el Pago a la Tabla de Movimientos ***
        Try
            CadenaSQL = "Set DateFormat dmy Exec PagoCuenta " & IdSesion.ToString & ", @NumEmpresa, @NumUsuario, @Monto, @Descripcion"
            Cmd.CommandText = CadenaSQL
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Cmd.Parameters.AddWithValue("@Monto", CMonto.Text)
            Cmd.Parameters.AddWithValue("@Descripcion", CDescripcion.Text)
            Cmd.ExecuteNonQuery()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=129&error=" + Err.Description + "&sql=" + CadenaSQL)
        End Try

        '*** Agregamos el Movimiento a la Bitacora ***
        Try
            CadenaSQL = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) Values (@NumUsuario,@NumEmpresa,'Pago Cuenta: ' + @Monto)"
            Cmd.CommandText = CadenaSQL
            Cmd.Parameters.Clear()
            Cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            Cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            Cmd.Parameters.AddWithValue("@Monto", CMonto.Text)
            Cmd.ExecuteNonQuery()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Pago Cuenta: " + LRazonSocial.Text + ", Monto:" + CMonto.Text + "&error=" + Err.Description + "&sql=" + CadenaSQL)
        End Try

        Try
            Tran.Commit()
        Catch
            Tran.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=501&error=" + Err.Description + "&sql=" + CadenaSQL)
        Finally
            Conn.Close()
        End Try

        DoDataBind()
        Session("UltimoMovimiento") = "Pago Cuenta: " & LRazonSocial.Text & ", Monto:" & CMonto.Text
        LUltimoMovimiento.Text = Session("UltimoMovimiento")
        CBusqueda.Text = ""
        CMonto.Text = ""
        CDescripcion.Text = ""
        PanelEmpresa.Visible = False
        PanelEmpresas.Visible = False
        PanelMovimiento.Visible = False

    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.asp")
    End Sub

End Class

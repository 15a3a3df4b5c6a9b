Imports System
Imports System.Data.SqlClient
Imports System.Web.UI

''' <summary>
''' Daily movements by company (report type 32 of reportes_centro.aspx): one movimientos_diarios_empresa
''' control per company with movements in the period, first for the chosen stations, then for the
''' companies of the whole network other than the own centre; totals of each list and of both.
''' </summary>
Public Class movimientos_diarios
    Inherits System.Web.UI.Page

    Protected WithEvents PanelTitulo As System.Web.UI.WebControls.Panel
    Protected WithEvents LRazonSocial As System.Web.UI.WebControls.Label
    Protected WithEvents LSiglas As System.Web.UI.WebControls.Label
    Protected WithEvents CNumCentro As System.Web.UI.WebControls.Label
    Protected WithEvents LDireccion As System.Web.UI.WebControls.Label
    Protected WithEvents LCiudad As System.Web.UI.WebControls.Label
    Protected WithEvents LRFC As System.Web.UI.WebControls.Label
    Protected WithEvents LTelefono As System.Web.UI.WebControls.Label
    Protected WithEvents LFax As System.Web.UI.WebControls.Label
    Protected WithEvents LinkExcel As System.Web.UI.WebControls.LinkButton
    Protected WithEvents LPeriodo As System.Web.UI.WebControls.Label
    Protected WithEvents LFechaEmision As System.Web.UI.WebControls.Label
    Protected WithEvents DatosEmpresa As System.Web.UI.WebControls.DataGrid
    Protected WithEvents DatosEmpresa2 As System.Web.UI.WebControls.DataGrid
    Protected WithEvents LTotalPagos, LTotalCargos, LTotalMovimientos, LTotalCancPagos, LTotalAbonos, LSaldo As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalPagos2, LTotalCargos2, LTotalMovimientos2, LTotalCancPagos2, LTotalAbonos2, LSaldo2 As System.Web.UI.WebControls.Label
    Protected WithEvents LTotalPagos3, LTotalCargos3, LTotalMovimientos3, LTotalCancPagos3, LTotalAbonos3, LSaldo3 As System.Web.UI.WebControls.Label
    Protected WithEvents Forma As System.Web.UI.HtmlControls.HtmlForm

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Clave As String
        ' The controls read the period and the stations from the Session and add up their totals there.
        Session("FechaInicial") = Request("FechaInicial")
        Session("FechaFinal") = Request("FechaFinal")
        Session("NumEsEs") = Request("NumEsEs")
        For Each Clave In New String() {"TotalPagos", "TotalCargos", "TotalMovimientos", "TotalCancPagos", "TotalAbonos", "Saldo"}
            Session(Clave) = 0
            Session(Clave & "2") = 0
        Next
        DoDataBindEstacion()
        DoDatabind("jalvero", DatosEmpresa, "Movimientosdiarios1", False)
        DoDatabind("selvoto", DatosEmpresa2, "Movimientosdiarios2", True)
        MostrarTotales("", LTotalPagos, LTotalCargos, LTotalMovimientos, LTotalCancPagos, LTotalAbonos, LSaldo)
        MostrarTotales("2", LTotalPagos2, LTotalCargos2, LTotalMovimientos2, LTotalCancPagos2, LTotalAbonos2, LSaldo2)
        MostrarTotales("3", LTotalPagos3, LTotalCargos3, LTotalMovimientos3, LTotalCancPagos3, LTotalAbonos3, LSaldo3)
    End Sub

    Private Sub MostrarTotales(ByVal Sufijo As String, ByVal Pagos As WebControls.Label, ByVal Cargos As WebControls.Label, ByVal Movimientos As WebControls.Label, ByVal CancPagos As WebControls.Label, ByVal Abonos As WebControls.Label, ByVal Saldo As WebControls.Label)
        Pagos.Text = FormatCurrency(Total("TotalPagos", Sufijo))
        Cargos.Text = FormatCurrency(Total("TotalCargos", Sufijo))
        Movimientos.Text = FormatCurrency(Total("TotalMovimientos", Sufijo))
        CancPagos.Text = FormatCurrency(Total("TotalCancPagos", Sufijo))
        Abonos.Text = FormatCurrency(Total("TotalAbonos", Sufijo))
        Saldo.Text = FormatCurrency(Total("Saldo", Sufijo))
    End Sub

    ' Suffix "3" is the sum of the own list ("") and the network list ("2").
    Private Function Total(ByVal Clave As String, ByVal Sufijo As String) As Double
        If Sufijo = "3" Then Return CDbl(Session(Clave)) + CDbl(Session(Clave & "2"))
        Return CDbl(Session(Clave & Sufijo))
    End Function

    Protected Sub DoDataBindEstacion()
        Dim Conn As SqlConnection
        Dim Comm As New SqlCommand
        Dim rdr As SqlDataReader
        Dim ComandoSQL As String
        Try
            Conn = New SqlConnection(CStr(Application("Conexion")))
            Conn.Open()
            Comm.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ComandoSQL = "Select NumCentro, RazonSocial, Siglas, RFC, Direccion=LTrim(RTrim(Direccion))+' Col. '+Colonia, Ciudad=Ciudad+(Select Descripcion From TEstados Where Estado = TCentrosSelvoto.Estado), Telefono, Fax From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"
            Comm.CommandText = ComandoSQL
            rdr = Comm.ExecuteReader()
            rdr.Read()
            LRazonSocial.Text = rdr("RazonSocial")
            CNumCentro.Text = rdr("NumCentro")
            LSiglas.Text = rdr("Siglas")
            LDireccion.Text = rdr("Direccion")
            LCiudad.Text = rdr("Ciudad")
            LTelefono.Text = rdr("Telefono")
            LFax.Text = rdr("Fax")
            LRFC.Text = rdr("RFC")
            rdr.Close()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ComandoSQL))
        Finally
            Conn.Close()
        End Try

        LPeriodo.Text = Server.HtmlEncode(Request("FechaInicial") & " - " & Request("FechaFinal"))
        LFechaEmision.Text = Fechas.FechaHora(Now())
    End Sub

    ''' <summary>
    ''' Lists the companies of the chosen types and range with movements in the period and has each
    ''' row's control load them: the own list at the chosen stations (Cargar), the network list at
    ''' every station, leaving out the own centre's company (CargarSelvoto).
    ''' </summary>
    Protected Sub DoDatabind(ByVal BD As String, ByVal Grid As System.Web.UI.WebControls.DataGrid, ByVal Control As String, ByVal Red As Boolean)
        Dim Conn As SqlConnection
        Dim Comm As New SqlCommand
        Dim ComandoSQL, Filtro As String
        Dim Tipos(), Estaciones() As String
        Dim I As Integer
        Try
            Conn = New SqlConnection("data source=" + Application("Servidor") + ";initial catalog=" + BD + ";persist security info=True;password=" + Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096")
            Conn.Open()
            Comm.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            Tipos = Split(Trim(Request("TipoEmpresa") & ""), ",")
            Filtro = ""
            For I = 0 To Tipos.Length - 1
                If I > 0 Then Filtro &= ","
                Filtro &= "@Tipo" & I
                Comm.Parameters.AddWithValue("@Tipo" & I, Val(Tipos(I)))
            Next
            Filtro = "TEmpresas.TipoEmpresa in (" & Filtro & ")"
            If Red Then
                Filtro &= " and isnull((Select NumCentro From TCentrosSelvoto Where NumEmpresa=TEmpresas.NumEmpresa), 0) <> @NumCentro"
                Comm.Parameters.AddWithValue("@NumCentro", Val(CNumCentro.Text))
            Else
                Estaciones = Split(Request("NumEsEs") & "", ",")
                Filtro &= " and TMovs.NumEs in ("
                For I = 0 To Estaciones.Length - 1
                    If I > 0 Then Filtro &= ","
                    Filtro &= "@NumEs" & I
                    Comm.Parameters.AddWithValue("@NumEs" & I, Val(Estaciones(I)))
                Next
                Filtro &= ")"
            End If
            Comm.Parameters.AddWithValue("@EmpresaInicial", IIf(Request("EmpresaInicial") & "" = "", "0", Request("EmpresaInicial")))
            Comm.Parameters.AddWithValue("@EmpresaFinal", IIf(Request("EmpresaFinal") & "" = "", "zzzzzzzzzzzzzzzzzz", Request("EmpresaFinal")))
            Comm.Parameters.AddWithValue("@FechaInicial", Request("FechaInicial") & "")
            Comm.Parameters.AddWithValue("@FechaFinal", Request("FechaFinal") & "")
            ComandoSQL = "Set DateFormat dmy Select Distinct TEmpresas.NumEmpresa, TEmpresas.RazonSocial From TEmpresas, TMovs " & _
                "Where TMovs.NumEmpresa = TEmpresas.NumEmpresa and TMovs.NumFactura >= 0 and TMovs.TipoMov in (0,1,3,7,8,11,12) " & _
                "and TMovs.FechaFact Between @FechaInicial and @FechaFinal and TEmpresas.Siglas Between @EmpresaInicial and @EmpresaFinal and " & _
                Filtro & " Order by TEmpresas.RazonSocial"
            Comm.CommandText = ComandoSQL
            Grid.DataSource = Comm.ExecuteReader()
            Grid.DataBind()
        Catch
            LRazonSocial.Text = Server.HtmlEncode(Err.Description) & "<br><br><br>" & Server.HtmlEncode(ComandoSQL)
        Finally
            Conn.Close()
        End Try

        For I = 0 To Grid.Items.Count - 1
            With CType(Grid.Items(I).FindControl(Control), movimientos_diarios_empresa)
                .NumEmpresa = Grid.Items(I).Cells(0).Text
                If Red Then .CargarSelvoto(BD) Else .Cargar(BD)
            End With
        Next
    End Sub

    Private Sub LinkExcel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LinkExcel.Click
        Response.ContentType = "application/vnd.ms-excel"
    End Sub
End Class

' Lists the companies a user can invoice, with a search box and paging, and offers two ways to
' jump to invoice listings: by a range of invoice numbers within a series, or by an outstanding
' balance. On first load it checks the user's identity and the chosen invoice series, binds the
' company grid and fills the series drop-down. The company query is kept in Session("Sql") and the
' search text in Session("CBusqueda"), so DoDataBind can rerun the same search on every page
' change. Each action that finds data redirects to a listing page, passing the idenvalidar and
' adaptador hidden values along.
Imports System.Web.UI.WebControls
Imports System.Math
Imports System.Drawing

Public Class listar_empresas_mantenimiento_facturas
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        '<-- Sección para Controlar Acceso Válido de Usuario -->
        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The identifier is kept both in session and in the idenvalidar hidden field, because
            ' the hidden value is what the redirects below put on the query string.
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' adaptador takes the session id. Later it is used as the workstation key when looking
            ' up the centre, and it is passed on to the listing pages.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try
        '-- Fin de Sección para Controlar Acceso -->

        If Session("NumSerie1") = "" Then
            Session("Regresar") = "/centro/facturacion/mantenimiento_facturas/listar_empresas_mantenimiento_facturas.aspx?algo=2"
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End If

        Dim NumSerie As Integer

        ' The database setup runs only on the first request. Postbacks keep the grid and controls
        ' through their own handlers.
        If Not Page.IsPostBack Then

            Dim cn As New SqlClient.SqlConnection
            Dim cm As New SqlClient.SqlCommand
            Dim dr As SqlClient.SqlDataReader
            Dim sql As String

            Dim Conexion As String = Application("Conexion")
            Try
                cn = New SqlClient.SqlConnection(Conexion)
                cn.Open()
                cm.Connection = cn
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sql)
            End Try

            ' The @Busqueda text is matched anywhere in the name, the siglas or the RFC. Rows with
            ' number 0 and rows marked 'BORRADO.' are left out, and only company types 0 to 2 are
            ' listed until the sporadic box widens the search.
            sql = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " & _
                  "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) " & _
                  "From TEmpresas " & _
                  "Where TipoEmpresa in (0, 1, 2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
                  "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                  "Order By RazonSocial"

            ' The grid's paging handler reruns this text from session, so it must be stored before
            ' any page change.
            Session("Sql") = sql

            ' Binding uses whatever search text is already in session, so a user returning to this
            ' page sees their last search.
            DoDataBind(sql)

            If Session("CBusqueda") <> "" Then
                CBusqueda.Text = Session("CBusqueda")
            End If

            Try
                ' Reads the centre of the workstation whose identificador equals adaptador. Only
                ' the first row is used.
                sql = "Select 	NumCentro " + _
                      "From TEstacionesTrabajo " + _
                      "Where identificador = '" + Session("adaptador") + "'"
                cm.CommandText = sql
                dr = cm.ExecuteReader()
                dr.Read()

                '*** Centro ***
                CNumCentro.Text = dr("NumCentro")
                dr.Close()
            Catch
                cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Reads the session's chosen series. Both range boxes start one below its
                ' NumFacturaSerie, so 501 puts 500 in each box.
                sql = "Select 	NumSerie, Descripcion, NumFacturaSerie " + _
                      "From TSeriesFact " + _
                      "Where NumSerie = " + Session("NumSerie1")
                cm.CommandText = sql
                dr = cm.ExecuteReader()
                dr.Read()

                CFacturaInicial.Text = dr("NumFacturaSerie") - 1
                CFacturaFinal.Text = dr("NumFacturaSerie") - 1
                NumSerie = dr("NumSerie")
                dr.Close()
            Catch
                cn.Close()
                Response.Redirect(Application("PaginaError") + "?back=-2&err=19&ref=" + Session("adaptador") + "&error=" + Err.Description + "&sql=" + sql)
            End Try

            Try
                ' Each drop-down item shows the trimmed series description followed by its current
                ' invoice number. Only series of this workstation's centre are offered.
                sql = "Select NumSerie, Descripcion=(LTrim(RTrim(Descripcion))+RTrim(Str(NumFacturaSerie))) " + _
                        "From TSeriesFact " + _
                        "Where NumSerie > 0 and NumCentro = " + CNumCentro.Text
                cm.CommandText = sql
                dr = cm.ExecuteReader()
                '*** Serie de la Factura ***
                With CNumSerie
                    .DataTextField = "Descripcion"
                    .DataValueField = "NumSerie"
                    .DataSource = dr
                    .DataBind()
                    ' Preselects the series read from Session("NumSerie1") above.
                    .SelectedIndex = .Items.IndexOf(.Items.FindByValue(CType(NumSerie, String)))
                End With
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-2&err=-1&error=" + Err.Description + "&sql=" + sql)
            Finally
                cn.Close()
            End Try

        End If

    End Sub

    Protected Sub DoDataBind(ByVal Sql As String)

        Dim cn As SqlClient.SqlConnection
        Dim da As SqlClient.SqlDataAdapter
        Dim ds As DataSet

        Dim Conexion As String = Application("Conexion")
        Try
            cn = New SqlClient.SqlConnection(Conexion)
            cn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try


        Try
            da = New SqlClient.SqlDataAdapter(Sql, cn)
            da.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session("CBusqueda")))
            ds = New DataSet
            da.Fill(ds, "TEmpresas")

            '*** Submit the DataReader to the databound control. ***
            DatosEmpresa.DataSource = ds.Tables("TEmpresas").DefaultView
            DatosEmpresa.DataBind()

            'Change color by cell within a row.
            Dim i As Integer
            ' Colours whole rows by the text of the second cell: "0" gives a red row with white
            ' text, "2" gives a white row with red text, and any other value keeps the grid's
            ' default style.
            For i = 0 To DatosEmpresa.Items.Count - 1
                If DatosEmpresa.Items(i).Cells(1).Text = "0" Then
                    DatosEmpresa.Items(i).BackColor = Color.Red   'Use Color Enumeration to apply to the row.
                    DatosEmpresa.Items(i).ForeColor = Color.White
                ElseIf DatosEmpresa.Items(i).Cells(1).Text = "2" Then
                    DatosEmpresa.Items(i).BackColor = Color.White   'Use Color Enumeration to apply to the row.
                    DatosEmpresa.Items(i).ForeColor = Color.Red
                End If
            Next

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            cn.Close()
        End Try

    End Sub

    Private Sub DatosEmpresa_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresa.PageIndexChanged

        ' The DataGrid does not page by itself. It needs the new index and a fresh bind with the
        ' stored query.
        DatosEmpresa.CurrentPageIndex = e.NewPageIndex
        Call DoDataBind(Session("Sql"))

    End Sub

    ''' <summary>
    ''' Builds a new company query from the search box and the sporadic check box, stores both in
    ''' session, and rebinds from the first page.
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim Filtro As String
        Dim tipo As String = "0, 1, 2"

        Session("CBusqueda") = CBusqueda.Text

        If Esporadicos.Checked Then
            ' Checking Esporadicos adds company type 3 to the listed types.
            tipo = "0, 1, 2, 3"
        End If

        Filtro = "Select NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper, " & _
                 "TipoEmpresa=(Select left(Descripcion,2) From TTipoEmpresa Where TipoEmpresa = TEmpresas.TipoEmpresa) " & _
                 "From TEmpresas " & _
                 "Where TipoEmpresa in (" & tipo & ") and " & _
                 "NumEmpresa > 0 and " & _
                 "RazonSocial <> 'BORRADO.' and " & _
                 "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') " & _
                 "Order By RazonSocial"

        Session("Sql") = Filtro

        ' The new result may have fewer pages than the current index, so paging starts over at
        ' zero.
        DatosEmpresa.CurrentPageIndex = 0

        DoDataBind(Filtro)

    End Sub

    ''' <summary>
    ''' A click on a row opens that company's invoice list, using the company number found in the
    ''' first cell.
    ''' </summary>
    Private Sub DatosEmpresa_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresa.ItemCommand

        If e.Item.Cells(0).Text > "0" Then

            ' The stored invoice range is cleared so the next page does not start from an earlier
            ' range.
            Session("FacturaInicial") = ""
            Session("FacturaFinal") = ""

            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" + e.Item.Cells(0).Text + "&idenvalidar=" + idenvalidar.Value + "&adaptador=" + adaptador.Value)

        End If

    End Sub

    ''' <summary>
    ''' Checks whether any invoice of the selected series lies in the typed number range. It only
    ''' redirects if at least one row exists; otherwise it shows a message and the user stays on
    ''' this page.
    ''' </summary>
    Private Sub BtnBuscarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFactura.Click

        Dim cn As SqlClient.SqlConnection
        Dim cm As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim sql As String

        Dim Conexion As String = Application("Conexion")
        Try
            cn = New SqlClient.SqlConnection(Conexion)
            cn.Open()
            cm.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sql)
        End Try

        sql = "Select NumFactura From TFacturas Where NumFactura Between @FacturaInicial and @FacturaFinal and NumSerie = @NumSerie"
        cm.Parameters.AddWithValue("@FacturaInicial", CFacturaInicial.Text)
        cm.Parameters.AddWithValue("@FacturaFinal", CFacturaFinal.Text)
        cm.Parameters.AddWithValue("@NumSerie", CNumSerie.SelectedItem.Value)
        Try
            cm.CommandText = sql
            dr = cm.ExecuteReader()
            If Not dr.Read() Then
                Mensaje.alert("No se Encontro Ninguna Factura")
                ' Return inside the Try still runs the Finally block, so the connection is closed
                ' on this path too.
                Return
            End If

            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?adaptador=" & adaptador.Value.ToString & "&idenvalidar=" & idenvalidar.Value.ToString & "&FacturaInicial=" & CFacturaInicial.Text & "&FacturaFinal=" & CFacturaFinal.Text & "&NumSerie=" & CNumSerie.SelectedItem.Value.ToString)
        Catch
            Mensaje.alert("No se Encontro Ninguna Factura")
        Finally
            cn.Close()
        End Try

    End Sub

    ''' <summary>
    ''' Looks for any uncancelled invoice whose unpaid balance is within 1% of the typed amount,
    ''' then redirects with that amount.
    ''' </summary>
    Private Sub BtnBuscarFacturaAdeudo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFacturaAdeudo.Click

        Dim cn As SqlClient.SqlConnection
        Dim cm As New SqlClient.SqlCommand
        Dim dr As SqlClient.SqlDataReader
        Dim sql As String

        Dim Conexion As String = Application("Conexion")
        Try
            cn = New SqlClient.SqlConnection(Conexion)
            cn.Open()
            cm.Connection = cn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + sql)
        End Try

        ' The tolerance scales with each invoice's own balance B, since the test is |B - Adeudo|
        ' <= 0.01·B. For Adeudo 100, a balance of 100.50 passes (its bounds are 98.995 to
        ' 101.005), while a balance of 102 fails (its bounds are 98.98 to 101.02).
        sql = "Select NumFactura, Monto, MontoPagado, Adeudo = Monto - MontoPagado " & _
              "From TFacturas " & _
              "Where 	Cancelada = 0 and Monto - MontoPagado Between @Adeudo - (Monto - MontoPagado)*.01 and @Adeudo + (Monto - MontoPagado)*.01"
        Try
            cm.CommandText = sql
            ' The amount is parsed with a dot as decimal separator whatever the server culture.
            ' Text that does not parse lands in the Catch and shows the same not-found message.
            cm.Parameters.AddWithValue("@Adeudo", Decimal.Parse(CAdeudo.Text, Globalization.CultureInfo.InvariantCulture))
            dr = cm.ExecuteReader()
            If Not dr.Read() Then
                Mensaje.alert("No se Encontro Ninguna Factura")
                Return
            End If

            Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?adaptador=" & adaptador.Value.ToString & "&idenvalidar=" & idenvalidar.Value.ToString & "&Adeudo=" & CAdeudo.Text)
        Catch
            Mensaje.alert("No se Encontro Ninguna Factura")
        Finally
            cn.Close()
        End Try

    End Sub

End Class

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Partial Class cancelar_movimientos_de_selvoto
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Page-level fields that BuscarNota fills from the found movement and CancelarNota reads later
    ''' in the same request; each request gets a new page instance, so they all start as Nothing.
    ''' </summary>
    Public LTipoMov As String
    Public LNumMov As String
    Public CNumFactura As String
    Public CNumSerie As String
    Public LVolumen As String
    Public LPrecio As String
    Public LFecha As String
    Public CFechaFact As String
    Public LProducto As String
    Public CProducto As String
    Public LMonto As String
    Public LMonto1 As String
    Public LMonto2 As String
    Public SecDespacho As String
    ''' <summary>
    ''' BuscarNota declares locals named TipoMov and Cancelado that shadow these two fields, so the
    ''' fields are never assigned; CTipoMov is what carries the type to CancelarNota.
    ''' </summary>
    Public TipoMov As String
    Public CTipoMov As String
    Public Cancelado As String
    Public CCodAut As String
    Public CDescripcion As String
    Public CNumEmpresa As String
    Public NumConductor As String
    Public NumVehiculo As String
    Public CNumEs As String
    Public CNumPosCarga As String
    Public LAfectado As String
    Public BanderaEmpresa As String

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

#End Region

    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        '
        ' CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        '
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Note the crossing of names: NumCentro goes in as BuscarNota's NumCentro, while the query
        ' value NumEs becomes NumCliente, which both methods receive as their NumEs parameter.
        Dim NumEs As Integer = Request("NumCentro")
        ' FolioCR is divided by 41 and the Double result is rounded to an Integer on assignment,
        ' e.g. 4100 gives NumMov 100.
        Dim NumMov As Integer = (Request("FolioCR") / 41)
        Dim NumMovSelvoto As Integer = Request("NumMovSelvoto")
        Dim NumCliente As Integer = Request("NumEs")
        Dim Mensaje As String
        ' The cancellation runs only on an exact "OK" from the checks; any other text, whether an
        ' error code or a refusal message, is written back as the response.
        Mensaje = BuscarNota(NumMov, NumEs, NumCliente, NumMovSelvoto)
        If Mensaje = "OK" Then
            Response.Write(CancelarNota(NumMovSelvoto, NumCliente))
        Else
            Response.Write(Mensaje)
        End If
    End Sub

    ''' <summary>
    ''' Checks that a sale can be cancelled and loads its data into the page fields; returns "OK", a
    ''' refusal message, or a step code ("1", "2") followed by the error description.
    ''' </summary>
    Protected Function BuscarNota(ByVal NumMov As Integer, ByVal NumCentro As Integer, ByVal NumEs As Integer, ByVal NumMovSelvoto As Integer) As String
        Dim CnxStr As String = Application.Item("Conexion")
        Dim SqlComm As SqlCommand = New SqlCommand
        Dim Cnx As SqlConnection
        Dim SqlStr As String
        Dim Dispositivo As String
        Dim TipoMov As String
        Dim Cancelado As String
        Dim NumEmpresa As Integer
        Dim NumVehiculo As Integer
        Dim DRBuscando As SqlDataReader
        Try
            Cnx = New SqlConnection(CnxStr)
            Cnx.Open()
            SqlComm.Connection = Cnx
        Catch
            Return "1" + Err.Description
        End Try

        Try
            SqlStr = "Select NumCentro From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.' "
            SqlComm.CommandText = SqlStr
            DRBuscando = SqlComm.ExecuteReader
            ' Only the first row returned is compared with NumCentro; with no rows, reading the
            ' item throws and the catch returns code "2".
            DRBuscando.Read()
            If DRBuscando.Item("NumCentro") <> NumCentro Then
                Cnx.Close()
                Return "Esta Venta no Pertenece a este Centro Selvoto"
            End If
            DRBuscando.Close()
        Catch
            Cnx.Close()
            Return "2" + Err.Description
        End Try
        Try
            ' Looks the movement up in TMovs by NumMov and customer NumEs; the two subselects add
            ' readable product and movement-type descriptions.
            SqlStr = "Select NumEs, Producto, NumMov, NumFactura, NumSerie, Volumen, Precio, Fecha, FechaFact, Monto, SecDespacho, TipoMov, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, Cancelado, CodAut, Descripcion, DescProducto = (Select Descripcion From TProductos Where Producto = TMovs.Producto), DescripcionTipoMov=(Select Descripcion From TTipoMov Where TipoMov = TMovs.TipoMov) From TMovs Where NumMov = " + NumMov.ToString + " and NumEs = " + NumEs.ToString
            SqlComm.CommandText = SqlStr
            DRBuscando = SqlComm.ExecuteReader
            DRBuscando.Read()
            ' If no row exists, or a column holds DBNull that cannot convert to String, the catch
            ' below falls back to TVentasPendientes.
            LTipoMov = DRBuscando.Item("DescripcionTipoMov")
            LNumMov = DRBuscando.Item("NumMov")
            CNumFactura = DRBuscando.Item("NumFactura")
            CNumSerie = DRBuscando.Item("NumSerie")
            LVolumen = DRBuscando.Item("Volumen")
            LPrecio = DRBuscando.Item("Precio")
            LFecha = Fechas.FechaHora(DRBuscando.Item("Fecha"))
            CFechaFact = Fechas.FechaHora(DRBuscando.Item("FechaFact"))
            LProducto = DRBuscando.Item("DescProducto")
            CProducto = DRBuscando.Item("Producto")
            LMonto = DRBuscando.Item("Monto")
            LMonto1 = DRBuscando.Item("Monto")
            LMonto2 = DRBuscando.Item("Monto")
            Dispositivo = Trim(DRBuscando.Item("SecDespacho"))
            TipoMov = Trim(DRBuscando.Item("TipoMov"))
            CTipoMov = Trim(DRBuscando.Item("TipoMov"))
            Cancelado = Trim(DRBuscando.Item("Cancelado"))
            CCodAut = Trim(DRBuscando.Item("CodAut"))
            CDescripcion = Trim(DRBuscando.Item("Descripcion"))
            CNumEmpresa = DRBuscando.Item("NumEmpresa")
            NumEmpresa = DRBuscando.Item("NumConductor")
            NumVehiculo = DRBuscando.Item("NumVehiculo")
            CNumPosCarga = DRBuscando.Item("NumPosCarga")
            CNumEs = DRBuscando.Item("NumEs")
        Catch
            ' The fallback searches pending sales by CodAut equal to NumMovSelvoto; a miss there
            ' ends the check with "NO ENCONTRADA".
            DRBuscando.Close()
            Try
                SqlStr = "Select NumEs, Producto, Volumen, Precio, FechaMov, Monto, SecDespacho, NumPosCarga, NumEmpresa, NumConductor, NumVehiculo, CodAut, RazonSocial, DescProducto = (Select Descripcion From TProductos Where Producto = TVentasPendientes .Producto) From TVentasPendientes Where CodAut = " + NumMovSelvoto.ToString + " And NumEs = " + NumEs.ToString
                SqlComm.CommandText = SqlStr
                DRBuscando = SqlComm.ExecuteReader
                DRBuscando.Read()
                ' "-1" marks a pending sale with no TMovs row; CancelarNota uses it to delete the
                ' pending row instead of updating TMovs.
                LNumMov = "-1"
                LVolumen = DRBuscando.Item("Volumen")
                LPrecio = DRBuscando.Item("Precio")
                LFecha = Fechas.FechaHora(DRBuscando.Item("FechaMov"))
                LProducto = DRBuscando.Item("DescProducto")
                CProducto = DRBuscando.Item("Producto")
                LMonto = DRBuscando.Item("Monto")
                LMonto1 = DRBuscando.Item("Monto")
                LMonto2 = DRBuscando.Item("Monto")
                Dispositivo = Trim(DRBuscando.Item("SecDespacho"))
                CCodAut = Trim(DRBuscando.Item("CodAut"))
                CDescripcion = Trim(DRBuscando.Item("RazonSocial"))
                CNumEmpresa = DRBuscando.Item("NumEmpresa")
                NumEmpresa = DRBuscando.Item("NumConductor")
                NumVehiculo = DRBuscando.Item("NumVehiculo")
                CNumPosCarga = DRBuscando.Item("NumPosCarga")
                CNumEs = DRBuscando.Item("NumEs")
            Catch
                Cnx.Close()
                Return "NO ENCONTRADA"
            End Try

        Finally
            ' Closes whichever reader was opened last, in both the normal and the fallback path.
            DRBuscando.Close()
        End Try
        ' For a pending sale the locals Cancelado and TipoMov are never assigned, so both the
        ' cancelled test and the 7/8 test are false for it.
        If Cancelado = "1" Then
            Cnx.Close()
            Return "Este Movimiento ya fue cancelado anteriormente"
        Else
            ' Types "7" and "8" skip the invoice check; every other type with NumFactura above
            ' zero is refused.
            If TipoMov = "7" Or TipoMov = "8" Then
            Else
                If CNumFactura > 0 Then
                    Cnx.Close()
                    Return "Este Movimiento Esta Facturado y no puede ser Cancelado"
                End If
            End If
            Cnx.Close()
            Return "OK"
        End If
    End Function

    ''' <summary>
    ''' Runs the cancellation in one transaction using the fields BuscarNota filled, so it must
    ''' follow a successful BuscarNota on the same page; returns "OK" or a step code "1" to "5" plus
    ''' the error description.
    ''' </summary>
    Protected Function CancelarNota(ByVal NumMovSelvoto As Integer, ByVal NumEs As Integer) As String
        Dim CnxStr As String = Application.Item("Conexion")
        Dim SqlComm As SqlCommand = New SqlCommand
        Dim Cnx As SqlConnection
        Dim SqlStr As String
        Dim DRBuscando As SqlDataReader
        Dim NumMov As Integer
        Dim Trans As SqlTransaction
        Try
            Cnx = New SqlConnection(CnxStr)
            Cnx.Open()
            Trans = Cnx.BeginTransaction
            SqlComm.Connection = Cnx
            SqlComm.Transaction = Trans
        Catch
            Return "1" + Err.Description
        End Try
        ' The batch starts with dmy so that the date text passed to AbonoEmpresaMasivo is read as
        ' day, month, year.
        SqlStr = "Set Dateformat dmy "

        If CTipoMov = "3" Then
            ' For type "3", a sale with a company and a loading position credits the company with
            ' the sale amount; a sale with position 0 goes through the ticket cancellation
            ' instead.
            If CInt(CNumEmpresa) > 0 And CInt(CNumPosCarga) > 0 Then
                ' The amount has "$" and "," stripped, e.g. "$1,234.50" becomes 1234.50.
                SqlStr = SqlStr + "Set DateFormat dmy " + " Exec AbonoEmpresaMasivo " + NumEs.ToString + ", " + CNumEmpresa + ", 0, '" + Fechas.FechaHora(CFechaFact) + "', " + Replace(Replace(LMonto1, "$", ""), ",", "") + ", 'Canc. Venta Real Automatico' "
            End If
            If CInt(CNumPosCarga) = 0 Then
                SqlStr = SqlStr + "Exec CancelarVentaManualTicket " + LNumMov + ", " + "0, 'Canc. Venta Ticket Automatico'"
            End If
        End If
        ' Pending sales only need their TVentasPendientes row removed, matched by CodAut and
        ' customer.
        If LNumMov = "-1" Then
            SqlStr = SqlStr + " Delete TVentasPendientes Where CodAut = " + NumMovSelvoto.ToString + " and NumEs = " + NumEs.ToString
        End If
        Try
            SqlComm.CommandText = SqlStr
            ' Everything built above runs as a single batch inside the transaction; if nothing was
            ' added, only the date setting executes.
            SqlComm.ExecuteNonQuery()
        Catch
            Trans.Rollback()
            Cnx.Close()
            Return "2" + Err.Description
        End Try
        If LNumMov <> "-1" Then
            Try
                ' @@IDENTITY gives the last identity value created in this session, such as a row
                ' inserted by the procedures above; when there is none it is null, and the
                ' original LNumMov is used.
                SqlComm.CommandText = "Select @@IDENTITY as ident"
                DRBuscando = SqlComm.ExecuteReader
                DRBuscando.Read()
                If IsDBNull(DRBuscando.Item("ident")) Then NumMov = CInt(LNumMov) Else NumMov = DRBuscando.Item("ident")
                DRBuscando.Close()
            Catch
                Trans.Rollback()
                Cnx.Close()
                Return "3" + Err.Description
            End Try

            If CTipoMov = "0" Or CTipoMov = "1" Or CTipoMov = "2" Or CTipoMov = "3" Then
                Try
                    ' Marks both the original movement and the one from @@IDENTITY as cancelled
                    ' and sets NumFactura to -100; when both numbers are equal, the IN list just
                    ' names one row twice.
                    SqlStr = "Update TMovs Set NumFactura = -100, Cancelado = 1 Where NumMov in (" + LNumMov + ", " + NumMov.ToString + ")"
                    SqlComm.CommandText = SqlStr
                    SqlComm.ExecuteNonQuery()
                Catch
                    Trans.Rollback()
                    Cnx.Close()
                    Return "4" + Err.Description
                End Try
            End If
        End If
        Try
            ' Nothing is kept unless the commit succeeds; the Finally closes the connection after
            ' either outcome.
            Trans.Commit()
        Catch
            Trans.Rollback()
            Cnx.Close()
            Return "5" + Err.Description
        Finally
            Cnx.Close()
        End Try
        Return "OK"
    End Function

End Class

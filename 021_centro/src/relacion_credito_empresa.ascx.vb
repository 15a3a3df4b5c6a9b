' Loads one company's credit summary and invoice list from the SQL Server catalog the caller
' names, and shows them in the labels and grid. Cargar needs NumEmpresa set and the controls
' already built. It opens one connection, fills the labels, binds the grid and closes the
' connection. It then adds the three amounts to session totals for two specific catalogs, so calls
' from several instances accumulate per-session sums.
Imports System.Data.Sql
Imports System.Data.SqlClient

Public Class relacion_credito_empresa
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Company number used as the filter in both queries; it must be set before Cargar is called.
    ''' </summary>
    Public NumEmpresa As Integer

    Public Sub Cargar(ByVal BD As String)
        Dim Cmd As New SqlCommand
        Dim Cn As SqlConnection, Q As String
        Dim Dr As SqlDataReader, Cadena As String

        ' The server and credentials come from Application state, and the catalog comes from the
        ' BD argument.
        Cadena = "data source=" + Application("Servidor") + _
                 ";initial catalog=" + BD + _
                 ";persist security info=True;password=" + Application("Password") + ";user id=" + Application("Usuario") + _
                 ";packet size=4096"
        Try
            Cn = New SqlConnection(Cadena)
            Cn.Open()
            Cmd.Connection = Cn
        Catch
            ' If the connection fails, redirects to the error page, passing the error text with
            ' its line breaks removed.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=RCBase Datos: " + _
                              Application("BD") + ", Servidor: " + Application("Servidor") + _
                              "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Try
            ' Str(x, 12, 2) yields 12-character text with two decimals; with Facturado 100,
            ' Consumos 30 and Depositos 10, PorFacturar is 20.00 and Saldo is 120.00.
            Q = "Select RazonSocial, Siglas, Facturado = Str(Facturado, 12, 2), PorFacturar = Str(Consumos - Depositos, 12, 2), Saldo =  Str(Facturado + Consumos - Depositos, 12, 2) From TVirtualCredito Where NumEmpresaFac = " & NumEmpresa.ToString
            Cmd.CommandText = Q
            Dr = Cmd.ExecuteReader
            ' Only the first matching row is used; if no row exists, reading a column throws and
            ' the catch path runs.
            Dr.Read()
            LRazonSocial.Text = Dr("RazonSocial")
            LSiglas.Text = Dr("Siglas")
            LFacturado.Text = Dr("Facturado")
            LPorFacturar.Text = Dr("PorFacturar")
            LSaldo.Text = Dr("Saldo")
            Dr.Close()
        Catch
            If Not Dr Is Nothing Then Dr.Close()
            ' Errors are shown in the company-name label together with the query text.
            LRazonSocial.Text = Err.Description & "<br><br><br>" & Q
        End Try

        Try                
            Q = "Select	" & _
             "Factura = Descripcion + Str(NumFactura),  " & _
             "Adeudo = Str(Adeudo, 12, 2), " & _
             "Fecha_Emision = Convert(Char(10), Fecha_Emision, 21), " & _
             "Fecha_Vencimiento = Convert(Char(10), Fecha_Vencimiento, 21) " & _
             "From TVirtualFacturas " & _
             "Where NumEmpresa = " & NumEmpresa.ToString & _
             " Order by NumFactura "
            Cmd.CommandText = Q
            Dr = Cmd.ExecuteReader
            DatosMovimientos.DataSource = Dr
            DatosMovimientos.DataBind()
            ' Hides the grid when the company has no invoices.
            If DatosMovimientos.Items.Count = 0 Then
                DatosMovimientos.Visible = False
            End If
        Catch
            LRazonSocial.Text = Err.Description & "<br><br><br>" & Q
        Finally
            ' Runs whether or not the grid query succeeded.
            Cn.Close()
        End Try

        ' Totals are added only when the balance label was filled, and only for the two named
        ' catalogs, matched case-insensitively.
        If LSaldo.Text <> "" Then
        Select Case UCase(BD)
            Case "JALVERO"
                Session("TotalFacturado") += CDbl(LFacturado.Text)
                Session("TotalPorFacturar") += CDbl(LPorFacturar.Text)
                Session("TotalSaldo") += CDbl(LSaldo.Text)
            Case "SELVOTO"
                Session("TotalFacturado2") += CDbl(LFacturado.Text)
                Session("TotalPorFacturar2") += CDbl(LPorFacturar.Text)
                Session("TotalSaldo2") += CDbl(LSaldo.Text)
        End Select
        End If
    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Wired through Handles because automatic event wiring is off in the subclass.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

End Class

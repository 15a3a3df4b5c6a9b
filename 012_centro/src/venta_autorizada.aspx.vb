Imports System.Data.SqlClient
''' <summary>
''' Shows one pending sale awaiting authorization for the session's station, read from
''' TVentasPendientes. Page_Load runs only when the session holds a positive remote user number. It
''' opens a connection from the application's connection string and loads the first matching row
''' into the labels. When that row's authorization code is -1, it deletes the row and shows a
''' rejection message, and on the first request any empty labels are filled from HTML-encoded query
''' values.
''' </summary>
Public Class venta_autorizada
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Returns the request's profile typed as DefaultProfile, hiding the base member.
    ''' </summary>
    Protected Shadows ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property
    Protected Shadows ReadOnly Property ApplicationInstance() As ASP.global_asax
        Get
            Return CType(Context.ApplicationInstance, ASP.global_asax)
        End Get
    End Property
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dr As SqlDataReader
        Dim SQLTotal As SqlClient.SqlCommand
        Dim Cnnstr As String
        Dim Sql As String
        Dim NumVentaPendiente As Integer
        Dim NumVentaPorAutorizar As Integer
        ' A missing or non-positive remote user number leaves every label at its markup default,
        ' because nothing below runs.
        If Session("NumUsuarioRemoto") <= 0 Then
            Exit Sub
        End If
        SQLTotal = New SqlClient.SqlCommand()
        Cnnstr = CType(Application("Conexion"), String)
        Try
            Dim cnn As New SqlConnection(Cnnstr)
            cnn.Open()
            SQLTotal.Connection = cnn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + "Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql)
        End Try
        ' Absent query parameters convert to 0.
        NumVentaPorAutorizar = CType(Request("NumVentaPorAutorizar"), Integer)
        NumVentaPendiente = CType(Request("NumVentaPendiente"), Integer)
        Try
            Sql = "Select CodAut, NumVentaPendiente, MontoAut, RazonSocial, NumPosCarga From TVentasPendientes Where NumEs = @NumEs and NumVentaPorAutorizar = " + NumVentaPorAutorizar.ToString
            ' For example, NumVentaPendiente 25 adds "and NumVentaPendiente = 25", while 0 matches
            ' on NumEs and NumVentaPorAutorizar only, and the first returned row is shown.
            If NumVentaPendiente > "0" Then
                Sql = Sql + " and NumVentaPendiente = " + NumVentaPendiente.ToString
            End If
            SQLTotal.CommandText = Sql
            SQLTotal.Parameters.AddWithValue("@NumEs", Session("NumEs"))
            dr = SQLTotal.ExecuteReader
            ' The result of Read is not checked, so with no matching row the column access below
            ' throws and the outer Catch handles it.
            dr.Read()
            CodAut.Text = CType(dr("CodAut"), String)
            MontoAut.Text = FormatCurrency(dr("MontoAut"))
            LRazonSocial.Text = CType(dr("RazonSocial"), String)
            LNumPosCarga.Text = CType(dr("NumPosCarga"), String)
            ' A code of -1 marks a rejected request, and the row is deleted from
            ' TVentasPendientes.
            If CodAut.Text = "-1" Then
                Try
                    ' The row key is read before the reader closes, because the reader must be
                    ' closed before ExecuteNonQuery can run on the same command and connection.
                    Sql = "Delete From TVentasPendientes Where NumVentaPendiente = " + dr("NumVentaPendiente").ToString
                    dr.Close()
                    SQLTotal.CommandText = Sql
                    SQLTotal.ExecuteNonQuery()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
                End Try
                CodAut.Text = "Se Rechazo la Solicitud de Venta Manual"
            End If
        Catch
            ' Any failure in the lookup or display writes a script that calls refrescar after 1000
            ' ms.
            Response.Write("<script>setTimeout('refrescar()',1000);</script>")
        Finally
            ' The reader is Nothing when the failure came before ExecuteReader.
            If dr IsNot Nothing Then dr.Close()
            If SQLTotal.Connection IsNot Nothing Then SQLTotal.Connection.Close()
        End Try
        SQLTotal.Connection.Close()

        ' Introducir aquí el código de usuario para inicializar la página
        If Not Page.IsPostBack Then
            ' Labels already filled from the database keep their values, and query-string values
            ' only fill the gaps.
            If LRazonSocial.Text = "" Then
                LRazonSocial.Text = Server.HtmlEncode(Request("RazonSocial"))
                LNumPosCarga.Text = Server.HtmlEncode(Request("NumPosCarga"))
            End If
            LNombre.Text = Server.HtmlEncode(Request("Nombre"))
            LDescripcion.Text = Server.HtmlEncode(Request("Descripcion"))
        End If
    End Sub
End Class

Imports System.Data.SqlClient

''' <summary>
''' Reprints an invoice, optionally reissuing it under the next number of the session's chosen
''' series. Page_Load first checks the caller's identity and permission. It then opens one SQL
''' transaction that every later statement shares through the sqlestaciones command. When a new
''' folio is requested, it copies the invoice row, moves its items and movements to the new number,
''' cancels the original through a stored procedure, replays its payments and advances the series
''' counter. It logs the action and commits before cancelling any electronic invoice and printing.
''' The print text is written to a file, and the user returns to the list page given by
''' tipobusqueda.
''' </summary>
Public Class reimpresion_factura
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''Control idenvalidar.
    '''</summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control idenvalidar2.
    '''</summary>
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control ad.
    '''</summary>
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control na.
    '''</summary>
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control ur.
    '''</summary>
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control adaptador.
    '''</summary>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control opcion.
    '''</summary>
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''Control CDescripcionSerie.
    '''</summary>
    Protected WithEvents CDescripcionSerie As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control debug.
    '''</summary>
    Protected WithEvents debug As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Control forma.
    '''</summary>
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Propiedad Profile fuertemente tipada.
    '''</summary>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            ' Casts the context profile to the typed default profile that the site generates.
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Permite acceder a la instancia de aplicación generada para la aplicación.
    '''</summary>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            ' Casts the running application instance to the type generated for the site's
            ' global.asax.
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Calls the designer hook, which is empty here, so page initialisation does nothing else.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs the whole reprint in one pass on load. A Response.Redirect in any step ends the
    ''' request, so the steps after a failed one don't run. Each database failure rolls back the
    ''' shared transaction and closes the connection before redirecting to the error page.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim fechahora As String
        Dim FechaHoraCancelacion As String
        Dim TipoFactura As String
        Dim cadena_impresion As String
        Dim SerieElectronica As Integer
        Dim resp As String
        Dim NumEmpresa As Integer
        Dim Concepto As String
        Dim NumUsuario As Integer
        Dim NumUsuarioFactura As Integer
        Dim Monto As Double
        Dim MontoPagado As Double
        Dim FechaPago As String
        Dim TipoPago As String
        Dim InfoAdicional As String
        Dim IVA As Integer
        Dim IVAFactura As Integer
        Dim FechaHoraEmision As String
        Dim NumFacturaAnterior As String
        Dim NumMovPago, Cancelado As Integer
        Dim montofact As Double
        Dim newfolio As Boolean
        Dim FechaFact As Date
        Dim descr As String
        Dim querystring As Object
        Dim clase_selvoto As ClassSelvoto
        Dim NumFactura, NumSerie As Integer
        Dim NumFacturaOriginal, NumSerieOriginal As Integer
        Dim SerieFactura As String

        Dim connstringBD, sqlstringBD As String
        Dim connSucursal As SqlConnection
        Dim sqlestaciones As SqlClient.SqlCommand
        Dim cmd As SqlClient.SqlCommand
        Dim readerestaciones As SqlClient.SqlDataReader
        Dim TransaccionBD As SqlClient.SqlTransaction

        Dim sw As Object
        Dim NombreArchivoFacturaElectronica As String

        'añadido 2004-04-30    -------------------------------------------------------------
        Try
            ' Refreshes the session identifier from the stored value and the posted idenvalidar2,
            ' then echoes it into the hidden field so the next post can send it back. The
            ' permission check further down reads the session copy.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' The session ID doubles as the workstation identifier that the IVA query matches
            ' against TEstacionesTrabajo.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        sqlestaciones = New SqlClient.SqlCommand
        cmd = New SqlClient.SqlCommand

        connstringBD = Application("Conexion")
        newfolio = False
        ' The request values are converted to Integer implicitly, so a missing or non-numeric
        ' number raises an error before any database work.
        NumFactura = Request("NumFactura")
        NumSerie = Request("NumSerie")
        SerieFactura = Request("Serie_Factura")
        ' Keeps the requested number and series, because a new folio overwrites NumFactura and
        ' NumSerie. Every move, cancellation and payment lookup must still target the original
        ' invoice.
        NumFacturaOriginal = NumFactura
        NumSerieOriginal = NumSerie

        ' Without a chosen series the user is sent to pick one. Regresar stores this page's full
        ' query so the selection page can come back with the same invoice and options.
        If Session("NumSerie1") = "" Then
            Session("Regresar") = "/centro/facturacion/mantenimiento_facturas/reimpresion_factura.aspx?NumEmpresa=" & Request("NumEmpresa") & "&NumFactura=" & NumFactura.ToString() & "&NumSerie=" & NumSerie.ToString() & "&NuevoFolio=" & Request("NuevoFolio") & "&TipoBusqueda=" & Request("TipoBusqueda")
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End If

        Try
            ' Opens one connection and one transaction and binds both commands to them. Nothing is
            ' visible to other sessions until the commit near the end, and any rollback undoes
            ' every step together.
            connSucursal = New SqlClient.SqlConnection(connstringBD)
            connSucursal.Open()
            TransaccionBD = connSucursal.BeginTransaction()
            sqlestaciones.Connection = connSucursal
            cmd.Connection = connSucursal
            sqlestaciones.Transaction = TransaccionBD
            cmd.Transaction = TransaccionBD
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        clase_selvoto = New ClassSelvoto()

        ' Checks privilege 83 for the session user. Result 0 sends the user to the database error
        ' page, -1 means no privilege and 2 means a suspended user. Only result 1 supplies the
        ' NumUsuario recorded in cancellations, payments and the log.
        Select Case (clase_selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 83))

            Case 0
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: ReImprimir Factura"
                Session("mensaje3") = "Opcion: ReImprimir Facturas"
                connSucursal.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                NumUsuario = clase_selvoto.NumUsuario
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                connSucursal.Close()
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        ' obtiene el valor de iva
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        Try
            ' Looks up the IVA of the centre that owns this workstation. If the lookup fails, the
            ' reader is closed and IVA keeps its default of zero, which is the value later passed
            ' to ImprimirFactura.
            sqlstringBD = "Select  " & _
                          "IVA=(Select IVA From TCentrosSelvoto Where NumCentro = TEstacionesTrabajo.NumCentro) " & _
                          "From TEstacionesTrabajo " & _
                          "Where Identificador = '" + Session("adaptador") + "'"
            sqlestaciones.CommandText = sqlstringBD
            readerestaciones = sqlestaciones.ExecuteReader()
            readerestaciones.Read()

            IVA = readerestaciones.Item("IVA")
            readerestaciones.Close()

        Catch
            readerestaciones.Close()
        End Try
        ' ********* para facturas a la segunda ****************

        If Request("NuevoFolio") = "1" Then
            ' newfolio is passed to the printing routine so it knows the invoice was reissued
            ' under a new number.
            newfolio = True

            Try
                ' UPDLOCK inside the open transaction holds the series row until the commit. Two
                ' concurrent reprints on the same series therefore can't both read the same
                ' NumFacturaSerie before it is incremented. For example, a counter of 120 gives
                ' the new invoice number 120 and becomes 121.
                sqlstringBD = "Select 	NumSerie, Descripcion, NumFacturaSerie From TSeriesFact With (UPDLOCK) " & _
                              "Where NumSerie = " + Session("NumSerie1")
                sqlestaciones.CommandText = sqlstringBD
                readerestaciones = sqlestaciones.ExecuteReader()
                readerestaciones.Read()
                NumFactura = readerestaciones.Item("NumFacturaSerie")
                NumSerie = readerestaciones.Item("NumSerie")
                CDescripcionSerie.Text = readerestaciones.Item("Descripcion")
                readerestaciones.Close()
            Catch
                ' If the series can't be read, the user is sent to the printer selection page,
                ' with Regresar set to return here afterwards.
                Session("Regresar") = "/centro/facturacion/mantenimiento_facturas/reimpresion_factura.aspx?NumEmpresa=" & Request("NumEmpresa") & "&NumFactura=" & NumFactura.ToString() & "&NumSerie=" & NumSerie.ToString() & "&NuevoFolio=" & Request("NuevoFolio") & "&TipoBusqueda=" & Request("TipoBusqueda")
                readerestaciones.Close()
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect("/centro/facturacion/selecciona_impresora.aspx")
            End Try

            Try
                ' Reads the original invoice row. Its values become the copy inserted under the
                ' new number and series.
                sqlstringBD = "Select * From TFacturas " & _
                              "Where Numfactura = " & NumFacturaOriginal.ToString & " and NumSerie = " & NumSerieOriginal.ToString

                sqlestaciones.CommandText = sqlstringBD
                readerestaciones = sqlestaciones.ExecuteReader()
                readerestaciones.Read()

                NumEmpresa = readerestaciones.Item("NumEmpresa")

                ' Emission date and time are rendered with the server's short date and time
                ' formats. FechaHoraEmision goes into the insert, and fechahora is parsed back
                ' with CDate for printing.
                FechaHoraEmision = FormatDateTime(readerestaciones.Item("Fecha_Emision"), DateFormat.ShortDate) & " " & FormatDateTime(readerestaciones.Item("Fecha_Emision"), DateFormat.ShortTime)
                fechahora = FormatDateTime(readerestaciones.Item("Fecha_Emision"), DateFormat.ShortDate) & " " & FormatDateTime(readerestaciones.Item("Fecha_Emision"), DateFormat.ShortTime)

                Concepto = readerestaciones.Item("Concepto").ToString().Trim()
                NumUsuarioFactura = readerestaciones.Item("NumUsuario")

                Monto = readerestaciones.Item("Monto")
                MontoPagado = readerestaciones.Item("MontoPagado")
                TipoPago = readerestaciones.Item("TipoPago")
                InfoAdicional = readerestaciones.Item("InfoAdicional")

                TipoFactura = readerestaciones.Item("TipoFactura")
                IVAFactura = readerestaciones.Item("IVA")
                SerieElectronica = readerestaciones.Item("SerieElectronica")
                ' CStr on a database null raises an error, so an invoice with no substitute number
                ' stores an empty string instead.
                Try
                    NumFacturaAnterior = CStr(readerestaciones.Item("NumFacturaSustituta"))
                Catch
                    NumFacturaAnterior = ""
                End Try
                Try
                    ' A null Fecha_Pago makes FormatDateTime raise, so the Catch branch builds the
                    ' same insert without the Fecha_Pago column. The exception acts as the
                    ' null-date switch.
                    FechaPago = FormatDateTime(readerestaciones.Item("Fecha_Pago"), DateFormat.ShortDate) & " " & FormatDateTime(readerestaciones.Item("Fecha_Pago"), DateFormat.ShortTime)

                    ' Set DateFormat dmy makes SQL Server read the quoted date literals as day,
                    ' month, year within this batch.
                    sqlstringBD = "Set DateFormat dmy " & _
                                        "Insert Into TFacturas " & _
                                        "(NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto, MontoPagado, TipoPago, InfoAdicional, NumSerie, TipoFactura, NumFacturaSustituta, Fecha_Pago, IVA) " & _
                                        "Values(" & NumFactura.ToString() & ", " & _
                                          NumEmpresa.ToString & ",'" & _
                                          FechaHoraEmision & "',@Concepto," & _
                                          NumUsuarioFactura.ToString & "," & _
                                          Monto.ToString & "," & _
                                          MontoPagado.ToString & "," & _
                                          TipoPago & ",@InfoAdicional," & _
                                          NumSerie.ToString() & ", " & _
                                          TipoFactura & ", @NumFacturaSustituta,'" & _
                                          FechaPago & "', " & _
                                          IVAFactura.ToString & ")"

                Catch
                    sqlstringBD = "Set DateFormat dmy " & _
                                        "Insert Into TFacturas " & _
                                        "(NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto, MontoPagado, TipoPago, InfoAdicional, NumSerie, TipoFactura, NumFacturaSustituta, IVA) " & _
                                        "Values(" & NumFactura.ToString() & ", " & _
                                          NumEmpresa.ToString & ",'" & _
                                          FechaHoraEmision & "',@Concepto," & _
                                          NumUsuarioFactura.ToString & "," & _
                                          Monto.ToString & "," & _
                                          MontoPagado.ToString & "," & _
                                          TipoPago & ",@InfoAdicional," & _
                                          NumSerie.ToString() & ", " & _
                                          TipoFactura & ", @NumFacturaSustituta, " & IVAFactura.ToString & ")"
                End Try

                ' For a zero-IVA invoice, an extra update is appended to the same batch. It runs
                ' right after the insert and targets the new number and series.
                If IVAFactura = 0 Then
                    sqlstringBD &= " Update TFacturas Set IVA = 0 Where Numfactura=" & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString()
                End If

                ' The reader must be closed before the same connection runs another command.
                readerestaciones.Close()

                sqlestaciones.CommandText = sqlstringBD
                ' Free-text fields travel as parameters. Clearing them after execution keeps the
                ' shared command free of stale parameters for the next statements.
                sqlestaciones.Parameters.AddWithValue("@Concepto", Concepto)
                sqlestaciones.Parameters.AddWithValue("@InfoAdicional", InfoAdicional)
                sqlestaciones.Parameters.AddWithValue("@NumFacturaSustituta", NumFacturaAnterior)
                sqlestaciones.ExecuteNonQuery()
                sqlestaciones.Parameters.Clear()

            Catch
                readerestaciones.Close()
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=251&ref=&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try
            Try
                ' Retargets the IVA link, so the row whose NumFacturaIVA and NumSerieIVA pointed
                ' at the original invoice now points at the new one. Each Top 1 subquery picks its
                ' value from rows linked to the original. When no row is linked, both give NULL
                ' and nothing is updated.
                sqlstringBD = "Update TFacturas " & _
                            "Set NumFacturaIVA = " & NumFactura.ToString() & _
                            ", NumSerieIVA = " & NumSerie.ToString() & _
                            " Where 	NumFactura = (Select Top 1 NumFactura From TFacturas Where NumFacturaIVA = " & NumFacturaOriginal.ToString() & " and NumSerieIVA = " & NumSerieOriginal.ToString() & ") and " & _
                                    "NumSerie =  (Select Top 1 NumSerie From TFacturas Where NumFacturaIVA = " & NumFacturaOriginal.ToString() & " and NumSerieIVA = " & NumSerieOriginal.ToString() & ") "

                sqlestaciones.CommandText = sqlstringBD
                sqlestaciones.ExecuteNonQuery()

            Catch
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try
            Try
                ' Moves the original invoice's movements to the new number, leaving types 7 and 8
                ' behind. Type 7 payments are re-created below through PagoFactura instead of
                ' being moved.
                sqlstringBD = "Update TMovs set NumFactura = " & NumFactura.ToString() & _
                            ", NumSerie = " & NumSerie.ToString() & _
                              " Where TipoMov Not In (7,8) and  NumFactura = " & NumFacturaOriginal.ToString() & " and NumSerie = " & NumSerieOriginal.ToString()

                sqlestaciones.CommandText = sqlstringBD
                sqlestaciones.ExecuteNonQuery()

            Catch
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try

            Try
                ' Moves every item line of the original invoice to the new number and series.
                sqlstringBD = "Update TArticulosFactura Set NumFactura = " & NumFactura.ToString() & ", NumSerie = " & NumSerie.ToString() & _
                              " Where NumFactura = " & NumFacturaOriginal.ToString() & " and NumSerie = " & NumSerieOriginal.ToString()

                sqlestaciones.CommandText = sqlstringBD
                sqlestaciones.ExecuteNonQuery()

            Catch
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try

            ' The cancellation is stamped with the current server time, formatted the same way as
            ' the emission date.
            FechaHoraCancelacion = FormatDateTime(Now, DateFormat.ShortDate) & " " & FormatDateTime(Now, DateFormat.ShortTime)
            ' Picks the cancellation procedure by invoice type. Types 0 and 3 share the cash
            ' procedure, and types 2 and 4 share the credit procedure. Only the credit procedure
            ' takes a @Motivo parameter, built from the requested invoice number.
            Select Case TipoFactura
                Case "0"   'factura de Contado
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaContado " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString()
                Case "1"    'factura de Debito
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaDebito " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString()
                Case "2", "4"    'factura de Credito   //  'Factura Credito fraccionada
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaCredito " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString() & _
                                  ", @Motivo"
                    sqlestaciones.Parameters.AddWithValue("@Motivo", "ReImpresion de Factura, " & Request("NumFactura"))
                Case "3"    'factura de Contado PRORROGA
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaContado " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString()
                Case "5"    'factura de Vales
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaVales " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString()
                Case "8"    'factura de uno porciento
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaUnoPorciento " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString()
                Case "9"    'factura de credito 1 iva
                    sqlstringBD = "Set DateFormat dmy Exec CancelarFacturaCredito1IVA " & NumEmpresa.ToString() & "," & NumUsuario.ToString & ",'" & FechaHoraCancelacion & "'," & NumSerieOriginal.ToString() & "," & NumFacturaOriginal.ToString()
            End Select

            Try
                sqlestaciones.CommandText = sqlstringBD
                sqlestaciones.ExecuteNonQuery()
                ' Clearing here also means the payment parameters below are numbered from zero.
                sqlestaciones.Parameters.Clear()
            Catch
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try

            ' 
            ' CANCELACION SI EXISTEN MOVIMIENTOS DE PAGO ASOCIADAS A UNA FACTURA
            '
            ' ========================================================================================
            '- 26-01-2007 -- derivado del proyecto de sucursales        
            Try
                ' Replays each type 7 payment of the original invoice onto the new invoice in one
                ' batch, reusing the amount, the date and the description with "*" appended. A
                ' payment that was cancelled is recreated and then cancelled again. @@IDENTITY
                ' captures the new movement for CancelacionPagoFactura, so the new invoice keeps
                ' the same cancelled state.
                sqlstringBD = "Select * From TMovs Where TipoMov = 7 and NumFactura = " & NumFacturaOriginal.ToString() & " and NumSerie = " & NumSerieOriginal.ToString()
                sqlestaciones.CommandText = sqlstringBD

                readerestaciones = sqlestaciones.ExecuteReader()

                sqlstringBD = "Set Dateformat dmy " & _
                              "Declare @NumMovPago int "

                While readerestaciones.Read()

                    montofact = readerestaciones.Item("Monto")
                    descr = readerestaciones.Item("Descripcion").ToString().Trim() & "*"
                    FechaFact = readerestaciones.Item("FechaFact")
                    NumMovPago = readerestaciones.Item("NumMov")
                    Cancelado = readerestaciones.Item("Cancelado")

                    ' Parameter names follow the current count, so three payments use
                    ' @Descripcion0, @Descripcion1 and @Descripcion2, and each Exec refers to its
                    ' own description.
                    Dim NombreParametro As String = "@Descripcion" & sqlestaciones.Parameters.Count.ToString()

                    If Cancelado = 0 Then
                        ' The payment date is written as dd-MM-yyyy HH:mm to match the dmy setting
                        ' at the start of the batch.
                        sqlstringBD = sqlstringBD & "Exec PagoFactura " & NumUsuario.ToString & ", " & NumSerie.ToString() & ", " & NumFactura.ToString() & ", " & montofact.ToString() & ", " & NombreParametro & ", '" & FechaFact.ToString("dd-MM-yyyy HH:mm") & "'"
                    Else
                        sqlstringBD = sqlstringBD & "Exec PagoFactura " & NumUsuario.ToString & ", " & NumSerie.ToString() & ", " & NumFactura.ToString() & ", " & montofact.ToString() & ", " & NombreParametro & ", '" & FechaFact.ToString("dd-MM-yyyy HH:mm") & "' " & _
                                                    "Select @NumMovPago = @@IDENTITY " & _
                                                    "Exec CancelacionPagoFactura @NumMovPago, " & NumUsuario.ToString & " "
                    End If
                    sqlestaciones.Parameters.AddWithValue(NombreParametro, descr)
                End While
                ' The payment reader is closed before the batch runs, because both use the same
                ' connection.
                readerestaciones.Close()

                ' The batch always starts with the SET and DECLARE. With no payment rows it still
                ' runs, containing only those statements.
                If sqlstringBD.Trim() <> "" Then
                    sqlestaciones.CommandText = sqlstringBD
                    sqlestaciones.ExecuteNonQuery()
                End If
                sqlestaciones.Parameters.Clear()
            Catch ex As Exception
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try

            ' ========================================================================================

            Try
                ' Advances the series counter that was read under UPDLOCK, so the next invoice on
                ' this series gets the following number.
                sqlstringBD = "Update TSeriesFact set NumFacturaSerie = NumFacturaSerie + 1 Where NumSerie = " & Session("NumSerie1").ToString
                sqlestaciones.CommandText = sqlstringBD
                sqlestaciones.ExecuteNonQuery()
            Catch
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=118&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try

        Else

            ' 2003-10-22
            Try
                ' Without a new folio, the invoice keeps its number. Only the series description,
                ' used for the output file name, and the emission date for printing are read.
                sqlstringBD = "Select Descripcion From TSeriesFact Where NumSerie = " & Session("NumSerie1").ToString
                sqlestaciones.CommandText = sqlstringBD
                readerestaciones = sqlestaciones.ExecuteReader()
                readerestaciones.Read()
                CDescripcionSerie.Text = readerestaciones.Item("Descripcion")
                readerestaciones.Close()
            Catch
                readerestaciones.Close()
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sqlstringBD)
            End Try
            Try
                sqlstringBD = "Set DateFormat DMY " & _
                              "Select Fecha_Emision From TFacturas " & _
                              "Where Numfactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                sqlestaciones.CommandText = sqlstringBD
                readerestaciones = sqlestaciones.ExecuteReader()
                readerestaciones.Read()
                fechahora = FormatDateTime(readerestaciones.Item("Fecha_Emision"), DateFormat.ShortDate) & " " & FormatDateTime(readerestaciones.Item("Fecha_Emision"), DateFormat.ShortTime)
                readerestaciones.Close()
            Catch
                readerestaciones.Close()
                TransaccionBD.Rollback()
                connSucursal.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, sqlstringBD))
            End Try
            ' 2003-10-22

        End If

        '*********************************************************************
        ' 1. ESCRIBIR EN BOTACORA OBSERVACIONES
        '*********************************************************************

        Try
            ' Logs the reprint under the number and series that will be printed: the new ones for
            ' a new folio, otherwise the originals. The description keeps at most the first 37
            ' characters of the requested number.
            sqlstringBD = "Insert Into TBitacora " & _
                        "(NumUsuario, NumFactura, NumSerie, Descripcion) " & _
                        "Values (" & NumUsuario.ToString & "," & NumFactura.ToString() & ", " & NumSerie.ToString() & ",@DescripcionBitacora)"

            sqlestaciones.CommandText = sqlstringBD
            sqlestaciones.Parameters.AddWithValue("@DescripcionBitacora", "ReImpresion de Factura: " & Left(Request("NumFactura"), 37))
            sqlestaciones.ExecuteNonQuery()
            sqlestaciones.Parameters.Clear()
        Catch
            TransaccionBD.Rollback()

            connSucursal.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=ReImpresion de Factura: " + SerieFactura + "&error=" + Err.Description + "&sql=" + sqlstringBD)
        End Try
        Try
            ' Commits every change, which also releases the series lock. The Finally block closes
            ' the connection whether the commit succeeds or fails.
            TransaccionBD.Commit()
        Catch
            TransaccionBD.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + sqlstringBD)
        Finally
            connSucursal.Close()
        End Try
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '   cancelar factura electronica
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        If SerieElectronica = "1" Then
            Facturas.CancelarFacturaElectronica(connstringBD, Request("NumFactura"), Request("NumSerie"))
        End If
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        '  EMPIEZA LA IMPRESION DE LA FACTURA..
        ''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''''
        NombreArchivoFacturaElectronica = ""

        ' Builds the print text for the number and series now in effect. It passes the workstation
        ' centre's IVA and the emission date parsed from fechahora.
        cadena_impresion = Facturas.ImprimirFactura(connstringBD, NumFactura.ToString(), CInt(NumSerie.ToString), CDbl(IVA.ToString), CDate(fechahora), newfolio, Application("BD_FEC"), False, False)

        Try
            resp = cadena_impresion
            ' Results "0" and "1" go to the error page. Any other result is the print text, whose
            ' first characters may also carry an electronic-invoice file name or a message.
            Select Case (resp)
                Case "0"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                Case "1"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Err.Description + "&sql=" + sqlstringBD)
                Case Else
                    '--------------------------------------------------------------
                    querystring = Application("FolderFacturas") + "F" + Trim(CDescripcionSerie.Text) & ".txt"
                    '--------------------------------------------------------------
                    If Left(cadena_impresion, 2) = "00" Then
                        ' With a leading "00", the rest of the text is taken as the electronic
                        ' invoice file name, so "00abc" gives "abc".
                        NombreArchivoFacturaElectronica = Right(cadena_impresion, cadena_impresion.Length - 2)
                    End If
                    If Left(cadena_impresion, 2) = "01" Or Left(cadena_impresion, 7) = "MENSAJE" Then
                        ' With a leading "01", the text after the first two characters is prefixed
                        ' with "MENSAJE ", so "01abc" becomes "MENSAJE abc". Text that starts with
                        ' "MENSAJE" is also handled here.
                        NombreArchivoFacturaElectronica = "MENSAJE " & Right(cadena_impresion, cadena_impresion.Length - 2)
                    End If
                    '--------------------------------------------------------------
                    Dim fs As Object
                    'Si se quita este codigo cambian los caracteres acentuados
                    fs = CreateObject("Scripting.FileSystemObject")
                    ' The file lives in the FolderFacturas folder and is named F plus the trimmed
                    ' series description plus .txt. CreateTextFile replaces an existing file of
                    ' that name, so each reprint on a series overwrites the previous text.
                    sw = fs.CreateTextFile(Server.MapPath(querystring))
                    sw.writeLine(cadena_impresion)
                    sw.close()
            End Select
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Err.Description + "&sql=" + sqlstringBD)
        End Try

        '' Agregado 2012-03-16 para poder traer del export los nuevos reportes
        Select Case (Request("tipobusqueda"))
            ' Returns to the list the reprint was started from, carrying the electronic file name
            ' or message and that list's own filters. With any other tipobusqueda value no
            ' redirect happens.
            Case "1"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NombreArchivoFacturaElectronica=" & Codificar.QuitarCambioDeLinea(NombreArchivoFacturaElectronica, "") & "&NumEmpresa=" & Request("NumEmpresa"))
            Case "2"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?NombreArchivoFacturaElectronica=" & Codificar.QuitarCambioDeLinea(NombreArchivoFacturaElectronica, "") & "&FacturaInicial=" & Request("FacturaInicial") & "&FacturaFinal=" & Request("FacturaFinal"))
            Case "3"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?NombreArchivoFacturaElectronica=" & Codificar.QuitarCambioDeLinea(NombreArchivoFacturaElectronica, "") & "&Adeudo=" & Request("Adeudo"))
        End Select

    End Sub


End Class

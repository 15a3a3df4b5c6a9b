' Cancels one invoice inside a single database transaction when the page loads. Page_Load
' refreshes the session identifiers and checks permission 81 through ClassSelvoto. It then reads
' whether the invoice belongs to an electronic series, runs the cancellation stored procedure
' chosen by tipofactura, and writes a TBitacora entry, all through one SqlCommand bound to the
' transaction. After the commit, an electronic invoice is also cancelled through
' Facturas.CancelarFacturaElectronica, and the browser is sent back to a listing chosen by
' tipobusqueda.
Imports System.Data.SqlClient
Imports System.Web.UI

Partial Class Cancelar_Factura
    Inherits System.Web.UI.Page

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on Init, before Page_Load; the method it calls has an empty body.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Steps run in a fixed order: permission, electronic check, cancellation procedure, log,
    ''' commit, then electronic cancellation and redirect. Each Response.Redirect ends the response,
    ''' so a failing step stops every later one.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Conexion As SqlConnection
        Dim Lector As SqlDataReader
        Dim Transaccion As SqlTransaction
        Dim Sql As String
        Dim Fecha As String
        Dim Comando As New SqlCommand
        Dim CadenaConexion As String
        Dim Cancelada As Boolean
        Dim NumUsuario As Integer
        Dim TipoFactura As String
        Dim ParteFacturas As Array
        Dim Contador As Integer
        Dim serie_factura As String
        Dim NumFactura As Integer
        Dim NumSerie As Integer
        Dim NumEmpresa As Integer
        Dim Otra_Factura As String
        Dim DescripcionCancelacion As String
        Dim Desmarcar As String

            Try
                Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
                ' The validation identifier is recomputed from the stored value and the posted
                ' idenvalidar2. It is then echoed into the hidden field, so the next post carries
                ' it back.
                Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
                idenvalidar.Value = Session("idenvalidar")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
            End Try

            Try
                'se crea el adaptador se asigna el valor a la variable de session
                Session("adaptador") = Session("IDSession")
                ' The hidden field mirrors the session id, so the page can send it back on the
                ' next post.
                adaptador.Value = Session("adaptador")
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=1100&error=" & Err.Description)
            End Try

       'ASignando 
        CadenaConexion = Application("Conexion")
        ' Stays false unless the invoice row reports SerieElectronica equal to "1".
        Cancelada = False
        Session("CurrentPageIndex") = Request("pagina")
        ' These assignments convert request strings to Integer implicitly. A missing value becomes
        ' 0, and a non-numeric one throws outside any Try.
        NumFactura = Request("NumFactura")
        NumSerie = Request("NumSerie")
        NumEmpresa = Request("NumEmpresa")
        serie_factura = Request("serie_factura")
        TipoFactura = Request("tipofactura")
        Desmarcar = Request("desmarcar")
        DescripcionCancelacion = Request("DescripcionCancelacion")
        Otra_Factura = Request("otrafactura")
        ' Built from the server clock in the current culture and embedded as a quoted literal.
        ' Every procedure call prefixes Set DateFormat dmy, so SQL Server reads it day first.
        Fecha = FormatDateTime(Now, DateFormat.ShortDate) & " " & FormatDateTime(Now, DateFormat.ShortTime)

        'Obteniendo Conexcion BD
            Try
                Conexion = New SqlConnection(CadenaConexion)
                Conexion.Open()
                ' One transaction covers the cancellation and the log insert. Binding Comando to
                ' it makes every later statement on Comando part of it.
                Transaccion = Conexion.BeginTransaction()
                Comando.Connection = Conexion
                Comando.Transaction = Transaccion
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            End Try

        'Procedimiento para verificar los Permisos
            Dim o_selvoto As New ClassSelvoto
            ' Result codes are 0 for an error, -1 for no privilege, 1 when permitted with
            ' NumUsuario filled in, and 2 for a suspended user.
            Select Case o_selvoto.Permiso(Application("Conexion"), Session("idenvalidar"), 81)
                Case 0 'error  
                    Conexion.Close()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
                Case -1 'no tiene permiso
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    Session("mensaje2") = "Privilegio Denegado: Cancelar Factura"
                    Session("mensaje3") = "Opcion: Cancelar Facturas"
                    Session("mensaje4") = ""
                    Conexion.Close()
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
                Case 1 'tiene permiso
                    ' NumUsuario is passed both to the cancellation procedure and to the log row.
                    NumUsuario = o_selvoto.NumUsuario
                Case 2 'usuario suspendido
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Session("mensaje4") = ""
                    Conexion.Close()
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select

        'Verificando si es una factura electronica el que se va a cancelar
            Try
                ' If no row matches, Read returns false and reading the column throws. That case,
                ' or any other read error, lands in the Catch with Cancelada left false.
                Sql = "Select SerieElectronica From TFacturas Where NumFactura = " & NumFactura.ToString & " and NumSerie = " & NumSerie.ToString
                Comando.CommandText = Sql
                Lector = Comando.ExecuteReader()
                Lector.Read()
                If Lector("SerieElectronica") = "1" Then
                    Cancelada = True
                Else
                    Cancelada = False
                End If
                Lector.Close()
            Catch
                Lector.Close()
            End Try

        'Se selecciona el tipo de factura que se va a cancelar
        Select Case TipoFactura
            Case "0"
                ' Argument order is the same in every procedure call: empresa, usuario, fecha,
                ' serie, factura.
                Sql = "Set DateFormat dmy Exec CancelarFacturaContado " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString
            Case "1"
                Sql = "Set DateFormat dmy Exec CancelarFacturaDebito " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString
            Case "2", "4"
                ' Only the exact text "0" takes the plain credit cancellation. A missing desmarcar
                ' compares as empty, so it goes to the substitute-invoice branch.
                If Desmarcar = "0" Then
                    Sql = "Set DateFormat dmy Exec CancelarFacturaCredito " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString & ",@DescripcionCancelacion"
                    ' If(…, "") turns a missing description into an empty string before it is
                    ' bound.
                    Comando.Parameters.AddWithValue("@DescripcionCancelacion", If(DescripcionCancelacion, ""))
                Else
                    ' A missing otrafactura also compares equal to "" here, so it triggers the
                    ' rollback and error redirect.
                    If Otra_Factura = "" Then
                        Transaccion.Rollback()
                        Conexion.Close()
                        Response.Redirect(Application("PaginaError") & "?back=-1&err=922&ref=La Factura Sustituta no se ha especificado&error=" & Err.Description & "&sql=" & Sql)
                    End If
                    ' The list is comma separated; for example "120,121" yields two entries, and
                    ' each one is checked in turn.
                    ParteFacturas = Split(Otra_Factura, ",")
                    For Contador = 0 To UBound(ParteFacturas)
                        Try
                            ' Each substitute must exist and be uncancelled, matched by NumFactura
                            ' alone. When no row is found, reading the column throws and the Catch
                            ' rolls back and redirects with that number.
                            Sql = "Select * From TFacturas Where Cancelada = 0 and NumFactura = @NumFactura"
                            Comando.Parameters.Clear()
                            Comando.Parameters.AddWithValue("@NumFactura", ParteFacturas(Contador).ToString)
                            Comando.CommandText = Sql
                            Lector = Comando.ExecuteReader()
                            Lector.Read()
                            Sql = Lector("NumFactura")
                            Lector.Close()
                        Catch
                            Lector.Close()
                            Transaccion.Rollback()
                            Conexion.Close()
                            Response.Redirect(Application("PaginaError") & "?back=-1&err=922&ref=La Factura Sustituta " & ParteFacturas(Contador).ToString & "no existe o esta cancelada&error=" & Err.Description & "&sql=" & Sql)
                        End Try
                    Next
                    ' The whole comma list is passed as a single @OtraFactura value, not one value
                    ' per invoice.
                    Sql = "Set DateFormat dmy Exec CancelarFacturaCreditoP " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString & ",@OtraFactura, @DescripcionCancelacion"
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@OtraFactura", Otra_Factura)
                    Comando.Parameters.AddWithValue("@DescripcionCancelacion", If(DescripcionCancelacion, ""))
                End If
            Case "3"
                Sql = "Set DateFormat dmy Exec CancelarFacturaContado " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString
            Case "5"
                Sql = "Set DateFormat dmy Exec CancelarFacturaVales " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString
            Case "8"
                Sql = "Set DateFormat dmy Exec CancelarFacturaUnoPorciento " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString
            Case "9"
                Sql = "Set DateFormat dmy Exec CancelarFacturaCredito1IVA " & NumEmpresa.ToString & "," & NumUsuario.ToString & ",'" & Fecha & "'," & NumSerie.ToString & "," & NumFactura.ToString
            End Select


        'Insertando Registro en la base de datos
            Try
                ' Runs whichever procedure text was chosen. Any parameters added in that branch
                ' are still attached to Comando and are sent with it.
                Comando.CommandText = Sql
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Conexion.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=922&error=" & Err.Description & "&sql=" & Sql)
            End Try

            Try
                ' Left keeps at most 37 characters of the series, so a 40-character value loses
                ' its last 3. A missing value becomes empty.
                Sql = "Insert Into TBitacora (NumUsuario, NumFactura, Descripcion) Values (" & NumUsuario.ToString & "," & NumFactura.ToString & ",'Cancelacion Factura: ' + @SerieFactura)"
                ' Clearing the parameters stops the cancellation parameters from being sent with
                ' the insert.
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@SerieFactura", Left(serie_factura, 37))
                Comando.CommandText = Sql
                Comando.ExecuteNonQuery()
            Catch
                Transaccion.Rollback()
                Conexion.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Cancelacion de Factura: " & serie_factura & "&error=" & Err.Description & "&sql=" & Sql)
            End Try


        Try
            ' The Finally block closes the connection whether the commit succeeds or fails.
            Transaccion.Commit()
        Catch
            Transaccion.Rollback()
            Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & Sql)
        Finally
            Conexion.Close()
        End Try


        ' The electronic cancellation runs after the commit and outside the transaction. Its
        ' result therefore cannot undo the database cancellation.
        If Cancelada = True Then
            Response.Write(Facturas.CancelarFacturaElectronica(CadenaConexion, NumFactura, NumSerie))
        End If

        ' Returns to the listing that started the request and forwards its filter values. Any
        ' other tipobusqueda leaves the user on this page.
        Select Case Request("tipobusqueda")
            Case "1"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_facturas.aspx?NumEmpresa=" & Request("NumEmpresa"))
            Case "2"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas.aspx?FacturaInicial=" & Request("FacturaInicial") & "&FacturaFinal=" & Request("FacturaFinal"))
            Case "3"
                Response.Redirect("/centro/facturacion/mantenimiento_facturas/listar_solo_facturas_adeudo.aspx?Adeudo=" & Request("Adeudo"))
        End Select

    End Sub


End Class

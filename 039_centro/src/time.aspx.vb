''' <summary>
''' Purges old records in batches inside one SQL Server transaction and shows how far the purge has
''' gone as a percentage bar. Page_Load checks the user's privilege, then builds a count query and a
''' batched delete for either movements (Tipo "1") or fully paid invoices of one series (Tipo "2").
''' ListaParametros turns the comma-separated type list into named parameters for both statements.
''' Session("TOTAL") keeps the first count as the fixed denominator for progress. When the count
''' reaches zero, a log row is written, the transaction is committed and the user is sent to the
''' message page.
''' </summary>
Public Class time
   Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

   'El Diseñador de Web Forms requiere esta llamada.
   <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

   End Sub
   Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
      'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
      'No la modifique con el editor de código.
      InitializeComponent()
   End Sub

#End Region

   Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

      Try
         ' The identifier lookups must run before the privilege check below, which reads
         ' Session("idenvalidar").
         Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
         Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
         ' The value is copied into the idenvalidar control so the rendered page carries it.
         idenvalidar.Value = Session("idenvalidar")
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
      End Try

      Dim Cmd As New SqlClient.SqlCommand
      Dim Cn As SqlClient.SqlConnection
      Dim mensaje As String, mensaje2 As String
      Dim mintTotal As Integer, mintNumUsuario As Integer
      Dim objReader As SqlClient.SqlDataReader
      Dim mstrSQL As String
      Dim mstrConexion As String = Application("Conexion")
      FechaFinal.Text = Request("FechaFinal")
      Tipo.Text = Request("Tipo")
      TipoMov.Text = Request("TipoMov")
      TipoFactura.Text = Request("TipoFactura")
      NumSerie.Text = Request("NumSerie")
      Bitacora.Text = Request("Bitacora")

      ' All statements below share this connection and the named transaction "Depuracion", so the
      ' count, the delete and the log insert commit or roll back together.
      Dim Tar As SqlClient.SqlTransaction
      Try
         Cn = New SqlClient.SqlConnection(mstrConexion)
         Cn.Open()
         Tar = Cn.BeginTransaction("Depuracion")
         Cmd.Connection = Cn
         Cmd.Transaction = Tar

      Catch
         'Lo lleva a la página de Error
         Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")

      End Try
      Dim myPermiso As New ClassSelvoto
      ' The result chooses the path: 0 goes to the error page, -1 and 2 go to the message page
      ' with reasons set in session, and 1 records the user number for the log insert.
      Select Case myPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 51)
         Case 0
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=")
         Case -1
            Session("mensaje1") = "Usuario no tiene Privilegios"
            Session("mensaje2") = "Privilegio Denegado: Depuracion de Movimientos"
            Session("mensaje3") = "Opcion: Depuracion de Movimientos"
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
         Case 1
            'Usuario OK
            mintNumUsuario = myPermiso.NumUsuario
         Case 2
            Session("mensaje1") = "Usuario Suspendido"
            Session("mensaje2") = "Pongase en Contacto con"
            Session("mensaje3") = "el Administrador del Sistema"
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
      End Select

      ' The null-coalescing If keeps the parameter from being Nothing when FechaFinal is absent
      ' from the request.
      Cmd.Parameters.AddWithValue("@FechaFinal", If(Request("FechaFinal"), ""))
      Cmd.Parameters.AddWithValue("@NumSerie", NumSerie.Text)
      Select Case Tipo.Text
         Case "1"
            ' ListaParametros adds one parameter per type and returns their names for the IN list,
            ' so both statements share the same parameters.
            Dim mstrTipoMov As String = ListaParametros(Cmd, "@TipoMov", Request("TipoMov"))
            ' Set DateFormat dmy makes SQL Server read the @FechaFinal string as day, month, year.
            mstrSQL = "Set DateFormat dmy Select Count(*) as TotalNumMov From TMovs Where TipoMov in (" & mstrTipoMov & ")" & " and Fecha <@FechaFinal"
            ' The delete is kept in the SQL1 control and run after the count; each request removes
            ' at most 2000 of the oldest matching movements.
            SQL1.Text = "Set DateFormat dmy Delete TMovs Where NumMov in (Select Top 2000 NumMov From TMovs Where TipoMov in (" & mstrTipoMov & ")" & " and Fecha <@FechaFinal Order By Fecha)"
            mensaje = "Depuraci&oacute;n a Terminado"
            mensaje2 = "Movimientos Depurados: "
         Case "2"
            Dim mstrTipoFactura As String = ListaParametros(Cmd, "@TipoFactura", Request("TipoFactura"))
            mstrSQL = "Set DateFormat dmy Select Count(*) as TotalNumMov From TFacturas Where TipoFactura in (" & mstrTipoFactura & ")" & " and Fecha_Real <@FechaFinal and MontoPagado >= Monto and NumSerie = @NumSerie"
            ' Only invoices with MontoPagado >= Monto in the given series are counted and deleted,
            ' at most 1000 per request, oldest Fecha_Real first.
            SQL1.Text = "Set DateFormat dmy Delete TFacturas Where NumFactura in (Select Top 1000 NumFactura From TFacturas Where TipoFactura in (" & mstrTipoFactura & ")" & " and NumSerie = @NumSerie and Fecha_Real <@FechaFinal and MontoPagado >=Monto Order By Fecha_Real) and NumSerie = @NumSerie"
            mensaje = "Depuraci&oacute;n a Terminado"
            mensaje2 = "Facturas Depuradas: "
      End Select
      Try
         Cmd.CommandText = mstrSQL
         objReader = Cmd.ExecuteReader()
         objReader.Read()
         ' This count is taken before this request's delete, so it is the number still left from
         ' earlier batches.
         mintTotal = objReader.Item("TotalNumMov")
         objReader.Close()
      Catch
         Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, mstrSQL))
      End Try
      ' Only the first count is stored; later requests keep it as the denominator, and a first
      ' count of zero ends the purge with nothing done.
      If Session("TOTAL") = 0 Then
         Session("TOTAL") = mintTotal
         If Session("TOTAL") = 0 Then
            Session("mensaje1") = mensaje
            Session("mensaje2") = mensaje2 & Session("TOTAL").ToString()
            Cn.Close()
            Response.Redirect("/centro/selvoto.asp?mensaje=1")
         End If
      End If
      Dim mintValor As Integer
      ' Percent already removed: with TOTAL 5000 and 3000 left, -300000 / 5000 + 100 = 40, giving
      ' a bar width of 200 and "40 %".
      mintValor = ((mintTotal * -1 * 100) / Session("TOTAl")) + 100
      If IsNumeric(mintValor) Then
         Imagen.Width = (mintValor * 5).ToString()
         Porcentaje.Text = mintValor.ToString() + " %"
      End If
      ' A count of zero means every matching row is gone, so the log entry is written and
      ' committed instead of running another delete.
      If mintTotal = 0 Then
         Try
            ' The user number is a number taken from the privilege check, and the description text
            ' goes in as a parameter.
            mstrSQL = "Insert Into TBitacora (NumUsuario, Descripcion) Values (" & mintNumUsuario.ToString() & ",@Descripcion)"
            Cmd.Parameters.AddWithValue("@Descripcion", Bitacora.Text)
            Cmd.CommandText = mstrSQL
            Cmd.ExecuteNonQuery()
            Tar.Commit()
         Catch
            Tar.Rollback("Depuracion")
            Response.Redirect(Application("PaginaError") + "?back=-1&err=118&ref=Depuracion de Movimientos: " + Bitacora.Text + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, mstrSQL))
         End Try
         Session("mensaje1") = mensaje
         ' TOTAL is still the first count, so the message reports how many rows the whole purge
         ' removed.
         Session("mensaje2") = mensaje2 & Session("TOTAL").ToString()
         Cn.Close()
         Response.Redirect("/centro/selvoto.asp?mensaje=1")
      End If
      Try
         ' Runs the batched delete built for the chosen Tipo, inside the same transaction.
         Cmd.CommandText = SQL1.Text
         Cmd.ExecuteNonQuery()
      Catch
         'Lo lleva a la página de Error
         Tar.Rollback("Depuracion")
         Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, mstrSQL))
      End Try
      Try
         Tar.Commit()
      Catch
         'Lo lleva a la página de Error
         Tar.Rollback()
         Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, mstrSQL))
      Finally
         ' Finally closes the connection whether the commit succeeds or fails.
         Cn.Close()
      End Try

   End Sub

   Private Function ListaParametros(ByVal Cmd As SqlClient.SqlCommand, ByVal Prefijo As String, ByVal Lista As String) As String
      Dim nombres As New System.Collections.Generic.List(Of String)
      ' A missing list becomes "", which still yields one parameter with an empty value.
      Dim valores() As String = If(Lista, "").Split(","c)
      For i As Integer = 0 To valores.Length - 1
         Dim valor As String = valores(i).Trim()
         ' Surrounding single quotes are removed and doubled quotes inside become one, so quoted
         ' SQL-style lists give plain values.
         If valor.Length >= 2 AndAlso valor.StartsWith("'") AndAlso valor.EndsWith("'") Then
            valor = valor.Substring(1, valor.Length - 2).Replace("''", "'")
         End If
         Dim nombre As String = Prefijo & i.ToString()
         Cmd.Parameters.AddWithValue(nombre, valor)
         nombres.Add(nombre)
      Next
      Return String.Join(",", nombres.ToArray())
   End Function

End Class

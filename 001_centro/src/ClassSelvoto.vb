Imports Microsoft.VisualBasic
Imports System.Data.SqlClient

''' <summary>
''' Works against SQL Server tables through a connection string passed to each method, so an
''' instance holds no connection. Its only state is NU and SN, which Permiso and PermisoRemoto
''' overwrite with the matched user's number and nickname.
''' </summary>
Public Class ClassSelvoto

    ''' <summary>
    ''' Backing field for NumUsuario, written by Permiso and PermisoRemoto from the NumUsuario
    ''' column of the first matching row. When no row matches, Item throws before the assignment, so
    ''' the previous value stays.
    ''' </summary>
    Private NU As Integer
    ''' <summary>
    ''' Backing field for SobreNombre, written together with NU from the same row.
    ''' </summary>
    Private SN As String


    Public Property NumUsuario() As Integer
        Get
            Return NU
        End Get
        Set(ByVal value As Integer)
            NU = value
        End Set
    End Property


    Public Property SobreNombre() As String
        Get
            Return SN
        End Get
        Set(ByVal value As String)
            SN = value
        End Set
    End Property


    ''' <summary>
    ''' Returns a status string made of a code and a message: "-1" and "-2" for a bad adapter ID,
    ''' "01" for a connection failure, "02" or "03" for refusals, "04" for a failed lookup, or
    ''' whatever the chosen helper returns, where "00" means success. Configuration permission is
    ''' granted if either identifier gets 1 from Permiso for option 91. The workstation row found by
    ''' IDAdaptador then decides between updating identifiers, updating identifiers and PC name,
    ''' registering a new workstation, or refusing.
    ''' </summary>
    Public Function IniciarSession(ByVal SQLserver As String, ByVal IDAdaptador As String, ByVal Identificador1 As String, ByVal Identificador2 As String, ByVal NombrePC As String, ByVal FechaTC As String, ByVal Firma As String) As String
        Dim UserSQL As SqlCommand
        Dim Con As SqlConnection
        Dim Reader As SqlDataReader
        Dim Consulta As String
        Dim Respuesta As String
        Dim NumUsuario As Integer

        Respuesta = ""

        ' IDAdaptador must not be Nothing, because Trim is called on it before any other check.
        If (IDAdaptador.Trim = "") Then
            Respuesta = "-1 NO LLEGO ADAPTADOR"
            Return Respuesta
        End If

        ' Right takes the last two characters, so "00A1B2C381" passes while "00A1B2C380" gets
        ' "-2". A one-character ID is returned whole by Right and never matches.
        If Right(IDAdaptador, 2) <> "81" And Right(IDAdaptador, 2) <> "09" Then
            Respuesta = "-2 NO ES UN ADAPTADOR"
            Return Respuesta
        End If

        Con = Nothing
        UserSQL = New SqlCommand

        Consulta = ""

        Dim TienePermisoConfig As Boolean = False

        ' This connection serves only the workstation lookup below; Permiso and the update and
        ' insert helpers each open their own.
        Try
            Con = New SqlConnection(SQLserver)
            Con.Open()
            UserSQL.Connection = Con
        Catch
            Respuesta = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS"
            Return Respuesta
        End Try


        ' A second instance receives Permiso's writes to NU and SN. The local NumUsuario declared
        ' above shadows this class's property, so the user number is read back from that instance.
        Dim objClaseSelvoto As New ClassSelvoto()

        ' Permiso returns 0 when it cannot connect, which aborts the login. 1 means the user holds
        ' the option and has EstadoOper 1. -1 (no matching user) and 2 (any other state) both
        ' leave configuration permission off.
        Select Case objClaseSelvoto.Permiso(SQLserver, Identificador1, 91)
            Case 0
                Respuesta = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS."
                Con.Close()
                Con = Nothing
                Return Respuesta
            Case 1
                NumUsuario = objClaseSelvoto.NumUsuario
                TienePermisoConfig = True
            Case Else
                TienePermisoConfig = False
        End Select

        ' Identificador2 is consulted only when Identificador1 did not return 1. For example, -1
        ' for the first and 1 for the second gives permission with the second user's number.
        If Not (TienePermisoConfig) Then
            Select Case objClaseSelvoto.Permiso(SQLserver, Identificador2, 91)
                Case 0
                    Respuesta = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS."
                    Con.Close()
                    Con = Nothing
                    Return Respuesta
                Case 1
                    NumUsuario = objClaseSelvoto.NumUsuario
                    TienePermisoConfig = True
                Case Else
                    TienePermisoConfig = False
            End Select
        End If

        Try
            Consulta = "Select * From TEstacionesTrabajo Where Identificador = @IDAdaptador"
            UserSQL.CommandText = Consulta
            ' The adapter ID is sent as a parameter, so its text is compared as a value rather
            ' than parsed as SQL.
            UserSQL.Parameters.AddWithValue("@IDAdaptador", IDAdaptador)
            ' The reader stays open on Con while a helper runs. That works because each helper
            ' uses its own connection, and the reader is released when Con is closed below.
            Reader = UserSQL.ExecuteReader

            ' Only the first row for this adapter ID is examined.
            If Reader.Read Then
                ' The stored Descripcion and the incoming name are both trimmed, so "CAJA1 " and
                ' "CAJA1" count as the same computer.
                If Reader.Item("Descripcion").ToString.Trim = NombrePC.Trim Then
                    Respuesta = ActualizarID(SQLserver, IDAdaptador, Identificador1, Identificador2, FechaTC, Firma)
                Else
                    If TienePermisoConfig Then
                        ' The stored workstation number and previous description are passed so the
                        ' helper can log the change as old name -> new name.
                        Respuesta = ActualizarIDyNombrePC(SQLserver, IDAdaptador, Identificador1, Identificador2, Reader.Item("NumEstacionTrabajo"), NombrePC.Trim, Reader.Item("Descripcion").ToString.Trim, NumUsuario, FechaTC, Firma)
                    Else
                        Respuesta = "02 ESTAN ENTRANDO DE UNA COMPUTADORA DIFERENTE, Y NO TIENE PERMISOS DE CONFIGURACION"
                    End If
                End If
            Else
                If TienePermisoConfig Then
                    Respuesta = AltaEstacionTrabajo(SQLserver, IDAdaptador, Identificador1, Identificador2, NombrePC.Trim, NumUsuario, FechaTC, Firma)
                Else
                    Respuesta = "03 ESTA ESTACION DE TRABAJO NO ESTA DADA DE ALTA, Y NO TIENE PERMISOS DE CONFIGURACION"
                End If
            End If
        Catch
            ' Catches exceptions raised by the lookup or escaping a helper call, and reports the
            ' query text together with the error description.
            Respuesta = "04 " + Consulta + "-" + Err.Description
        End Try

        ' Reached after every branch of the lookup, including the "04" case, so the lookup
        ' connection is closed before the status is returned.
        Con.Close()
        Con = Nothing

        IniciarSession = Respuesta
    End Function


    ''' <summary>
    ''' Overwrites both identifiers, FechaTC and Firma on the workstation row for IDAdaptador, and
    ''' sets Fecha to the server clock through GetDate. Any Nothing argument is stored as an empty
    ''' string through If(x, ""). The affected row count is not checked, so "00" comes back even
    ''' when no row carries that Identificador.
    ''' </summary>
    Public Function ActualizarID(ByVal SQLServer As String, ByVal IDAdaptador As String, ByVal Identificador1 As String, ByVal Identificador2 As String, ByVal FechaTC As String, ByVal Firma As String) As String
        Dim Respuesta As String
        Dim SQL As String
        Dim Cmd As SqlCommand
        Dim Con As SqlConnection

        Con = Nothing
        Cmd = New SqlCommand


        SQL = ""
        Respuesta = ""
        Try
            Con = New SqlConnection(SQLServer)
            Con.Open()
            Cmd.Connection = Con
        Catch
            Respuesta = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS"
            Return Respuesta
        End Try

        Try
            SQL = "Update TEstacionesTrabajo Set Identificador1 = @Identificador1 , Identificador2 = @Identificador2 , Fecha = GetDate() , FechaTC = @FechaTC , Firma = @Firma Where Identificador = @IDAdaptador"
            Cmd.CommandText = SQL
            Cmd.Parameters.AddWithValue("@Identificador1", If(Identificador1, ""))
            Cmd.Parameters.AddWithValue("@Identificador2", If(Identificador2, ""))
            Cmd.Parameters.AddWithValue("@FechaTC", If(FechaTC, ""))
            Cmd.Parameters.AddWithValue("@Firma", If(Firma, ""))
            Cmd.Parameters.AddWithValue("@IDAdaptador", If(IDAdaptador, ""))
            Cmd.ExecuteNonQuery()
            Respuesta = "00 ACTUALIZACION CORRECTA"
        Catch ex As Exception
            Respuesta = "02 ERROR A EL MOMENTO DE ACTUALIZAR LA ESTACION DE TRABAJO"
        End Try

        Con.Close()
        Con = Nothing
        ActualizarID = Respuesta
    End Function


    Public Function ActualizarIDyNombrePC(ByVal SQLServer As String, ByVal IDAdaptador As String, ByVal Identificador1 As String, ByVal Identificador2 As String, ByVal NumEstacionTrabajo As Integer, ByVal NombrePC As String, ByVal NombrePCANT As String, ByVal NumUsuario As Integer, ByVal FechaTC As String, ByVal Firma As String) As String
        Dim Respuesta As String
        Dim SQL As String
        Dim Cmd As SqlCommand
        Dim Con As SqlConnection

        Con = Nothing
        Cmd = New SqlCommand


        SQL = ""
        Respuesta = ""
        Try
            Con = New SqlConnection(SQLServer)
            Con.Open()
            Cmd.Connection = Con
        Catch
            Respuesta = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS"
            Return Respuesta
        End Try

        Try
            SQL = "Update TEstacionesTrabajo Set Identificador1 = @Identificador1 , Identificador2 = @Identificador2 , Descripcion = @NombrePC , Fecha = GetDate() , FechaTC = @FechaTC , Firma = @Firma Where Identificador = @IDAdaptador"
            Cmd.CommandText = SQL
            Cmd.Parameters.AddWithValue("@Identificador1", If(Identificador1, ""))
            Cmd.Parameters.AddWithValue("@Identificador2", If(Identificador2, ""))
            Cmd.Parameters.AddWithValue("@NombrePC", If(NombrePC, ""))
            Cmd.Parameters.AddWithValue("@FechaTC", If(FechaTC, ""))
            Cmd.Parameters.AddWithValue("@Firma", If(Firma, ""))
            Cmd.Parameters.AddWithValue("@IDAdaptador", If(IDAdaptador, ""))
            Cmd.ExecuteNonQuery()
            Respuesta = "00 ACTUALIZACION CORRECTA"
        Catch ex As Exception
            Con.Close()
            Con = Nothing
            Respuesta = "02 ERROR A EL MOMENTO DE ACTUALIZAR LA ESTACION DE TRABAJO."
            Return Respuesta
        End Try

        Try
            ' The user and workstation numbers are integers, so their ToString text goes straight
            ' into the statement.
            SQL = "Insert Into TBitacora (NumUsuario, NumEstacionTrabajo, Descripcion) Values (" + NumUsuario.ToString + ", " + NumEstacionTrabajo.ToString + ", 'ACCESO TC: ' + @NombrePCANT + '->' + @NombrePC)"
            Cmd.CommandText = SQL
            Cmd.Parameters.AddWithValue("@NombrePCANT", If(NombrePCANT, ""))
            Cmd.ExecuteNonQuery()
            Respuesta = Respuesta + " BITACORA OK"
        Catch ex As Exception
            Con.Close()
            Con = Nothing
            Respuesta = "03 ERROR A EL MOMENTO DE INSERTAR EN BITACORA"
            Return Respuesta
        End Try

        Con.Close()
        Con = Nothing
        ActualizarIDyNombrePC = Respuesta
    End Function


    Public Function AltaEstacionTrabajo(ByVal SQLServer As String, ByVal IDAdaptador As String, ByVal Identificador1 As String, ByVal Identificador2 As String, ByVal NombrePC As String, ByVal NumUsuario As Integer, ByVal FechaTC As String, ByVal Firma As String) As String
        Dim Respuesta As String
        Dim SQL As String
        Dim Cmd As SqlCommand
        Dim Con As SqlConnection

        Con = Nothing
        Cmd = New SqlCommand


        SQL = ""
        Respuesta = ""
        Try
            Con = New SqlConnection(SQLServer)
            Con.Open()
            Cmd.Connection = Con
        Catch
            Respuesta = "01 NO SE PUDO CONECTAR A LA BASE DE DATOS"
            Return Respuesta
        End Try

        Try
            SQL = "Declare @NumCentro int Select @NumCentro = NumCentro From TCentrosSelvoto Where NumCentro > 0 and LTrim(RTrim(Siglas)) <> 'BORRADO.' Insert Into TEstacionesTrabajo (Identificador, NumCentro, Descripcion, Identificador1, Identificador2, FechaTC, Firma) Values (@IDAdaptador, @NumCentro, @NombrePC, @Identificador1, @Identificador2, @FechaTC, @Firma) "
            Cmd.CommandText = SQL
            Cmd.Parameters.AddWithValue("@IDAdaptador", If(IDAdaptador, ""))
            Cmd.Parameters.AddWithValue("@NombrePC", If(NombrePC, ""))
            Cmd.Parameters.AddWithValue("@Identificador1", If(Identificador1, ""))
            Cmd.Parameters.AddWithValue("@Identificador2", If(Identificador2, ""))
            Cmd.Parameters.AddWithValue("@FechaTC", If(FechaTC, ""))
            Cmd.Parameters.AddWithValue("@Firma", If(Firma, ""))
            Cmd.ExecuteNonQuery()
            Respuesta = "00 INSERCION CORRECTA"
        Catch ex As Exception
            Con.Close()
            Con = Nothing
            Respuesta = "02 ERROR A EL MOMENTO DE INSERTAR LA ESTACION DE TRABAJO."
            Return Respuesta
        End Try

        Try
            SQL = ""
        Catch
        End Try


        Try
            ' @@IDENTITY is the last identity value produced in this connection's session. After
            ' the insert above, that is the new workstation's number if the table has an identity
            ' column. @NombrePC is still attached to Cmd from the insert.
            SQL = "Declare @NumEstacionTrabajo int Select @NumEstacionTrabajo = @@IDENTITY Insert Into TBitacora (NumUsuario, NumEstacionTrabajo, Descripcion) Values (" + NumUsuario.ToString + ", @NumEstacionTrabajo, 'ACCESO TC: ALTA ' + @NombrePC)"
            Cmd.CommandText = SQL
            Cmd.ExecuteNonQuery()
            Respuesta = Respuesta + " BITACORA OK"
        Catch
            Con.Close()
            Con = Nothing
            Respuesta = "03 ERROR A EL MOMENTO DE INSERTAR EN BITACORA"
            Return Respuesta
        End Try

        Con.Close()
        Con = Nothing
        AltaEstacionTrabajo = Respuesta
    End Function


    ''' <summary>
    ''' Returns 0 when the connection cannot be opened, and -1 when no user with this Identificador
    ''' holds authorization Opcion. When one does, it returns 1 if that user's EstadoOper is 1 and 2
    ''' otherwise. NU and SN are set only when a match exists.
    ''' </summary>
    Public Function Permiso(ByVal SQLserver As String, ByVal Identificador As String, ByVal Opcion As Integer) As Integer
        Dim Con As SqlConnection
        Dim CMD As SqlCommand
        Dim SQL As String
        Dim Reader As SqlDataReader
        Dim Revision As Integer

        Revision = 0

        Try
            Con = New SqlConnection(SQLserver)
            Con.Open()
        Catch
            Permiso = 0
            Exit Function
        End Try

        CMD = New SqlCommand
        CMD.Connection = Con
        CMD.Parameters.AddWithValue("@Identificador", If(Identificador, ""))

        ' Opcion is an Integer, so its text is concatenated directly, while the identifier travels
        ' as a parameter.
        SQL = "Select TUsuarios.NumUsuario, TUsuarios.SobreNombre From TUsuarios Join TOpcionesAut on TUsuarios.NumUsuario=TOpcionesAut.NumUsuario Where Opcion=" + Opcion.ToString + " and Identificador=@Identificador"
        CMD.CommandText = SQL
        Try
            Reader = CMD.ExecuteReader
            ' The result of Read is ignored: with no row, Item throws and the Catch returns -1.
            Reader.Read()
            NU = Reader.Item("NumUsuario")
            SN = Reader.Item("SobreNombre")
        Catch
            If Reader IsNot Nothing Then Reader.Close()
            Con.Close()
            Permiso = -1
            Exit Function
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try

        ' Reuses @Identificador, already attached to CMD, for the state lookup.
        Try
            SQL = "Select EstadoOper From TUsuarios Where Identificador = @Identificador"
            CMD.CommandText = SQL
            Reader = CMD.ExecuteReader()
            Reader.Read()
            Revision = Reader.Item("EstadoOper")
        Catch
        Finally
            Reader.Close()
            Con.Close()
        End Try

        ' Revision stays 0 if the state query fails or finds no row, which yields 2; only an
        ' EstadoOper of exactly 1 yields 1.
        If Revision = 1 Then
            Permiso = 1
        Else
            Permiso = 2
        End If

    End Function


    ''' <summary>
    ''' Uses the same result codes as Permiso, but checks the option against the user's
    ''' OpcionesRemoto string instead of TOpcionesAut. A cleared option also returns -1.
    ''' </summary>
    Public Function PermisoRemoto(ByVal SQLserver As String, ByVal Identificador As String, ByVal Opcion As Integer) As Integer
        Dim Con As SqlConnection
        Dim CMD As SqlCommand
        Dim SQL As String
        Dim Reader As SqlDataReader
        Dim OptionRemoto As String
        Dim Revision As Integer

        Revision = 0

        Try
            Con = New SqlConnection(SQLserver)
            Con.Open()
        Catch
            PermisoRemoto = 0
            Exit Function
        End Try

        CMD = New SqlCommand
        CMD.Connection = Con
        CMD.Parameters.AddWithValue("@Identificador", If(Identificador, ""))

        Try
            SQL = "Select NumUsuario, SobreNombre, OpcionesRemoto From TUsuarios Where Identificador=@Identificador"
            CMD.CommandText = SQL
            Reader = CMD.ExecuteReader()
            Reader.Read()
            NU = Reader.Item("NumUsuario")
            SN = Reader.Item("SobreNombre")
            ' PadLeft pads to 10 characters with leading zeros and leaves longer text unchanged,
            ' so the flags align to the right end.
            OptionRemoto = Reader.Item("OpcionesRemoto").ToString.PadLeft(10, "0"c)
        Catch
            If Reader IsNot Nothing Then Reader.Close()
            Con.Close()
            PermisoRemoto = -1
            Exit Function
        Finally
            If Reader IsNot Nothing Then Reader.Close()
        End Try

        ' Opcion is a 1-based position. For OpcionesRemoto "101", padded to "0000000101", Opcion 8
        ' reads "1" and continues, while Opcion 9 reads "0" and returns -1. An Opcion beyond the
        ' string length makes Mid return "", which passes.
        If Mid(OptionRemoto, Opcion, 1) = "0" Then
            Con.Close()
            PermisoRemoto = -1
            Exit Function
        End If

        Try
            SQL = "Select EstadoOper From TUsuarios Where Identificador = @Identificador"
            CMD.CommandText = SQL
            Reader = CMD.ExecuteReader()
            Reader.Read()
            Revision = Reader.Item("EstadoOper")
        Catch
        Finally
            Reader.Close()
            Con.Close()
        End Try

        If Revision = 1 Then
            PermisoRemoto = 1
        Else
            PermisoRemoto = 2
        End If

    End Function


    ''' <summary>
    ''' Appends Version to TVersiones when the table has no row yet or when its most recent row by
    ''' fechaAplicacion holds a different value. Failures are caught and nothing is reported to the
    ''' caller.
    ''' </summary>
    Public Sub VerificarVersionSelvoto(ByVal SQLserver As String, ByVal Version As String)
        Dim Con As SqlConnection
        Dim CMD As SqlCommand
        Dim SQL As String

        CMD = New SqlCommand

        Try
            Con = New SqlConnection(SQLserver)
            Con.Open()
            CMD.Connection = Con
        Catch

        End Try

        Try
            ' Because @versionR is char(20), SQL Server's comparison ignores trailing spaces, so
            ' "ABC" matches a stored "ABC" padded to 20. vbTab only separates the two statements.
            SQL = "declare @versionR char(20) select top 1 @versionR=SistemaJalveRo from tversiones order by fechaAplicacion desc " + vbTab + _
                    "if  (@versionR is null) or (@versionR<>@Version) insert into TVersiones (SistemaJalveRo) values (@Version)"
            CMD.CommandText = SQL
            CMD.Parameters.AddWithValue("@Version", If(Version, ""))
            CMD.ExecuteNonQuery()
        Catch

        End Try
        Con.Close()

    End Sub

End Class

Imports System.Data.SqlClient

Public Class RemotoGas

    Private NumUsuaRemoto As Integer
    Private NumEstacion As Integer
    Private RazonSocial As String
    Private SobreNom As String
    Private Rep As Boolean
    Private VtaManual As Boolean

    Public Property NumEs() As Integer
        Get
            Return NumEstacion
        End Get
        Set(ByVal value As Integer)
            NumEstacion = value
        End Set
    End Property

    Public Property RazonSocialES() As String
        Get
            Return RazonSocial
        End Get
        Set(ByVal value As String)
            RazonSocial = value
        End Set
    End Property

    Public Property NumUsuarioRemoto() As Integer
        Get
            Return NumUsuaRemoto
        End Get
        Set(ByVal value As Integer)
            NumUsuaRemoto = value
        End Set
    End Property

    Public Property SobreNombre() As String
        Get
            Return SobreNom
        End Get
        Set(ByVal value As String)
            SobreNom = value
        End Set
    End Property

    Public Property Reportes() As Boolean
        Get
            Return Rep
        End Get
        Set(ByVal value As Boolean)
            Rep = value
        End Set
    End Property

    Public Property VentasManuales() As Boolean
        Get
            Return VtaManual
        End Get
        Set(ByVal value As Boolean)
            VtaManual = value
        End Set
    End Property

    Public Sub ValidarUsuarioRemoto(ByVal SQLserver As String, ByVal NumEs As Integer, ByVal Identificador As String)
        Dim comando As New SqlCommand
        Dim Con As SqlConnection
        Dim sql As String
        Try
            Con = New SqlConnection(SQLserver)
            Con.Open()
            comando.Connection = Con
        Catch
        End Try
        Dim Dr As SqlDataReader
        Try
            sql = "Select NumEs, RazonSocial From TEstaciones Where NumEs = " & NumEs.ToString
            comando.CommandText = sql
            Dr = comando.ExecuteReader
            Dr.Read()
            NumEstacion = Dr("NumEs")
            RazonSocial = Dr("RazonSocial")
            Dr.Close()
        Catch
            NumEstacion = -1
            RazonSocial = "-1"
        End Try
        Try
            sql = "Select NumUsuario, SobreNombre, OpcionesRemoto From TUsuarios Where Identificador = @Identificador"
            comando.CommandText = sql
            comando.Parameters.AddWithValue("@Identificador", Identificador.ToString)
            Dr = comando.ExecuteReader
            Dr.Read()
            NumUsuaRemoto = Dr("NumUsuario")
            SobreNom = Dr("SobreNombre")
            If Mid(Dr("OpcionesRemoto"), 2, 1) = "1" Then
                Rep = True
            End If
            If Mid(Dr("OpcionesRemoto"), 3, 1) = "1" Then
                VtaManual = True
            End If
        Catch
            NumUsuaRemoto = -1
            SobreNom = "-1"
            Rep = False
            VtaManual = False
        Finally
            If Dr IsNot Nothing Then Dr.Close()
            If Con IsNot Nothing Then Con.Close()
        End Try
    End Sub

    Public Sub ValidarUsuarioRemoto2(ByVal SQLserver As String, ByVal NumEs As Integer, ByVal SobreNombre As String, _
                                     ByVal CodAccesoRem As String)
        Dim comando As New SqlCommand
        Dim Con As SqlConnection
        Dim sql As String
        Try
            Con = New SqlConnection(SQLserver)
            Con.Open()
            comando.Connection = Con
        Catch
        End Try
        Dim Dr As SqlDataReader
        Try
            sql = "Select NumUsuarioRemoto, NumEs, SobreNombre, Reportes, VentasManuales, RazonSocial=(Select RazonSocial From TEstaciones Where NumEs = TUsuariosRemoto.NumEs) From TUsuariosRemoto Where NumEs = " & NumEs.ToString & " and SobreNombre = @SobreNombre and CodAccesoRem = @CodAccesoRem"
            comando.CommandText = sql
            comando.Parameters.AddWithValue("@SobreNombre", If(SobreNombre, ""))
            comando.Parameters.AddWithValue("@CodAccesoRem", If(CodAccesoRem, ""))
            Dr = comando.ExecuteReader
            Dr.Read()
            NumEstacion = Dr("NumEs")
            RazonSocial = Dr("RazonSocial")
            NumUsuaRemoto = Dr("NumUsuarioRemoto")
            SobreNom = Dr("SobreNombre")
            If Dr("Reportes") = "1" Then
                Rep = True
            End If
            If Dr("VentasManuales") = "1" Then
                VtaManual = True
            End If
        Catch
            NumEstacion = -1
            NumUsuaRemoto = -1
            SobreNom = "-1"
            RazonSocial = "-1"
            Rep = False
            VtaManual = False
        Finally
            If Dr IsNot Nothing Then Dr.Close()
            If Con IsNot Nothing Then Con.Close()
        End Try
    End Sub

End Class

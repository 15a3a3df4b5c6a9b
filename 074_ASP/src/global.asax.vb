Imports System.web
Imports Microsoft.Win32

Namespace ASP
Public Class global_asax
    Inherits System.Web.HttpApplication

   Sub Application_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Code that runs on application startup

    End Sub

    Sub Application_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Code that runs on application shutdown

    End Sub

    Sub Application_Error(ByVal sender As Object, ByVal e As EventArgs)
        ' Code that runs when an unhandled error occurs

    End Sub

    ''' <summary>
    ''' Runs for every new session, so these shared values are re-read from the registry and
    ''' overwritten each time; a registry change takes effect at the next session.
    ''' </summary>
    Sub Session_Start(ByVal sender As Object, ByVal e As EventArgs)
        ' Code that runs when a new session is started
        Dim BD As String = Leer("BaseDatosC")
        ' Leer returns Nothing or an empty string when BaseDatosC is missing, and both compare
        ' equal to "", so BaseDatos is used instead.
        If BD = "" Then
            BD = Leer("BaseDatos")
        End If
        Application("BD") = BD
        ' Both connection strings use the same database, so ConexionFEC matches Conexion.
        Application("BD_FEC") = Application("BD")
        Application("Usuario") = Leer("UsuarioSQL")
        Application("Password") = Leer("PasswordSQL")
        Application("Servidor") = Leer("ServidorSQL")
        Application("PaginaError") = "/centro/comunes/error.aspx"
        ' Servidor, BD, Usuario and Password must already be set above, because they are
        ' concatenated here.
        Application("Conexion") = "data source=" + Application("Servidor") + ";initial catalog=" + Application("BD") + ";persist security info=True;password=" + Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096; Connect Timeout=120"
        Application("ConexionFEC") = "data source=" + Application("Servidor") + ";initial catalog=" + Application("BD_FEC") + ";persist security info=True;password=" + Application("Password") + ";user id=" + Application("Usuario") + ";packet size=4096; Connect Timeout=120"
        Application("ConexionAsp") = "driver={SQL Server};server=" + Application("Servidor") + ";uid=" + Application("Usuario") + ";pwd=" + Application("Password") + ";database=" + Application("BD") + ""
        Application("FolderFacturas") = Leer("FolderFacturas")
        ' A missing or empty registry value falls back to the default share.
        If Application("FolderFacturas") = "" Then
            Application("FolderFacturas") = "\\servidor.example\temporales\"
        End If
        Variables.Conexion = Application("Conexion")
        Variables.BD = Application("BD")
        Variables.ServidorSQL = Application("Servidor")
        Variables.ConexionFEC = Application("ConexionFEC")
        Variables.BD_FEC = Application("BD_FEC")
    End Sub

    Public Function Leer(ByVal NombreClave As String) As String
        Dim Valor As String = ""
        Using Clave As RegistryKey = Registry.LocalMachine.OpenSubKey("SOFTWARE\VELLARO\VELLARO\")
            If Not Clave Is Nothing Then
                ' A missing value gives Nothing. A non-string value, such as a DWORD, makes DirectCast
                ' throw.
                Valor = DirectCast(Clave.GetValue(NombreClave), String)
            End If
        End Using
        Return Valor
    End Function

    Sub Session_End(ByVal sender As Object, ByVal e As EventArgs)
        ' Code that runs when a session ends. 
        ' Note: The Session_End event is raised only when the sessionstate mode
        ' is set to InProc in the Web.config file. If session mode is set to StateServer 
        ' or SQLServer, the event is not raised.
    End Sub

End Class
End Namespace

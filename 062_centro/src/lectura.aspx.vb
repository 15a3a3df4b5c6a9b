''' <summary>
''' Checks a request from the terminal program and, when it is valid, ties the session to an
''' adapter. Parameter f must equal, ignoring case, encripta.encriptarHEX of "CADISATC" joined with
''' adap, id1, id2 and fecha. The date as given by FechaTerminalVellaro must lie within three hours
''' of server time. Then ClassSelvoto.ActualizarID decides: on code 0, Session("IDSession") gets
''' adap; otherwise its message is shown in red.
''' </summary>
Public Class lectura
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        'Agregue el código de usuario para inicializar la página aquí
        Dim Adap As String
        Adap = Request("adap")
        Dim id1, id2, fechaEncriptada, fecha, cade As String
        id1 = Request("id1")
        id2 = Request("id2")
        fechaEncriptada = Request("fecha")
        cade = Request("f")

        Dim NombrePC As String
        NombrePC = Request("pc")
        If UCase(cade) = UCase(encripta.encriptarHEX("CADISATC" & Adap & id1 & id2 & fechaEncriptada)) Then
            fecha = fechaEncriptada

            ' Example: at a server time of 12:00, a terminal time of 08:30 fails because 08:30
            ' plus 3 hours is 11:30, earlier than now; 10:00 passes.
            If DateAdd(DateInterval.Hour, 3, FechaTerminalVellaro(fecha)) < Now Or DateAdd(DateInterval.Hour, -3, FechaTerminalVellaro(fecha)) > Now Then
                LMensaje.Text = "NECESITA SYNCRONIZAR LA HORA DE SU PC CON LA DEL SERVIDOR. HORA SERVIDOR:" & FechaHora(Now) & " HORA PC:" & FechaHora(FechaTerminalVellaro(fecha))
                LMensaje.ForeColor = Drawing.Color.Red
            Else

                Dim MClass As New ClassSelvoto

                Dim mensaje As String
                Dim permiso As Integer

                mensaje = MClass.ActualizarID(Application("Conexion"), Adap, id1, id2, fecha, cade)
                ' Converted implicitly to Integer; a reply not starting with digits raises an
                ' exception.
                permiso = Left(mensaje, 2)
                MClass = Nothing
                If permiso = 0 Then
                    LMensaje.Text = "NombrePC: " & Server.HtmlEncode(NombrePC)
                    LMensaje.ForeColor = Drawing.Color.Black
                    Session("IDSession") = Adap
                    LMensaje.Text = ("NombrePC: " & Server.HtmlEncode(NombrePC) & " ") + Server.HtmlEncode(CStr(Session("IDSession")))
                Else
                    LMensaje.Text = mensaje & " Adaptador: " & Server.HtmlEncode(Adap)
                    LMensaje.ForeColor = Drawing.Color.Red
                End If
            End If
        Else
            LMensaje.Text = "NECESITA ACCEDER A EL SISTEMA POR MEDIO DEL PROGRAMA TERMINAL VELLARO"
            LMensaje.ForeColor = Drawing.Color.Red
        End If
    End Sub

End Class

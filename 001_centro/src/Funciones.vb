Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Imports Microsoft.Web.UI
Imports Microsoft.Web.UI.WebControls
Imports System.String
Imports System.web.ui.webcontrols

Public Module Funciones

    Public Function Ajustar(ByVal Cadena As String, ByVal TamanoEspacio As Integer) As String
        Dim TamanoCadena As Integer = Len(Cadena)
        If TamanoCadena < TamanoEspacio Then
            Ajustar = Cadena & Space(TamanoEspacio - TamanoCadena)
        Else
            Ajustar = Cadena
        End If
    End Function

    Public Function AjustarDerecha(ByVal Cadena As String, ByVal TamanoEspacio As Integer) As String
        Dim TamanoCadena As Integer = Len(Cadena)
        If TamanoCadena < TamanoEspacio Then
            AjustarDerecha = Space(TamanoEspacio - TamanoCadena) & Cadena
        Else
            AjustarDerecha = Cadena
        End If
    End Function

End Module

Imports Microsoft.VisualBasic
Public Module Matematicas
    Public Function Entero(ByVal Numero1 As Decimal) As Boolean
        Dim Aux As Integer = CInt(Numero1)
        If Numero1 = Aux Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function Truncate(ByVal Value As Double, ByVal Decimals As Integer) As Double
        Dim dblTest As Double
        dblTest = Value - (0.5 / (10 ^ Decimals)) ' it's just a failsafe to force it to round downward, when .5
        Return Math.Round(dblTest, Decimals)
    End Function
    Public Function Aleatorio(ByVal Minimo As Integer, ByVal Maximo As Integer) As Integer
        Dim Random As New Random
        Return Random.Next(Minimo, Maximo) 'Regresa una cantidad random entre minimo y maximo
    End Function
End Module

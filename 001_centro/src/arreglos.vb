Imports System.Web.UI
Imports Microsoft.VisualBasic
Public Class Arreglos
    Private d As Array
    Private v As Array
    Private c As Array

    Private ed As Array
    Private ea As Array

    Public Property Desripcions() As Array
        Get
            Return d
        End Get
        Set(ByVal value As Array)
            d = value
        End Set
    End Property

    Public Property Values() As Array
        Get
            Return v
        End Get
        Set(ByVal value As Array)
            v = value
        End Set
    End Property

    Public Property Codigos() As Array
        Get
            Return c
        End Get
        Set(ByVal value As Array)
            c = value
        End Set
    End Property

    Public Property EstacionDisp() As Array
        Get
            Return ed
        End Get
        Set(ByVal value As Array)
            ed = value
        End Set
    End Property

    Public Property EstacionAut() As Array
        Get
            Return ea
        End Get
        Set(ByVal value As Array)
            ea = value
        End Set
    End Property

    Public Sub Descripcion(ByVal Cadena As String)
        Dim Arreglo1 As Array
        Dim Arreglo2 As Array
        Dim A As Integer
        Arreglo1 = Split(Cadena, ",")
        If Arreglo1.GetValue(0).ToString <> "" Then
            Dim ArregloTemp As Array
            ArregloTemp = Array.CreateInstance(GetType(String), Arreglo1.Length)
            For A = 0 To Arreglo1.Length - 1
                If Arreglo1.GetValue(A) <> "" Then
                    Arreglo2 = Split(Arreglo1(A), "#")
                    ArregloTemp.SetValue(Arreglo2(1).ToString, A)
                End If
            Next
            d = ArregloTemp
        Else
            Dim ArregloTemp As Array
            ArregloTemp = Array.CreateInstance(GetType(String), 1)
            ArregloTemp.SetValue("", 0)
            d = ArregloTemp
        End If
    End Sub

    Public Sub Value(ByVal Cadena As String)
        Dim Arreglo1 As Array
        Dim Arreglo2 As Array
        Dim A As Integer
        Arreglo1 = Split(Cadena, ",")
        If Arreglo1.GetValue(0).ToString <> "" Then
            Dim ArregloTemp As Array
            ArregloTemp = Array.CreateInstance(GetType(String), Arreglo1.Length)
            For A = 0 To Arreglo1.Length - 1
                If Arreglo1.GetValue(A) <> "" Then
                    Arreglo2 = Split(Arreglo1(A), "#")
                    ArregloTemp.SetValue(Arreglo2(0).ToString, A)
                End If
            Next
            v = ArregloTemp
        Else
            Dim ArregloTemp As Array
            ArregloTemp = Array.CreateInstance(GetType(String), 1)
            ArregloTemp.SetValue("", 0)
            v = ArregloTemp
        End If
    End Sub

    Public Sub Codigo(ByVal Cadena As String)
        Try
            Dim Arreglo1 As Array
            Dim Arreglo2 As Array
            Dim A As Integer
            Arreglo1 = Split(Cadena, ",")
            If Arreglo1.GetValue(0).ToString <> "" Then
                Dim ArregloTemp As Array
                ArregloTemp = Array.CreateInstance(GetType(String), Arreglo1.Length)
                For A = 0 To Arreglo1.Length - 1
                    If Arreglo1.GetValue(A) <> "" Then
                        Arreglo2 = Split(Arreglo1(A), "#")
                        ArregloTemp.SetValue(Arreglo2(4).ToString, A)
                    End If
                Next
                c = ArregloTemp
            Else
                Dim ArregloTemp As Array
                ArregloTemp = Array.CreateInstance(GetType(String), 1)
                ArregloTemp.SetValue("", 0)
                c = ArregloTemp
            End If
        Catch
        End Try
    End Sub

    Public Sub EstacionesDisp(ByVal Cadena As String)
        Try
            Dim Arreglo1 As Array
            Dim Arreglo2 As Array
            Dim A As Integer
            Arreglo1 = Split(Cadena, ",")
            If Arreglo1.GetValue(0).ToString <> "" Then
                Dim ArregloTemp As Array
                ArregloTemp = Array.CreateInstance(GetType(String), Arreglo1.Length)
                For A = 0 To Arreglo1.Length - 1
                    If Arreglo1.GetValue(A) <> "" Then
                        Arreglo2 = Split(Arreglo1(A), "#")
                        ArregloTemp.SetValue(Arreglo2(5).ToString, A)
                    End If
                Next
                ed = ArregloTemp
            Else
                Dim ArregloTemp As Array
                ArregloTemp = Array.CreateInstance(GetType(String), 1)
                ArregloTemp.SetValue("", 0)
                ed = ArregloTemp
            End If
        Catch
        End Try
    End Sub

    Public Sub EstacionesAut(ByVal Cadena As String)
        Try
            Dim Arreglo1 As Array
            Dim Arreglo2 As Array
            Dim A As Integer
            Arreglo1 = Split(Cadena, ",")
            If Arreglo1.GetValue(0).ToString <> "" Then
                Dim ArregloTemp As Array
                ArregloTemp = Array.CreateInstance(GetType(String), Arreglo1.Length)
                For A = 0 To Arreglo1.Length - 1
                    If Arreglo1.GetValue(A) <> "" Then
                        Arreglo2 = Split(Arreglo1(A), "#")
                        ArregloTemp.SetValue(Arreglo2(6).ToString, A)
                    End If
                Next
                ea = ArregloTemp
            Else
                Dim ArregloTemp As Array
                ArregloTemp = Array.CreateInstance(GetType(String), 1)
                ArregloTemp.SetValue("", 0)
                ea = ArregloTemp
            End If
        Catch
        End Try
    End Sub

End Class

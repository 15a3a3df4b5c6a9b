' Stand-in for the report renderer's CrystalDecisions.Shared assembly: the parameter classes and
' ExportFormatType, only the members the project's report pages call.
Namespace CrystalDecisions.[Shared]
    Public Enum ExportFormatType
        PortableDocFormat = 5
    End Enum

    Public Class ParameterDiscreteValue
        Public Property Value As Object
    End Class

    Public Class ParameterValues
        Inherits List(Of ParameterDiscreteValue)
    End Class

    Public Class ParameterField
        Public Property ParameterFieldName As String = ""
        Public Property CurrentValues As New ParameterValues()

        Public ReadOnly Property Name As String
            Get
                Return ParameterFieldName
            End Get
        End Property
    End Class

    Public Class ParameterFields
        Inherits List(Of ParameterField)

        ' The field of that name; a name the list does not hold is an error.
        Default Public Overloads ReadOnly Property Item(ByVal Name As String) As ParameterField
            Get
                Dim campo As ParameterField = Find(Name, "")
                If campo Is Nothing Then Throw New ArgumentException("Invalid parameter name: " & Name)
                Return campo
            End Get
        End Property

        ' The field of that name (case-insensitive), or Nothing. ReportName names a subreport; the
        ' callers pass "" (the main report).
        Public Overloads Function Find(ByVal Name As String, ByVal ReportName As String) As ParameterField
            For Each campo As ParameterField In Me
                If String.Equals(campo.ParameterFieldName, Name, StringComparison.OrdinalIgnoreCase) Then Return campo
            Next
            Return Nothing
        End Function
    End Class
End Namespace

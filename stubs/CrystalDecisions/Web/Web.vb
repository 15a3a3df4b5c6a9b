' Stand-in for the report renderer's CrystalDecisions.Web controls: CrystalReportSource (Report.FileName)
' and CrystalReportViewer (ReportSourceID, HasCrystalLogo, ParameterFieldInfo), the members the
' project's report pages use. The viewer renders the report file's name and each parameter with the
' values the page set. The project's report files are missing; the viewer needs the file to exist.
Imports System.IO
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.Web
    Public Class Report
        Public Property FileName As String = ""
    End Class

    Public Class CrystalReportSource
        Inherits Control

        Public ReadOnly Property Report As New Report()
    End Class

    Public Class CrystalReportViewer
        Inherits WebControl

        Public Property ReportSourceID As String = ""
        Public Property HasCrystalLogo As Boolean = True
        Public Property ParameterFieldInfo As New ParameterFields()

        Protected Overrides ReadOnly Property TagKey As HtmlTextWriterTag
            Get
                Return HtmlTextWriterTag.Div
            End Get
        End Property

        ' The file name is taken relative to the page, as the report pages give it.
        Protected Overrides Sub RenderContents(ByVal writer As HtmlTextWriter)
            Dim fuente As CrystalReportSource = CType(NamingContainer.FindControl(ReportSourceID), CrystalReportSource)
            Dim archivo As String = fuente.Report.FileName
            If Not File.Exists(Page.MapPath(archivo)) Then Throw New FileNotFoundException("Load report failed: " & archivo, archivo)
            writer.Write("<h3>" & HttpUtility.HtmlEncode(archivo) & "</h3><table>")
            For Each campo As ParameterField In ParameterFieldInfo
                Dim valores As New List(Of String)
                For Each v As ParameterDiscreteValue In campo.CurrentValues
                    valores.Add("" & v.Value)
                Next
                writer.Write("<tr><th>" & HttpUtility.HtmlEncode(campo.Name) & "</th><td>" & HttpUtility.HtmlEncode(String.Join(", ", valores)) & "</td></tr>")
            Next
            writer.Write("</table>")
        End Sub
    End Class
End Namespace

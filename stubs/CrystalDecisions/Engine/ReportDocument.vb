' Stand-in for the report renderer's CrystalDecisions.CrystalReports.Engine.ReportDocument: Load,
' ParameterFields, ExportToDisk and Close, the members the project calls. The project's report files
' are missing; a stand-in report file lists the report's parameter names, one a line (a blank one has
' none). ExportToDisk writes a one-page PDF with the report's name and each parameter's values.
Imports System.IO
Imports System.Text
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine
    Public Class ReportDocument
        Private _archivo As String = ""
        Public ReadOnly Property ParameterFields As New ParameterFields()

        Public Sub Load(ByVal FileName As String)
            If Not File.Exists(FileName) Then Throw New FileNotFoundException("Load report failed: " & FileName, FileName)
            _archivo = FileName
            ParameterFields.Clear()
            For Each linea As String In File.ReadAllLines(FileName)
                If linea.Trim() <> "" Then ParameterFields.Add(New ParameterField With {.ParameterFieldName = linea.Trim()})
            Next
        End Sub

        Public Sub ExportToDisk(ByVal FormatType As ExportFormatType, ByVal FileName As String)
            Dim lineas As New List(Of String) From {Path.GetFileName(_archivo)}
            For Each campo As ParameterField In ParameterFields
                Dim valores As New List(Of String)
                For Each v As ParameterDiscreteValue In campo.CurrentValues
                    valores.Add("" & v.Value)
                Next
                lineas.Add(campo.Name & ": " & String.Join(", ", valores))
            Next
            Dim texto As New StringBuilder("BT /F1 11 Tf 14 TL 50 790 Td")
            For Each l As String In lineas
                texto.Append(" (" & l.Replace("\", "\\").Replace("(", "\(").Replace(")", "\)") & ") '")
            Next
            texto.Append(" ET")
            Dim objetos() As String = {
                "<< /Type /Catalog /Pages 2 0 R >>",
                "<< /Type /Pages /Kids [3 0 R] /Count 1 >>",
                "<< /Type /Page /Parent 2 0 R /MediaBox [0 0 612 842] /Resources << /Font << /F1 4 0 R >> >> /Contents 5 0 R >>",
                "<< /Type /Font /Subtype /Type1 /BaseFont /Helvetica /Encoding /WinAnsiEncoding >>",
                "<< /Length " & Encoding.GetEncoding(1252).GetByteCount(texto.ToString()) & " >>" & vbLf & "stream" & vbLf & texto.ToString() & vbLf & "endstream"}
            Dim pdf As New StringBuilder("%PDF-1.4" & vbLf)
            Dim posiciones As New List(Of Integer)
            For i As Integer = 0 To objetos.Length - 1
                posiciones.Add(Encoding.GetEncoding(1252).GetByteCount(pdf.ToString()))
                pdf.Append((i + 1) & " 0 obj" & vbLf & objetos(i) & vbLf & "endobj" & vbLf)
            Next
            Dim xref As Integer = Encoding.GetEncoding(1252).GetByteCount(pdf.ToString())
            pdf.Append("xref" & vbLf & "0 " & (objetos.Length + 1) & vbLf & "0000000000 65535 f " & vbLf)
            For Each p As Integer In posiciones
                pdf.Append(p.ToString("0000000000") & " 00000 n " & vbLf)
            Next
            pdf.Append("trailer" & vbLf & "<< /Size " & (objetos.Length + 1) & " /Root 1 0 R >>" & vbLf & "startxref" & vbLf & xref & vbLf & "%%EOF" & vbLf)
            File.WriteAllText(FileName, pdf.ToString(), Encoding.GetEncoding(1252))
        End Sub

        Public Sub Close()
            ParameterFields.Clear()
        End Sub
    End Class
End Namespace

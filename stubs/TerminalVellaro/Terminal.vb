' Stand-in for the "Terminal Vellaro" desktop program, which reads the users' key identifiers and
' opens the site signed. Given adap (ending 81 or 09), id1, id2 and pc it prints the signed
' index.aspx and lectura.aspx URLs; fecha is now (yyyyMMddHHmmss) unless a fifth argument gives it.
' Usage: mono TerminalVellaro.exe adap id1 id2 pc [fecha] [base URL]
Module Terminal
    Sub Main(ByVal args() As String)
        If args.Length < 4 Then
            Console.Error.WriteLine("uso: TerminalVellaro adap id1 id2 pc [fecha yyyyMMddHHmmss] [http://127.0.0.1:8080/centro/]")
            Environment.Exit(2)
        End If
        Dim fecha As String = If(args.Length > 4, args(4), Now.ToString("yyyyMMddHHmmss"))
        Dim sitio As String = If(args.Length > 5, args(5), "http://127.0.0.1:8080/centro/")
        Dim f As String = centro.encripta.encriptarHEX("CADISATC" & args(0) & args(1) & args(2) & fecha)
        Dim consulta As String = "?adap=" & Uri.EscapeDataString(args(0)) & "&id1=" & Uri.EscapeDataString(args(1)) & _
            "&id2=" & Uri.EscapeDataString(args(2)) & "&fecha=" & fecha & "&pc=" & Uri.EscapeDataString(args(3)) & "&f=" & f
        Console.WriteLine(sitio & "index.aspx" & consulta)
        Console.WriteLine(sitio & "lectura.aspx" & consulta)
    End Sub
End Module

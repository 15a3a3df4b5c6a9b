' Builds the fixed control tree of the company credit-relationship user control. The tree is an
' HTML table whose first row holds five labels and whose second row holds a movements grid.
' FrameworkInitialize runs ConstruirArbol, which adds literal HTML fragments and controls in a
' strict order. The literals open and close the table cells around each control, so reordering the
' calls breaks the markup. Each Crear function also stores its new control in a field such as
' LSiglas or DatosMovimientos, which Cargar in the base class later fills.
Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Global.ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class controles_relacion_credito_empresa_ascx
        Inherits Global.centro.relacion_credito_empresa

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            ' Gives the control its app-relative path, against which relative URLs inside it are
            ' resolved.
            Me.AppRelativeVirtualPath = "~/controles/relacion_credito_empresa.ascx"
        End Sub

        ''' <summary>
        ''' Returning False stops ASP.NET from wiring Page_ methods by name, so the base class's
        ''' Page_Init and Page_Load run only through their Handles clauses.
        ''' </summary>
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        Private Function CrearLiteralInicio() As LiteralControl
            ' Opens the table, its first row and the 15% cell for the siglas label; the font tag
            ' opened here is closed by the next literal.
            Return New LiteralControl(vbCrLf & "<table width=""100%"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td width=""15%""><font size=""2"">")
        End Function

        Private Function CrearLSiglas() As Label
            Dim Etiqueta As New Label()
            ' Assigning the field before returning is what lets Cargar set this label's Text
            ' later.
            LSiglas = Etiqueta
            ' The skin is applied before the explicit font settings, so those settings override
            ' whatever the skin sets.
            Etiqueta.ApplyStyleSheetSkin(Me.Page)
            Etiqueta.ID = "LSiglas"
            Etiqueta.Font.Size = FontUnit.Smaller
            Return Etiqueta
        End Function

        Private Function CrearLiteralRazonSocial() As LiteralControl
            ' Closes the siglas cell and opens the 40% cell for the company name.
            Return New LiteralControl("</font>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & "<td width=""40%""><font size=""2"">")
        End Function

        Private Function CrearLRazonSocial() As Label
            Dim Etiqueta As New Label()
            LRazonSocial = Etiqueta
            Etiqueta.ApplyStyleSheetSkin(Me.Page)
            Etiqueta.ID = "LRazonSocial"
            Etiqueta.Font.Bold = True
            Etiqueta.Font.Size = FontUnit.Smaller
            Return Etiqueta
        End Function

        Private Function CrearLiteralCeldaDerecha() As LiteralControl
            ' Called three times, once before each amount label, and each call returns a new
            ' instance because one control cannot sit in the tree twice; the cell widths total
            ' 100% (15 + 40 + 3 × 15).
            Return New LiteralControl("</font></td>" & vbCrLf & vbTab & vbTab & "<td width=""15%"" align=""right""><font size=""2"">")
        End Function

        Private Function CrearLFacturado() As Label
            Dim Etiqueta As New Label()
            LFacturado = Etiqueta
            Etiqueta.ApplyStyleSheetSkin(Me.Page)
            Etiqueta.ID = "LFacturado"
            Etiqueta.Font.Size = FontUnit.Smaller
            Return Etiqueta
        End Function

        Private Function CrearLPorFacturar() As Label
            Dim Etiqueta As New Label()
            LPorFacturar = Etiqueta
            Etiqueta.ApplyStyleSheetSkin(Me.Page)
            Etiqueta.ID = "LPorFacturar"
            Etiqueta.Font.Size = FontUnit.Smaller
            Return Etiqueta
        End Function

        Private Function CrearLSaldo() As Label
            Dim Etiqueta As New Label()
            LSaldo = Etiqueta
            Etiqueta.ApplyStyleSheetSkin(Me.Page)
            Etiqueta.ID = "LSaldo"
            Etiqueta.Font.Size = FontUnit.Smaller
            Return Etiqueta
        End Function

        Private Function CrearLiteralMovimientos() As LiteralControl
            ' Closes the first row and opens a second row whose single cell spans the five cells
            ' above, to hold the grid.
            Return New LiteralControl("</font></td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colspan=""5"" align=""left"">" & vbCrLf & vbTab & vbTab & vbTab)
        End Function

        ''' <summary>
        ''' Only a True Centrada centres the items; otherwise the column keeps the default
        ''' alignment, as the expiry-date column does.
        ''' </summary>
        Private Function CrearColumna(ByVal Campo As String, ByVal Encabezado As String, ByVal Centrada As Boolean) As BoundColumn
            Dim Columna As New BoundColumn()
            Columna.DataField = Campo
            Columna.HeaderText = Encabezado
            If Centrada Then
                Columna.ItemStyle.HorizontalAlign = HorizontalAlign.Center
            End If
            Return Columna
        End Function

        Private Function CrearDatosMovimientos() As DataGrid
            Dim Grid As New DataGrid()
            DatosMovimientos = Grid
            Grid.ApplyStyleSheetSkin(Me.Page)
            Grid.Width = New Unit(50.0, UnitType.Percentage)
            Grid.ID = "DatosMovimientos"
            Grid.Font.Names = New String() {"Verdana"}
            Grid.Font.Size = FontUnit.XXSmall
            ' With automatic columns off, only the four bound columns below are shown, and their
            ' field names must match the aliases in the invoice query in Cargar.
            Grid.AutoGenerateColumns = False
            Grid.GridLines = GridLines.None
            ' The header is hidden, so the HeaderStyle settings below have no visible effect
            ' unless ShowHeader is turned on.
            Grid.ShowHeader = False

            Grid.ItemStyle.Wrap = False

            Grid.HeaderStyle.Font.Size = FontUnit.XSmall
            Grid.HeaderStyle.Font.Names = New String() {"Verdana"}
            Grid.HeaderStyle.Font.Bold = True
            Grid.HeaderStyle.Wrap = False
            Grid.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            Grid.HeaderStyle.ForeColor = System.Drawing.Color.White
            Grid.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)

            Grid.Columns.Add(CrearColumna("Factura", "Factura", True))
            Grid.Columns.Add(CrearColumna("Fecha_Emision", "Fecha Emision", True))
            Grid.Columns.Add(CrearColumna("Fecha_Vencimiento", "Fecha Vencimiento", False))
            Grid.Columns.Add(CrearColumna("Adeudo", "Adeudo", True))

            ' The numeric pager appears only if paging is enabled, and it is not enabled here.
            Grid.PagerStyle.Mode = PagerMode.NumericPages
            Return Grid
        End Function

        Private Function CrearLiteralFin() As LiteralControl
            ' Closes the spanning cell, the second row and the table opened by the first literal.
            Return New LiteralControl("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
        End Function

        Private Sub ConstruirArbol(ByVal Control As controles_relacion_credito_empresa_ascx)
            ' The controls are added through IParserAccessor so they join the Controls collection
            ' in declaration order.
            Dim Parser As IParserAccessor = Control
            Parser.AddParsedSubObject(CrearLiteralInicio())
            Parser.AddParsedSubObject(CrearLSiglas())
            Parser.AddParsedSubObject(CrearLiteralRazonSocial())
            Parser.AddParsedSubObject(CrearLRazonSocial())
            Parser.AddParsedSubObject(CrearLiteralCeldaDerecha())
            Parser.AddParsedSubObject(CrearLFacturado())
            Parser.AddParsedSubObject(CrearLiteralCeldaDerecha())
            Parser.AddParsedSubObject(CrearLPorFacturar())
            Parser.AddParsedSubObject(CrearLiteralCeldaDerecha())
            Parser.AddParsedSubObject(CrearLSaldo())
            Parser.AddParsedSubObject(CrearLiteralMovimientos())
            Parser.AddParsedSubObject(CrearDatosMovimientos())
            Parser.AddParsedSubObject(CrearLiteralFin())
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            ' The base initialisation runs first, then the tree is built, so every field exists
            ' before Init, Load and any call to Cargar.
            MyBase.FrameworkInitialize()
            ConstruirArbol(Me)
        End Sub
    End Class
End Namespace

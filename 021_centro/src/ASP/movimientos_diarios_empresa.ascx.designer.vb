Option Strict On
Option Explicit On

Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class controles_movimientos_diarios_empresa_ascx
    Inherits centro.movimientos_diarios_empresa

    Private Shared __initialized As Boolean

    <System.Diagnostics.DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/controles/movimientos_diarios_empresa.ascx"
        If Not __initialized Then
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "<table width=""100%"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td>")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLSiglas() As Label
        Dim ctrl As New Label()
        LSiglas = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LSiglas"
        ctrl.Font.Size = FontUnit.XSmall
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "<td>")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLRazonSocial() As Label
        Dim ctrl As New Label()
        LRazonSocial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LRazonSocial"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.XSmall
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colSpan=""2"">")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As TableItemStyle)
        __ctrl.Wrap = False
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control6(ByVal __ctrl As TableItemStyle)
        __ctrl.Font.Size = FontUnit.XSmall
        Dim font As FontInfo = __ctrl.Font
        Dim names(0) As String
        names(0) = "Verdana"
        font.Names = names
        __ctrl.Font.Bold = True
        __ctrl.Wrap = False
        __ctrl.HorizontalAlign = HorizontalAlign.Center
        __ctrl.ForeColor = System.Drawing.Color.White
        __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(10.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "NumMov"
        column.HeaderText = "Folio"
        __BuildControl__control9(column.HeaderStyle)
        __BuildControl__control10(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(5.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "NumEs"
        column.HeaderText = "Estacion"
        __BuildControl__control12(column.HeaderStyle)
        __BuildControl__control13(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(5.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "DescTipoMov"
        column.HeaderText = "TM"
        __BuildControl__control15(column.HeaderStyle)
        __BuildControl__control16(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(5.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Producto"
        column.HeaderText = "Prod"
        __BuildControl__control18(column.HeaderStyle)
        __BuildControl__control19(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(30.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
        __ctrl.Font.Bold = True
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Descripcion"
        column.HeaderText = "Descripcion"
        __BuildControl__control21(column.HeaderStyle)
        __BuildControl__control22(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(15.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control25(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "FechaFact"
        column.HeaderText = "Fecha"
        __BuildControl__control24(column.HeaderStyle)
        __BuildControl__control25(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(15.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Volumen"
        column.HeaderText = "Volumen"
        __BuildControl__control27(column.HeaderStyle)
        __BuildControl__control28(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
        Dim style As TableItemStyle = __ctrl
        Dim width As New Unit(15.0R, UnitType.Percentage)
        style.Width = width
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control31(ByVal __ctrl As TableItemStyle)
        __ctrl.HorizontalAlign = HorizontalAlign.Right
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As BoundColumn
        Dim column As New BoundColumn()
        column.DataField = "Monto"
        column.HeaderText = "Monto"
        __BuildControl__control30(column.HeaderStyle)
        __BuildControl__control31(column.ItemStyle)
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As BoundColumn
        Dim column As New BoundColumn()
        column.Visible = False
        column.DataField = "TipoMov"
        Return column
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal __ctrl As DataGridColumnCollection)
        Dim folioColumn As BoundColumn = __BuildControl__control8()
        __ctrl.Add(folioColumn)
        Dim stationColumn As BoundColumn = __BuildControl__control11()
        __ctrl.Add(stationColumn)
        Dim typeColumn As BoundColumn = __BuildControl__control14()
        __ctrl.Add(typeColumn)
        Dim productColumn As BoundColumn = __BuildControl__control17()
        __ctrl.Add(productColumn)
        Dim descriptionColumn As BoundColumn = __BuildControl__control20()
        __ctrl.Add(descriptionColumn)
        Dim dateColumn As BoundColumn = __BuildControl__control23()
        __ctrl.Add(dateColumn)
        Dim volumeColumn As BoundColumn = __BuildControl__control26()
        __ctrl.Add(volumeColumn)
        Dim amountColumn As BoundColumn = __BuildControl__control29()
        __ctrl.Add(amountColumn)
        Dim typeIdColumn As BoundColumn = __BuildControl__control32()
        __ctrl.Add(typeIdColumn)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControl__control33(ByVal __ctrl As DataGridPagerStyle)
        __ctrl.Mode = PagerMode.NumericPages
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlDatosMovimientos() As DataGrid
        Dim grid As New DataGrid()
        DatosMovimientos = grid
        grid.ApplyStyleSheetSkin(Me.Page)
        grid.ID = "DatosMovimientos"
        grid.GridLines = GridLines.None
        grid.ShowFooter = False
        grid.AutoGenerateColumns = False
        grid.Font.Size = FontUnit.XXSmall
        Dim font As FontInfo = grid.Font
        Dim names(0) As String
        names(0) = "Verdana"
        font.Names = names
        grid.HorizontalAlign = HorizontalAlign.Center
        Dim width As New Unit(100.0R, UnitType.Percentage)
        grid.Width = width
        __BuildControl__control5(grid.ItemStyle)
        __BuildControl__control6(grid.HeaderStyle)
        __BuildControl__control7(grid.Columns)
        __BuildControl__control33(grid.PagerStyle)
        Return grid
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colSpan=""2"" align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaAngosta"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><FONT size=""2"">Total&nbsp; Pagos</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""right"">")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control35() As LiteralControl
        Dim literal As New LiteralControl("0")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLTotalPagos() As Label
        Dim ctrl As New Label()
        LTotalPagos = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LTotalPagos"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.Smaller
        Dim literal As LiteralControl = __BuildControl__control35()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>|</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><FONT size=""2"">Total Cargos</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""right"">")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control37() As LiteralControl
        Dim literal As New LiteralControl("0")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLTotalCargos() As Label
        Dim ctrl As New Label()
        LTotalCargos = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LTotalCargos"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.Smaller
        Dim literal As LiteralControl = __BuildControl__control37()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control38() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>|</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><FONT size=""2"">Total Movimientos</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""right"">")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As LiteralControl
        Dim literal As New LiteralControl("0")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLTotalMovimientos() As Label
        Dim ctrl As New Label()
        LTotalMovimientos = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LTotalMovimientos"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.Smaller
        Dim literal As LiteralControl = __BuildControl__control39()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control40() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><FONT size=""2"">Total Canc. Pagos</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""right"">")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As LiteralControl
        Dim literal As New LiteralControl("0")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLTotalCancPagos() As Label
        Dim ctrl As New Label()
        LTotalCancPagos = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LTotalCancPagos"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.Smaller
        Dim literal As LiteralControl = __BuildControl__control41()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>|</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><FONT size=""2"">Total Abonos</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""right"">")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control43() As LiteralControl
        Dim literal As New LiteralControl("0")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLTotalAbonos() As Label
        Dim ctrl As New Label()
        LTotalAbonos = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LTotalAbonos"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.Smaller
        Dim literal As LiteralControl = __BuildControl__control43()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control44() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>|</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td><FONT size=""2"">Movs - Pagos</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""right"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab)
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control45() As LiteralControl
        Dim literal As New LiteralControl("0")
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControlLSaldo() As Label
        Dim ctrl As New Label()
        LSaldo = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LSaldo"
        ctrl.Font.Bold = True
        ctrl.Font.Size = FontUnit.Smaller
        Dim literal As LiteralControl = __BuildControl__control45()
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(literal)
        Return ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Function __BuildControl__control46() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf)
        Return literal
    End Function

    <System.Diagnostics.DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As controles_movimientos_diarios_empresa_ascx)
        Dim parser As IParserAccessor = __ctrl
        Dim tableStart As LiteralControl = __BuildControl__control2()
        parser.AddParsedSubObject(tableStart)
        Dim siglasLabel As Label = __BuildControlLSiglas()
        parser.AddParsedSubObject(siglasLabel)
        Dim literal3 As LiteralControl = __BuildControl__control3()
        parser.AddParsedSubObject(literal3)
        Dim razonSocialLabel As Label = __BuildControlLRazonSocial()
        parser.AddParsedSubObject(razonSocialLabel)
        Dim literal4 As LiteralControl = __BuildControl__control4()
        parser.AddParsedSubObject(literal4)
        Dim movimientosGrid As DataGrid = __BuildControlDatosMovimientos()
        parser.AddParsedSubObject(movimientosGrid)
        Dim literal34 As LiteralControl = __BuildControl__control34()
        parser.AddParsedSubObject(literal34)
        Dim totalPagosLabel As Label = __BuildControlLTotalPagos()
        parser.AddParsedSubObject(totalPagosLabel)
        Dim literal36 As LiteralControl = __BuildControl__control36()
        parser.AddParsedSubObject(literal36)
        Dim totalCargosLabel As Label = __BuildControlLTotalCargos()
        parser.AddParsedSubObject(totalCargosLabel)
        Dim literal38 As LiteralControl = __BuildControl__control38()
        parser.AddParsedSubObject(literal38)
        Dim totalMovimientosLabel As Label = __BuildControlLTotalMovimientos()
        parser.AddParsedSubObject(totalMovimientosLabel)
        Dim literal40 As LiteralControl = __BuildControl__control40()
        parser.AddParsedSubObject(literal40)
        Dim totalCancPagosLabel As Label = __BuildControlLTotalCancPagos()
        parser.AddParsedSubObject(totalCancPagosLabel)
        Dim literal42 As LiteralControl = __BuildControl__control42()
        parser.AddParsedSubObject(literal42)
        Dim totalAbonosLabel As Label = __BuildControlLTotalAbonos()
        parser.AddParsedSubObject(totalAbonosLabel)
        Dim literal44 As LiteralControl = __BuildControl__control44()
        parser.AddParsedSubObject(literal44)
        Dim saldoLabel As Label = __BuildControlLSaldo()
        parser.AddParsedSubObject(saldoLabel)
        Dim literal46 As LiteralControl = __BuildControl__control46()
        parser.AddParsedSubObject(literal46)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        __BuildControlTree(Me)
    End Sub
End Class
End Namespace

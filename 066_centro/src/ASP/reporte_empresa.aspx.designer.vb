Imports centro
Imports System.Drawing
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls
Imports CrystalDecisions.Web

Namespace Global.ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class reportes_repempresas_reporte_empresa_aspx
        Inherits centro.reporte_empresa

        Private Shared inicializado As Boolean
        Private Shared dependencias As Object

        Public Sub New()
            Me.AppRelativeVirtualPath = "~/reportes/repempresas/reporte_empresa.aspx"
            If Not inicializado Then
                Dim archivos(1) As String
                archivos(0) = "~/reportes/repempresas/reporte_empresa.aspx"
                archivos(1) = "~/reportes/repempresas/reporte_empresa.aspx.vb"
                dependencias = GetWrappedFileDependencies(archivos)
                inicializado = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        Private Shared Function Texto(ByVal ParamArray lineas() As String) As LiteralControl
            Return New LiteralControl(String.Join(vbCrLf, lineas))
        End Function

        Private Function ConstruirCrystalReportViewer1() As CrystalReportViewer
            Dim control As New CrystalReportViewer()
            CrystalReportViewer1 = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "CrystalReportViewer1"
            control.ReportSourceID = "CrystalReportSource1"
            control.Height = New Unit(50.0, UnitType.Pixel)
            control.HasCrystalLogo = False
            Return control
        End Function

        Private Function ConstruirCrystalReportSource1() As CrystalReportSource
            Dim control As New CrystalReportSource()
            CrystalReportSource1 = control
            control.ID = "CrystalReportSource1"
            control.EnableViewState = False
            Return control
        End Function

        Private Function ConstruirReporteCrystal() As Panel
            Dim control As New Panel()
            ReporteCrystal = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "ReporteCrystal"
            control.Visible = True
            Dim contenedor As IParserAccessor = control
            contenedor.AddParsedSubObject(Texto("", vbTab & vbTab & vbTab))
            contenedor.AddParsedSubObject(ConstruirCrystalReportViewer1())
            contenedor.AddParsedSubObject(Texto("", "    "))
            contenedor.AddParsedSubObject(ConstruirCrystalReportSource1())
            contenedor.AddParsedSubObject(Texto("", "                "))
            Return control
        End Function

        Private Function ConstruirEtiqueta(ByVal id As String, ByVal negrita As Boolean) As Label
            Dim control As New Label()
            control.ApplyStyleSheetSkin(Me)
            control.ID = id
            If negrita Then control.Font.Bold = True
            Return control
        End Function

        Private Shared Function NuevaColumna(ByVal campo As String, ByVal encabezado As String, ByVal formato As String, ByVal alineacion As HorizontalAlign) As BoundColumn
            Dim columna As New BoundColumn()
            columna.DataField = campo
            columna.HeaderText = encabezado
            If formato IsNot Nothing Then columna.DataFormatString = formato
            columna.ItemStyle.HorizontalAlign = alineacion
            Return columna
        End Function

        Private Sub ConstruirColumnas(ByVal columnas As DataGridColumnCollection)
            columnas.Add(NuevaColumna("NumMov", "Folio", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("Fecha", "Fecha", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("FechaFact", "Fecha Fact", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("Conductor", "Conductor", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("Vehiculo", "Vehiculo", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("Descripcion", "Descripcion", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("TM", "TM", Nothing, HorizontalAlign.Center))
            Dim factura As BoundColumn = NuevaColumna("Factura", "Factura", Nothing, HorizontalAlign.Center)
            factura.ItemStyle.Font.Bold = False
            factura.ItemStyle.Font.Italic = False
            factura.ItemStyle.Font.Overline = False
            factura.ItemStyle.Font.Strikeout = False
            factura.ItemStyle.Font.Underline = False
            columnas.Add(factura)
            columnas.Add(NuevaColumna("Producto", "Prod", Nothing, HorizontalAlign.Center))
            columnas.Add(NuevaColumna("Volumen", "Volumen", "{0:N}", HorizontalAlign.Right))
            columnas.Add(NuevaColumna("Monto", "Monto", "{0:c}", HorizontalAlign.Right))
            columnas.Add(NuevaColumna("Saldo", "Saldo", "{0:c}", HorizontalAlign.Right))
        End Sub

        Private Function ConstruirDatosMovs() As DataGrid
            Dim control As New DataGrid()
            DatosMovs = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "DatosMovs"
            control.BackColor = Color.White
            control.HorizontalAlign = HorizontalAlign.Center
            control.Font.Names = New String() {"Verdana"}
            control.Font.Size = FontUnit.XSmall
            control.AutoGenerateColumns = False
            control.ShowFooter = True
            control.Width = New Unit(100.0, UnitType.Percentage)
            control.ItemStyle.Wrap = False
            control.HeaderStyle.Font.Names = New String() {"Verdana"}
            control.HeaderStyle.Font.Bold = True
            control.HeaderStyle.Wrap = False
            control.HeaderStyle.HorizontalAlign = HorizontalAlign.Center
            control.HeaderStyle.ForeColor = Color.White
            control.HeaderStyle.BackColor = Color.FromArgb(0, 0, 153)
            ConstruirColumnas(control.Columns)
            Return control
        End Function

        Private Function ConstruirReporteASPX() As Panel
            Dim control As New Panel()
            ReporteASPX = control
            control.ApplyStyleSheetSkin(Me)
            control.ID = "ReporteASPX"
            control.Visible = False
            Dim contenedor As IParserAccessor = control

            contenedor.AddParsedSubObject(Texto("",
                "                <table width=""98%"" border=""0"" align=""center"" ID=""Table1"">",
                "  <tr>",
                "    <td align=""center""><font color=""#000080""  size=""4"" face=""Arial"">Consulta ",
                "    R&aacute;pida de Movimientos</font><hr color=""#000080""></td>",
                "  </tr>",
                "  <tr>",
                "    <td><table width=""100%"" border=""1"" cellspacing=""0"" ID=""Table2"">",
                "        <tr>",
                "          <td><table width=""100%"" border=""0"" ID=""Table3"">",
                "              <tr> ",
                "                <td bgcolor=""#003399"">&nbsp;&nbsp;&nbsp;<font color=""#FFFFFF"" size=""2"" face=""Verdana, Arial, Helvetica, sans-serif""><strong>Movimientos ",
                "                  Generales</strong></font></td>",
                "              </tr>",
                "              <tr> ",
                "                <td><table width=""100%"" border=""0"" ID=""Table4"">",
                "                    <tr> ",
                "                      <td width=""50%"">&nbsp;&nbsp;&nbsp;&nbsp;<font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Periodo:</font> ",
                "                        <font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">",
                "                          "))
            LPeriodo = ConstruirEtiqueta("LPeriodo", True)
            contenedor.AddParsedSubObject(LPeriodo)

            contenedor.AddParsedSubObject(Texto("</font></td>",
                "                      <td width=""50%"" align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Fecha ",
                "                        Emisi&oacute;n: </font><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">",
                "                          "))
            LFechaEmision = ConstruirEtiqueta("LFechaEmision", True)
            contenedor.AddParsedSubObject(LFechaEmision)

            contenedor.AddParsedSubObject(Texto("</font></td>",
                "                    </tr>",
                "                  </table></td>",
                "              </tr>",
                "              <tr> ",
                "                <td bgcolor=""#003399"">&nbsp;&nbsp;&nbsp;<font face = ""verdana"" size =""2"" color = ""ffffff""><strong>Datos ",
                "                  de la Empresa</strong></font></td>",
                "              </tr>",
                "              <tr> ",
                "                <td><table width=""100%"" border=""0"" ID=""Table5"">",
                "                    <tr> ",
                "                      <td>&nbsp;&nbsp;&nbsp;&nbsp;<font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Raz&oacute;n ",
                "                        Social:</font> <font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">",
                "                          "))
            LRazonSocial = ConstruirEtiqueta("LRazonSocial", True)
            contenedor.AddParsedSubObject(LRazonSocial)

            contenedor.AddParsedSubObject(Texto("</font></td>",
                "                      <td><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Nombre ",
                "                        Corto:</font> <font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif""> ",
                "                        "))
            LSiglas = ConstruirEtiqueta("LSiglas", True)
            contenedor.AddParsedSubObject(LSiglas)

            contenedor.AddParsedSubObject(Texto("</font></td>",
                "                    </tr>",
                "                    <tr> ",
                "                      <td>&nbsp;&nbsp;&nbsp;&nbsp;<font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">RFC:</font>",
                "                        <font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LRFC = ConstruirEtiqueta("LRFC", True)
            contenedor.AddParsedSubObject(LRFC)

            contenedor.AddParsedSubObject(Texto("</font></td>",
                "                      <td>&nbsp;</td>",
                "                    </tr>",
                "                  </table></td>",
                "              </tr>",
                "              <tr> ",
                "                <td bgcolor=""#003399"">&nbsp;&nbsp;&nbsp;<strong><font color=""#FFFFFF"" size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Resumen ",
                "                  General</font></strong></td>",
                "              </tr>",
                "              <tr> ",
                "                <td><table width=""100%"" border=""0"" ID=""Table6"">",
                "                    <tr> ",
                "                      <td width=""16%""><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">&nbsp;&nbsp;Saldo ",
                "                          Inicial</font></div></td>",
                "                      <td width=""17%""><div align=""right""><strong><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LSaldoIni = ConstruirEtiqueta("LSaldoIni", False)
            contenedor.AddParsedSubObject(LSaldoIni)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></div></td>",
                "                      <td width=""16%""><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Total ",
                "                          Abonos</font></div></td>",
                "                      <td width=""17%""><div align=""right""><strong><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LTAbonos = ConstruirEtiqueta("LTAbonos", False)
            contenedor.AddParsedSubObject(LTAbonos)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></div></td>",
                "                      <td width=""16%""><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Total ",
                "                          de Movimientos</font></div></td>",
                "                      <td width=""17%""><div align=""right""><font size=""2""><strong><font face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LTMovimientos = ConstruirEtiqueta("LTMovimientos", False)
            contenedor.AddParsedSubObject(LTMovimientos)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></font></div></td>",
                "                    </tr>",
                "                    <tr> ",
                "                      <td><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">&nbsp;&nbsp;Saldo ",
                "                          Final</font></div></td>",
                "                      <td><div align=""right""><strong><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LSaldoFin = ConstruirEtiqueta("LSaldoFin", False)
            contenedor.AddParsedSubObject(LSaldoFin)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></div></td>",
                "                      <td><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Total ",
                "                          Cargos</font></div></td>",
                "                      <td><div align=""right""><strong><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LTConsumos = ConstruirEtiqueta("LTConsumos", False)
            contenedor.AddParsedSubObject(LTConsumos)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></div></td>",
                "                      <td><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Total ",
                "                          de Consumos</font></div></td>",
                "                      <td><div align=""right""><font size=""2""><strong><font face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LTConsumosT = ConstruirEtiqueta("LTConsumosT", False)
            contenedor.AddParsedSubObject(LTConsumosT)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></font></div></td>",
                "                    </tr>",
                "                    <tr> ",
                "                      <td>&nbsp;&nbsp;</td>",
                "                      <td><div align=""right""><strong><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">&nbsp;&nbsp;&nbsp;</font></strong></div></td>",
                "                      <td><div align=""right""><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">Total ",
                "                          Ventas</font></div></td>",
                "                      <td><div align=""right""><strong><font size=""2"" face=""Verdana, Arial, Helvetica, sans-serif"">"))
            LTVentas = ConstruirEtiqueta("LTVentas", False)
            contenedor.AddParsedSubObject(LTVentas)

            contenedor.AddParsedSubObject(Texto("&nbsp;&nbsp;&nbsp;</font></strong></div></td>",
                "                      <td><div align=""right""></div></td>",
                "                      <td><div align=""right""><font size=""2""><strong><font face=""Verdana, Arial, Helvetica, sans-serif"">&nbsp;&nbsp;&nbsp;</font></strong></font></div></td>",
                "                    </tr>",
                "                  </table></td>",
                "              </tr>",
                "              <tr> ",
                "                <td><hr></td>",
                "              </tr>" & vbTab & vbTab & vbTab & "  ",
                "              <tr>",
                "                <td align=""center"">" & vbTab & vbTab & vbTab & vbTab,
                "                "))
            contenedor.AddParsedSubObject(ConstruirDatosMovs())

            contenedor.AddParsedSubObject(Texto("",
                "",
                "                  </td>",
                "              </tr>",
                "            </table></td>",
                "        </tr>",
                "      </table></td>",
                "  </tr>",
                "  <tr>",
                "    <td>&nbsp;</td>",
                "  </tr>",
                "</table>",
                ""))
            Return control
        End Function

        Private Function ConstruirForma() As HtmlForm
            Dim control As New HtmlForm()
            forma = control
            control.ID = "forma"
            control.Method = "post"
            Dim contenedor As IParserAccessor = control
            contenedor.AddParsedSubObject(Texto("", vbTab & vbTab & vbTab))
            contenedor.AddParsedSubObject(ConstruirReporteCrystal())
            contenedor.AddParsedSubObject(Texto("", "                "))
            contenedor.AddParsedSubObject(ConstruirReporteASPX())
            contenedor.AddParsedSubObject(Texto("", vbTab & vbTab))
            Return control
        End Function

        Private Function ConstruirBodys() As HtmlGenericControl
            Dim control As New HtmlGenericControl("body")
            bodys = control
            control.ID = "bodys"
            Dim contenedor As IParserAccessor = control
            contenedor.AddParsedSubObject(Texto("", vbTab & vbTab))
            contenedor.AddParsedSubObject(ConstruirForma())
            contenedor.AddParsedSubObject(Texto("", vbTab))
            Return control
        End Function

        Private Sub ConstruirArbol(ByVal pagina As reportes_repempresas_reporte_empresa_aspx)
            InitializeCulture()
            Dim contenedor As IParserAccessor = pagina
            contenedor.AddParsedSubObject(Texto("",
                "<HTML>",
                vbTab & "<HEAD>",
                vbTab & vbTab & "<title>Reporte de Empresas</title>",
                vbTab & "</HEAD>",
                vbTab))
            contenedor.AddParsedSubObject(ConstruirBodys())
            contenedor.AddParsedSubObject(Texto("", "</HTML>", ""))
        End Sub

        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            ConstruirArbol(Me)
            AddWrappedFileDependencies(dependencias)
            Request.ValidateInput()
        End Sub

        Public Overrides Function GetTypeHashCode() As Integer
            Return 2034071745
        End Function

        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

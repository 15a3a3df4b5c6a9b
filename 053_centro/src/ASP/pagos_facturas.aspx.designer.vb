Imports centro
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class facturacion_pagosfacturas_pagos_facturas_aspx
        Inherits Global.centro.pagos_facturas
        Implements System.Web.IHttpAsyncHandler

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/facturacion/pagosfacturas/pagos_facturas.aspx"
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(facturacion_pagosfacturas_pagos_facturas_aspx))
                Dim dependencies(6) As String
                dependencies(0) = "~/facturacion/pagosfacturas/pagos_facturas.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/facturacion/pagosfacturas/pagos_facturas.aspx.vb"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/comunes/arriba.asp"
                dependencies(6) = "~/comunes/idents.asp"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
            Me.AspCompatMode = True
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlMensaje() As BunnyBear.msgBox
            Dim ctrl As New BunnyBear.msgBox()
            Me.Mensaje = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Mensaje"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.idenvalidar = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.idenvalidar2 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar2"
            ctrl.Name = "idenvalidar2"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.ad = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ad"
            ctrl.Name = "ad"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.na = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.ur = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.adaptador = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.opcion = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As New Label()
            Me.Titulo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl("Pagos a Facturas"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumEmpresa"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumUsuario"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumFactura() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumFactura = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CNumFactura"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumSerie() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumSerie = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CNumSerie"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCMontoAUX() As TextBox
            Dim ctrl As New TextBox()
            Me.CMontoAUX = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CMontoAUX"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As New Label()
            Me.LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCBusqueda() As TextBox
            Dim ctrl As New TextBox()
            Me.CBusqueda = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CBusqueda"
            ctrl.TabIndex = 1
            ctrl.Columns = 60
            ctrl.MaxLength = 60
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnBuscar() As Button
            Dim ctrl As New Button()
            Me.BtnBuscar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscar"
            ctrl.TabIndex = 2
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelBusqueda() As Panel
            Dim ctrl As New Panel()
            Me.PanelBusqueda = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelBusqueda"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab) & "<table class=""TablaSecVerde"">" & vbCrLf & StrDup(8, vbTab) & "<TR bgColor=""#006600"">" & vbCrLf & StrDup(9, vbTab) & "<td width=""80%"">Busqueda de Empresas</td>" & vbCrLf & StrDup(9, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(10, vbTab)))
            Dim usuarioLabel As Label = Me.__BuildControlLUsuario()
            parser.AddParsedSubObject(usuarioLabel)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 256, True))
            Dim busquedaText As TextBox = Me.__BuildControlCBusqueda()
            parser.AddParsedSubObject(busquedaText)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            Dim buscarButton As Button = Me.__BuildControlBtnBuscar()
            parser.AddParsedSubObject(buscarButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "NumEmpresa"
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "EstadoOper"
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(15.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control6() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Siglas"
            column.HeaderText = "Nombre Corto"
            Me.__BuildControl__control7(column.HeaderStyle)
            Me.__BuildControl__control8(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(50.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "RazonSocial"
            column.HeaderText = "Nombre"
            Me.__BuildControl__control10(column.HeaderStyle)
            Me.__BuildControl__control11(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control12() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "RFC"
            column.HeaderText = "RFC"
            Me.__BuildControl__control13(column.HeaderStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control14() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Saldo"
            column.HeaderText = "Saldo"
            column.DataFormatString = "{0:c}"
            Me.__BuildControl__control15(column.HeaderStyle)
            Me.__BuildControl__control16(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control19(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control17() As ButtonColumn
            Dim column As New ButtonColumn()
            column.Text = "Elegir"
            column.ButtonType = ButtonColumnType.PushButton
            column.HeaderText = "Aceptar"
            column.CommandName = "Select"
            Me.__BuildControl__control18(column.HeaderStyle)
            Me.__BuildControl__control19(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As DataGridColumnCollection)
            Dim numEmpresaColumn As BoundColumn = Me.__BuildControl__control4()
            __ctrl.Add(numEmpresaColumn)
            Dim estadoOperColumn As BoundColumn = Me.__BuildControl__control5()
            __ctrl.Add(estadoOperColumn)
            Dim siglasColumn As BoundColumn = Me.__BuildControl__control6()
            __ctrl.Add(siglasColumn)
            Dim razonSocialColumn As BoundColumn = Me.__BuildControl__control9()
            __ctrl.Add(razonSocialColumn)
            Dim rfcColumn As BoundColumn = Me.__BuildControl__control12()
            __ctrl.Add(rfcColumn)
            Dim saldoColumn As BoundColumn = Me.__BuildControl__control14()
            __ctrl.Add(saldoColumn)
            Dim elegirColumn As ButtonColumn = Me.__BuildControl__control17()
            __ctrl.Add(elegirColumn)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDatosEmpresa() As DataGrid
            Dim ctrl As New DataGrid()
            Me.DatosEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DatosEmpresa"
            ctrl.Height = New Unit(90.0R, UnitType.Pixel)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            ctrl.PageSize = 3
            Me.__BuildControl__control2(ctrl.HeaderStyle)
            Me.__BuildControl__control3(ctrl.Columns)
            Me.__BuildControl__control20(ctrl.PagerStyle)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelEmpresas() As Panel
            Dim ctrl As New Panel()
            Me.PanelEmpresas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresas"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab)))
            Dim empresaGrid As DataGrid = Me.__BuildControlDatosEmpresa()
            parser.AddParsedSubObject(empresaGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLRazonSocial() As Label
            Dim ctrl As New Label()
            Me.LRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LRazonSocial"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLSiglas() As Label
            Dim ctrl As New Label()
            Me.LSiglas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSiglas"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelEmpresa() As Panel
            Dim ctrl As New Panel()
            Me.PanelEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresa"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(256, 265, True))
            Dim razonSocialLabel As Label = Me.__BuildControlLRazonSocial()
            parser.AddParsedSubObject(razonSocialLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Nombre Corto:" & vbCrLf & StrDup(13, vbTab)))
            Dim siglasLabel As Label = Me.__BuildControlLSiglas()
            parser.AddParsedSubObject(siglasLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCNumFacturaBuscar() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumFacturaBuscar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0; TEXT-ALIGN: right")
            ctrl.ID = "CNumFacturaBuscar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRangevalidator1() As RangeValidator
            Dim ctrl As New RangeValidator()
            Me.Rangevalidator1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "Rangevalidator1"
            ctrl.CssClass = "Labels"
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.ControlToValidate = "CNumFacturaBuscar"
            ctrl.ErrorMessage = "75862"
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "99999999"
            ctrl.Type = ValidationDataType.Integer
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnBuscarFactura() As Button
            Dim ctrl As New Button()
            Me.BtnBuscarFactura = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscarFactura"
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCMonto() As TextBox
            Dim ctrl As New TextBox()
            Me.CMonto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0; TEXT-ALIGN: right")
            ctrl.ID = "CMonto"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREPrecioProductoB() As RangeValidator
            Dim ctrl As New RangeValidator()
            Me.REPrecioProductoB = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REPrecioProductoB"
            ctrl.CssClass = "Labels"
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.ControlToValidate = "CMonto"
            ctrl.ErrorMessage = "7.80"
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "922337203685477.5807"
            ctrl.Type = ValidationDataType.Double
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnBuscarPorMonto() As Button
            Dim ctrl As New Button()
            Me.BtnBuscarPorMonto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "BtnBuscarPorMonto"
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "NumFactura"
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "NumSerie"
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(15.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Factura"
            column.HeaderText = "No. Factura"
            Me.__BuildControl__control26(column.HeaderStyle)
            Me.__BuildControl__control27(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(25.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "FechaEmision"
            column.HeaderText = "Fecha Emision"
            Me.__BuildControl__control29(column.HeaderStyle)
            Me.__BuildControl__control30(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(25.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Descripcion"
            column.HeaderText = "Tipo Factura"
            Me.__BuildControl__control32(column.HeaderStyle)
            Me.__BuildControl__control33(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Adeudo"
            column.HeaderText = "Adeudo"
            column.DataFormatString = "{0:c}"
            Me.__BuildControl__control35(column.HeaderStyle)
            Me.__BuildControl__control36(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control38(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control37() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Monto"
            column.HeaderText = "Monto"
            column.DataFormatString = "{0:c}"
            Me.__BuildControl__control38(column.HeaderStyle)
            Me.__BuildControl__control39(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control41(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control42(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As ButtonColumn
            Dim column As New ButtonColumn()
            column.Text = "Elegir"
            column.ButtonType = ButtonColumnType.PushButton
            column.HeaderText = "Aceptar"
            column.CommandName = "Select"
            Me.__BuildControl__control41(column.HeaderStyle)
            Me.__BuildControl__control42(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As DataGridColumnCollection)
            Dim numFacturaColumn As BoundColumn = Me.__BuildControl__control23()
            __ctrl.Add(numFacturaColumn)
            Dim numSerieColumn As BoundColumn = Me.__BuildControl__control24()
            __ctrl.Add(numSerieColumn)
            Dim facturaColumn As BoundColumn = Me.__BuildControl__control25()
            __ctrl.Add(facturaColumn)
            Dim fechaEmisionColumn As BoundColumn = Me.__BuildControl__control28()
            __ctrl.Add(fechaEmisionColumn)
            Dim descripcionColumn As BoundColumn = Me.__BuildControl__control31()
            __ctrl.Add(descripcionColumn)
            Dim adeudoColumn As BoundColumn = Me.__BuildControl__control34()
            __ctrl.Add(adeudoColumn)
            Dim montoColumn As BoundColumn = Me.__BuildControl__control37()
            __ctrl.Add(montoColumn)
            Dim elegirColumn As ButtonColumn = Me.__BuildControl__control40()
            __ctrl.Add(elegirColumn)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control43(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDatosFacturas() As DataGrid
            Dim ctrl As New DataGrid()
            Me.DatosFacturas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "DatosFacturas"
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            ctrl.PageSize = 3
            Me.__BuildControl__control21(ctrl.HeaderStyle)
            Me.__BuildControl__control22(ctrl.Columns)
            Me.__BuildControl__control43(ctrl.PagerStyle)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelResultadosFacturas() As Panel
            Dim ctrl As New Panel()
            Me.PanelResultadosFacturas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelResultadosFacturas"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim facturasGrid As DataGrid = Me.__BuildControlDatosFacturas()
            parser.AddParsedSubObject(facturasGrid)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control44(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control46() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "NumFactura"
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As BoundColumn
            Dim column As New BoundColumn()
            column.Visible = False
            column.DataField = "NumSerie"
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control49(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(15.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control50(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Factura"
            column.HeaderText = "No. Factura"
            Me.__BuildControl__control49(column.HeaderStyle)
            Me.__BuildControl__control50(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control52(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(25.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control53(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control51() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "FechaEmision"
            column.HeaderText = "Fecha Emision"
            Me.__BuildControl__control52(column.HeaderStyle)
            Me.__BuildControl__control53(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control55(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(25.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control56(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control54() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Descripcion"
            column.HeaderText = "Tipo Factura"
            Me.__BuildControl__control55(column.HeaderStyle)
            Me.__BuildControl__control56(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control58(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control59(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control57() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Adeudo"
            column.HeaderText = "Adeudo"
            column.DataFormatString = "{0:c}"
            Me.__BuildControl__control58(column.HeaderStyle)
            Me.__BuildControl__control59(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control61(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control62(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Right
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control60() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "Monto"
            column.HeaderText = "Monto"
            column.DataFormatString = "{0:c}"
            Me.__BuildControl__control61(column.HeaderStyle)
            Me.__BuildControl__control62(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control64(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Right
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 204, 0)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control63() As BoundColumn
            Dim column As New BoundColumn()
            column.DataField = "MontoAPagar"
            column.HeaderText = "Monto a Pagar"
            Me.__BuildControl__control64(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control67() As CheckBox
            Dim ctrl As New CheckBox()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "ChkPagar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control66(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(21, vbTab)))
            Dim pagarCheck As CheckBox = Me.__BuildControl__control67()
            parser.AddParsedSubObject(pagarCheck)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(20, vbTab)))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control68(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control65() As TemplateColumn
            Dim column As New TemplateColumn()
            column.ItemTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control66))
            column.HeaderText = "Pagar"
            Me.__BuildControl__control68(column.ItemStyle)
            Return column
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control45(ByVal __ctrl As DataGridColumnCollection)
            Dim numFacturaColumn As BoundColumn = Me.__BuildControl__control46()
            __ctrl.Add(numFacturaColumn)
            Dim numSerieColumn As BoundColumn = Me.__BuildControl__control47()
            __ctrl.Add(numSerieColumn)
            Dim facturaColumn As BoundColumn = Me.__BuildControl__control48()
            __ctrl.Add(facturaColumn)
            Dim fechaEmisionColumn As BoundColumn = Me.__BuildControl__control51()
            __ctrl.Add(fechaEmisionColumn)
            Dim descripcionColumn As BoundColumn = Me.__BuildControl__control54()
            __ctrl.Add(descripcionColumn)
            Dim adeudoColumn As BoundColumn = Me.__BuildControl__control57()
            __ctrl.Add(adeudoColumn)
            Dim montoColumn As BoundColumn = Me.__BuildControl__control60()
            __ctrl.Add(montoColumn)
            Dim montoAPagarColumn As BoundColumn = Me.__BuildControl__control63()
            __ctrl.Add(montoAPagarColumn)
            Dim pagarColumn As TemplateColumn = Me.__BuildControl__control65()
            __ctrl.Add(pagarColumn)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control69(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlDatosFacturasPorPagos() As DataGrid
            Dim ctrl As New DataGrid()
            Me.DatosFacturasPorPagos = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "DatosFacturasPorPagos"
            ctrl.Height = New Unit(90.0R, UnitType.Pixel)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            ctrl.PageSize = 3
            Me.__BuildControl__control44(ctrl.HeaderStyle)
            Me.__BuildControl__control45(ctrl.Columns)
            Me.__BuildControl__control69(ctrl.PagerStyle)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnRecalcular() As Button
            Dim ctrl As New Button()
            Me.BtnRecalcular = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "BtnRecalcular"
            ctrl.CausesValidation = False
            ctrl.Text = "Recalcular"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLTotalAPagar() As Label
            Dim ctrl As New Label()
            Me.LTotalAPagar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LTotalAPagar"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion2() As TextBox
            Dim ctrl As New TextBox()
            Me.CDescripcion2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CDescripcion2"
            ctrl.MaxLength = 30
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRequiredfieldvalidator2() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.Requiredfieldvalidator2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "Requiredfieldvalidator2"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CDescripcion2"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRegularexpressionvalidator1() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            Me.Regularexpressionvalidator1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "Regularexpressionvalidator1"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CDescripcion2"
            ctrl.ErrorMessage = "Error"
            ctrl.ValidationExpression = "[\[a-zA-Z_.ñÑáéíóúÁÉÍÓÚ#0-9\s-]*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFecha2() As TextBox
            Dim ctrl As New TextBox()
            Me.CFecha2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CFecha2"
            ctrl.Columns = 8
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCHora2() As TextBox
            Dim ctrl As New TextBox()
            Me.CHora2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CHora2"
            ctrl.Columns = 1
            ctrl.MaxLength = 4
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRequiredfieldvalidator4() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.Requiredfieldvalidator4 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "Requiredfieldvalidator4"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CFecha2"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRequiredfieldvalidator6() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.Requiredfieldvalidator6 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "Requiredfieldvalidator6"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CHora2"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRangevalidator2() As RangeValidator
            Dim ctrl As New RangeValidator()
            Me.Rangevalidator2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "Rangevalidator2"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CHora2"
            ctrl.ErrorMessage = "*"
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "2359"
            ctrl.Type = ValidationDataType.Integer
            Return ctrl
        End Function

        Private Function __BuildControlREHora2Minutos() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REHora2Minutos"
            ctrl.ControlToValidate = "CHora2"
            ctrl.ErrorMessage = "*"
            ctrl.ValidationExpression = "(\d{0,2}[0-5])?\d"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnPagarEstasFacturas() As Button
            Dim ctrl As New Button()
            Me.BtnPagarEstasFacturas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnPagarEstasFacturas"
            ctrl.Text = "Pagar Estas Facturas"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidadMayor2() As CompareValidator
            Dim ctrl As New CompareValidator()
            Me.REFechaCaducidadMayor2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REFechaCaducidadMayor2"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CFecha2"
            ctrl.ErrorMessage = "La Fecha Facturacion debe ser Menor que la Fecha Actual"
            ctrl.Type = ValidationDataType.Date
            ctrl.Operator = ValidationCompareOperator.LessThanEqual
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidadMenor2() As CompareValidator
            Dim ctrl As New CompareValidator()
            Me.REFechaCaducidadMenor2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REFechaCaducidadMenor2"
            ctrl.CssClass = "Labels"
            ctrl.ControlToValidate = "CFecha2"
            ctrl.ErrorMessage = "La Fecha Facturacion no debe ser Posterior a un Mes"
            ctrl.Type = ValidationDataType.Date
            ctrl.Operator = ValidationCompareOperator.GreaterThan
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelResultadosMonto() As Panel
            Dim ctrl As New Panel()
            Me.PanelResultadosMonto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "PanelResultadosMonto"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab) & "<table width=""100%"">" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td colSpan=""5"">" & vbCrLf & StrDup(17, vbTab)))
            Dim facturasPorPagosGrid As DataGrid = Me.__BuildControlDatosFacturasPorPagos()
            parser.AddParsedSubObject(facturasPorPagosGrid)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td><FONT size=""2""></FONT></td>" & vbCrLf & StrDup(16, vbTab) & "<td></td>" & vbCrLf & StrDup(16, vbTab) & "<td><FONT size=""2""></FONT></td>" & vbCrLf & StrDup(16, vbTab) & "<td>" & vbCrLf & StrDup(17, vbTab)))
            Dim recalcularButton As Button = Me.__BuildControlBtnRecalcular()
            parser.AddParsedSubObject(recalcularButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "<td align=""right"">Total:" & vbCrLf & StrDup(17, vbTab)))
            Dim totalLabel As Label = Me.__BuildControlLTotalAPagar()
            parser.AddParsedSubObject(totalLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td><FONT size=""2"">Descripcion</FONT></td>" & vbCrLf & StrDup(16, vbTab) & "<td>" & vbCrLf & StrDup(17, vbTab)))
            Dim descripcionText As TextBox = Me.__BuildControlCDescripcion2()
            parser.AddParsedSubObject(descripcionText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(17, vbTab)))
            Dim descripcionRequired As RequiredFieldValidator = Me.__BuildControlRequiredfieldvalidator2()
            parser.AddParsedSubObject(descripcionRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(17, vbTab)))
            Dim descripcionRegex As RegularExpressionValidator = Me.__BuildControlRegularexpressionvalidator1()
            parser.AddParsedSubObject(descripcionRegex)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "<td><FONT size=""2"">Fecha Valor</FONT></td>" & vbCrLf & StrDup(16, vbTab) & "<td>" & vbCrLf & StrDup(17, vbTab)))
            Dim fechaText As TextBox = Me.__BuildControlCFecha2()
            parser.AddParsedSubObject(fechaText)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(17, vbTab)))
            Dim horaText As TextBox = Me.__BuildControlCHora2()
            parser.AddParsedSubObject(horaText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(17, vbTab)))
            Dim fechaRequired As RequiredFieldValidator = Me.__BuildControlRequiredfieldvalidator4()
            parser.AddParsedSubObject(fechaRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(17, vbTab)))
            Dim horaRequired As RequiredFieldValidator = Me.__BuildControlRequiredfieldvalidator6()
            parser.AddParsedSubObject(horaRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(17, vbTab)))
            Dim horaRange As RangeValidator = Me.__BuildControlRangevalidator2()
            parser.AddParsedSubObject(horaRange)
            Dim horaMinutos As RegularExpressionValidator = Me.__BuildControlREHora2Minutos()
            parser.AddParsedSubObject(horaMinutos)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(16, vbTab) & "<td align=""right"">" & vbCrLf & StrDup(17, vbTab)))
            Dim pagarButton As Button = Me.__BuildControlBtnPagarEstasFacturas()
            parser.AddParsedSubObject(pagarButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(15, vbTab) & "<tr>" & vbCrLf & StrDup(16, vbTab) & "<td colSpan=""5"">" & vbCrLf & StrDup(17, vbTab)))
            Dim fechaMayor As CompareValidator = Me.__BuildControlREFechaCaducidadMayor2()
            parser.AddParsedSubObject(fechaMayor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(17, vbTab)))
            Dim fechaMenor As CompareValidator = Me.__BuildControlREFechaCaducidadMenor2()
            parser.AddParsedSubObject(fechaMenor)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(15, vbTab) & "</tr>" & vbCrLf & StrDup(14, vbTab) & "</TABLE>" & vbCrLf & StrDup(13, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLNumFactura() As Label
            Dim ctrl As New Label()
            Me.LNumFactura = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LNumFactura"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCDescripcion() As TextBox
            Dim ctrl As New TextBox()
            Me.CDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CDescripcion"
            ctrl.MaxLength = 30
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlRRazonSocial() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.RRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "RRazonSocial"
            ctrl.ControlToValidate = "CDescripcion"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            Me.VRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "VRazonSocial"
            ctrl.ControlToValidate = "CDescripcion"
            ctrl.ErrorMessage = "Error"
            ctrl.ValidationExpression = "[\[a-zA-Z_.ñÑáéíóúÁÉÍÓÚ#0-9\s-]*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLMontoPagar() As Label
            Dim ctrl As New Label()
            Me.LMontoPagar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "LMontoPagar"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCFecha() As TextBox
            Dim ctrl As New TextBox()
            Me.CFecha = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CFecha"
            ctrl.Columns = 8
            ctrl.MaxLength = 10
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCHora() As TextBox
            Dim ctrl As New TextBox()
            Me.CHora = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "CHora"
            ctrl.Columns = 1
            ctrl.MaxLength = 4
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVFechaCaducidad() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.VFechaCaducidad = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "VFechaCaducidad"
            ctrl.ControlToValidate = "CFecha"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlVHoraDeEjecucion() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.VHoraDeEjecucion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "VHoraDeEjecucion"
            ctrl.ControlToValidate = "CHora"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREHora() As RangeValidator
            Dim ctrl As New RangeValidator()
            Me.REHora = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REHora"
            ctrl.ControlToValidate = "CHora"
            ctrl.ErrorMessage = "*"
            ctrl.MinimumValue = "0"
            ctrl.MaximumValue = "2359"
            ctrl.Type = ValidationDataType.Integer
            Return ctrl
        End Function

        Private Function __BuildControlREHoraMinutos() As RegularExpressionValidator
            Dim ctrl As New RegularExpressionValidator()
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REHoraMinutos"
            ctrl.ControlToValidate = "CHora"
            ctrl.ErrorMessage = "*"
            ctrl.ValidationExpression = "(\d{0,2}[0-5])?\d"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidadMayor() As CompareValidator
            Dim ctrl As New CompareValidator()
            Me.REFechaCaducidadMayor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REFechaCaducidadMayor"
            ctrl.ControlToValidate = "CFecha"
            ctrl.ErrorMessage = "La Fecha Facturacion debe ser Menor que la Fecha Actual"
            ctrl.Type = ValidationDataType.Date
            ctrl.Operator = ValidationCompareOperator.LessThanEqual
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlREFechaCaducidadMenor() As CompareValidator
            Dim ctrl As New CompareValidator()
            Me.REFechaCaducidadMenor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "REFechaCaducidadMenor"
            ctrl.ControlToValidate = "CFecha"
            ctrl.ErrorMessage = "La Fecha Facturacion no debe ser Posterior a un Mes"
            ctrl.Type = ValidationDataType.Date
            ctrl.Operator = ValidationCompareOperator.GreaterThan
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim ctrl As New Button()
            Me.BtnAceptar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "BtnAceptar"
            ctrl.Text = "Aceptar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlBtnCancelar() As Button
            Dim ctrl As New Button()
            Me.BtnCancelar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "BtnCancelar"
            ctrl.CausesValidation = False
            ctrl.Text = "Cancelar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelPago() As Panel
            Dim ctrl As New Panel()
            Me.PanelPago = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelPago"
            ctrl.Visible = False
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(521, 302, True))
            Dim numFacturaLabel As Label = Me.__BuildControlLNumFactura()
            parser.AddParsedSubObject(numFacturaLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(13, vbTab) & "<td>" & vbCrLf & StrDup(14, vbTab)))
            Dim descripcionText As TextBox = Me.__BuildControlCDescripcion()
            parser.AddParsedSubObject(descripcionText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim descripcionRequired As RequiredFieldValidator = Me.__BuildControlRRazonSocial()
            parser.AddParsedSubObject(descripcionRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim descripcionRegex As RegularExpressionValidator = Me.__BuildControlVRazonSocial()
            parser.AddParsedSubObject(descripcionRegex)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "</tr>" & vbCrLf & StrDup(12, vbTab) & "<tr>" & vbCrLf & StrDup(13, vbTab) & "<td>Monto a Pagar</td>" & vbCrLf & StrDup(13, vbTab) & "<td>" & vbCrLf & StrDup(14, vbTab)))
            Dim montoPagarLabel As Label = Me.__BuildControlLMontoPagar()
            parser.AddParsedSubObject(montoPagarLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "<td>Fecha Valor</td>" & vbCrLf & StrDup(13, vbTab) & "<td>" & vbCrLf & StrDup(14, vbTab)))
            Dim fechaText As TextBox = Me.__BuildControlCFecha()
            parser.AddParsedSubObject(fechaText)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(14, vbTab)))
            Dim horaText As TextBox = Me.__BuildControlCHora()
            parser.AddParsedSubObject(horaText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim fechaRequired As RequiredFieldValidator = Me.__BuildControlVFechaCaducidad()
            parser.AddParsedSubObject(fechaRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim horaRequired As RequiredFieldValidator = Me.__BuildControlVHoraDeEjecucion()
            parser.AddParsedSubObject(horaRequired)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim horaRange As RangeValidator = Me.__BuildControlREHora()
            parser.AddParsedSubObject(horaRange)
            Dim horaMinutos As RegularExpressionValidator = Me.__BuildControlREHoraMinutos()
            parser.AddParsedSubObject(horaMinutos)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "</tr>" & vbCrLf & StrDup(12, vbTab) & "<tr>" & vbCrLf & StrDup(13, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(14, vbTab) & "<HR>" & vbCrLf & StrDup(14, vbTab)))
            Dim fechaMayor As CompareValidator = Me.__BuildControlREFechaCaducidadMayor()
            parser.AddParsedSubObject(fechaMayor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(14, vbTab)))
            Dim fechaMenor As CompareValidator = Me.__BuildControlREFechaCaducidadMenor()
            parser.AddParsedSubObject(fechaMenor)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "</tr>" & vbCrLf & StrDup(12, vbTab) & "<tr>" & vbCrLf & StrDup(13, vbTab) & "<td colSpan=""2""></td>" & vbCrLf & StrDup(13, vbTab) & "<td></td>" & vbCrLf & StrDup(13, vbTab) & "<td>" & vbCrLf & StrDup(14, vbTab)))
            Dim aceptarButton As Button = Me.__BuildControlBtnAceptar()
            parser.AddParsedSubObject(aceptarButton)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(14, vbTab)))
            Dim cancelarButton As Button = Me.__BuildControlBtnCancelar()
            parser.AddParsedSubObject(cancelarButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "</TABLE>" & vbCrLf & StrDup(10, vbTab) & "</td>" & vbCrLf & StrDup(9, vbTab) & "</tr>" & vbCrLf & StrDup(8, vbTab) & "</TABLE>" & vbCrLf & StrDup(7, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlPanelMovimiento() As Panel
            Dim ctrl As New Panel()
            Me.PanelMovimiento = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelMovimiento"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(823, 275, True))
            Dim numFacturaText As TextBox = Me.__BuildControlCNumFacturaBuscar()
            parser.AddParsedSubObject(numFacturaText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim numFacturaRange As RangeValidator = Me.__BuildControlRangevalidator1()
            parser.AddParsedSubObject(numFacturaRange)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim buscarFacturaButton As Button = Me.__BuildControlBtnBuscarFactura()
            parser.AddParsedSubObject(buscarFacturaButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(12, vbTab) & "<td>Monto a Pagar</td>" & vbCrLf & StrDup(12, vbTab) & "<td>" & vbCrLf & StrDup(13, vbTab)))
            Dim montoText As TextBox = Me.__BuildControlCMonto()
            parser.AddParsedSubObject(montoText)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim montoRange As RangeValidator = Me.__BuildControlREPrecioProductoB()
            parser.AddParsedSubObject(montoRange)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim buscarMontoButton As Button = Me.__BuildControlBtnBuscarPorMonto()
            parser.AddParsedSubObject(buscarMontoButton)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td colSpan=""4"">" & vbCrLf & StrDup(13, vbTab) & "<HR>" & vbCrLf & StrDup(12, vbTab) & "</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(11, vbTab) & "<tr>" & vbCrLf & StrDup(12, vbTab) & "<td colSpan=""4"" align=""middle"">" & vbCrLf & StrDup(13, vbTab)))
            Dim resultadosFacturasPanel As Panel = Me.__BuildControlPanelResultadosFacturas()
            parser.AddParsedSubObject(resultadosFacturasPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(13, vbTab)))
            Dim resultadosMontoPanel As Panel = Me.__BuildControlPanelResultadosMonto()
            parser.AddParsedSubObject(resultadosMontoPanel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "</TABLE>" & vbCrLf & StrDup(9, vbTab) & "</td>" & vbCrLf & StrDup(8, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "</TABLE>" & vbCrLf & StrDup(7, vbTab) & "<BR>" & vbCrLf & StrDup(7, vbTab)))
            Dim pagoPanel As Panel = Me.__BuildControlPanelPago()
            parser.AddParsedSubObject(pagoPanel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLUltimoMovimiento() As Label
            Dim ctrl As New Label()
            Me.LUltimoMovimiento = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            ctrl.ID = "LUltimoMovimiento"
            ctrl.Font.Size = FontUnit.XXSmall
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.forma = ctrl
            ctrl.ID = "forma"
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            ctrl.Name = "forma"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            Dim idenvalidarHidden As HtmlInputHidden = Me.__BuildControlidenvalidar()
            parser.AddParsedSubObject(idenvalidarHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim idenvalidar2Hidden As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            parser.AddParsedSubObject(idenvalidar2Hidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim adHidden As HtmlInputHidden = Me.__BuildControlad()
            parser.AddParsedSubObject(adHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim naHidden As HtmlInputHidden = Me.__BuildControlna()
            parser.AddParsedSubObject(naHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim urHidden As HtmlInputHidden = Me.__BuildControlur()
            parser.AddParsedSubObject(urHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim adaptadorHidden As HtmlInputHidden = Me.__BuildControladaptador()
            parser.AddParsedSubObject(adaptadorHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim opcionHidden As HtmlInputHidden = Me.__BuildControlopcion()
            parser.AddParsedSubObject(opcionHidden)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim tituloLabel As Label = Me.__BuildControlTitulo()
            parser.AddParsedSubObject(tituloLabel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<hr>" & vbCrLf & StrDup(6, vbTab)))
            Dim numEmpresaText As TextBox = Me.__BuildControlCNumEmpresa()
            parser.AddParsedSubObject(numEmpresaText)
            Dim numUsuarioText As TextBox = Me.__BuildControlCNumUsuario()
            parser.AddParsedSubObject(numUsuarioText)
            Dim numFacturaText As TextBox = Me.__BuildControlCNumFactura()
            parser.AddParsedSubObject(numFacturaText)
            Dim numSerieText As TextBox = Me.__BuildControlCNumSerie()
            parser.AddParsedSubObject(numSerieText)
            Dim montoAuxText As TextBox = Me.__BuildControlCMontoAUX()
            parser.AddParsedSubObject(montoAuxText)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim busquedaPanel As Panel = Me.__BuildControlPanelBusqueda()
            parser.AddParsedSubObject(busquedaPanel)
            parser.AddParsedSubObject(New LiteralControl("<br>" & vbCrLf & StrDup(6, vbTab)))
            Dim empresasPanel As Panel = Me.__BuildControlPanelEmpresas()
            parser.AddParsedSubObject(empresasPanel)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(6, vbTab)))
            Dim empresaPanel As Panel = Me.__BuildControlPanelEmpresa()
            parser.AddParsedSubObject(empresaPanel)
            parser.AddParsedSubObject(New LiteralControl("<BR>" & vbCrLf & StrDup(6, vbTab)))
            Dim movimientoPanel As Panel = Me.__BuildControlPanelMovimiento()
            parser.AddParsedSubObject(movimientoPanel)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(3, vbTab) & "</table>" & vbCrLf & StrDup(3, vbTab)))
            Dim ultimoMovimientoLabel As Label = Me.__BuildControlLUltimoMovimiento()
            parser.AddParsedSubObject(ultimoMovimientoLabel)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlCuerpo() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("body")
            Me.Cuerpo = ctrl
            ctrl.ID = "Cuerpo"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(2, vbTab)))
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1098, 941, True))
            Dim mensajeBox As BunnyBear.msgBox = Me.__BuildControlMensaje()
            parser.AddParsedSubObject(mensajeBox)
            parser.AddParsedSubObject(New LiteralControl("<br>" & vbCrLf & StrDup(2, vbTab) & "<br>" & vbCrLf & StrDup(2, vbTab)))
            Dim formaForm As HtmlForm = Me.__BuildControlforma()
            parser.AddParsedSubObject(formaForm)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As facturacion_pagosfacturas_pagos_facturas_aspx)
            Me.InitializeCulture()
            Dim cuerpoControl As HtmlGenericControl = Me.__BuildControlCuerpo()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(cuerpoControl)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 2039, 403, True)
            Dim administracion, pagosCuenta, opcion81, cancPagosCuenta, abonoCargo, conexion, configuracion, consultaEmpresa, estaciones, consultaConductor, opcion89, consultaUsuario, depuracion, modifEmpresa, modifEstacion, modifConductor, modifUsuario, bajaConductor, bajaEmpresa, bajaEstacion, bajaUsuario, exportarId, repFacturas, facturaCredito, facturaDeposito, facturaRapida, finalizarVenta As Object
            Dim identificador = Session("idenvalidar")
            conexion = CreateObject("Adodb.connection")
            Dim listados, manejoProductos, corteEmpresas As Object
            Dim rs = CreateObject("Adodb.recordset")
            Dim rs2 = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, repCentro, repEmpresa, formatosTexto, sqlText, suspConductor, suspEmpresa, suspUsuario, transferirDepto As Object
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            sqlText = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(identificador & "", "'", "''") & "'"
            rs.Open(sqlText, conexion, 2, 3)
            Do While Not rs.EOF
                Select Case rs("opcion").value
                    Case 11
                        bajaEmpresa = True
                    Case 12
                        modifEmpresa = True
                    Case 13
                        abonoCargo = True
                    Case 14
                        suspEmpresa = True
                    Case 15
                        consultaEmpresa = True
                    Case 31
                        bajaConductor = True
                    Case 32
                        modifConductor = True
                    Case 93
                        presupuesto = True
                    Case 33
                        suspConductor = True
                    Case 34
                        consultaConductor = True
                    Case 41
                        bajaUsuario = True
                    Case 42
                        modifUsuario = True
                    Case 43
                        suspUsuario = True
                    Case 44
                        consultaUsuario = True
                    Case 69
                        manejoProductos = True
                    Case 65
                        finalizarVenta = True
                    Case 95
                        transferirDepto = True
                    Case 51
                        depuracion = True
                    Case 91
                        configuracion = True
                    Case 107
                        corteEmpresas = True
                    Case 111
                        bajaEstacion = True
                    Case 112
                        modifEstacion = True
                    Case 113
                        estaciones = True
                    Case 57
                        repEmpresa = True
                    Case 59
                        repCentro = True
                    Case 97
                        exportarId = True
                    Case 61
                        listados = True
                    Case 63
                        formatosTexto = True
                    Case 73
                        repFacturas = True
                    Case 75
                        facturaDeposito = True
                    Case 77
                        facturaCredito = True
                    Case 79
                        facturaRapida = True
                    Case 81
                        opcion81 = True
                    Case 83
                        reimpresion = True
                    Case 85
                        cancPagosCuenta = True
                    Case 87
                        pagosCuenta = True
                    Case 89
                        opcion89 = True
                End Select
                rs.movenext()
            Loop
            rs.close()
            sqlText = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            Session("FacturacionElectronica") = "0"
            rs2.Open(sqlText, conexion, 2, 3)
            Do While Not rs2.EOF
                If rs2("FE").Value = "1" Or rs2("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rs2("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rs2.movenext()
            Loop
            rs2.close()
            administracion = True
            If manejoProductos = False And transferirDepto = False And depuracion = False Then
                administracion = False
            End If
            conexion.close()
            Me.WriteUTF8ResourceString(__w, 2442, 3100, True)
            If modifEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If consultaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If modifEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If suspEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If abonoCargo = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modifUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If consultaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If modifUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If suspUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If administracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If manejoProductos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If transferirDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If modifConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corteEmpresas = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If transferirDepto = True Then
                Me.WriteUTF8ResourceString(__w, 5542, 443, True)
            End If
            If estaciones = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modifEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If modifEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            Me.WriteUTF8ResourceString(__w, 5985, 2563, True)
            If abonoCargo = True Then
                Me.WriteUTF8ResourceString(__w, 8548, 739, True)
            End If
            If finalizarVenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If cancPagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If repEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If repCentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If formatosTexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If repFacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If facturaCredito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If facturaDeposito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            If repFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            If repFacturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or opcion81 = True Or reimpresion = True Or cancPagosCuenta = True Or pagosCuenta = True Or opcion89 = True Then
                Me.WriteUTF8ResourceString(__w, 9287, 693, True)
            End If
            Me.WriteUTF8ResourceString(__w, 9980, 597, True)
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbTab & vbTab & vbTab & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1300747655
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

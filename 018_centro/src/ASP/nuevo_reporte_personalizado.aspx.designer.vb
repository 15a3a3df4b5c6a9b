Option Explicit On

Imports centro
Imports System
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace Global.ASP

    <Global.System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class reportes_reportespersonalizados_nuevo_reporte_personalizado_aspx
        Inherits Global.centro.nuevo_reporte_personalizado
        Implements System.Web.IHttpAsyncHandler

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado.aspx"
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(reportes_reportespersonalizados_nuevo_reporte_personalizado_aspx))
                Dim dependencies(6) As String
                dependencies(0) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/reportes/reportespersonalizados/nuevo_reporte_personalizado.aspx.vb"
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

        <DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As HtmlInputHidden = New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As Label = New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(" Reporte Personalizado -> Paso 1<br> Seleccion de Columnas"))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCNumFormatoReporte() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CNumFormatoReporte = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CNumFormatoReporte"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As Label = New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCDescripcion() As TextBox
            Dim __ctrl As TextBox = New TextBox()
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcion"
            __ctrl.Columns = 30
            __ctrl.MaxLength = 30
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlVNombre() As RequiredFieldValidator
            Dim __ctrl As RequiredFieldValidator = New RequiredFieldValidator()
            Me.VNombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "VNombre"
            __ctrl.ControlToValidate = "CDescripcion"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlRENombre() As RegularExpressionValidator
            Dim __ctrl As RegularExpressionValidator = New RegularExpressionValidator()
            Me.RENombre = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RENombre"
            __ctrl.ControlToValidate = "CDescripcion"
            __ctrl.ErrorMessage = "Error"
            __ctrl.ValidationExpression = "([[a-zA-Z_.\-ñÑáéíóúÁÉÍÓÚ#0-9]*\d*\s*)*"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control3() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "SQL"
            __ctrl.Selected = True
            __ctrl.Text = "SQL"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As ListItemCollection)
            Dim item As ListItem = Me.__BuildControl__control3()
            __ctrl.Add(item)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControlCTipoReporte() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.CTipoReporte = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CTipoReporte"
            Me.__BuildControl__control2(__ctrl.Items)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlChkDetallado() As CheckBox
            Dim __ctrl As CheckBox = New CheckBox()
            Me.ChkDetallado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "ChkDetallado"
            __ctrl.Checked = True
            __ctrl.Text = "Detallado"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control4() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.NumEs.Float"
            __ctrl.Text = "TMovs.NumEs"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control5() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.NumMov.Float"
            __ctrl.Text = "TMovs.NumMov"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control6() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.Fecha.DateTime"
            __ctrl.Text = "TMovs.Fecha"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control7() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.Descripcion.Char"
            __ctrl.Text = "TMovs.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control8() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.Volumen.Float"
            __ctrl.Text = "TMovs.Volumen"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control9() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.Precio.Float"
            __ctrl.Text = "TMovs.Precio"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control10() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.Monto.Float"
            __ctrl.Text = "TMovs.Monto"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control11() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.NumPosCarga.Float"
            __ctrl.Text = "TMovs.NumPosCarga"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control12() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.Totalizador.Float"
            __ctrl.Text = "TMovs.Totalizador"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control13() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.NumFactura.Float"
            __ctrl.Text = "TMovs.NumFactura"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control14() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs.IEPS.Float"
            __ctrl.Text = "TMovs.IEPS"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control15() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TEmpresas.RazonSocial.Char"
            __ctrl.Text = "TEmpresas.RazonSocial"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control16() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TEmpresas.Siglas.Char"
            __ctrl.Text = "TEmpresas.Siglas"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control17() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TVehiculos.Descripcion.Char"
            __ctrl.Text = "TVehiculos.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control18() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TVehiculos.Placas.Char"
            __ctrl.Text = "TVehiculos.Placas"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control19() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TConductores.Nombre.Char"
            __ctrl.Text = "TConductores.Nombre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control20() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TConductores.SobreNombre.Char"
            __ctrl.Text = "TConductores.SobreNombre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control21() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TUsuarios.Nombre.Char"
            __ctrl.Text = "TUsuarios.Nombre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control22() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TUsuarios.SobreNombre.Char"
            __ctrl.Text = "TUsuarios.SobreNombre"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control23() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TTipoMov.Descripcion.Char"
            __ctrl.Text = "TTipoMov.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control24() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TProductos.Descripcion.Char"
            __ctrl.Text = "TProductos.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control25() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TTipoVenta.Descripcion.Char"
            __ctrl.Text = "TTipoVenta.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control26() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.NumFactura.Float"
            __ctrl.Text = "TFacturas.NumFactura"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control27() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.Fecha_Emision.DateTime"
            __ctrl.Text = "TFacturas.Fecha_Emision"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control28() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.Concepto.Char"
            __ctrl.Text = "TFacturas.Concepto"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control29() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.Cancelada.Float"
            __ctrl.Text = "TFacturas.Cancelada"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control30() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.Monto.Float"
            __ctrl.Text = "TFacturas.Monto"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control31() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.MontoPagado.Float"
            __ctrl.Text = "TFacturas.MontoPagado"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control32() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas.InfoAdicional.Char"
            __ctrl.Text = "TFacturas.InfoAdicional"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control33() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TTPago.Descripcion.Char"
            __ctrl.Text = "TTPago.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control34() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TTFactura.Descripcion.Char"
            __ctrl.Text = "TTFactura.Descripcion"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlColumnasDisp() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.ColumnasDisp = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "ColumnasDisp"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Agregar(document.forma.ColumnasDisp, document.forma.ColumnasAut)")
            __ctrl.Size = 15
            __ctrl.Name = "ColumnasDisp"
            Dim columna As ListItem = Me.__BuildControl__control4()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control5()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control6()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control7()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control8()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control9()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control10()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control11()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control12()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control13()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control14()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control15()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control16()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control17()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control18()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control19()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control20()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control21()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control22()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control23()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control24()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control25()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control26()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control27()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control28()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control29()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control30()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control31()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control32()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control33()
            __parser.AddParsedSubObject(columna)
            columna = Me.__BuildControl__control34()
            __parser.AddParsedSubObject(columna)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control36() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TMovs"
            __ctrl.Text = "Ventas"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control37() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "TFacturas"
            __ctrl.Text = "Facturas"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControl__control38() As ListItem
            Dim __ctrl As ListItem = New ListItem()
            __ctrl.Value = "SQL"
            __ctrl.Text = "SQL"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControl__control35(ByVal __ctrl As ListItemCollection)
            Dim itemVentas As ListItem = Me.__BuildControl__control36()
            __ctrl.Add(itemVentas)
            Dim itemFacturas As ListItem = Me.__BuildControl__control37()
            __ctrl.Add(itemFacturas)
            Dim itemSql As ListItem = Me.__BuildControl__control38()
            __ctrl.Add(itemSql)
        End Sub

        <DebuggerNonUserCode()> _
        Private Function __BuildControlDropdownlist1() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.Dropdownlist1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "Dropdownlist1"
            Me.__BuildControl__control35(__ctrl.Items)
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlColumnasAut() As HtmlSelect
            Dim __ctrl As HtmlSelect = New HtmlSelect()
            Me.ColumnasAut = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "ColumnasAut"
            __ctrl.Multiple = True
            __ctrl.Size = 15
            __ctrl.Name = "ColumnasAut"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As Button = New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Siguiente >>"
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As HtmlForm = New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            __ctrl.Name = "forma"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            Dim ctrlIdenvalidar As HtmlInputHidden = Me.__BuildControlidenvalidar()
            __parser.AddParsedSubObject(ctrlIdenvalidar)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlIdenvalidar2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            __parser.AddParsedSubObject(ctrlIdenvalidar2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlAd As HtmlInputHidden = Me.__BuildControlad()
            __parser.AddParsedSubObject(ctrlAd)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlNa As HtmlInputHidden = Me.__BuildControlna()
            __parser.AddParsedSubObject(ctrlNa)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlUr As HtmlInputHidden = Me.__BuildControlur()
            __parser.AddParsedSubObject(ctrlUr)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlAdaptador As HtmlInputHidden = Me.__BuildControladaptador()
            __parser.AddParsedSubObject(ctrlAdaptador)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim ctrlOpcion As HtmlInputHidden = Me.__BuildControlopcion()
            __parser.AddParsedSubObject(ctrlOpcion)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim ctrlTitulo As Label = Me.__BuildControlTitulo()
            __parser.AddParsedSubObject(ctrlTitulo)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>"))
            Dim ctrlCNumUsuario As TextBox = Me.__BuildControlCNumUsuario()
            __parser.AddParsedSubObject(ctrlCNumUsuario)
            Dim ctrlCNumFormatoReporte As TextBox = Me.__BuildControlCNumFormatoReporte()
            __parser.AddParsedSubObject(ctrlCNumFormatoReporte)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos Generales</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            Dim ctrlLUsuario As Label = Me.__BuildControlLUsuario()
            __parser.AddParsedSubObject(ctrlLUsuario)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctrlCDescripcion As TextBox = Me.__BuildControlCDescripcion()
            __parser.AddParsedSubObject(ctrlCDescripcion)
            Dim ctrlVNombre As RequiredFieldValidator = Me.__BuildControlVNombre()
            __parser.AddParsedSubObject(ctrlVNombre)
            Dim ctrlRENombre As RegularExpressionValidator = Me.__BuildControlRENombre()
            __parser.AddParsedSubObject(ctrlRENombre)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Tipo Reporte</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctrlCTipoReporte As DropDownList = Me.__BuildControlCTipoReporte()
            __parser.AddParsedSubObject(ctrlCTipoReporte)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim ctrlChkDetallado As CheckBox = Me.__BuildControlChkDetallado()
            __parser.AddParsedSubObject(ctrlChkDetallado)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(62604, 802, True))
            Dim ctrlColumnasDisp As HtmlSelect = Me.__BuildControlColumnasDisp()
            __parser.AddParsedSubObject(ctrlColumnasDisp)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(18, vbTab)))
            Dim ctrlDropdownlist1 As DropDownList = Me.__BuildControlDropdownlist1()
            __parser.AddParsedSubObject(ctrlDropdownlist1)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(17, vbTab) & "<td align=""middle""></td>" & vbCrLf & StrDup(17, vbTab) & "<td align=""right"">"))
            Dim ctrlColumnasAut As HtmlSelect = Me.__BuildControlColumnasAut()
            __parser.AddParsedSubObject(ctrlColumnasAut)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(63406, 960, True))
            Dim ctrlBtnAceptar As Button = Me.__BuildControlBtnAceptar()
            __parser.AddParsedSubObject(ctrlBtnAceptar)
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab))
            Return __ctrl
        End Function

        <DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As reportes_reportespersonalizados_nuevo_reporte_personalizado_aspx)
            Me.InitializeCulture()
            Dim ctrlForma As HtmlForm = Me.__BuildControlforma()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(ctrlForma)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 64366, 403, True)
            Dim administracion, pagosCuenta, permiso81, cancPagosCuenta, abonoCargo, conexion, configuracion, consultaEmpresa, consultaEstacion, consultaCondVeh
            Dim permiso89, consultaUsuario, depuracion, modifEmpresa, modifEstacion, modifCondVeh, modifUsuario, bajaCondVeh, bajaEmpresa, bajaEstacion
            Dim bajaUsuario, exportarId, facturas, facturaCredito, facturaDeposito, facturaRapida, manualmente
            Dim identificador = Session("idenvalidar")
            conexion = CreateObject("Adodb.connection")
            Dim listados, productos, corteCredito
            Dim rsOpciones = CreateObject("Adodb.recordset")
            Dim rsFacturacion = CreateObject("Adodb.recordset")
            Dim presupuesto, reimpresion, repCentro, repEmpresa, formatosTexto, sqlQuery, suspCondVeh, suspEmpresa, suspUsuario, transfiereDepto
            Dim comando
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            sqlQuery = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador=?"
            comando = CreateObject("Adodb.command")
            comando.ActiveConnection = conexion
            comando.CommandText = sqlQuery
            comando.Parameters.Append(comando.CreateParameter("identificador", 200, 1, Len(identificador & "") + 1, identificador & ""))
            rsOpciones.Open(comando, System.Reflection.Missing.Value, 2, 3)
            Do While Not rsOpciones.EOF
                Select Case rsOpciones("opcion").value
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
                        bajaCondVeh = True
                    Case 32
                        modifCondVeh = True
                    Case 93
                        presupuesto = True
                    Case 33
                        suspCondVeh = True
                    Case 34
                        consultaCondVeh = True
                    Case 41
                        bajaUsuario = True
                    Case 42
                        modifUsuario = True
                    Case 43
                        suspUsuario = True
                    Case 44
                        consultaUsuario = True
                    Case 69
                        productos = True
                    Case 65
                        manualmente = True
                    Case 95
                        transfiereDepto = True
                    Case 51
                        depuracion = True
                    Case 91
                        configuracion = True
                    Case 107
                        corteCredito = True
                    Case 111
                        bajaEstacion = True
                    Case 112
                        modifEstacion = True
                    Case 113
                        consultaEstacion = True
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
                        facturas = True
                    Case 75
                        facturaDeposito = True
                    Case 77
                        facturaCredito = True
                    Case 79
                        facturaRapida = True
                    Case 81
                        permiso81 = True
                    Case 83
                        reimpresion = True
                    Case 85
                        cancPagosCuenta = True
                    Case 87
                        pagosCuenta = True
                    Case 89
                        permiso89 = True
                End Select
                rsOpciones.movenext()
            Loop
            rsOpciones.close()
            sqlQuery = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            Session("FacturacionElectronica") = "0"
            rsFacturacion.Open(sqlQuery, conexion, 2, 3)
            Do While Not rsFacturacion.EOF
                If rsFacturacion("FE").Value = "1" Or rsFacturacion("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsFacturacion("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rsFacturacion.movenext()
            Loop
            rsFacturacion.close()
            administracion = True
            If productos = False And transfiereDepto = False And depuracion = False Then
                administracion = False
            End If
            conexion.close()
            Me.WriteUTF8ResourceString(__w, 64769, 3100, True)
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
            If modifCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modifCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modifCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If modifCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If bajaCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If consultaCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If modifCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If suspCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If modifCondVeh = True Then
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
            If productos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If modifCondVeh = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If corteCredito = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If exportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If transfiereDepto = True Then
                Me.WriteUTF8ResourceString(__w, 67869, 443, True)
            End If
            If consultaEstacion = True Then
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
            Me.WriteUTF8ResourceString(__w, 68312, 2563, True)
            If abonoCargo = True Then
                Me.WriteUTF8ResourceString(__w, 70875, 739, True)
            End If
            If manualmente = True Then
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
            If facturas = True Then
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
            If facturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If pagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            If facturas = True Or facturaDeposito = True Or facturaCredito = True Or facturaRapida = True Or permiso81 = True Or reimpresion = True Or cancPagosCuenta = True Or pagosCuenta = True Or permiso89 = True Then
                Me.WriteUTF8ResourceString(__w, 71614, 693, True)
            End If
            Me.WriteUTF8ResourceString(__w, 72307, 597, True)
            Me.WriteUTF8ResourceString(__w, 72904, 2292, True)
            Me.WriteUTF8ResourceString(__w, 75196, 941, True)
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1078705190
        End Function

        <DebuggerNonUserCode()> _
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <DebuggerNonUserCode()> _
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

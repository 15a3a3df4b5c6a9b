Option Explicit On

Imports centro
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class jalvero_operacion_ventascombustibles_autorizacion_venta_manual3_aspx
        Inherits Global.centro.autorizacion_venta_manual3
        Implements System.Web.IHttpAsyncHandler

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx"
            If Not __initialized Then
                __stringResource = ReadStringResource(GetType(jalvero_operacion_ventascombustibles_autorizacion_venta_manual3_aspx))
                Dim dependencies() As String = New String(6) {}
                dependencies(0) = "~/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx"
                dependencies(1) = "~/comunes/sql.aspx"
                dependencies(2) = "~/comunes/sql.aspx.vb"
                dependencies(3) = "~/jalvero/operacion/ventascombustibles/autorizacion_venta_manual3.aspx.vb"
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

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlMensaje() As Global.BunnyBear.msgBox
            Dim ctrl As New Global.BunnyBear.msgBox()
            Me.Mensaje = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Mensaje"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.idenvalidar = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar"
            ctrl.Name = "idenvalidar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.idenvalidar2 = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "idenvalidar2"
            ctrl.Name = "idenvalidar2"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlad() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.ad = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ad"
            ctrl.Name = "ad"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlna() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.na = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "na"
            ctrl.Name = "na"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlur() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.ur = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "ur"
            ctrl.Name = "ur"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.adaptador = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "adaptador"
            ctrl.Name = "adaptador"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim ctrl As New HtmlInputHidden()
            Me.opcion = ctrl
            CType(ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            ctrl.ID = "opcion"
            ctrl.Name = "opcion"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlTitulo() As Label
            Dim ctrl As New Label()
            Me.Titulo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Titulo"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(" Autorizacion Venta Manual"))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumUsuario"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumEmpresa"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumConductor() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumConductor"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumVehiculo() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumVehiculo"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCTipoSaldoCond() As TextBox
            Dim ctrl As New TextBox()
            Me.CTipoSaldoCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipoSaldoCond"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCTipoSaldoVehi() As TextBox
            Dim ctrl As New TextBox()
            Me.CTipoSaldoVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CTipoSaldoVehi"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCUnidadDeSaldoCond() As TextBox
            Dim ctrl As New TextBox()
            Me.CUnidadDeSaldoCond = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CUnidadDeSaldoCond"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCUnidadDeSaldoVehi() As TextBox
            Dim ctrl As New TextBox()
            Me.CUnidadDeSaldoVehi = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CUnidadDeSaldoVehi"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCRazonSocial() As TextBox
            Dim ctrl As New TextBox()
            Me.CRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CRazonSocial"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNombre() As TextBox
            Dim ctrl As New TextBox()
            Me.CNombre = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNombre"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCDescripcion() As TextBox
            Dim ctrl As New TextBox()
            Me.CDescripcion = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CDescripcion"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCSecDespacho() As TextBox
            Dim ctrl As New TextBox()
            Me.CSecDespacho = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CSecDespacho"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCProducto() As TextBox
            Dim ctrl As New TextBox()
            Me.CProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CProducto"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCPrecioProducto() As TextBox
            Dim ctrl As New TextBox()
            Me.CPrecioProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CPrecioProducto"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCMontoAut() As TextBox
            Dim ctrl As New TextBox()
            Me.CMontoAut = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CMontoAut"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumVentaPorAutorizar() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumVentaPorAutorizar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumVentaPorAutorizar"
            ctrl.Columns = 1
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLUsuario() As Label
            Dim ctrl As New Label()
            Me.LUsuario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LUsuario"
            ctrl.CssClass = "Labels"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLRazonSocial() As Label
            Dim ctrl As New Label()
            Me.LRazonSocial = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LRazonSocial"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLConductor() As Label
            Dim ctrl As New Label()
            Me.LConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LConductor"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLVehiculo() As Label
            Dim ctrl As New Label()
            Me.LVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LVehiculo"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelVentaManual() As Panel
            Dim ctrl As New Panel()
            Me.PanelVentaManual = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelVentaManual"
            ctrl.Width = New Unit(100.0R, UnitType.Percentage)
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(7, vbTab) & "<table class=""TablaSecAzul"" align=""center"">" & vbCrLf & _
                StrDup(8, vbTab) & "<TR bgColor=""#000099"">" & vbCrLf & _
                StrDup(9, vbTab) & "<td width=""80%"">Datos de la Solicitud de la Venta Manual</td>" & vbCrLf & _
                StrDup(9, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & _
                StrDup(10, vbTab)))
            Dim lblUsuario As Label = Me.__BuildControlLUsuario()
            parser.AddParsedSubObject(lblUsuario)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab) & "<tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<td colSpan=""2"">" & vbCrLf & _
                StrDup(10, vbTab) & "<table class=""TablaAncha"">" & vbCrLf & _
                StrDup(11, vbTab) & "<tr>" & vbCrLf & _
                StrDup(12, vbTab) & "<td width=""20%"">Raz&oacute;n Social:</td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td width=""60%"">" & vbCrLf & _
                StrDup(13, vbTab)))
            Dim lblRazonSocial As Label = Me.__BuildControlLRazonSocial()
            parser.AddParsedSubObject(lblRazonSocial)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td width=""15%""></td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td width=""5%""></td>" & vbCrLf & _
                StrDup(11, vbTab) & "</tr>" & vbCrLf & _
                StrDup(11, vbTab) & "<tr>" & vbCrLf & _
                StrDup(12, vbTab) & "<td>Conductor:</td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td>" & vbCrLf & _
                StrDup(13, vbTab)))
            Dim lblConductor As Label = Me.__BuildControlLConductor()
            parser.AddParsedSubObject(lblConductor)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td></td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td></td>" & vbCrLf & _
                StrDup(11, vbTab) & "</tr>" & vbCrLf & _
                StrDup(11, vbTab) & "<tr>" & vbCrLf & _
                StrDup(12, vbTab) & "<td>Vehiculo:</td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td>" & vbCrLf & _
                StrDup(13, vbTab)))
            Dim lblVehiculo As Label = Me.__BuildControlLVehiculo()
            parser.AddParsedSubObject(lblVehiculo)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td></td>" & vbCrLf & _
                StrDup(12, vbTab) & "<td></td>" & vbCrLf & _
                StrDup(11, vbTab) & "</tr>" & vbCrLf & _
                StrDup(10, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(9, vbTab) & "</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(7, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLRazonSocial2() As Label
            Dim ctrl As New Label()
            Me.LRazonSocial2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LRazonSocial2"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnCambiarEmpresa() As Button
            Dim ctrl As New Button()
            Me.BtnCambiarEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCambiarEmpresa"
            ctrl.Width = New Unit(130.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.Text = "Cambiar Empresa"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLSiglas2() As Label
            Dim ctrl As New Label()
            Me.LSiglas2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSiglas2"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLSecDespacho() As Label
            Dim ctrl As New Label()
            Me.LSecDespacho = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSecDespacho"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDSecDespacho() As DropDownList
            Dim ctrl As New DropDownList()
            Me.DSecDespacho = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DSecDespacho"
            ctrl.Visible = False
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumPosCarga() As Label
            Dim ctrl As New Label()
            Me.LNumPosCarga = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LNumPosCarga"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCNumPosCarga() As TextBox
            Dim ctrl As New TextBox()
            Me.CNumPosCarga = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CNumPosCarga"
            ctrl.Visible = False
            ctrl.Columns = 1
            ctrl.MaxLength = 2
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlRequiredFieldValidator1() As RequiredFieldValidator
            Dim ctrl As New RequiredFieldValidator()
            Me.RequiredFieldValidator1 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "RequiredFieldValidator1"
            ctrl.ControlToValidate = "CNumPosCarga"
            ctrl.ErrorMessage = "*"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLProducto() As Label
            Dim ctrl As New Label()
            Me.LProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LProducto"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDProducto() As DropDownList
            Dim ctrl As New DropDownList()
            Me.DProducto = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DProducto"
            ctrl.Visible = False
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNumEs() As Label
            Dim ctrl As New Label()
            Me.LNumEs = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LNumEs"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDNumEs() As DropDownList
            Dim ctrl As New DropDownList()
            Me.DNumEs = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DNumEs"
            ctrl.Visible = False
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLNombre2() As Label
            Dim ctrl As New Label()
            Me.LNombre2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LNombre2"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnCambiarConductor() As Button
            Dim ctrl As New Button()
            Me.BtnCambiarConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCambiarConductor"
            ctrl.Width = New Unit(130.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.Text = "Cambiar Conductor"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLSobreNombre2() As Label
            Dim ctrl As New Label()
            Me.LSobreNombre2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LSobreNombre2"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlConductor() As Panel
            Dim ctrl As New Panel()
            Me.Conductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Conductor"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 374, True))
            Dim lblNombre As Label = Me.__BuildControlLNombre2()
            parser.AddParsedSubObject(lblNombre)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(16, vbTab) & "<td rowSpan=""2"">" & vbCrLf & _
                StrDup(17, vbTab)))
            Dim btnCambiar As Button = Me.__BuildControlBtnCambiarConductor()
            parser.AddParsedSubObject(btnCambiar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "</tr>" & vbCrLf & _
                StrDup(15, vbTab) & "<tr>" & vbCrLf & _
                StrDup(16, vbTab) & "<td>Nombre Corto:</td>" & vbCrLf & _
                StrDup(16, vbTab) & "<td>" & vbCrLf & _
                StrDup(17, vbTab)))
            Dim lblSobreNombre As Label = Me.__BuildControlLSobreNombre2()
            parser.AddParsedSubObject(lblSobreNombre)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "</tr>" & vbCrLf & _
                StrDup(14, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(13, vbTab) & "</td>" & vbCrLf & _
                StrDup(12, vbTab) & "</tr>" & vbCrLf & _
                StrDup(11, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(10, vbTab) & "</td>" & vbCrLf & _
                StrDup(9, vbTab) & "</tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<tr>" & vbCrLf & _
                StrDup(10, vbTab) & "<td>" & vbCrLf & _
                StrDup(11, vbTab) & "<HR>" & vbCrLf & _
                StrDup(10, vbTab) & "</td>" & vbCrLf & _
                StrDup(9, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLDescripcion2() As Label
            Dim ctrl As New Label()
            Me.LDescripcion2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LDescripcion2"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnCambiarVehiculo() As Button
            Dim ctrl As New Button()
            Me.BtnCambiarVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCambiarVehiculo"
            ctrl.Width = New Unit(130.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.Text = "Cambiar Vehiculo"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLPlacas2() As Label
            Dim ctrl As New Label()
            Me.LPlacas2 = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LPlacas2"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlVehiculo() As Panel
            Dim ctrl As New Panel()
            Me.Vehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Vehiculo"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(374, 378, True))
            Dim lblDescripcion As Label = Me.__BuildControlLDescripcion2()
            parser.AddParsedSubObject(lblDescripcion)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(16, vbTab) & "<td rowSpan=""2"">" & vbCrLf & _
                StrDup(17, vbTab)))
            Dim btnCambiar As Button = Me.__BuildControlBtnCambiarVehiculo()
            parser.AddParsedSubObject(btnCambiar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "</tr>" & vbCrLf & _
                StrDup(15, vbTab) & "<tr>" & vbCrLf & _
                StrDup(16, vbTab) & "<td>No. Economico:</td>" & vbCrLf & _
                StrDup(16, vbTab) & "<td>" & vbCrLf & _
                StrDup(17, vbTab)))
            Dim lblPlacas As Label = Me.__BuildControlLPlacas2()
            parser.AddParsedSubObject(lblPlacas)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "</tr>" & vbCrLf & _
                StrDup(14, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(13, vbTab) & "</td>" & vbCrLf & _
                StrDup(12, vbTab) & "</tr>" & vbCrLf & _
                StrDup(11, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(10, vbTab) & "</td>" & vbCrLf & _
                StrDup(9, vbTab) & "</tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<tr>" & vbCrLf & _
                StrDup(10, vbTab) & "<td>" & vbCrLf & _
                StrDup(11, vbTab) & "<HR>" & vbCrLf & _
                StrDup(10, vbTab) & "</td>" & vbCrLf & _
                StrDup(9, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLMontoAut() As Label
            Dim ctrl As New Label()
            Me.LMontoAut = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LMontoAut"
            ctrl.Font.Bold = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLCodigoAut() As Label
            Dim ctrl As New Label()
            Me.LCodigoAut = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "LCodigoAut"
            ctrl.Visible = False
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnAutorizar() As Button
            Dim ctrl As New Button()
            Me.BtnAutorizar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnAutorizar"
            ctrl.Width = New Unit(130.0R, UnitType.Pixel)
            ctrl.Text = "Autorizar Venta"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnBorrar() As Button
            Dim ctrl As New Button()
            Me.BtnBorrar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBorrar"
            ctrl.Width = New Unit(130.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.Text = "Borrar Venta"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnCancela() As Button
            Dim ctrl As New Button()
            Me.BtnCancela = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnCancela"
            ctrl.Width = New Unit(130.0R, UnitType.Pixel)
            ctrl.CausesValidation = False
            ctrl.Text = "Cancelar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelDatos() As Panel
            Dim ctrl As New Panel()
            Me.PanelDatos = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelDatos"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(752, 407, True))
            Dim lblRazonSocial As Label = Me.__BuildControlLRazonSocial2()
            parser.AddParsedSubObject(lblRazonSocial)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td rowSpan=""2"">" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim btnCambiarEmpresa As Button = Me.__BuildControlBtnCambiarEmpresa()
            parser.AddParsedSubObject(btnCambiarEmpresa)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(14, vbTab) & "</tr>" & vbCrLf & _
                StrDup(14, vbTab) & "<tr>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>Nombre Corto:</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim lblSiglas As Label = Me.__BuildControlLSiglas2()
            parser.AddParsedSubObject(lblSiglas)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1159, 574, True))
            Dim lblSecDespacho As Label = Me.__BuildControlLSecDespacho()
            parser.AddParsedSubObject(lblSecDespacho)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab)))
            Dim lstSecDespacho As DropDownList = Me.__BuildControlDSecDespacho()
            parser.AddParsedSubObject(lstSecDespacho)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>Posicion Carga:" & vbCrLf & _
                StrDup(15, vbTab) & "</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim lblNumPosCarga As Label = Me.__BuildControlLNumPosCarga()
            parser.AddParsedSubObject(lblNumPosCarga)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab)))
            Dim txtNumPosCarga As TextBox = Me.__BuildControlCNumPosCarga()
            parser.AddParsedSubObject(txtNumPosCarga)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab)))
            Dim validador As RequiredFieldValidator = Me.__BuildControlRequiredFieldValidator1()
            parser.AddParsedSubObject(validador)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(14, vbTab) & "</tr>" & vbCrLf & _
                StrDup(14, vbTab) & "<tr>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>Producto:</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim lblProducto As Label = Me.__BuildControlLProducto()
            parser.AddParsedSubObject(lblProducto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab)))
            Dim lstProducto As DropDownList = Me.__BuildControlDProducto()
            parser.AddParsedSubObject(lstProducto)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>No. ES:</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim lblNumEs As Label = Me.__BuildControlLNumEs()
            parser.AddParsedSubObject(lblNumEs)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(16, vbTab)))
            Dim lstNumEs As DropDownList = Me.__BuildControlDNumEs()
            parser.AddParsedSubObject(lstNumEs)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(14, vbTab) & "</tr>" & vbCrLf & _
                StrDup(13, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(12, vbTab) & "</td>" & vbCrLf & _
                StrDup(11, vbTab) & "</tr>" & vbCrLf & _
                StrDup(10, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(9, vbTab) & "</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab) & "<tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<td>" & vbCrLf & _
                StrDup(10, vbTab) & "<HR>" & vbCrLf & _
                StrDup(9, vbTab) & "</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab)))
            Dim pnlConductor As Panel = Me.__BuildControlConductor()
            parser.AddParsedSubObject(pnlConductor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(8, vbTab)))
            Dim pnlVehiculo As Panel = Me.__BuildControlVehiculo()
            parser.AddParsedSubObject(pnlVehiculo)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1733, 336, True))
            Dim lblMontoAut As Label = Me.__BuildControlLMontoAut()
            parser.AddParsedSubObject(lblMontoAut)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td width=""20%"">" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim lblCodigoAut As Label = Me.__BuildControlLCodigoAut()
            parser.AddParsedSubObject(lblCodigoAut)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & _
                StrDup(15, vbTab) & "</td>" & vbCrLf & _
                StrDup(14, vbTab) & "</tr>" & vbCrLf & _
                StrDup(14, vbTab) & "<tr>" & vbCrLf & _
                StrDup(15, vbTab) & "<td align=""middle"" colSpan=""2"">" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim btnAutorizar As Button = Me.__BuildControlBtnAutorizar()
            parser.AddParsedSubObject(btnAutorizar)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(16, vbTab)))
            Dim btnBorrar As Button = Me.__BuildControlBtnBorrar()
            parser.AddParsedSubObject(btnBorrar)
            parser.AddParsedSubObject(New LiteralControl("&nbsp;" & vbCrLf & StrDup(16, vbTab)))
            Dim btnCancela As Button = Me.__BuildControlBtnCancela()
            parser.AddParsedSubObject(btnCancela)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(14, vbTab) & "</tr>" & vbCrLf & _
                StrDup(13, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(12, vbTab) & "</td>" & vbCrLf & _
                StrDup(11, vbTab) & "</tr>" & vbCrLf & _
                StrDup(10, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(9, vbTab) & "</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(7, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCBusquedaEmpresa() As TextBox
            Dim ctrl As New TextBox()
            Me.CBusquedaEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CBusquedaEmpresa"
            ctrl.Columns = 60
            ctrl.MaxLength = 30
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnBuscarEmpresa() As Button
            Dim ctrl As New Button()
            Me.BtnBuscarEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscarEmpresa"
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar Empresa"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control4() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "NumEmpresa"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control5() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "EstadoOper"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control6() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Siglas"
            __ctrl.HeaderText = "Nombre Corto"
            Me.__BuildControl__control7(__ctrl.HeaderStyle)
            Me.__BuildControl__control8(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(55.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control9() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "RazonSocial"
            __ctrl.HeaderText = "Razón Social"
            Me.__BuildControl__control10(__ctrl.HeaderStyle)
            Me.__BuildControl__control11(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control12() As ButtonColumn
            Dim __ctrl As New ButtonColumn()
            __ctrl.Text = "Elegir"
            __ctrl.ButtonType = ButtonColumnType.PushButton
            __ctrl.HeaderText = "Aceptar"
            __ctrl.CommandName = "Select"
            Me.__BuildControl__control13(__ctrl.HeaderStyle)
            Me.__BuildControl__control14(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control3(ByVal __ctrl As DataGridColumnCollection)
            Dim colNumEmpresa As BoundColumn = Me.__BuildControl__control4()
            __ctrl.Add(colNumEmpresa)
            Dim colEstadoOper As BoundColumn = Me.__BuildControl__control5()
            __ctrl.Add(colEstadoOper)
            Dim colSiglas As BoundColumn = Me.__BuildControl__control6()
            __ctrl.Add(colSiglas)
            Dim colRazonSocial As BoundColumn = Me.__BuildControl__control9()
            __ctrl.Add(colRazonSocial)
            Dim colElegir As ButtonColumn = Me.__BuildControl__control12()
            __ctrl.Add(colElegir)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control15(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDatosEmpresa() As DataGrid
            Dim ctrl As New DataGrid()
            Me.DatosEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DatosEmpresa"
            ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.AllowPaging = True
            ctrl.PageSize = 5
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.ShowFooter = True
            Me.__BuildControl__control2(ctrl.HeaderStyle)
            Me.__BuildControl__control3(ctrl.Columns)
            Me.__BuildControl__control15(ctrl.PagerStyle)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnRegresarEmpresa() As Button
            Dim ctrl As New Button()
            Me.BtnRegresarEmpresa = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnRegresarEmpresa"
            ctrl.CausesValidation = False
            ctrl.Text = "Regresar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelEmpresas() As Panel
            Dim ctrl As New Panel()
            Me.PanelEmpresas = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelEmpresas"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2069, 485, True))
            Dim txtBusqueda As TextBox = Me.__BuildControlCBusquedaEmpresa()
            parser.AddParsedSubObject(txtBusqueda)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim btnBuscar As Button = Me.__BuildControlBtnBuscarEmpresa()
            parser.AddParsedSubObject(btnBuscar)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2554, 269, True))
            Dim grid As DataGrid = Me.__BuildControlDatosEmpresa()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab) & "<tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<td align=""middle"">" & vbCrLf & _
                StrDup(10, vbTab)))
            Dim btnRegresar As Button = Me.__BuildControlBtnRegresarEmpresa()
            parser.AddParsedSubObject(btnRegresar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(7, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCBusquedaConductor() As TextBox
            Dim ctrl As New TextBox()
            Me.CBusquedaConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CBusquedaConductor"
            ctrl.Columns = 60
            ctrl.MaxLength = 30
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnBuscarConductor() As Button
            Dim ctrl As New Button()
            Me.BtnBuscarConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscarConductor"
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar Conductor"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control18() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "NumConductor"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control19() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "EstadoOper"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control22(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control20() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "SobreNombre"
            __ctrl.HeaderText = "Nombre Corto"
            Me.__BuildControl__control21(__ctrl.HeaderStyle)
            Me.__BuildControl__control22(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(55.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control25(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control23() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Nombre"
            __ctrl.HeaderText = "Nombre"
            Me.__BuildControl__control24(__ctrl.HeaderStyle)
            Me.__BuildControl__control25(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control27(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control26() As ButtonColumn
            Dim __ctrl As New ButtonColumn()
            __ctrl.Text = "Elegir"
            __ctrl.ButtonType = ButtonColumnType.PushButton
            __ctrl.HeaderText = "Aceptar"
            __ctrl.CommandName = "Select"
            Me.__BuildControl__control27(__ctrl.HeaderStyle)
            Me.__BuildControl__control28(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control17(ByVal __ctrl As DataGridColumnCollection)
            Dim colNumConductor As BoundColumn = Me.__BuildControl__control18()
            __ctrl.Add(colNumConductor)
            Dim colEstadoOper As BoundColumn = Me.__BuildControl__control19()
            __ctrl.Add(colEstadoOper)
            Dim colSobreNombre As BoundColumn = Me.__BuildControl__control20()
            __ctrl.Add(colSobreNombre)
            Dim colNombre As BoundColumn = Me.__BuildControl__control23()
            __ctrl.Add(colNombre)
            Dim colElegir As ButtonColumn = Me.__BuildControl__control26()
            __ctrl.Add(colElegir)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control29(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDatosConductor() As DataGrid
            Dim ctrl As New DataGrid()
            Me.DatosConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DatosConductor"
            ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.AllowPaging = True
            ctrl.PageSize = 5
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.ShowFooter = True
            Me.__BuildControl__control16(ctrl.HeaderStyle)
            Me.__BuildControl__control17(ctrl.Columns)
            Me.__BuildControl__control29(ctrl.PagerStyle)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnRegresarConductor() As Button
            Dim ctrl As New Button()
            Me.BtnRegresarConductor = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnRegresarConductor"
            ctrl.CausesValidation = False
            ctrl.Text = "Regresar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelConductores() As Panel
            Dim ctrl As New Panel()
            Me.PanelConductores = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelConductores"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2823, 475, True))
            Dim txtBusqueda As TextBox = Me.__BuildControlCBusquedaConductor()
            parser.AddParsedSubObject(txtBusqueda)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td>" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim btnBuscar As Button = Me.__BuildControlBtnBuscarConductor()
            parser.AddParsedSubObject(btnBuscar)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3298, 269, True))
            Dim grid As DataGrid = Me.__BuildControlDatosConductor()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab) & "<tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<td align=""middle"">" & vbCrLf & _
                StrDup(10, vbTab)))
            Dim btnRegresar As Button = Me.__BuildControlBtnRegresarConductor()
            parser.AddParsedSubObject(btnRegresar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(7, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlCBusquedaVehiculo() As TextBox
            Dim ctrl As New TextBox()
            Me.CBusquedaVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "CBusquedaVehiculo"
            ctrl.Columns = 60
            ctrl.MaxLength = 30
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnBuscarVehiculo() As Button
            Dim ctrl As New Button()
            Me.BtnBuscarVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnBuscarVehiculo"
            ctrl.CausesValidation = False
            ctrl.Text = "Buscar Vehiculo"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control30(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Names = New String() {"Verdana"}
            __ctrl.Font.Bold = True
            __ctrl.Wrap = False
            __ctrl.HorizontalAlign = HorizontalAlign.Center
            __ctrl.ForeColor = System.Drawing.Color.White
            __ctrl.BackColor = System.Drawing.Color.FromArgb(0, 0, 153)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control32() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "NumVehiculo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control33() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.Visible = False
            __ctrl.DataField = "EstadoOper"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control35(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control36(ByVal __ctrl As TableItemStyle)
            __ctrl.Font.Bold = True
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control34() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Placas"
            __ctrl.HeaderText = "No. Economico"
            Me.__BuildControl__control35(__ctrl.HeaderStyle)
            Me.__BuildControl__control36(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control38(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(55.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control39(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control37() As BoundColumn
            Dim __ctrl As New BoundColumn()
            __ctrl.DataField = "Descripcion"
            __ctrl.HeaderText = "Descripcion"
            Me.__BuildControl__control38(__ctrl.HeaderStyle)
            Me.__BuildControl__control39(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control41(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(10.0R, UnitType.Percentage)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control42(ByVal __ctrl As TableItemStyle)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control40() As ButtonColumn
            Dim __ctrl As New ButtonColumn()
            __ctrl.Text = "Elegir"
            __ctrl.ButtonType = ButtonColumnType.PushButton
            __ctrl.HeaderText = "Aceptar"
            __ctrl.CommandName = "Select"
            Me.__BuildControl__control41(__ctrl.HeaderStyle)
            Me.__BuildControl__control42(__ctrl.ItemStyle)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control31(ByVal __ctrl As DataGridColumnCollection)
            Dim colNumVehiculo As BoundColumn = Me.__BuildControl__control32()
            __ctrl.Add(colNumVehiculo)
            Dim colEstadoOper As BoundColumn = Me.__BuildControl__control33()
            __ctrl.Add(colEstadoOper)
            Dim colPlacas As BoundColumn = Me.__BuildControl__control34()
            __ctrl.Add(colPlacas)
            Dim colDescripcion As BoundColumn = Me.__BuildControl__control37()
            __ctrl.Add(colDescripcion)
            Dim colElegir As ButtonColumn = Me.__BuildControl__control40()
            __ctrl.Add(colElegir)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control43(ByVal __ctrl As DataGridPagerStyle)
            __ctrl.Mode = PagerMode.NumericPages
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlDatosVehiculo() As DataGrid
            Dim ctrl As New DataGrid()
            Me.DatosVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "DatosVehiculo"
            ctrl.Width = New Unit(95.0R, UnitType.Percentage)
            ctrl.Font.Names = New String() {"Verdana"}
            ctrl.Font.Size = FontUnit.XSmall
            ctrl.AllowPaging = True
            ctrl.PageSize = 5
            ctrl.AutoGenerateColumns = False
            ctrl.HorizontalAlign = HorizontalAlign.Center
            ctrl.ShowFooter = True
            Me.__BuildControl__control30(ctrl.HeaderStyle)
            Me.__BuildControl__control31(ctrl.Columns)
            Me.__BuildControl__control43(ctrl.PagerStyle)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlBtnRegresarVehiculo() As Button
            Dim ctrl As New Button()
            Me.BtnRegresarVehiculo = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "BtnRegresarVehiculo"
            ctrl.CausesValidation = False
            ctrl.Text = "Regresar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlPanelVehiculos() As Panel
            Dim ctrl As New Panel()
            Me.PanelVehiculos = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "PanelVehiculos"
            ctrl.Visible = False
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(3567, 486, True))
            Dim txtBusqueda As TextBox = Me.__BuildControlCBusquedaVehiculo()
            parser.AddParsedSubObject(txtBusqueda)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(15, vbTab) & "<td height=""60"">" & vbCrLf & _
                StrDup(16, vbTab)))
            Dim btnBuscar As Button = Me.__BuildControlBtnBuscarVehiculo()
            parser.AddParsedSubObject(btnBuscar)
            parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(4053, 269, True))
            Dim grid As DataGrid = Me.__BuildControlDatosVehiculo()
            parser.AddParsedSubObject(grid)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(8, vbTab) & "<tr>" & vbCrLf & _
                StrDup(9, vbTab) & "<td align=""middle"">" & vbCrLf & _
                StrDup(10, vbTab)))
            Dim btnRegresar As Button = Me.__BuildControlBtnRegresarVehiculo()
            parser.AddParsedSubObject(btnRegresar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(8, vbTab) & "</tr>" & vbCrLf & _
                StrDup(7, vbTab) & "</TABLE>" & vbCrLf & _
                StrDup(6, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlforma() As HtmlForm
            Dim ctrl As New HtmlForm()
            Me.forma = ctrl
            ctrl.ID = "forma"
            ctrl.Name = "forma"
            CType(ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            ctrl.Method = "post"
            Dim parser As IParserAccessor = CType(ctrl, IParserAccessor)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab)))
            Dim hidIdenvalidar As HtmlInputHidden = Me.__BuildControlidenvalidar()
            parser.AddParsedSubObject(hidIdenvalidar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hidIdenvalidar2 As HtmlInputHidden = Me.__BuildControlidenvalidar2()
            parser.AddParsedSubObject(hidIdenvalidar2)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hidAd As HtmlInputHidden = Me.__BuildControlad()
            parser.AddParsedSubObject(hidAd)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hidNa As HtmlInputHidden = Me.__BuildControlna()
            parser.AddParsedSubObject(hidNa)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hidUr As HtmlInputHidden = Me.__BuildControlur()
            parser.AddParsedSubObject(hidUr)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hidAdaptador As HtmlInputHidden = Me.__BuildControladaptador()
            parser.AddParsedSubObject(hidAdaptador)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Dim hidOpcion As HtmlInputHidden = Me.__BuildControlopcion()
            parser.AddParsedSubObject(hidOpcion)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & StrDup(3, vbTab) & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & _
                StrDup(4, vbTab) & "<tr>" & vbCrLf & _
                StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim lblTitulo As Label = Me.__BuildControlTitulo()
            parser.AddParsedSubObject(lblTitulo)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(4, vbTab) & "</tr>" & vbCrLf & _
                StrDup(4, vbTab) & "<tr>" & vbCrLf & _
                StrDup(5, vbTab) & "<td>" & vbCrLf & _
                StrDup(6, vbTab) & "<hr>" & vbCrLf & _
                StrDup(6, vbTab)))
            Dim txtNumUsuario As TextBox = Me.__BuildControlCNumUsuario()
            parser.AddParsedSubObject(txtNumUsuario)
            Dim txtNumEmpresa As TextBox = Me.__BuildControlCNumEmpresa()
            parser.AddParsedSubObject(txtNumEmpresa)
            Dim txtNumConductor As TextBox = Me.__BuildControlCNumConductor()
            parser.AddParsedSubObject(txtNumConductor)
            Dim txtNumVehiculo As TextBox = Me.__BuildControlCNumVehiculo()
            parser.AddParsedSubObject(txtNumVehiculo)
            Dim txtTipoSaldoCond As TextBox = Me.__BuildControlCTipoSaldoCond()
            parser.AddParsedSubObject(txtTipoSaldoCond)
            Dim txtTipoSaldoVehi As TextBox = Me.__BuildControlCTipoSaldoVehi()
            parser.AddParsedSubObject(txtTipoSaldoVehi)
            Dim txtUnidadDeSaldoCond As TextBox = Me.__BuildControlCUnidadDeSaldoCond()
            parser.AddParsedSubObject(txtUnidadDeSaldoCond)
            Dim txtUnidadDeSaldoVehi As TextBox = Me.__BuildControlCUnidadDeSaldoVehi()
            parser.AddParsedSubObject(txtUnidadDeSaldoVehi)
            Dim txtRazonSocial As TextBox = Me.__BuildControlCRazonSocial()
            parser.AddParsedSubObject(txtRazonSocial)
            Dim txtNombre As TextBox = Me.__BuildControlCNombre()
            parser.AddParsedSubObject(txtNombre)
            Dim txtDescripcion As TextBox = Me.__BuildControlCDescripcion()
            parser.AddParsedSubObject(txtDescripcion)
            Dim txtSecDespacho As TextBox = Me.__BuildControlCSecDespacho()
            parser.AddParsedSubObject(txtSecDespacho)
            Dim txtProducto As TextBox = Me.__BuildControlCProducto()
            parser.AddParsedSubObject(txtProducto)
            Dim txtPrecioProducto As TextBox = Me.__BuildControlCPrecioProducto()
            parser.AddParsedSubObject(txtPrecioProducto)
            Dim txtMontoAut As TextBox = Me.__BuildControlCMontoAut()
            parser.AddParsedSubObject(txtMontoAut)
            Dim txtNumVentaPorAutorizar As TextBox = Me.__BuildControlCNumVentaPorAutorizar()
            parser.AddParsedSubObject(txtNumVentaPorAutorizar)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(4, vbTab) & "</tr>" & vbCrLf & _
                StrDup(4, vbTab) & "<tr>" & vbCrLf & _
                StrDup(5, vbTab) & "<td>"))
            Dim pnlVentaManual As Panel = Me.__BuildControlPanelVentaManual()
            parser.AddParsedSubObject(pnlVentaManual)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(4, vbTab) & "</tr>" & vbCrLf & _
                StrDup(4, vbTab) & "<tr>" & vbCrLf & _
                StrDup(5, vbTab) & "<td height=""36"">" & vbCrLf & _
                StrDup(6, vbTab) & "<hr>" & vbCrLf & _
                StrDup(5, vbTab) & "</td>" & vbCrLf & _
                StrDup(4, vbTab) & "</tr>" & vbCrLf & _
                StrDup(4, vbTab) & "<tr>" & vbCrLf & _
                StrDup(5, vbTab) & "<td>"))
            Dim pnlDatos As Panel = Me.__BuildControlPanelDatos()
            parser.AddParsedSubObject(pnlDatos)
            Dim pnlEmpresas As Panel = Me.__BuildControlPanelEmpresas()
            parser.AddParsedSubObject(pnlEmpresas)
            Dim pnlConductores As Panel = Me.__BuildControlPanelConductores()
            parser.AddParsedSubObject(pnlConductores)
            Dim pnlVehiculos As Panel = Me.__BuildControlPanelVehiculos()
            parser.AddParsedSubObject(pnlVehiculos)
            parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & _
                StrDup(4, vbTab) & "</tr>" & vbCrLf & _
                StrDup(3, vbTab) & "</table>" & vbCrLf & _
                StrDup(2, vbTab)))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As jalvero_operacion_ventascombustibles_autorizacion_venta_manual3_aspx)
            Me.InitializeCulture()
            Dim msgMensaje As Global.BunnyBear.msgBox = Me.__BuildControlMensaje()
            Dim parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            parser.AddParsedSubObject(msgMensaje)
            Dim frmForma As HtmlForm = Me.__BuildControlforma()
            parser.AddParsedSubObject(frmForma)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 4322, 403, True)
            Dim MenuAdministracion, PagosCuenta, FacturaCancelacion, CancPagos, EmpresaAbonoCargo, Conexion, Configuracion, EmpresaConsulta, EstacionConsulta, CondVehiConsulta, PreciosEspeciales, UsuarioConsulta, Depuracion, EmpresaAltaModif, EstacionAltaModif, CondVehiAltaModif, UsuarioAltaModif, CondVehiBaja, EmpresaBaja, EstacionBaja, UsuarioBaja, ExportarId, Facturas, FacturaCredito, FacturaDeposito, FacturaRapida, FinalizarVenta
            Dim IdSesion = Session("idenvalidar")
            Conexion = CreateObject("Adodb.connection")
            Dim Listados, ManejoProductos, CorteEmpresas
            Dim Permisos = CreateObject("Adodb.recordset")
            Dim RsConfig = CreateObject("Adodb.recordset")
            Dim CondVehiPresupuesto, Reimpresion, ReportesCentro, ReportesEmpresa, FormatosTexto, sqlstr, CondVehiSuspender, EmpresaSuspender, UsuarioSuspender, TransferirDepto
            Conexion.ConnectionString = Application("ConexionAsp")
            Conexion.Open()
            Try
            sqlstr = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(Convert.ToString(IdSesion), "'", "''") & "'"
            Permisos.Open(sqlstr, Conexion, 2, 3)
            While Not Permisos.EOF
                Select Case IIf(IsDBNull(Permisos("opcion").value), 0, Permisos("opcion").value)
                    Case 11
                        EmpresaBaja = True
                    Case 12
                        EmpresaAltaModif = True
                    Case 13
                        EmpresaAbonoCargo = True
                    Case 14
                        EmpresaSuspender = True
                    Case 15
                        EmpresaConsulta = True
                    Case 31
                        CondVehiBaja = True
                    Case 32
                        CondVehiAltaModif = True
                    Case 93
                        CondVehiPresupuesto = True
                    Case 33
                        CondVehiSuspender = True
                    Case 34
                        CondVehiConsulta = True
                    Case 41
                        UsuarioBaja = True
                    Case 42
                        UsuarioAltaModif = True
                    Case 43
                        UsuarioSuspender = True
                    Case 44
                        UsuarioConsulta = True
                    Case 69
                        ManejoProductos = True
                    Case 65
                        FinalizarVenta = True
                    Case 95
                        TransferirDepto = True
                    Case 51
                        Depuracion = True
                    Case 91
                        Configuracion = True
                    Case 107
                        CorteEmpresas = True
                    Case 111
                        EstacionBaja = True
                    Case 112
                        EstacionAltaModif = True
                    Case 113
                        EstacionConsulta = True
                    Case 57
                        ReportesEmpresa = True
                    Case 59
                        ReportesCentro = True
                    Case 97
                        ExportarId = True
                    Case 61
                        Listados = True
                    Case 63
                        FormatosTexto = True
                    Case 73
                        Facturas = True
                    Case 75
                        FacturaDeposito = True
                    Case 77
                        FacturaCredito = True
                    Case 79
                        FacturaRapida = True
                    Case 81
                        FacturaCancelacion = True
                    Case 83
                        Reimpresion = True
                    Case 85
                        CancPagos = True
                    Case 87
                        PagosCuenta = True
                    Case 89
                        PreciosEspeciales = True
                End Select
                Permisos.movenext()
            End While
            Permisos.close()

            'Se valida el tipo de facturacion
            sqlstr = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            Session("FacturacionElectronica") = "0"
            RsConfig.Open(sqlstr, Conexion, 2, 3)
            While Not RsConfig.EOF
                If RsConfig("FE").Value = "1" Or RsConfig("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If RsConfig("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                RsConfig.movenext()
            End While
            RsConfig.close()

            MenuAdministracion = True
            If ManejoProductos = False And TransferirDepto = False And Depuracion = False Then
                MenuAdministracion = False
            End If

            Finally
                Conexion.close()
            End Try
            Me.WriteUTF8ResourceString(__w, 4725, 3100, True)
            If EmpresaAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If EmpresaBaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If EmpresaConsulta = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If EmpresaAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If EmpresaSuspender = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If EmpresaAbonoCargo = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If CondVehiBaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If CondVehiConsulta = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If CondVehiPresupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If CondVehiSuspender = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If CondVehiBaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If CondVehiConsulta = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If CondVehiPresupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If CondVehiSuspender = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If UsuarioAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If UsuarioBaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If UsuarioConsulta = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If UsuarioAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If UsuarioSuspender = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If MenuAdministracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If Configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ManejoProductos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If TransferirDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If CondVehiAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If Depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If CorteEmpresas = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If ExportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If TransferirDepto = True Then
                Me.WriteUTF8ResourceString(__w, 7825, 443, True)
            End If
            If EstacionConsulta = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If EstacionAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If EstacionBaja = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If EstacionAltaModif = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            Me.WriteUTF8ResourceString(__w, 8268, 2563, True)
            If EmpresaAbonoCargo = True Then
                Me.WriteUTF8ResourceString(__w, 10831, 739, True)
            End If
            If FinalizarVenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If PagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If CancPagos = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ReportesEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If ReportesCentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If Listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If FormatosTexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If Facturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If FacturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If FacturaCredito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If FacturaDeposito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            If Facturas = True Or FacturaDeposito = True Or FacturaCredito = True Or FacturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If Reimpresion = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If PagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            If Facturas = True Or FacturaDeposito = True Or FacturaCredito = True Or FacturaRapida = True Or FacturaCancelacion = True Or Reimpresion = True Or CancPagos = True Or PagosCuenta = True Or PreciosEspeciales = True Then
                Me.WriteUTF8ResourceString(__w, 11570, 693, True)
            End If
            Me.WriteUTF8ResourceString(__w, 12263, 597, True)
            __w.Write(vbCrLf & vbTab & vbTab & "<script>" & vbCrLf & vbTab & vbTab & "function subm()" & vbCrLf & vbTab & vbTab & "{" & vbCrLf & vbCrLf & vbTab & vbTab & "}" & vbCrLf & vbTab & vbTab & "</script>" & vbCrLf & vbTab & "</HEAD>" & vbCrLf & vbTab & "<BODY>" & vbCrLf & vbTab & vbTab)
            Me.WriteUTF8ResourceString(__w, 12860, 941, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write("<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & "</BODY>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 410727712
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

Option Strict On
Option Explicit On


Imports centro
Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class facturacion_mantenimiento_facturas_cancelar_factura_aspx
    Inherits Global.centro.Cancelar_Factura

    Private Shared __initialized As Boolean
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/facturacion/mantenimiento_facturas/Cancelar_Factura.aspx"
        If Not __initialized Then
            Dim dependencies(8) As String
            dependencies(0) = "~/comunes/menu_arriba.asp"
            dependencies(1) = "~/comunes/idents.asp"
            dependencies(2) = "~/facturacion/mantenimiento_facturas/factura.aspx"
            dependencies(3) = "~/facturacion/mantenimiento_facturas/factura.aspx.vb"
            dependencies(4) = "~/comunes/sql.aspx.vb"
            dependencies(5) = "~/comunes/sql.aspx"
            dependencies(6) = "~/comunes/arriba.asp"
            dependencies(7) = "~/facturacion/mantenimiento_facturas/Cancelar_Factura.aspx"
            dependencies(8) = "~/facturacion/mantenimiento_facturas/Cancelar_Factura.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        idenvalidar = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar"
        ctrl.Name = "idenvalidar"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlidenvalidar2() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        idenvalidar2 = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "idenvalidar2"
        ctrl.Name = "idenvalidar2"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlad() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ad = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ad"
        ctrl.Name = "ad"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlna() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        na = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "na"
        ctrl.Name = "na"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlur() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        ur = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "ur"
        ctrl.Name = "ur"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControladaptador() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        adaptador = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "adaptador"
        ctrl.Name = "adaptador"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlopcion() As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlInputHidden()
        opcion = ctrl
        CType(ctrl, Global.System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
        ctrl.ID = "opcion"
        ctrl.Name = "opcion"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlforma() As Global.System.Web.UI.HtmlControls.HtmlForm
        Dim ctrl As New Global.System.Web.UI.HtmlControls.HtmlForm()
        forma = ctrl
        ctrl.ID = "forma"
        ctrl.Name = "forma"
        Dim idenvalidarControl, idenvalidar2Control, adControl, naControl, urControl, adaptadorControl, opcionControl As Global.System.Web.UI.HtmlControls.HtmlInputHidden
        Dim parser As Global.System.Web.UI.IParserAccessor = ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
        idenvalidarControl = __BuildControlidenvalidar()
        parser.AddParsedSubObject(idenvalidarControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        idenvalidar2Control = __BuildControlidenvalidar2()
        parser.AddParsedSubObject(idenvalidar2Control)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        adControl = __BuildControlad()
        parser.AddParsedSubObject(adControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        naControl = __BuildControlna()
        parser.AddParsedSubObject(naControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        urControl = __BuildControlur()
        parser.AddParsedSubObject(urControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        adaptadorControl = __BuildControladaptador()
        parser.AddParsedSubObject(adaptadorControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        opcionControl = __BuildControlopcion()
        parser.AddParsedSubObject(opcionControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As facturacion_mantenimiento_facturas_cancelar_factura_aspx)
        Me.InitializeCulture()
        Dim formControl As Global.System.Web.UI.HtmlControls.HtmlForm
        Dim parser As Global.System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & "<HTML>" & vbCrLf & vbTab & "<body>" & vbCrLf & vbTab & vbTab))
        formControl = __BuildControlforma()
        parser.AddParsedSubObject(formControl)
        parser.AddParsedSubObject(New Global.System.Web.UI.LiteralControl(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return -1092667021
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As Global.System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace

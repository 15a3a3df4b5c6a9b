Option Strict On
Option Explicit On

Imports centro
Imports System.Reflection
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class controles_condicion_reporte_ascx
    Inherits Global.centro.condicion_reporte

    Private Shared __initialized As Boolean
    Private Shared __PageInspector_SetTraceDataMethod As MethodInfo = __PageInspector_LoadHelper("SetTraceData")

    <DebuggerNonUserCode()>
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/controles/condicion_reporte.ascx"
        If Not __initialized Then
            __initialized = True
        End If
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    Private Shared Function __PageInspector_LoadHelper(ByVal helperName As String) As MethodInfo
        Dim helperType As Type = Type.GetType("Microsoft.VisualStudio.Web.PageInspector.Runtime.WebForms.TraceHelpers, Microsoft.VisualStudio.Web.PageInspector.Tracing, Version=2.3.0.0, Culture=neutral, PublicKeyToken=b03f5f7f11d50a3a", False, False)
        If helperType IsNot Nothing Then
            Return helperType.GetMethod(helperName)
        Else
            Return Nothing
        End If
    End Function

    Private Sub __PageInspector_SetTraceData(ByVal parameters As Object())
        If __PageInspector_SetTraceDataMethod IsNot Nothing Then
            __PageInspector_SetTraceDataMethod.Invoke(Nothing, parameters)
        End If
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control2() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & "&nbsp;" & vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 169, 10, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control3() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & "<table>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 245, 33, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLDateTime1() As Label
        Dim ctrl As New Label()
        LDateTime1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "LDateTime1"
        ctrl.CssClass = "Labels"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 278, 91, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control4() As LiteralControl
        Dim literal As New LiteralControl("<FONT size=""2"">Inicial</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 369, 49, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCFechaInicial() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CFechaInicial = ctrl
        ctrl.ID = "CFechaInicial"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        ctrl.Size = 10
        ctrl.Name = "CFechaInicial"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 418, 124, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control5() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 542, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCHoraInicial() As TextBox
        Dim ctrl As New TextBox()
        CHoraInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "CHoraInicial"
        ctrl.MaxLength = 4
        ctrl.Columns = 1
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 548, 86, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 634, 20, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLDateTime2() As Label
        Dim ctrl As New Label()
        LDateTime2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "LDateTime2"
        ctrl.CssClass = "Labels"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 654, 91, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control7() As LiteralControl
        Dim literal As New LiteralControl("<FONT size=""2"">Final</FONT></td>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 745, 47, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCFechaFinal() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CFechaFinal = ctrl
        ctrl.ID = "CFechaFinal"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        ctrl.Size = 10
        ctrl.Name = "CFechaFinal"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 792, 120, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control8() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 912, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCHoraFinal() As TextBox
        Dim ctrl As New TextBox()
        CHoraFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "CHoraFinal"
        ctrl.MaxLength = 4
        ctrl.Columns = 1
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 918, 84, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td colSpan=""2"" align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1002, 64, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVFechaInicial() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        VFechaInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "VFechaInicial"
        ctrl.ControlToValidate = "CFechaInicial"
        ctrl.ErrorMessage = "*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 1066, 142, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control10() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1208, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVHoraInicial() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        VHoraInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "VHoraInicial"
        ctrl.ControlToValidate = "CHoraInicial"
        ctrl.ErrorMessage = "*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 1214, 140, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1354, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlREFechaInicial() As CompareValidator
        Dim ctrl As New CompareValidator()
        REFechaInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "REFechaInicial"
        ctrl.ControlToValidate = "CFechaInicial"
        ctrl.ErrorMessage = "dd-mm-aaaa"
        ctrl.Type = ValidationDataType.Date
        ctrl.ValueToCompare = "01-01-2003"
        ctrl.Operator = ValidationCompareOperator.GreaterThan
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 1360, 203, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As LiteralControl
        Dim literal As New LiteralControl("&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1563, 12, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlREHoraInicial() As RegularExpressionValidator
        Dim ctrl As New RegularExpressionValidator()
        REHoraInicial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "REHoraInicial"
        ctrl.ControlToValidate = "CHoraInicial"
        ctrl.ErrorMessage = "hhmm"
        ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 1575, 241, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control13() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & "<td colSpan=""2"" align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 1816, 47, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVFechaFinal() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        VFechaFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "VFechaFinal"
        ctrl.ControlToValidate = "CFechaFinal"
        ctrl.ErrorMessage = "*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 1863, 138, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control14() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2001, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVHoraFinal() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        VHoraFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "VHoraFinal"
        ctrl.ControlToValidate = "CHoraFinal"
        ctrl.ErrorMessage = "*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2007, 136, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control15() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2143, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlREFechaFinal() As CompareValidator
        Dim ctrl As New CompareValidator()
        REFechaFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "REFechaFinal"
        ctrl.ControlToValidate = "CFechaFinal"
        ctrl.ErrorMessage = "dd-mm-aaaa"
        ctrl.Type = ValidationDataType.Date
        ctrl.ValueToCompare = "01-01-2003"
        ctrl.Operator = ValidationCompareOperator.GreaterThan
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2149, 199, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control16() As LiteralControl
        Dim literal As New LiteralControl("&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2348, 12, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlREHoraFinal() As RegularExpressionValidator
        Dim ctrl As New RegularExpressionValidator()
        REHoraFinal = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "REHoraFinal"
        ctrl.ControlToValidate = "CHoraFinal"
        ctrl.ErrorMessage = "hhmm"
        ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2360, 237, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control17() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & "</TABLE>" & vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2597, 27, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelFechasBetween() As Panel
        Dim ctrl As New Panel()
        PanelFechasBetween = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "PanelFechasBetween"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control3())
        parser.AddParsedSubObject(Me.__BuildControlLDateTime1())
        parser.AddParsedSubObject(Me.__BuildControl__control4())
        parser.AddParsedSubObject(Me.__BuildControlCFechaInicial())
        parser.AddParsedSubObject(Me.__BuildControl__control5())
        parser.AddParsedSubObject(Me.__BuildControlCHoraInicial())
        parser.AddParsedSubObject(Me.__BuildControl__control6())
        parser.AddParsedSubObject(Me.__BuildControlLDateTime2())
        parser.AddParsedSubObject(Me.__BuildControl__control7())
        parser.AddParsedSubObject(Me.__BuildControlCFechaFinal())
        parser.AddParsedSubObject(Me.__BuildControl__control8())
        parser.AddParsedSubObject(Me.__BuildControlCHoraFinal())
        parser.AddParsedSubObject(Me.__BuildControl__control9())
        parser.AddParsedSubObject(Me.__BuildControlVFechaInicial())
        parser.AddParsedSubObject(Me.__BuildControl__control10())
        parser.AddParsedSubObject(Me.__BuildControlVHoraInicial())
        parser.AddParsedSubObject(Me.__BuildControl__control11())
        parser.AddParsedSubObject(Me.__BuildControlREFechaInicial())
        parser.AddParsedSubObject(Me.__BuildControl__control12())
        parser.AddParsedSubObject(Me.__BuildControlREHoraInicial())
        parser.AddParsedSubObject(Me.__BuildControl__control13())
        parser.AddParsedSubObject(Me.__BuildControlVFechaFinal())
        parser.AddParsedSubObject(Me.__BuildControl__control14())
        parser.AddParsedSubObject(Me.__BuildControlVHoraFinal())
        parser.AddParsedSubObject(Me.__BuildControl__control15())
        parser.AddParsedSubObject(Me.__BuildControlREFechaFinal())
        parser.AddParsedSubObject(Me.__BuildControl__control16())
        parser.AddParsedSubObject(Me.__BuildControlREHoraFinal())
        parser.AddParsedSubObject(Me.__BuildControl__control17())
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 179, 2457, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control18() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2636, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control19() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & "<table>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2706, 33, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLDateTime() As Label
        Dim ctrl As New Label()
        LDateTime = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "LDateTime"
        ctrl.CssClass = "Labels"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2739, 90, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control20() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2829, 20, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCFecha() As HtmlInputText
        Dim ctrl As New HtmlInputText()
        CFecha = ctrl
        ctrl.ID = "CFecha"
        CType(ctrl, IAttributeAccessor).SetAttribute("title", "DD-MM-YYYY")
        CType(ctrl, IAttributeAccessor).SetAttribute("onclick", "displayCalendar(this);")
        ctrl.Size = 10
        ctrl.Name = "CFecha"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2849, 110, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control21() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 2959, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCHora() As TextBox
        Dim ctrl As New TextBox()
        CHora = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "CHora"
        ctrl.MaxLength = 4
        ctrl.Columns = 1
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2965, 79, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control22() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td colSpan=""2"" align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3044, 64, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRequiredfieldvalidator1() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        Requiredfieldvalidator1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Requiredfieldvalidator1"
        ctrl.ControlToValidate = "CFecha"
        ctrl.ErrorMessage = "*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 3108, 145, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control23() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3253, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRequiredfieldvalidator2() As RequiredFieldValidator
        Dim ctrl As New RequiredFieldValidator()
        Requiredfieldvalidator2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Requiredfieldvalidator2"
        ctrl.ControlToValidate = "CHora"
        ctrl.ErrorMessage = "*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 3259, 144, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control24() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3403, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlComparevalidator1() As CompareValidator
        Dim ctrl As New CompareValidator()
        Comparevalidator1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Comparevalidator1"
        ctrl.ControlToValidate = "CFecha"
        ctrl.ErrorMessage = "dd-mm-aaaa"
        ctrl.Type = ValidationDataType.Date
        ctrl.ValueToCompare = "01-01-2003"
        ctrl.Operator = ValidationCompareOperator.GreaterThan
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 3409, 199, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control25() As LiteralControl
        Dim literal As New LiteralControl("&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3608, 12, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRegularexpressionvalidator1() As RegularExpressionValidator
        Dim ctrl As New RegularExpressionValidator()
        Regularexpressionvalidator1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Regularexpressionvalidator1"
        ctrl.ControlToValidate = "CHora"
        ctrl.ErrorMessage = "hhmm"
        ctrl.ValidationExpression = "(0[0-9]|1[0-9]|2[0-3])(0[0-9]|1[0-9]|2[0-9]|3[0-9]|4[0-9]|5[0-9])"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 3620, 248, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control26() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & "</TABLE>" & vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3868, 27, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelFechaMenorMayor() As Panel
        Dim ctrl As New Panel()
        PanelFechaMenorMayor = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "PanelFechaMenorMayor"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control19())
        parser.AddParsedSubObject(Me.__BuildControlLDateTime())
        parser.AddParsedSubObject(Me.__BuildControl__control20())
        parser.AddParsedSubObject(Me.__BuildControlCFecha())
        parser.AddParsedSubObject(Me.__BuildControl__control21())
        parser.AddParsedSubObject(Me.__BuildControlCHora())
        parser.AddParsedSubObject(Me.__BuildControl__control22())
        parser.AddParsedSubObject(Me.__BuildControlRequiredfieldvalidator1())
        parser.AddParsedSubObject(Me.__BuildControl__control23())
        parser.AddParsedSubObject(Me.__BuildControlRequiredfieldvalidator2())
        parser.AddParsedSubObject(Me.__BuildControl__control24())
        parser.AddParsedSubObject(Me.__BuildControlComparevalidator1())
        parser.AddParsedSubObject(Me.__BuildControl__control25())
        parser.AddParsedSubObject(Me.__BuildControlRegularexpressionvalidator1())
        parser.AddParsedSubObject(Me.__BuildControl__control26())
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 2638, 1269, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control27() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3907, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control28() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & "<table>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 3966, 33, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLChar() As Label
        Dim ctrl As New Label()
        LChar = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LChar"
        ctrl.CssClass = "Labels"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 3999, 67, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control29() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4066, 20, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCCharr() As TextBox
        Dim ctrl As New TextBox()
        CCharr = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "CCharr"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 4086, 54, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control30() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4140, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlVRazonSocial() As RegularExpressionValidator
        Dim ctrl As New RegularExpressionValidator()
        VRazonSocial = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "VRazonSocial"
        ctrl.ControlToValidate = "CCharr"
        ctrl.ErrorMessage = "Error"
        ctrl.ValidationExpression = "([[a-zA-Z_,.\-ñÑáéíóúÁÉÍÓÚ#&@+0-9]*\d*\s*)*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 4146, 271, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control31() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td colSpan=""2"" align=""middle"">&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & "</TABLE>" & vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4417, 96, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelChar() As Panel
        Dim ctrl As New Panel()
        PanelChar = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "PanelChar"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control28())
        parser.AddParsedSubObject(Me.__BuildControlLChar())
        parser.AddParsedSubObject(Me.__BuildControl__control29())
        parser.AddParsedSubObject(Me.__BuildControlCCharr())
        parser.AddParsedSubObject(Me.__BuildControl__control30())
        parser.AddParsedSubObject(Me.__BuildControlVRazonSocial())
        parser.AddParsedSubObject(Me.__BuildControl__control31())
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 3909, 616, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control32() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4525, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control33() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & "<table>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4585, 33, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLFloat() As Label
        Dim ctrl As New Label()
        LFloat = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LFloat"
        ctrl.CssClass = "Labels"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 4618, 68, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control34() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4686, 20, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCFloat() As TextBox
        Dim ctrl As New TextBox()
        CFloat = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "CFloat"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 4706, 54, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control35() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4760, 6, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlRegularexpressionvalidator2() As RegularExpressionValidator
        Dim ctrl As New RegularExpressionValidator()
        Regularexpressionvalidator2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "Regularexpressionvalidator2"
        ctrl.ControlToValidate = "CFloat"
        ctrl.ErrorMessage = "Error"
        ctrl.ValidationExpression = "([[,0-9]*\d*\s*)*"
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 4766, 221, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control36() As LiteralControl
        Dim literal As New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & "<td colSpan=""2"" align=""middle"">&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & "</td>" & vbCrLf & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & "</TABLE>" & vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 4987, 96, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlPanelFloat() As Panel
        Dim ctrl As New Panel()
        PanelFloat = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "PanelFloat"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control33())
        parser.AddParsedSubObject(Me.__BuildControlLFloat())
        parser.AddParsedSubObject(Me.__BuildControl__control34())
        parser.AddParsedSubObject(Me.__BuildControlCFloat())
        parser.AddParsedSubObject(Me.__BuildControl__control35())
        parser.AddParsedSubObject(Me.__BuildControlRegularexpressionvalidator2())
        parser.AddParsedSubObject(Me.__BuildControl__control36())
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 4527, 568, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control37() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 5095, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control38() As LiteralControl
        Dim literal As New LiteralControl("Label")
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 5151, 5, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim ctrl As New Label()
        Label1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "Label1"
        ctrl.Visible = False
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control38())
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 5097, 71, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control39() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 5168, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCNumColumnaReporte() As TextBox
        Dim ctrl As New TextBox()
        CNumColumnaReporte = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "CNumColumnaReporte"
        ctrl.Visible = False
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.Columns = 1
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 5170, 113, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control40() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 5283, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlCTipoCondicion() As TextBox
        Dim ctrl As New TextBox()
        CTipoCondicion = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
        ctrl.ID = "CTipoCondicion"
        ctrl.Visible = False
        ctrl.Columns = 1
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 5285, 109, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control41() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 5394, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLNombreParametroSQL() As Label
        Dim ctrl As New Label()
        LNombreParametroSQL = ctrl
        ctrl.ApplyStyleSheetSkin(Me.Page)
        ctrl.ID = "LNombreParametroSQL"
        ctrl.Visible = False
        Me.__PageInspector_SetTraceData(New Object() {ctrl, Nothing, 5396, 79, False})
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control42() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Me.__PageInspector_SetTraceData(New Object() {literal, Nothing, 5475, 2, True})
        Return literal
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As controles_condicion_reporte_ascx)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControl__control2())
        parser.AddParsedSubObject(Me.__BuildControlPanelFechasBetween())
        parser.AddParsedSubObject(Me.__BuildControl__control18())
        parser.AddParsedSubObject(Me.__BuildControlPanelFechaMenorMayor())
        parser.AddParsedSubObject(Me.__BuildControl__control27())
        parser.AddParsedSubObject(Me.__BuildControlPanelChar())
        parser.AddParsedSubObject(Me.__BuildControl__control32())
        parser.AddParsedSubObject(Me.__BuildControlPanelFloat())
        parser.AddParsedSubObject(Me.__BuildControl__control37())
        parser.AddParsedSubObject(Me.__BuildControlLabel1())
        parser.AddParsedSubObject(Me.__BuildControl__control39())
        parser.AddParsedSubObject(Me.__BuildControlCNumColumnaReporte())
        parser.AddParsedSubObject(Me.__BuildControl__control40())
        parser.AddParsedSubObject(Me.__BuildControlCTipoCondicion())
        parser.AddParsedSubObject(Me.__BuildControl__control41())
        parser.AddParsedSubObject(Me.__BuildControlLNombreParametroSQL())
        parser.AddParsedSubObject(Me.__BuildControl__control42())
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.__BuildControlTree(Me)
    End Sub
End Class
End Namespace

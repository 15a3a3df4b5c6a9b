' Builds the child controls of the btnAceptar user control: Btn1 with text Aceptar, then a
' line-break literal, then Btn2 with text Espere, then another line-break literal.
' FrameworkInitialize runs the base setup first and then __BuildControlTree, which calls each
' builder in markup order and adds each result through IParserAccessor, so the order of the child
' controls matches that sequence. Each button builder also stores its button in the inherited Btn1
' or Btn2 field, which is how the btnAceptar code reaches the buttons.
Imports centro
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace Global.ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class comunes_btnaceptar_ascx
    Inherits centro.btnAceptar

    Private Shared __initialized As Boolean

    <DebuggerNonUserCode()> _
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/comunes/btnAceptar.ascx"
        If Not __initialized Then
            __initialized = True
        End If
    End Sub

    ''' <summary>
    ''' Returning False means handlers are not wired up by their method names, so btnAceptar's
    ''' Handles clauses are what attach Page_Load and Btn1_Click.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()> _
    Private Function __BuildControlBtn1() As Button
        Dim btn As New Button()
        Btn1 = btn
        ' The page's stylesheet theme is applied before ID, Text and Visible are set, so these
        ' explicit values win over any skin.
        btn.ApplyStyleSheetSkin(Me.Page)
        btn.ID = "Btn1"
        btn.Text = "Aceptar"
        ' Visible False means the button is not rendered at all until code sets it back to True.
        btn.Visible = False
        Return btn
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control2() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlBtn2() As Button
        Dim btn As New Button()
        Btn2 = btn
        btn.ApplyStyleSheetSkin(Me.Page)
        btn.ID = "Btn2"
        btn.Text = "Espere"
        ' Btn2 starts both disabled and hidden.
        btn.Enabled = False
        btn.Visible = False
        Return btn
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control3() As LiteralControl
        Dim literal As New LiteralControl(vbCrLf)
        Return literal
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As comunes_btnaceptar_ascx)
        Dim first As Button = __BuildControlBtn1()
        Dim separator As LiteralControl
        Dim second As Button
        Dim trailer As LiteralControl
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(first)
        separator = __BuildControl__control2()
        parser.AddParsedSubObject(separator)
        second = __BuildControlBtn2()
        parser.AddParsedSubObject(second)
        trailer = __BuildControl__control3()
        parser.AddParsedSubObject(trailer)
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        __BuildControlTree(Me)
    End Sub

End Class
End Namespace

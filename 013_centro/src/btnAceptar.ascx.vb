Partial Public Class btnAceptar
    Inherits System.Web.UI.UserControl

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Attributes added after view state tracking starts are persisted, so the onclick script
        ' is added only once and survives postbacks.
        If Not (Page.IsPostBack) Then
            ' The host form must be named forma.
            Btn1.Attributes.Add("onclick", "this.style.display = 'none';document.forma.Btn2.style.display='inline';")
        End If

    End Sub

    Public Sub Btn1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Btn1.Click
        HacerClick()
    End Sub

    Public Function HacerClick() As Object
    End Function
End Class

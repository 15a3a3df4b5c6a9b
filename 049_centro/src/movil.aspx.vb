Imports System.Web.UI
Imports System.Web.UI.WebControls

Partial Class movil
    Inherits System.Web.UI.Page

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
        'Introducir aquí el código de usuario para inicializar la página
        If Not Page.IsPostBack Then
            ' Enter is cancelled in both boxes, so only the button submits the form.
            Me.CRFC.Attributes.Add("onkeypress", "javascript: validarENTER();")
            Me.CClave.Attributes.Add("onkeypress", "javascript: validarENTER();")
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles BtnAceptar.Click
        ' Stored before validation, so it is set even when sign-in fails.
        Session("Action") = "selvoto_remoto.aspx?algo=0"
        Dim objRemoto As New Remoto
        objRemoto.ValidarEmpresa(CStr(Application("Conexion")), CRFC.Text, CClave.Text)
        Session("Empresa_Remoto") = objRemoto.NumEmpresa
        Session("RazonSocial") = objRemoto.RazonSocial
        ' Only a number above zero leads on to the remote area; otherwise the page just renders
        ' again, with whatever ValidarEmpresa left in NumEmpresa and RazonSocial still in session.
        If Session("Empresa_Remoto") > 0 Then
            Response.Redirect("/centro/remoto/selvoto_remoto.aspx")
        End If
    End Sub
End Class

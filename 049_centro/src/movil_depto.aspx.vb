' Lets the user pick a department of the company held in Session("Empresa_Remoto") and enter an
' access code for it. The first load fills the dropdown from TDeptos. On submit,
' Remoto.ValidarDepto checks the choice and its result goes into Session("Depto_Remoto"). A
' positive result sends the user on to the URL held in Session("Action").
Partial Public Class movil_depto
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    Protected WithEvents CDepto As System.Web.UI.WebControls.DropDownList
    Protected WithEvents CCodAccesoRemDepto As System.Web.UI.WebControls.TextBox
    Protected WithEvents RequiredFieldValidator2 As System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents NumEs As System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents BtnAceptar As System.Web.UI.WebControls.ImageButton
    Protected WithEvents forma As System.Web.UI.HtmlControls.HtmlForm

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
        Dim Conn As SqlClient.SqlConnection
        Dim MyDAPer As Data.SqlClient.SqlDataAdapter
        Dim MyDSSet As Data.DataSet
        Dim SQL As String
        Dim ConnStr As String
        ' The list is filled only on the first request, so on a postback the user's selection is
        ' kept.
        If Not Page.IsPostBack Then
            ConnStr = Application("Conexion")

            Try
                Conn = New SqlClient.SqlConnection(ConnStr)
                Conn.Open()
            Catch
                ' Response.Redirect ends the response here, so the query below is not run when the
                ' connection fails.
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, ""))
            End Try

            Try
                SQL = "Select * From TDeptos Where NumEmpresa = @NumEmpresa"
                MyDAPer = New SqlClient.SqlDataAdapter(SQL, Conn)
                ' Session("Empresa_Remoto") must already be set; if it is missing, ToString throws
                ' and the Catch below redirects with err=20.
                MyDAPer.SelectCommand.Parameters.AddWithValue("@NumEmpresa", Session("Empresa_Remoto").ToString)
                MyDSSet = New DataSet
                MyDAPer.Fill(MyDSSet, "TDeptos")

                ' The department's Descripcion is shown, and its NumDepto is the value posted back
                ' as CDepto.
                CDepto.DataTextField = "Descripcion"
                CDepto.DataValueField = "NumDepto"

                CDepto.DataSource = MyDSSet.Tables("TDeptos").DefaultView
                CDepto.DataBind()

            Catch
                Response.Redirect(Application("PaginaError") & "?back=-2&err=20&error=" & Codificar.QuitarCambioDeLinea(Err.Description, SQL))
            Finally
                ' This runs even when the Catch redirects, so the connection is always released.
                Conn.Close()

            End Try
        End If
    End Sub

    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles BtnAceptar.Click
        Dim Remoto As New Remoto
        ' The raw posted values are read by control name. The result is stored even on failure,
        ' which overwrites any earlier department.
        Session("Depto_Remoto") = Remoto.ValidarDepto(Application("Conexion"), Request("CDepto"), Request("CCodAccesoRemDepto"))

        ' Only a result greater than zero counts as valid; otherwise the page renders again
        ' without redirecting.
        If Session("Depto_Remoto") > 0 Then
            Response.Redirect(Session("Action"))
        End If
    End Sub
End Class

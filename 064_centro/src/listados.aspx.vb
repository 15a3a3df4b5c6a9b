Option Explicit On 

Imports System.Data
Imports System.Object
Imports System.EventArgs
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Drawing
Imports System.Data.SqlClient

Partial Public Class listados
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Runs before Load and only calls the empty designer initializer, so it adds no controls or
    ''' state of its own.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Every request refreshes the session identifiers, opens a connection and checks privilege 61.
    ''' Only the first GET fills the centre labels and binds the company grid from the saved search.
    ''' That query is stored in Session("Sql") so paging can rebind without rebuilding it.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim dn As SqlConnection
        Dim dr As SqlDataReader
        Dim sql As String

        Try
            ' The remote address and the posted idenvalidar2 feed the identifier lookup. The
            ' result is written back to the session and to the hidden field, so the next post
            ' carries the current value. Any exception sends the user to the configured error page
            ' with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(CStr(Application("Conexion")), CStr(Session("IDSession")), CStr(Session("idenvalidar")), Request("idenvalidar2"), 1)
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' The adaptador value is copied from IDSession and mirrored into a hidden field. It
            ' later selects the workstation row that yields the current centre number.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = CStr(Session("adaptador"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        '*** Obtener Conexion de la Base de Datos ***'
        Dim cmd As SqlCommand = New SqlCommand
        ' The connection string comes from application state. The same string is passed separately
        ' to the identifier and privilege checks.
        Dim ConexionStr As String = CType(Application("Conexion"), String)

        ' On failure the redirect reports the database and server names from application state. On
        ' success the connection is reused only for the centre query on first load.
        Try
            dn = New SqlConnection(ConexionStr)
            dn.Open()
            cmd.Connection = dn
        Catch
            Response.Redirect(CType(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description, String))
        End Try

        '*** Verificar Privilegios del Usuario ***'
        Dim Permiso As New ClassSelvoto
        ' The privilege check uses number 61 and the validated identifier. Results 0, -1, 1 and 2
        ' are handled below; any other value falls through with the user label left unset.
        Dim Resultado As Integer = Permiso.Permiso(CStr(Application("Conexion")), CStr(Session("idenvalidar")), 61)

        Select Case Resultado
            ' A single-argument Response.Redirect ends the request, so the code after this Select
            ' Case runs only for result 1 or an unmatched result.
            Case 0
                'Error al obtener Privilegios
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            ' Denied and suspended users go to the same page. Only the three session message texts
            ' differ between the two cases.
            Case -1
                'Usuario no Tiene Privilegios para la Opcion Actual
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Listados"
                Session("mensaje3") = "Opcion: Listados"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                'Usuario con Privilegios para la Opcion Actual
                LUsuario.Text = Permiso.SobreNombre
            Case 2
                'Usuario Suspendido
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Postbacks skip this block. The centre labels and the grid keep their view-state values,
        ' and the grid is rebound only by the paging and search handlers.
        If Not Page.IsPostBack Then
            Try
                '*** Obtener Datos del Centro Actual ***'
                sql = "Select NumCentro, RazonSocial, Siglas, RFC From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = '" + Replace(Session("adaptador").ToString, "'", "''") + "' )"
                cmd.CommandText = sql

                dr = cmd.ExecuteReader()
                ' The return value of Read is ignored. If no row matches, the Item reads throw,
                ' and the catch redirects with code 19, the adaptador value and the SQL text.
                dr.Read()

                CNumCentro.Text = CStr(dr.Item("NumCentro"))
                LRazonSocialCentro.Text = CStr(dr.Item("RazonSocial"))
                LSiglasCentro.Text = CStr(dr.Item("Siglas"))
                LRFCCentro.Text = CStr(dr.Item("RFC"))
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=19&ref=" + Session("adaptador") + "&error=" + Err.Description + "&sql=" + sql)
            Finally
                dr.Close()
                dn.Close()
            End Try

            '*** Asignar Consulta segun los Criterios de Búsqueda ***'
            Dim Busqueda As String = Replace(CStr(Session("CBusqueda")), "'", "''")
            ' Without a search the list is limited to TipoEmpresa 0, 1 and 2, the same default as
            ' an unchecked sporadic box. The session search text matches anywhere in the name,
            ' acronym or RFC, so an empty search lists every company with NumEmpresa above zero
            ' whose name is not 'BORRADO.'. Saldo is rounded to two decimals.
            sql = "Set DateFormat dmy Select NumEmpresa, Siglas, RazonSocial, Round(Saldo,2) as Saldo, RFC, EstadoOper From TEmpresas " & _
                  "Where TipoEmpresa in (0,1,2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and " & _
                  "(RazonSocial Like '%" + Busqueda + "%' or Siglas Like '%" + Busqueda + "%' or RFC Like '%" + Busqueda + "%') " & _
                  "Order By RazonSocial"

            ' The query is kept in the session so DatosEmpresas_PageIndexChanged can rebind it
            ' when the page changes.
            Session("Sql") = sql
            DoDataBind(sql)

            '*** Si Hay Condicion para Busqueda de Empresas, se Obtiene Catalogo Segun Condicion ***'
            If Session("CBusqueda") <> "" Then
                ' Puts the last search text back into the box so it matches the list being shown.
                CBusqueda.Text = Session("CBusqueda")
            End If
        End If
        ' On a postback the connection was opened for this request but not used after the
        ' privilege check, so it is closed here.
        dn.Close()
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        Response.Redirect("/centro/selvoto.asp")
    End Sub

    ''' <summary>
    ''' Both company panels are hidden first. For values 6 and 7 the report-type panel is then
    ''' swapped for the company list so a company can be picked; the other listed values return with
    ''' both panels hidden. For example, choosing 6 leaves PanelEmpresa as the only one of the three
    ''' panels visible.
    ''' </summary>
    Private Sub TipoReporte_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TipoReporte.SelectedIndexChanged
        PanelDatosEmpresa.Visible = False
        PanelEmpresa.Visible = False

        Select Case TipoReporte.SelectedItem.Value
            Case CStr(0)
                Return
            Case CStr(1)
                Return
            Case CStr(2)
                Return
            Case CStr(3)
                Return
            Case CStr(4)
                Return
            Case CStr(5)
                Return
            Case CStr(6)
                PanelTipoReporte.Visible = False
                PanelEmpresa.Visible = True
            Case CStr(7)
                PanelTipoReporte.Visible = False
                PanelEmpresa.Visible = True
            Case CStr(8) 'Es el numero de Reportes para Listados
                Return
            Case CStr(9)   'Es el numero de Reportes para Listados
                Return
        End Select
    End Sub

    ''' <summary>
    ''' Restores the starting view: the report-type panel is shown, the company list is hidden and
    ''' the selection goes back to the first item.
    ''' </summary>
    Private Sub BtnRegresar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRegresar.Click
        PanelTipoReporte.Visible = True
        PanelEmpresa.Visible = False

        TipoReporte.SelectedIndex = 0
    End Sub

    ''' <summary>
    ''' Opens its own connection and fills a DataSet table named TEmpresas from the given SQL. It
    ''' then binds that table's default view to the grid and colours rows by the text of cell 1.
    ''' Callers set CurrentPageIndex before the call, because the bind renders only that page.
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String)
        Dim dn As SqlConnection

        '*** Obtener Conexion de la Base de Datos ***'
        Dim ConexionStr As String = CType(Application("Conexion"), String)

        Try
            dn = New SqlConnection(ConexionStr)
            dn.Open()
        Catch
            Response.Redirect(CType(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description + "&sql=" + Sql, String))
        End Try

        Try
            Dim da As New SqlDataAdapter(Sql, dn)

            Dim ds As New DataSet

            da.Fill(ds, "TEmpresas")

            DatosEmpresas.DataSource = ds.Tables("TEmpresas").DefaultView
            DatosEmpresas.DataBind()

            Dim i As Integer
            ' Items holds only the rows of the current page. A cell 1 of "0" gives white text on
            ' red, a cell 1 of "2" gives red text on white, and any other value keeps the grid's
            ' own style.
            For i = 0 To DatosEmpresas.Items.Count - 1
                If DatosEmpresas.Items(i).Cells(1).Text = "0" Then
                    DatosEmpresas.Items(i).BackColor = Color.Red
                    DatosEmpresas.Items(i).ForeColor = Color.White
                ElseIf DatosEmpresas.Items(i).Cells(1).Text = "2" Then
                    DatosEmpresas.Items(i).BackColor = Color.White
                    DatosEmpresas.Items(i).ForeColor = Color.Red
                End If
            Next
        Catch
            ' Any error while filling or binding redirects with code -1 and the SQL text.
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + Sql)
        Finally
            dn.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs for any command raised from a grid row. Cell 0 is compared as a string, so empty text
    ''' and "0" are excluded; for example "12" &gt; "0" is true.
    ''' </summary>
    Private Sub DatosEmpresas_ItemCommand(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs) Handles DatosEmpresas.ItemCommand

        If e.Item.Cells(0).Text > "0" Then
            ' Stores the chosen company number and copies cells 2 to 5 into the detail labels. The
            ' list is then hidden and the detail and report-type panels are shown.
            CNumEmpresa.Text = e.Item.Cells(0).Text

            PanelEmpresa.Visible = False
            PanelDatosEmpresa.Visible = True
            PanelTipoReporte.Visible = True

            LSiglas.Text = e.Item.Cells(2).Text
            LRazonSocial.Text = e.Item.Cells(3).Text
            LSaldo.Text = e.Item.Cells(4).Text
            LRFC.Text = e.Item.Cells(5).Text

            ' The centre number is JavaScript-string-encoded because the URL goes inside a
            ' single-quoted script literal below. NumEmpresa is appended only for report types 6
            ' and 7.
            Dim s As String = "/centro/reportes/listados/listado.aspx?NumCentro=" + System.Web.HttpUtility.JavaScriptStringEncode(CNumCentro.Text)
            Select Case TipoReporte.SelectedItem.Value
                Case CStr(6)
                    s = s + "&NumEmpresa=" + CNumEmpresa.Text
                Case CStr(7)
                    s = s + "&NumEmpresa=" + CNumEmpresa.Text
            End Select

            ' The written script opens the listing in the window named Listados. For example,
            ' centre 5, company 12 and type 6 give
            ' listado.aspx?NumCentro=5&NumEmpresa=12&TipoReporte=6.
            s = s + "&TipoReporte=" + TipoReporte.SelectedItem.Value.ToString
            Response.Write("<script>window.open('" + s + "','Listados','scrollbars=yes,resizable=no,width=1023,height=690,left=0,top=0');</script>")
        End If

    End Sub

    ''' <summary>
    ''' Only the page index changes. The query from Session("Sql") is reused, so the rows match the
    ''' last search or the first load.
    ''' </summary>
    Private Sub DatosEmpresas_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosEmpresas.PageIndexChanged
        DatosEmpresas.CurrentPageIndex = e.NewPageIndex
        DoDataBind(CStr(Session("Sql")))
    End Sub

    ''' <summary>
    ''' Builds the same URL as the row command, but from the stored CNumEmpresa. The listed values
    ''' other than 6 and 7 return without opening a window. A value outside the list falls through
    ''' and opens the window with only NumCentro and TipoReporte.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim s As String = "/centro/reportes/listados/listado.aspx?NumCentro=" + System.Web.HttpUtility.JavaScriptStringEncode(CNumCentro.Text)
        Select Case TipoReporte.SelectedItem.Value
            Case CStr(0)
                Return
            Case CStr(1)
                Return
            Case CStr(2)
                Return
            Case CStr(3)
                Return
            Case CStr(4)
                Return
            Case CStr(5)
                Return
            Case CStr(6)
                s = s + "&NumEmpresa=" + System.Web.HttpUtility.JavaScriptStringEncode(CNumEmpresa.Text)
            Case CStr(7)
                s = s + "&NumEmpresa=" + System.Web.HttpUtility.JavaScriptStringEncode(CNumEmpresa.Text)
            Case CStr(8) 'Es el numero de Reportes para Listados
                Return
            Case CStr(9)   'Es el numero de Reportes para Listados
                Return
        End Select

        s = s + "&TipoReporte=" + TipoReporte.SelectedItem.Value.ToString
        Response.Write("<script>window.open('" + s + "','Listados','scrollbars=yes,resizable=no,width=1023,height=690,left=0,top=0');</script>")
    End Sub

    ''' <summary>
    ''' The search text is saved to the session so the first-load path can reapply it. Checking
    ''' Esporadicos adds TipoEmpresa 3 to the filter.
    ''' </summary>
    Private Sub BtnBuscar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscar.Click
        Dim sql As String
        Dim Tipos As String = "0, 1, 2"

        Session("CBusqueda") = CBusqueda.Text

        If Esporadicos.Checked = True Then
            Tipos = "0, 1, 2, 3"
        End If

        Dim Busqueda As String = Replace(CStr(Session("CBusqueda")), "'", "''")
        sql = "Set DateFormat dmy Select NumEmpresa, Siglas, RazonSocial, Round(Saldo,2) as Saldo, RFC, EstadoOper From TEmpresas " & _
              "Where TipoEmpresa in (" + Tipos + ") and " & _
              "NumEmpresa > 0 and " & _
              "RazonSocial <> 'BORRADO.' and " & _
              "(RazonSocial Like '%" + Busqueda + "%' or Siglas Like '%" + Busqueda + "%' or RFC Like '%" + Busqueda + "%') " & _
              "Order By RazonSocial"

        ' The query is saved for paging. The page index is reset to 0 because the new result set
        ' may have fewer pages than the old one.
        Session("Sql") = sql

        DatosEmpresas.CurrentPageIndex = 0
        DoDataBind(CStr(sql))
    End Sub
End Class

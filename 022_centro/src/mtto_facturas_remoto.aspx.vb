Option Explicit On

Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls

''' <summary>
''' Page for browsing one company's invoices, which renders nothing but the page markup until the
''' session holds a numeric company number; the search range is kept in session across visits, and
''' the grid query is kept so paging can rerun it.
''' </summary>
Public Class mtto_facturas_remoto
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

#Region " Código generado por el Diseñador de Web Forms "
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        ' CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        InitializeComponent()

    End Sub

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub
#End Region

    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim cnn As SqlConnection
        Dim cmd As SqlCommand
        Dim sql As String
        Dim dr As SqlDataReader
        Dim lista As ListItem
        Dim cn As String

        ' Set on every request, postbacks included, before any validation is done.
        Session("Action") = "/centro/remoto/reportesremoto/listar_facturas_remoto.aspx?nada=0"

        ' Bandera=1 in the request makes the page validate the RFC and access code sent in it,
        ' then copy the company number and name that Remoto exposes into session for later
        ' requests.
        If Request("Bandera") = "1" Then
            Dim mRemoto As New Remoto
            mRemoto.ValidarEmpresa(CType(Application("Conexion"), String), Request("CRFC"), Request("CCodAccesoRem"))
            Session("Empresa_Remoto") = mRemoto.NumEmpresa
            Session("RazonSocial") = mRemoto.RazonSocial
        End If


        ' With no numeric company in session the page loads no data, and the grid and combos stay
        ' as the markup renders them.
        If IsNumeric(Session("Empresa_Remoto")) Then

            ' The header and default-grid queries, the search query and the row scripts all read
            ' the company number back from this text box, not from session.
            CNumEmpresa.Text = CType(Session("Empresa_Remoto"), String)
            cmd = New SqlCommand
            cn = Application("Conexion")
            lista = New ListItem

            Try
                cnn = New SqlConnection(cn)
                cnn.Open()
                cmd.Connection = cnn
            Catch
                ' sql has not been assigned yet here, so the error link carries only the database
                ' and server names and the error text.
                Response.Redirect(Application("PaginaError") + _
                                    "?back=-1" + _
                                    "&err=0" + _
                                    "&ref=" + _
                                    "Base Datos: " + Application("BD") + _
                                    ", Servidor: " + Application("Servidor") + _
                                    "&error=" + Err.Description + _
                                    "&sql=" + sql)
            End Try

            Try
            ' Only the first load fills the header, centre, grid and series combo; postbacks keep
            ' them in view state, and their handlers rebind through DoDataBind on its own
            ' connection.
            If Not Page.IsPostBack Then

                'Datos Generales del Centro
                Try
                    ' The result of Read is not checked, so a company number with no row makes
                    ' Item throw and sends the user to the err=160 page.
                    sql = "Select NumEmpresa, RazonSocial, Siglas, RFC " & _
                        "From TEmpresas " & _
                        "Where NumEmpresa = " & CNumEmpresa.Text
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()
                    dr.Read()

                    'Llenamos la cabecera
                    CRazonSocial.Text = CType(dr.Item("RazonSocial"), String)
                    CSiglas.Text = CType(dr.Item("Siglas"), String)
                    CRFC.Text = CType(dr.Item("RFC"), String)
                Catch
                    Response.Redirect(Application("PaginaError") + _
                                "?back=-1" + _
                                "&err=160" + _
                                "&ref=" + CNumEmpresa.Text + _
                                "&error=" + Err.Description + _
                                "&sql=" + sql)
                Finally
                    If dr IsNot Nothing Then dr.Close()
                End Try


                'Datos Generales del Centro
                Try
                    ' Takes the first positive centre not named 'BORRADO.'; any failure is
                    ' swallowed by the empty Catch, so CNumCentro keeps its markup value.
                    sql = "Select Top 1 NumCentro " & _
                        "From TCentrosSelvoto " & _
                        "Where NumCentro > 0 and RazonSocial <> 'BORRADO.'"
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()
                    dr.Read()
                    CNumCentro.Text = CType(dr.Item("NumCentro"), String)
                Catch
                Finally
                    dr.Close()
                End Try

                'Llenamos el Grid de Facturas en forma Predeterminada
                sql = "Select 	NumFactura, NumSerie, Concepto, Monto, Cancelada, " & _
                    " TipoFactura, Factura=(Select Descripcion+Str(TFacturas.NumFactura) From TSeriesFact Where NumSerie = TFacturas.NumSerie)," & _
                    " Adeudo = Monto - MontoPagado" & _
                " From TFacturas" & _
                " Where NumEmpresa = " & CNumEmpresa.Text

                ' Reapplies the range from the last search, but not its series; a non-numeric
                ' FacturaFinal becomes NULL, and BETWEEN with NULL matches no rows.
                If IsNumeric(Session("FacturaInicial")) Then
                    sql &= " and NumFactura Between " & NumeroSql(Session("FacturaInicial")) & " and " & NumeroSql(Session("FacturaFinal"))
                    CFacturaInicial.Text = CType(Session("FacturaInicial"), String)
                    CFacturaFinal.Text = CType(Session("FacturaFinal"), String)
                End If

                sql &= " Order by Fecha_Real Desc"
                ' Saved so that paging reruns this same query.
                Session("Sql") = sql
                ' Band=True keeps any page index already in session, so returning to the page
                ' reopens the last page viewed.
                DoDataBind(sql, True)

                'Llenamos el combo de Series de Factura
                Try
                    ' Each series is shown as its description followed by its invoice counter,
                    ' with NumSerie as the value the search filters on.
                    sql = "Select NumSerie, Descripcion = Descripcion+Str(NumFacturaSerie) From TSeriesFact"
                    cmd.CommandText = sql
                    dr = cmd.ExecuteReader()
                    CNumSerie.DataTextField = "Descripcion"
                    CNumSerie.DataValueField = "NumSerie"
                    CNumSerie.DataSource = dr
                    CNumSerie.DataBind()

                Catch
                    Response.Redirect(Application("PaginaError") + _
                                "?back=-1" + _
                                "&err=-1" + _
                                "&error=" + Err.Description + _
                                "&sql=" + sql)
                Finally
                    dr.Close()
                End Try

                BtnCambiarEmpresa.Visible = False
                LUsuario.Text = "REMOTO"
            End If
            Finally
                ' Closes only this handler's connection; DoDataBind has already closed its own.
                cnn.Close()
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Band=False resets the stored page to 0 (a new search), while True keeps
    ''' Session("CurrentPageIndex") (paging or reload).
    ''' </summary>
    Protected Sub DoDataBind(ByVal Sql As String, ByVal Band As Boolean)
        Dim cnn As SqlConnection
        Dim dad As SqlDataAdapter
        Dim ds As DataSet
        Dim Cont As Integer
        Dim i As Integer
        Dim cn As String
        Dim elemento As ListItem

        If Not IsNumeric(Session("CurrentPageIndex")) Or Band = False Then
            Session("CurrentPageIndex") = 0
        End If

        DatosFacturas.CurrentPageIndex = CType(Session("CurrentPageIndex"), Integer)

        cn = Application("Conexion")
        elemento = New ListItem
        Try
            cnn = New SqlConnection(cn)
            cnn.Open()
        Catch
            Response.Redirect(Application("PaginaError") + _
                                "?back=-1" + _
                                "&err=0" + _
                                "&ref=" + _
                                "Base Datos: " + Application("BD") + _
                                ", Servidor: " + Application("Servidor") + _
                                "&error=" + Err.Description + _
                                "&sql=" + Sql)
        End Try

        Try
            dad = New SqlDataAdapter(Sql, cnn)
            ds = New DataSet()
            dad.Fill(ds, "TFacturas")
            DatosFacturas.DataSource = ds.Tables("TFacturas").DefaultView
            ' If the stored index is past the last page of the new result, DataGrid binding
            ' throws, so both the grid and session index fall back to page 0 and bind again.
            Try
                DatosFacturas.DataBind()
            Catch
                DatosFacturas.CurrentPageIndex = 0
                Session("CurrentPageIndex") = 0
                DatosFacturas.DataBind()
            End Try

            ' Cells are addressed by column position, so these checks depend on the grid's column
            ' order: a row whose cell 7 text is not "0" turns red on white, and cell 4 turns red
            ' unless it reads "$0.00".
            For Cont = 0 To (DatosFacturas.Items.Count - 1)
                If DatosFacturas.Items(Cont).Cells(7).Text <> "0" Then
                    DatosFacturas.Items(Cont).BackColor = Color.Red
                    DatosFacturas.Items(Cont).ForeColor = Color.White
                End If

                If DatosFacturas.Items(Cont).Cells(4).Text <> "$0.00" Then
                    DatosFacturas.Items(Cont).Cells(4).ForeColor = Color.Red
                End If
            Next
        Catch
            Response.Redirect(Application("PaginaError") + _
                                "?back=-1" + _
                                "&err=-1" + _
                                "&error=" + Err.Description + _
                                "&sql=" + Sql)
        Finally
            cnn.Close()
        End Try

        'Ponemos las Opciones a la lista de cada una de las facturas
        For Cont = 0 To DatosFacturas.Items.Count - 1
            For i = 0 To Combo.Items.Count - 1
                CType(DatosFacturas.Items(Cont).FindControl("COpcion"), DropDownList).Items.Add(Combo.Items(i))
            Next
            ' Cells 0, 1 and 8 and the company, page and centre values go into the script
            ' unquoted, so they must be numeric text; only cell 2 is encoded and quoted. For
            ' example, cells "15", "2", "3" and "Pago", company 7, page 0 and centre 4 give
            ' combo(this,15,2,3,1,'Pago',7,0,4 );
            CType(DatosFacturas.Items(Cont).FindControl("COpcion"), DropDownList).Attributes("onchange") = "combo(this," & DatosFacturas.Items(Cont).Cells(0).Text & "," & DatosFacturas.Items(Cont).Cells(1).Text & "," & DatosFacturas.Items(Cont).Cells(8).Text & ",1,'" & System.Web.HttpUtility.JavaScriptStringEncode(DatosFacturas.Items(Cont).Cells(2).Text) & "'," & CNumEmpresa.Text & "," & DatosFacturas.CurrentPageIndex.ToString & "," & CNumCentro.Text & " );"
        Next

    End Sub

    Private Sub DatosFacturas_PageIndexChanged(ByVal source As Object, ByVal e As System.Web.UI.WebControls.DataGridPageChangedEventArgs) Handles DatosFacturas.PageIndexChanged
        ' Stored first because DoDataBind reads the page index from session, not from the event.
        Session("CurrentPageIndex") = e.NewPageIndex
        ' Band=True keeps the index just stored.
        DoDataBind(CType(Session("Sql"), String), True)
    End Sub

    ''' <summary>
    ''' Search filters by company, invoice range and selected series; only the range is remembered
    ''' in session, so a later fresh load drops the series filter.
    ''' </summary>
    Private Sub BtnBuscarFactura_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFactura.Click
        Dim sql As String

        'Llenamos el Grid de Facturas de acuerdo a los valores establecidos por el Usuario
        sql = "Select 	NumFactura, NumSerie, Concepto, Monto, Cancelada, " & _
            " TipoFactura, Factura=(Select Descripcion+Str(TFacturas.NumFactura) From TSeriesFact Where NumSerie = TFacturas.NumSerie)," & _
            " Adeudo = Monto - MontoPagado" & _
        " From TFacturas" & _
        " Where NumEmpresa = " & NumeroSql(CNumEmpresa.Text) & _
        " and NumFactura Between " & NumeroSql(CFacturaInicial.Text) & " and " & NumeroSql(CFacturaFinal.Text) & _
        " and NumSerie = " & NumeroSql(CNumSerie.SelectedItem.Value) & _
        " Order by Fecha_Real Desc"

        Session("FacturaInicial") = CFacturaInicial.Text
        Session("FacturaFinal") = CFacturaFinal.Text
        Session("Sql") = sql
        ' DoDataBind with Band=False also resets the session index, so the new result always opens
        ' at its first page.
        DatosFacturas.CurrentPageIndex = 0
        DoDataBind(sql, False)

    End Sub

    'Devuelve el valor como numero entero para la consulta, o NULL si no lo es
    Private Function NumeroSql(ByVal valor As Object) As String
        Dim numero As Long

        If Long.TryParse(Convert.ToString(valor), numero) Then
            Return numero.ToString
        End If
        Return "NULL"
    End Function

End Class

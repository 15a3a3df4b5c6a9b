Imports System.Data.SqlClient

''' <summary>
''' Code-behind page for viewing a driver's budget data and changing its available amount. Page_Load
''' checks the caller's permission and, on first load only, fills the form from TConductores.
''' BtnAceptar_Click writes the change, a log row and reads the new folio inside one transaction.
''' </summary>
Public Class presupuesto_conductor
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub

    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included. It validates the session identifier and the
    ''' user's permission before any database work, and loads driver data only when the page is not
    ''' posted back.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Introducir aquí el código de usuario para inicializar la página
        Dim Conexion As SqlConnection
        Dim dr As SqlDataReader
        Dim qry As String

        Try
            Session.Item("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session.Item("idenvalidar") = Identificador.ObtenerIdentificador(CType(Application.Item("Conexion"),String), CType(Session.Item("IDSession"),String), CType(Session.Item("idenvalidar"),String), Request("idenvalidar2"), 1)
            idenvalidar.Value = CType(Session.Item("idenvalidar"),String)
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        ' These are re-read from the request on every load, postbacks included. The click handlers
        ' therefore use whatever NumEmpresa and NumConductor the request carries.
        CNumEmpresa.Text = Request("NumEmpresa")
        CNumConductor.Text = Request("NumConductor")

        Dim selvoto As New ClassSelvoto
        ' 93 is the permission code checked here and is also sent as opcion in every return URL. A
        ' result of 1 lets the page continue. A result of 0 goes to the error page. Results of -1
        ' and 2 store four message lines in session for selvoto.asp. Any other value matches no
        ' case and the page goes on loading.
        Select Case selvoto.Permiso(CType(Application.Item("Conexion"),String), CType(Session.Item("idenvalidar"),String), 93)
            Case 0
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description)
            Case -1
                Session.Item("mensaje1") = "Usuario no tiene Privilegios"
                Session.Item("mensaje2") = "Privilegio Denegado: Presupuesto Conductor"
                Session.Item("mensaje3") = "Opcion: Cambiar Presupuesto Disponible"
                Session.Item("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = selvoto.SobreNombre
                ' CNumUsuario is used later as NumUsuario for the TBitacora row and the receipt
                ' URL.
                CNumUsuario.Text = selvoto.NumUsuario
            Case 2
                Session.Item("mensaje1") = "Usuario Suspendido"
                Session.Item("mensaje2") = "Pongase en Contacto con"
                Session.Item("mensaje3") = "el Administrador del Sistema"
                Session.Item("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' On postback the labels and the dropdown keep their values from this first load. The
        ' click handlers depend on LCreditoMax, LSobreNombre and CTipoSaldo holding what was set
        ' here.
        If Not Page.IsPostBack Then
            Dim cmdX As New SqlCommand
            Dim strCnx As String = CType(Application.Item("Conexion"),String)

            Try
                Conexion = New SqlConnection(strCnx)
                Conexion.Open()
                cmdX.Connection = Conexion
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description + "&sql=" + qry)
            End Try

            Try
                qry = "Select * From TTUnidadDeSaldo"
                cmdX.CommandText = qry
                dr = cmdX.ExecuteReader()
                CUnidadDeSaldo.DataSource = dr
                CUnidadDeSaldo.DataTextField = "Descripcion"
                CUnidadDeSaldo.DataValueField = "UnidadDeSaldo"
                CUnidadDeSaldo.DataBind()
            Catch
                Conexion.Close()
                Response.Redirect(Application.Item("PaginaError") + "?back=-2&err=26&error=" + Err.Description + "&sql=" + qry)
            Finally
                ' dr is still Nothing if ExecuteReader threw, hence the check before closing.
                If Not dr Is Nothing Then dr.Close()
            End Try

            Try
                ' Each subselect turns a code column into its description. SQL Server raises an
                ' error if one of them returns more than one row. vbTab only separates Select from
                ' the column list.
                qry = "Select" & vbTab & _
                        "Identificador, Nombre, SobreNombre, CreditoMax, CargaMaxPeriodo, PresupuestoManual, UnidadDeSaldo, TipoSaldo," & _
                        " EstadoOper=(Select Descripcion From TTEstadoOper Where EstadoOper = TConductores.EstadoOper)," & _
                        "Depto=(Select Descripcion From TDeptos Where NumDepto = TConductores.Numdepto)," & _
                        "DUnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo)," & _
                        " DTipoPeriodo=(Select Descripcion From TTipoPeriodo Where TipoPeriodo = TConductores.TipoPeriodo)," & _
                        " DTipoSaldo=(Select Descripcion From TTipoSaldo Where TipoSaldo = TConductores.TipoSaldo)" & _
                        " From TConductores" & _
                        " Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
                cmdX.CommandText = qry
                cmdX.Parameters.Clear()
                cmdX.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
                cmdX.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                dr = cmdX.ExecuteReader()
                ' The result of Read is not checked. When no driver matches, the first dr.Item
                ' call throws and the Catch redirects with err=161.
                dr.Read()
                LIdentificador.Text = CType(dr.Item("Identificador"),String)
                LNombre.Text = CType(dr.Item("Nombre"),String)
                LSobreNombre.Text = CType(dr.Item("SobreNombre"),String)
                ' The value is rounded to two decimals and the unit description is appended. For
                ' example, a CreditoMax of 1234.567 shows as 1234.57 followed by the unit text.
                LCreditoMax.Text = Math.Round(dr.Item("CreditoMax"), 2).ToString() + " " + dr.Item("DUnidadDeSaldo")
                LPresupuesto.Text = CType(dr.Item("DTipoPeriodo") + " " + dr.Item("CargaMaxPeriodo").ToString() + " " + dr.Item("DUnidadDeSaldo"),String)
                LEstadoOper.Text = CType(dr.Item("EstadoOper"),String)
                LDepto.Text = CType(dr.Item("Depto"),String)
                ' FindByValue returns Nothing when the unit is not in the list. IndexOf then gives
                ' -1, which leaves no item selected.
                CUnidadDeSaldo.SelectedIndex = CUnidadDeSaldo.Items.IndexOf(CUnidadDeSaldo.Items.FindByValue(CType(dr.Item("UnidadDeSaldo"),String)))
                LUnidadDeSaldo.Text = CType(dr.Item("DUnidadDeSaldo"),String)
                LTipoSaldo.Text = CType(dr.Item("DTipoSaldo"),String)
                CTipoSaldo.Text = CType(dr.Item("TipoSaldo"),String)
                ' For TipoSaldo 3 the editable amount is CreditoMax itself, and the unit can be
                ' changed through the dropdown. For any other type the amount is PresupuestoManual
                ' and the dropdown is hidden. BtnAceptar_Click uses the same test to pick its
                ' UPDATE.
                If CTipoSaldo.Text = "3" Then
                    LDisponible1.Text = "Presupuesto Disponible"
                    LDisponible2.Text = "Presupuesto Disponible"
                    LUnidadDeSaldo.Visible = False
                    ' Math.Round without digits rounds to a whole number, with midpoints going to
                    ' the even neighbour. For example, 2.5 becomes 2 and 3.5 becomes 4.
                    CPresupuestoManual.Text = Math.Round(dr.Item("CreditoMax"))
                    NoAplica.Visible = True
                Else
                    LDisponible1.Text = "Presupuesto Extra"
                    LDisponible2.Text = "Presupuesto Extra"
                    CUnidadDeSaldo.Visible = False
                    CPresupuestoManual.Text = Math.Round(dr.Item("PresupuestoManual"))
                End If
            Catch
                Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=161&ref=" + CNumConductor.Text + "&error=" + Err.Description + "&sql=" + qry)
            Finally
                ' This Finally also runs after the Catch's redirect, because Response.Redirect
                ' ends the response by throwing.
                dr.Close()
                Conexion.Close()
            End Try

            ' This restores the last choice saved by BtnAceptar_Click. Any session value other
            ' than "0" or "1" leaves the checkbox at its markup default.
            If Session.Item("ImprimirComprobante") = "0" Then
                ChkImprimir.Checked = False
            End If

            If Session.Item("ImprimirComprobante") = "1" Then
                ChkImprimir.Checked = True
            End If
        End If
    End Sub

    Private Sub BtnCancelar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancelar.Click
        ' tipo picks which list page to return to. Any value other than 1 or 2 matches no case, so
        ' no redirect happens and the page re-renders.
        Select Case Request("tipo")
            Case 1
                Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & CNumConductor.Text)
            Case 2
                Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & CNumConductor.Text)
        End Select
    End Sub

    ''' <summary>
    ''' The UPDATE, re-read, log INSERT and identity read all run in one transaction on one
    ''' connection. A failure in any step rolls back, closes the connection and redirects to the
    ''' error page, so no partial change is committed.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click
        Dim dr As SqlDataReader
        Dim qry As String
        Dim Conexion As SqlConnection
        Dim cmdX As New SqlCommand
        Dim strCnx As String = CType(Application.Item("Conexion"),String)
        Dim Consecutivo As Integer
        Dim trans As SqlTransaction
        Dim dispo As String

        If ChkImprimir.Checked Then
            Session.Item("ImprimirComprobante") = "1"
        Else
            Session.Item("ImprimirComprobante") = "0"
        End If

        Try
            Conexion = New SqlConnection(strCnx)
            Conexion.Open()
            trans = Conexion.BeginTransaction
            cmdX.Connection = Conexion
            ' SqlClient requires every command on a connection with a pending local transaction to
            ' be enlisted in it. The reused cmdX is enlisted once here.
            cmdX.Transaction = trans
        Catch
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application.Item("BD") + ", Servidor: " + Application.Item("Servidor") + "&error=" + Err.Description + "&sql=" + qry)
        End Try

        ' This relies on CTipoSaldo keeping the value set on first load through the postback.
        If CTipoSaldo.Text = "3" Then
            qry = "Update TConductores set CreditoMax = @Presupuesto, UnidadDeSaldo = @UnidadDeSaldo Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
            cmdX.Parameters.AddWithValue("@UnidadDeSaldo", CUnidadDeSaldo.SelectedItem.Value)
        Else
            ' The extra budget replaces the previous one inside CreditoMax. For example, with
            ' CreditoMax 500, PresupuestoManual 100 and a new amount of 150, the row becomes
            ' CreditoMax 550 and PresupuestoManual 150.
            qry = "Update TConductores set CreditoMax = CreditoMax + @Presupuesto - PresupuestoManual , PresupuestoManual = @Presupuesto Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
        End If
        cmdX.Parameters.AddWithValue("@Presupuesto", CPresupuestoManual.Text)
        cmdX.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
        cmdX.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
        Try
            cmdX.CommandText = qry
            cmdX.ExecuteNonQuery()
        Catch
            trans.Rollback()
            Conexion.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=241&ref=" + CNumConductor.Text + "&error=" + Err.Description + "&sql=" + qry)
        End Try

        Try
            qry = "Select" & vbTab & _
                    "CreditoMax, DUnidadDeSaldo=(Select Descripcion From TTUnidadDeSaldo Where UnidadDeSaldo = TConductores.UnidadDeSaldo)" & _
                    " From TConductores" & _
                    " Where NumConductor = @NumConductor and NumEmpresa = @NumEmpresa"
            cmdX.CommandText = qry
            ' Without clearing, re-adding @NumConductor and @NumEmpresa would duplicate parameter
            ' names on the command and the query would fail.
            cmdX.Parameters.Clear()
            cmdX.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
            cmdX.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            dr = cmdX.ExecuteReader()
            dr.Read()
            ' dispo holds the new CreditoMax in the same format as LCreditoMax, so the log text
            ' compares like with like.
            dispo = CType(Math.Round(dr.Item("CreditoMax"), 2).ToString() + " " + dr.Item("DUnidadDeSaldo"),String)
        Catch
            trans.Rollback()
            Conexion.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, qry))
        Finally
            If Not dr Is Nothing Then dr.Close()
        End Try

        Try
            qry = "Insert Into TBitacora (NumUsuario, NumEmpresa, NumConductor, Descripcion)" & _
                " Values (@NumUsuario, @NumEmpresa, @NumConductor, @Descripcion)"
            cmdX.CommandText = qry
            cmdX.Parameters.Clear()
            cmdX.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
            cmdX.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            cmdX.Parameters.AddWithValue("@NumConductor", CNumConductor.Text)
            ' The description records the old and new values, for example "<SobreNombre>
            ' Presupuesto 500 <unit> --> 550 <unit>". The old value comes from the label filled on
            ' first load.
            cmdX.Parameters.AddWithValue("@Descripcion", Trim(LSobreNombre.Text) & " Presupuesto " & Trim(LCreditoMax.Text) & " --> " & Trim(dispo))
            cmdX.ExecuteNonQuery()
        Catch
            trans.Rollback()
            Conexion.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=118&ref=Actualizacion Presupuesto Disponible Conductor: " + LNombre.Text + "&error=" + Err.Description.ToString + "&sql=" + qry)
        End Try

        Try
            ' This runs before the commit, on the same connection, so @@IDENTITY returns the last
            ' identity generated in this session after the TBitacora insert. That value becomes
            ' the receipt folio.
            cmdX.CommandText = "Select @@IDENTITY as ident"
            dr = cmdX.ExecuteReader()
            dr.Read()
            Consecutivo = CType(dr.Item("ident"),Integer)
        Catch
            trans.Rollback()
            Conexion.Close()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, qry))
        Finally
            dr.Close()
        End Try

        Try
            trans.Commit()
        Catch
            trans.Rollback()
            Response.Redirect(Application.Item("PaginaError") + "?back=-1&err=146&error=" + Err.Description + "&sql=" + qry)
        Finally
            ' The connection is closed whether the commit succeeds or fails.
            Conexion.Close()
        End Try

        ' When a receipt is requested, the return list URL is stored in session and the browser
        ' goes to the receipt page with the folio. Otherwise it returns to the list directly. A
        ' tipo other than 1 or 2 leaves URL unset in the first case and skips the redirect in the
        ' second.
        If ChkImprimir.Checked Then
            Select Case Request("tipo")
                Case 1
                    Session.Item("URL") = "/centro/conductores/listar_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & CNumConductor.Text
                Case 2
                    Session.Item("URL") = "/centro/conductores/listar_solo_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & CNumConductor.Text
            End Select
            Response.Redirect("/centro/comunes/comprobante_presupuesto.aspx?Folio=" & Consecutivo.ToString & "&NumUsuario=" & CNumUsuario.Text)
        Else
            Select Case Request("tipo")
                Case 1
                    Response.Redirect("/centro/conductores/listar_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & CNumConductor.Text)
                Case 2
                    Response.Redirect("/centro/conductores/listar_solo_conductores.aspx?opcion=93&idenvalidar=" & idenvalidar.Value & "&NumEmpresa=" & CNumEmpresa.Text & "&NumConductor=" & CNumConductor.Text)
            End Select
        End If
    End Sub

End Class

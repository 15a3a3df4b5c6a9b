Imports System.Data.SqlClient
Imports Microsoft.VisualBasic
Imports System.Collections
Imports System
Imports System.Configuration.ConfigurationSettings
Imports System.Web
Imports System.Web.Mail
Imports System.Web.UI
Imports System.Web.UI.Page
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Partial Public Class factura_automatica
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()

    End Sub
    ''' <summary>
    ''' Runs before Page_Load on every request and only delegates to InitializeComponent, which is
    ''' empty here.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request, postbacks included. It refreshes the session identity values, sends
    ''' the user to pick a series if none is chosen, checks access, and loads the series,
    ''' workstation and IVA data. Payment types and default dates are filled only on the first
    ''' request, so user edits to those fields survive a postback.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim loConexion As SqlConnection
        Dim loComando As SqlCommand
        Dim loData As SqlDataReader
        Dim lcConexion As String

        'Identificando
        Try
            ' CadenaLID is derived from the client address. idenvalidar is recomputed from its
            ' previous session value and the posted idenvalidar2 field, then copied into the
            ' hidden field so the next post carries it back.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' adaptador mirrors IDSession and is used further down as the Identificador looked up
            ' in TEstacionesTrabajo.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = Session("adaptador")
        Catch loError As Exception
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        ' Without NumSerie1 the TSeriesFact query below cannot run. Regresar holds this page's
        ' address so the series selector can come back here.
        If Session("NumSerie1") = "" Then
            Session("Regresar") = "/centro/facturacion/factura_automatica/factura_automatica.aspx?algo=2"
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End If

        ' The change-series button is offered only when NumSerie2 is "1"; BtnCambiarSerie_Click
        ' clears both values.
        If Session("NumSerie2") = "1" Then
            BtnCambiarSerie.Visible = True
        Else
            BtnCambiarSerie.Visible = False
        End If

        'Validar permiso de acceso a la opcion Facturas Contado
        Dim loPermiso As New ClassSelvoto

        ' Option 77 is checked first and option 73 only when 77 answers -1. 0 goes to the error
        ' page, -1 on the second check shows a denial, 1 grants access and fills the user labels,
        ' and 2 means suspended. For example, 77 giving -1 and 73 giving 1 lets the user in. Any
        ' other value falls through with no redirect.
        Select Case loPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 77)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                "Base Datos: " + Application("BD") + _
                ", Servidor: " + Application("Servidor") + _
                "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
            Case -1
                Select Case loPermiso.Permiso(Application("Conexion"), Session("idenvalidar"), 73)
                    Case 0
                        Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                        "Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
                    Case -1
                        ' The four mensaje values are set in the session just before redirecting
                        ' to selvoto.asp with mensaje=1.
                        Session("mensaje1") = "Usuario no tiene Privilegios"
                        Session("mensaje2") = "Privilegio Denegado: Facturacion Automatica"
                        Session("mensaje3") = "Opcion: Facturacion Contado/Facturacion Credito"
                        Session("mensaje4") = ""
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                    Case 1
                        'Reutilizar el SobreNombre del Usuario
                        LUsuario.Text = loPermiso.SobreNombre
                        ' CNumUsuario is later concatenated into the TUsuarios query and passed to
                        ' FacturaCredito, so it must hold a plain number.
                        CNumUsuario.Text = loPermiso.NumUsuario

                    Case 2
                        Session("mensaje1") = "Usuario Suspendido"
                        Session("mensaje2") = "Pongase en Contacto con"
                        Session("mensaje3") = "el Administrador del Sistema"
                        Session("mensaje4") = ""
                        Response.Redirect("/centro/selvoto.asp?mensaje=1")
                End Select
            Case 1
                'Reutilizar el SobreNombre del Usuario
                LUsuario.Text = loPermiso.SobreNombre
                CNumUsuario.Text = loPermiso.NumUsuario

            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Session("mensaje4") = ""
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' One command and one connection serve every query in Page_Load; the connection is closed
        ' at the end of the method.
        loComando = New SqlCommand

        lcConexion = Application("Conexion")

        Try
            loConexion = New SqlConnection(lcConexion)
            loConexion.Open()
            loComando.Connection = loConexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
            "Base Datos: " + Application("BD") + _
            ", Servidor: " + Application("Servidor") + _
            "&error=" + Err.Description)
        End Try

        Dim lcComandoSQL As String
        Dim liFacturacionElectronica As Integer
        ' NumFacturaSerie is the number the next invoice will take. Facturar uses it from
        ' CNumFactura and writes it back incremented.
        lcComandoSQL = "Select " &
        vbTab & "NumSerie, Descripcion, NumFacturaSerie, " &
        "SerieElectronica " &
        "From TSeriesFact " &
        "Where NumSerie = " + Session("NumSerie1")

        Try
            loComando.CommandText = lcComandoSQL
            loData = loComando.ExecuteReader()
            ' Read is not checked. If the series has no row, Item throws and the Catch sends the
            ' user to the error page with the SQL text.
            loData.Read()
            CNumFactura.Text = loData.Item("NumFacturaSerie")
            CNumSerie.Text = loData.Item("NumSerie")
            CDescripcionSerie.Text = loData.Item("Descripcion")
            ' The series label is the description followed by the next number; for example "A" and
            ' 15 give "A15".
            LSerie.Text = loData.Item("Descripcion") + loData.Item("NumFacturaSerie").ToString

            ' SerieElectronica = 1 shows the electronic invoicing control. Facturar later reads
            ' its DameValor to choose the invoice type passed to ImprimirFactura.
            liFacturacionElectronica = loData.Item("SerieElectronica")
            If liFacturacionElectronica = 1 Then
                controlFacturacionElectronica.Visible = True

                ' With Opcion103 = 1 the user may edit the emission date. Otherwise the field is
                ' hidden and forced to today, which is also stored in Session FechaEmision.
                If Session("Opcion103") = 1 Then
                    CFechaEmision.Visible = True
                    LFechaEmision.Visible = True
                Else
                    CFechaEmision.Visible = False
                    LFechaEmision.Visible = False
                    Session("FechaEmision") = FormatDateTime(Now, DateFormat.ShortDate)
                    CFechaEmision.Value = FormatDateTime(Now, DateFormat.ShortDate)
                End If
            Else
                controlFacturacionElectronica.Visible = False
            End If

            loData.Close()
        Catch
            ' The connection is closed before redirecting so it is not left open.
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + lcComandoSQL)
            Session("Regresar") = "/centro/facturacion/factura_automatica/factura_automatica.aspx?algo=2"
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End Try


        ' The workstation lookup is optional: on any failure CNumCentro keeps its previous value
        ' and the page carries on.
        Try
            lcComandoSQL = "Select NumCentro From TEstacionesTrabajo " & _
            "Where Identificador = '" + Session("adaptador") + "'"
            loComando.CommandText = lcComandoSQL
            loData = loComando.ExecuteReader()
            loData.Read()
            CNumCentro.Text = loData.Item("NumCentro")
            loData.Close()
        Catch

            loData.Close()
        End Try

        ' Defaults are set only on the first request, so user edits are not overwritten on
        ' postback.
        If Not Page.IsPostBack Then

            Try
                ' The number of minutes between a fixed base date and the user's FechaCadMovs is
                ' subtracted from now to get the earliest emission date REFechaEmision accepts.
                ' For example, a FechaCadMovs 4320 minutes after the base date allows dates back
                ' to three days ago. REFechaEmision2 compares against today.
                lcComandoSQL = "Select FechaCadMovs From TUsuarios Where NumUsuario = " & CNumUsuario.Text
                loComando.CommandText = lcComandoSQL
                loData = loComando.ExecuteReader()
                loData.Read()

                Dim dFechaTot As DateTime = loData.Item("FechaCadMovs")
                Dim min As Long = DateDiff(DateInterval.Minute, CDate("28-01-1979"), dFechaTot)

                REFechaEmision.ValueToCompare = Fechas.Fecha(DateAdd(DateInterval.Minute, -min, Now))
                REFechaEmision2.ValueToCompare = FormatDateTime(Now, DateFormat.ShortDate)
            Catch
            Finally
                ' Failures here are swallowed, so the validators keep their markup values. Finally
                ' still closes the reader.
                loData.Close()
            End Try


            Try
                ' The reader is bound directly as DataSource, so DataBind consumes it before
                ' Finally closes it. The third entry is selected by default.
                lcComandoSQL = "Select * From TTPago "
                loComando.CommandText = lcComandoSQL
                loData = loComando.ExecuteReader()

                CTipoPago.DataTextField = "Descripcion"
                CTipoPago.DataValueField = "TipoPago"
                CTipoPago.DataSource = loData
                CTipoPago.DataBind()
                CTipoPago.SelectedIndex = 2

            Catch
                loConexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=68&error=" + Codificar.QuitarCambioDeLinea(Err.Description, lcComandoSQL))
            Finally
                loData.Close()
            End Try

            ' Both labels start from today's date; BtnBuscarFacturas_Click recalculates them from
            ' the cut-off date.
            LDiaFacturacionMensual.Text = Day(Now)
            LDiaFacturacionSemanal.Text = WeekdayName(Weekday(Now))

            CFechaEmision.Value = FormatDateTime(Now, DateFormat.ShortDate)
            CFechaFinal.Value = CFechaEmision.Value
            ' CHoraFinal holds the hour as HHmm text. FechaCorteSQL splits it into the first two
            ' and last two characters, so "0600" becomes "06:00".
            CHoraFinal.Text = "0600"

        End If

        ' IVA is reloaded on every request for the current emission date, and Facturar reloads it
        ' again for each invoice. A negative value means the lookup failed.
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If

        loConexion.Close()

    End Sub

    ''' <summary>
    ''' Recalculates the day labels from the chosen cut-off date, builds the candidate list through
    ''' CreateDataSource, and shows either the list panel or the empty panel. Any earlier results
    ''' panel is hidden.
    ''' </summary>
    Private Sub BtnBuscarFacturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnBuscarFacturas.Click

        LDiaFacturacionMensual.Text = Day(CFechaFinal.Value)
        LDiaFacturacionSemanal.Text = WeekdayName(Weekday(CFechaFinal.Value))

        DatosFacturas.DataSource = CreateDataSource()
        DatosFacturas.DataBind()

        If DatosFacturas.Items.Count > 0 Then
            PanelFacturas.Visible = True
            PanelNo.Visible = False
        Else
            PanelNo.Visible = True
            PanelFacturas.Visible = False
        End If

        PanelResultados.Visible = False
    End Sub

    ''' <summary>
    ''' Clearing both series values makes Page_Load redirect to the selector on the next visit.
    ''' Regresar brings the user back here afterwards.
    ''' </summary>
    Private Sub BtnCambiarSerie_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click

        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/factura_automatica/factura_automatica.aspx?algo=2"
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    Private Sub BtnCancela_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancela.Click
        Cancelar()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Cancelar()
    End Sub

    ''' <summary>
    ''' Shared by both cancel buttons; nothing is saved or rolled back here.
    ''' </summary>
    Sub Cancelar()
        Response.Redirect("/centro/selvoto.asp")
    End Sub

    ''' <summary>
    ''' Invoices each checked grid row through Facturar and turns the results into popup scripts.
    ''' All non-failure results are then written to the series text file. The grid cells are read by
    ''' position: 0 company number, 1 name, 5 payment type and 6 payment account.
    ''' </summary>
    Private Sub BtnRealizarFacturas_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnRealizarFacturas.Click

        Dim lcFacturas As String = ""
        Dim lcResultado As String
        Dim lcConstancia As String = ""
        Dim lcFolderFC As String
        Dim liRow, liTipoFacturaElectronica As Integer
        Dim lcMensajeFE As String
        Dim lcFecha As String

        ' Builds the year-and-month folder name used for PDF links; a March emission date gives
        ' the year followed by "03".
        lcFecha = CDate(CFechaEmision.Value).Year.ToString & CDate(CFechaEmision.Value).Month.ToString.PadLeft(2, "0")
        lcFolderFC = ""

        For liRow = 0 To DatosFacturas.Items.Count - 1
            If CType(DatosFacturas.Items(liRow).FindControl("ChkFacturar"), CheckBox).Checked Then
                ' The cell text is converted implicitly to Integer, so column 5 must hold a
                ' numeric payment type.
                liTipoFacturaElectronica = DatosFacturas.Items(liRow).Cells(5).Text
                lcFolderFC = DatosFacturas.Items(liRow).Cells(6).Text.Trim

                ' An empty bound cell renders as "&nbsp;", so that text is turned back into an
                ' empty account. Facturar stores accounts only when they have four or more
                ' characters.
                If lcFolderFC = "&nbsp;" Then
                    lcFolderFC = ""
                End If

                ' Facturar commits each company in its own transaction. A redirect part-way
                ' through the loop leaves earlier companies already invoiced.
                lcResultado = Facturar(DatosFacturas.Items(liRow).Cells(0).Text, DatosFacturas.Items(liRow).Cells(1).Text, _
                liTipoFacturaElectronica, lcFolderFC)

                ' A result starting with "00" carries either a MENSAJE text or a PDF path under
                ' /FE-PDF/yyyyMM/. "%0d" is shown as a space. "&EC=" is turned into "?EC=" so it
                ' starts the query string. Each PDF window is named with the row index so several
                ' invoices open separate windows, using the features held in Session VentanaFE.
                If Left(lcResultado, 2) = "00" Then
                    lcMensajeFE = Right(lcResultado, lcResultado.Length - 2).Trim.Replace("%0d", " ")
                    If Left(lcMensajeFE, 7) = "MENSAJE" Then
                        lcConstancia &= "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & _
                                        lcMensajeFE & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                    Else
                        lcConstancia = lcConstancia + "<script>window.open('/FE-PDF/" + lcFecha + "/" + lcMensajeFE.Trim.Replace("&EC=", "?EC=") + _
                         "','FacturaElectronica" + liRow.ToString + "','" + Session("VentanaFE") + "');</script>"
                    End If
                End If

                ' A result starting with "01", or one starting directly with "MENSAJE", is shown
                ' in the message popup. The first two characters are cut off before display.
                If Left(lcResultado, 2) = "01" Or Left(lcResultado, 7) = "MENSAJE" Then
                    lcMensajeFE = "MENSAJE " & Right(lcResultado, lcResultado.Length - 2)
                    lcConstancia &= "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & _
                                    lcMensajeFE & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                End If

                ' Every result except "-1" is added to the file text, one per line.
                If lcResultado <> "-1" Then
                    If lcFacturas <> "" Then
                        lcFacturas &= vbCrLf
                    End If

                    lcFacturas &= lcResultado
                End If
            End If
        Next


        Try
            Dim lcFolderArchivo As String = ""
            ' The file is named F, plus the trimmed series description, plus .txt, inside the
            ' FolderFacturas application folder.
            lcFolderArchivo = Server.MapPath(Application("FolderFacturas") + "F" + Trim(CDescripcionSerie.Text) & ".txt")
            Facturas.GenerarArchivoFactura(lcFolderArchivo, (Trim(CDescripcionSerie.Text)), lcFacturas, Request.ServerVariables("REMOTE_ADDR"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        PanelFacturas.Visible = False
        PanelResultados.Visible = True

        ' The accumulated script tags are rendered in the results panel, so the browser opens the
        ' popups when the response loads.
        lblEjecutar.Text = lcConstancia
    End Sub

    ''' <summary>
    ''' Returns the cut-off as "date HH:mm" with single quotes doubled for use inside SQL literals.
    ''' The queries that use it run Set DateFormat dmy, so the date part is read as day-month-year.
    ''' For example, CHoraFinal "0630" gives "06:30".
    ''' </summary>
    Private Function FechaCorteSQL() As String
        Return (CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2)).Replace("'", "''")
    End Function

    ''' <summary>
    ''' Returns the emission date text with single quotes doubled.
    ''' </summary>
    Private Function FechaEmisionSQL() As String
        Return CFechaEmision.Value.ToString.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Creates one credit invoice for one company inside a single transaction. The steps are: find
    ''' the latest pending movement date; total and insert the Cargos line; mark those movements;
    ''' group fuel movements into #FC and insert one line per group; mark the fuel movements; run
    ''' FacturaCredito; and advance the series number. Printing happens only after the commit. It
    ''' returns the printing result unless that result is "0" or "1".
    ''' </summary>
    Protected Function Facturar(ByVal NumEmpresa As Integer, ByVal RazonSocia As String, ByVal TipoPago As Integer, ByVal NumCtaPago As String) As String
        Dim lcComandoSQL As String
        Dim lcConexion As String
        Dim loConexion As SqlConnection
        Dim loComando As New SqlCommand
        Dim lcAuxiliar As String
        Dim lcConstancia As String = ""
        Dim loData As SqlDataReader
        Dim lcFechaOK As String
        Dim loTransaccion As SqlTransaction
        Dim liRowPrecio As Integer
        Dim lcResultado As String

        lcConexion = Application("Conexion")

        Dim lcFacturas As String = ""
        Dim llHayArticulos As Integer = 0

        'Abrir Conexión
        Try
            loConexion = New SqlConnection(lcConexion)
            loConexion.Open()
            ' Every write below shares this transaction. The #Temporal and #FC tables exist only
            ' on this connection, so all steps must use loComando.
            loTransaccion = loConexion.BeginTransaction()
            loComando.Connection = loConexion
            loComando.Transaction = loTransaccion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                "Base Datos: " + Application("BD") + _
                ", Servidor: " + Application("Servidor") + _
                "&error=" + Err.Description)
        End Try

        'Obtener IVA
        CIVA.Text = Facturas.DameIVA(Application("Conexion"), CFechaEmision.Value)
        If CInt(CIVA.Text) < 0 Then
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea("No se pudo obtener el valor del IVA", ""))
        End If

        Dim lnMontoFactura As Double = 0

        Dim lcFechaFactura As String

        ' The concept text starts with the cut-off. Product lines and the Cargos amount are
        ' appended later, and the whole text is cut to 255 characters for FacturaCredito.
        lcFechaFactura = "Factura de Credito hasta: " & CFechaFinal.Value & " " & Left(CHoraFinal.Text, 2) & ":" & Right(CHoraFinal.Text, 2) & " "

        Try
            ' Finds the latest date among uninvoiced movements of types 0, 1 and 3 before the
            ' cut-off. With no such movements Max returns NULL, the assignment to a String throws,
            ' and the transaction is rolled back.
            lcComandoSQL = "Set DateFormat dmy " & _
                    "Select Max(Fecha) as FechaFinal " & _
                    "From TMovs " & _
                    "WHERE " & vbTab & "TMovs.TipoMov in (0,1,3) AND NumEmpresa = " & NumEmpresa.ToString & " AND NumFactura = 0 AND FechaFact < '" & _
                    FechaCorteSQL() & "' "

            loComando.CommandText = lcComandoSQL
            loData = loComando.ExecuteReader()
            loData.Read()
            lcFechaOK = loData.Item("FechaFinal")
            loData.Close()
        Catch
            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=&error=" + Codificar.QuitarCambioDeLinea(Err.Description, lcComandoSQL))
        End Try
        Try
            ' Cargos are type 1 amounts minus type 0 amounts, counting positive, uninvoiced
            ' movements before the cut-off. Each sum becomes 0 when empty. For example, 500 in
            ' type 1 and 200 in type 0 give 300.
            lcComandoSQL = "Set DateFormat dmy " & _
                        "Select Importe=(isnull((  " & _
                        "Select Sum(Monto) From TMovs WHERE TipoMov = 1 AND NumEmpresa = " & NumEmpresa.ToString & " AND NumFactura = 0 And Monto > 0 AND FechaFact < '" & _
                        FechaCorteSQL() & "'),0) -isnull((" & _
                        "Select Sum(Monto) From TMovs WHERE TipoMov = 0 AND NumEmpresa = " & NumEmpresa.ToString & " AND NumFactura = 0 AND Monto > 0 AND FechaFact < '" & _
                        FechaCorteSQL() & "'),0)) into #Temporal"


            loComando.CommandText = lcComandoSQL
            loComando.ExecuteNonQuery()
        Catch
            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try


        Try
            ' A zero Importe yields no row, so Item throws. The empty Catch then skips the Cargos
            ' line, llHayArticulos stays 0 and lcAuxiliar stays empty.
            lcComandoSQL = "Select * From #Temporal Where Importe <> 0"
            loComando.CommandText = lcComandoSQL
            loData = loComando.ExecuteReader()
            loData.Read()

            Dim lnCargos As Double
            lnCargos = loData.Item("Importe")
            loData.Close()

            lnMontoFactura = lnCargos
            ' TotalIVA is taken out of an amount that already includes IVA: amount / (1 + rate) ×
            ' rate. With IVA 16, a Cargos amount of 116 gives 116 / 1.16 × 0.16 = 16.
            lcComandoSQL = "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) Values (" & _
                         CNumFactura.Text & ", " & CNumSerie.Text & ",'Cargos'," & lnCargos.ToString & ", " & _
                         ((lnCargos / (1 + (CIVA.Text / 100))) * (CIVA.Text / 100)).ToString() & ")"
            lcAuxiliar = "Cargos " & _
                        FormatCurrency(lnCargos) & " "

            loComando.CommandText = lcComandoSQL
            Try
                loComando.ExecuteNonQuery()
            Catch
                loTransaccion.Rollback()
                loConexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + lcComandoSQL)
            End Try

            llHayArticulos = 1

        Catch

        Finally
            loData.Close()
        End Try

        ' Marks the type 0 and 1 movements with this invoice and series. This must happen after
        ' the Cargos total because both use the same NumFactura = 0 filter, and marking keeps them
        ' out of later runs.
        Try
            lcComandoSQL = "Set DateFormat dmy " & _
                "Update TMovs " & _
                "Set NumFactura = " & CNumFactura.Text & ", " & _
                "NumSerie = " & CNumSerie.Text & _
                " WHERE TipoMov in (0,1) AND NumEmpresa = " & NumEmpresa.ToString & _
                " AND NumFactura = 0 And Monto > 0 AND FechaFact < '" & _
                FechaCorteSQL() & "'"
            loComando.CommandText = lcComandoSQL
            loComando.ExecuteNonQuery()
        Catch
            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=404&error=" + Err.Description + "&sql=" + lcComandoSQL)
        End Try


        Try
            ' Groups this company's pending fuel movements (type 3) by product, rounded price and
            ' IEPS into #FC. TotalIEPS is volume × IEPS, and TotalIVA comes from dbo.MontoIVA for
            ' the emission date.
            lcComandoSQL = "Set DateFormat dmy " & _
            "SELECT " & _
            vbTab & " Volumen = SUM(TMovs.Volumen), " & _
            "Descripcion = TProductos.Descripcion, " & _
            "Precio = Round(TMovs.Precio,2), TMovs.IEPS, " & _
            "Importe = SUM(TMovs.Monto), TotalIEPS = SUM(TMovs.Volumen) * TMovs.IEPS, " & _
            "TotalIVA  = dbo.MontoIVA(Sum(TMovs.Monto), SUM(TMovs.Volumen), TMovs.IEPS, '" & FechaEmisionSQL() & "') " & _
            " into #FC " & _
            "FROM TMovs INNER JOIN TProductos ON TMovs.Producto = TProductos.Producto " & _
            "WHERE " & vbTab & "TMovs.TipoMov = 3 AND TMovs.NumEmpresa = " & NumEmpresa.ToString & " AND TMovs.NumFactura = 0 " & _
            "AND TProductos.Producto > 0 AND TMovs.Monto > 0 AND TMovs.FechaFact < '" & _
            FechaCorteSQL() & "' " & _
            "GROUP BY TProductos.Producto, TMovs.Precio, TMovs.IEPS, TProductos.Descripcion " & _
            "Order By TProductos.Descripcion "

            loComando.CommandText = lcComandoSQL
            loComando.ExecuteNonQuery()
        Catch
            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=34&ref=" + NumEmpresa.ToString + "&error=" + Err.Description + "&sql=" + lcComandoSQL)
        Finally
            loData.Close()
        End Try

        Try
            ' Regroups #FC by description, price and IEPS so products sharing a description form
            ' one line. The grid is bound only so the loop below can read the rows back by cell
            ' position.
            lcComandoSQL = "SELECT " & vbTab & _
            "Descripcion, Precio, Volumen = SUM(Volumen), IEPS, Importe = SUM(Importe), TotalIEPS = SUM(TotalIEPS), TotalIVA  = SUM(TotalIVA) " & _
            "FROM #FC Group By Descripcion, Precio, IEPS " & _
            "Order By Descripcion"

            loComando.CommandText = lcComandoSQL
            loData = loComando.ExecuteReader()

            DataGridAux.DataSource = loData
            DataGridAux.DataBind()

        Catch
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=2&error=" + Err.Description + _
                    "&sql=" + lcComandoSQL)
        Finally
            loData.Close()
        End Try

        ' The insert reads cells 0 to 6 as Volumen, Descripcion, Precio, Monto, IEPS, TotalIEPS
        ' and TotalIVA, so DataGridAux's column order decides the mapping. Cell 3 is also added to
        ' the total; for example, Cargos 300 plus lines of 1000 and 500 give 1800.
        For liRowPrecio = 0 To DataGridAux.Items.Count - 1

            Try
                lcComandoSQL = "Insert Into TArticulosFactura (NumFactura, NumSerie, Volumen, " & _
                "Descripcion, Precio, Monto, IEPS, TotalIEPS, TotalIVA) Values (" & _
                CNumFactura.Text & ", " & CNumSerie.Text & "," & _
                DataGridAux.Items(liRowPrecio).Cells(0).Text & ",'" & _
                DataGridAux.Items(liRowPrecio).Cells(1).Text.Replace("'", "''") & "'," & _
                DataGridAux.Items(liRowPrecio).Cells(2).Text & "," & _
                DataGridAux.Items(liRowPrecio).Cells(3).Text & ", " & _
                DataGridAux.Items(liRowPrecio).Cells(4).Text & ", " & _
                DataGridAux.Items(liRowPrecio).Cells(5).Text & ", " & _
                DataGridAux.Items(liRowPrecio).Cells(6).Text & ")"

                lcFechaFactura = lcFechaFactura & _
                                    FormatNumber(DataGridAux.Items(liRowPrecio).Cells(0).Text) & _
                                    " Litros de " & _
                                    Trim(DataGridAux.Items(liRowPrecio).Cells(1).Text) & _
                                    " (" & FormatCurrency(DataGridAux.Items(liRowPrecio).Cells(2).Text) & ") "

                lnMontoFactura += DataGridAux.Items(liRowPrecio).Cells(3).Text
                loComando.CommandText = lcComandoSQL
                loComando.ExecuteNonQuery()

            Catch
                loTransaccion.Rollback()
                loConexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + lcComandoSQL)
            End Try
        Next

        ' The Cargos text goes after the product lines in the concept.
        lcFechaFactura &= " " & lcAuxiliar

        Try
            ' Marks the fuel movements counted above, using the same filter as the #FC query so
            ' exactly those rows are tagged.
            lcComandoSQL = "Set DateFormat dmy " & _
                "Update TMovs " & _
                "Set NumFactura = " & CNumFactura.Text & ", " & _
                "NumSerie = " & CNumSerie.Text & _
                "WHERE " & vbTab & "TMovs.TipoMov = 3 AND Producto > 0 AND NumEmpresa = " & NumEmpresa.ToString & " AND NumFactura = 0 AND Monto > 0 AND FechaFact < '" & _
                FechaCorteSQL() & "' "
            loComando.CommandText = lcComandoSQL
            loComando.ExecuteNonQuery()
        Catch
            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=404&error=" + Err.Description + "&sql=" + lcComandoSQL)
        End Try

        Dim lbIEPSDesglosado As Boolean
        lbIEPSDesglosado = False
        Dim lbTipoFactura As Boolean
        lbTipoFactura = False
        Dim liTipoOperacion As Integer

        ' A DameValor of 2 selects the invoice type passed to ImprimirFactura as lbTipoFactura;
        ' any other value leaves it False.
        liTipoOperacion = controlFacturacionElectronica.DameValor
        If liTipoOperacion = 2 Then
            lbTipoFactura = True
        Else
            lbTipoFactura = False
        End If

        Try
            ' FacturaCredito receives: company, user, emission date, series, invoice number,
            ' total, 0, the quoted concept, payment type, 'Automatica', and the latest movement
            ' date formatted by Fechas.FechaHora.
            lcComandoSQL = "Set DateFormat dmy Exec FacturaCredito " & _
            NumEmpresa.ToString & "," & _
            CNumUsuario.Text & ",'" & _
            FechaEmisionSQL() & "'," & _
            CNumSerie.Text & "," & _
            CNumFactura.Text & "," & _
            lnMontoFactura.ToString & ",0" & ",'" & _
            Left(lcFechaFactura, 255).Replace("'", "''") & "'," & _
            TipoPago.ToString & ",'Automatica', " & _
            "'" & Fechas.FechaHora(lcFechaOK) & "'"

            ' The payment account is stored only when it has four or more characters after
            ' trimming. The update runs in the same batch as FacturaCredito.
            If NumCtaPago.Trim.Length >= 4 Then
                lcComandoSQL = lcComandoSQL & " Update TFacturas Set NumCtaPago = '" & NumCtaPago.Trim.Replace("'", "''") & "' Where NumFactura = " & CNumFactura.Text & " and NumSerie = " & CNumSerie.Text
            End If

            loComando.CommandText = lcComandoSQL
            loComando.ExecuteNonQuery()
        Catch
            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=122&error=" + Err.Description + "&sql=" + lcComandoSQL)
        End Try


        ' VB adds the number to the numeric text, so a current number of 15 stores 16 as the
        ' series' next number.
        lcComandoSQL = "Update TSeriesFact Set NumFacturaSerie = " & (CNumFactura.Text + 1).ToString & "Where NumSerie = " & (CNumSerie.Text)
        lcConstancia &= lcComandoSQL & "<br>"

        Try
            loComando.CommandText = lcComandoSQL
            loComando.ExecuteNonQuery()
        Catch

            loTransaccion.Rollback()
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&error=" + Err.Description + "&sql=" + lcComandoSQL)
        End Try

        Try
            ' The connection is closed whether or not the commit succeeds, which also drops
            ' #Temporal and #FC.
            loTransaccion.Commit()
        Catch

            loTransaccion.Rollback()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=502&error=" + Err.Description + "&sql=" + lcComandoSQL)
        Finally
            loConexion.Close()
            loConexion = Nothing
        End Try


        ' Printing runs after the commit, on a fresh connection string. The page's invoice number
        ' is then advanced, so the next company in the BtnRealizarFacturas loop takes the
        ' following number without rereading TSeriesFact.
        lcResultado = Facturas.ImprimirFactura(lcConexion, CInt(CNumFactura.Text), CInt(CNumSerie.Text), CDbl(CIVA.Text), CDate(CFechaEmision.Value), True, Application("BD_FEC"), lbTipoFactura, lbIEPSDesglosado)
        CNumFactura.Text = CDbl(CNumFactura.Text) + 1

        Try
            ' "0" and "1" from ImprimirFactura go to the error page. Every other value goes back
            ' to the caller, which checks its "00" and "01" prefixes.
            Select Case (lcResultado)
                Case "0"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                        "Base Datos: " + Application("BD") + _
                        ", Servidor: " + Application("Servidor") + _
                        "&error=" + Err.Description)
                Case "1"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Err.Description + "&sql=" + lcComandoSQL)
                Case Else
                    Return lcResultado
            End Select
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Err.Description + "&sql=" + lcComandoSQL)
        End Try
    End Function


    ''' <summary>
    ''' Returns a view of up to 20 credit companies that are due at the cut-off and still have a
    ''' positive balance. Each row gets a preview concept of product lines and Cargos. The preview
    ''' queries run in a transaction that is rolled back for each company, so the SELECT INTO #FC
    ''' and #Temporal can be repeated on the same connection for the next company.
    ''' </summary>
    Function CreateDataSource() As ICollection
        Dim loConexion As SqlConnection
        Dim loComando As New SqlCommand
        Dim lcCondicion, lcWhere, lcComandoSQL, lcConstancia As String
        Dim lcConexion As String = Application("Conexion")
        Dim loData As SqlDataReader
        Dim dr As DataRow
        Dim liRow As Integer
        Dim myDataView As DataView
        Dim myDataTable As New DataTable

        ' The columns follow the grid layout that BtnRealizarFacturas reads by cell position;
        ' Monto is kept as text.
        With myDataTable
            .Columns.Add(New DataColumn("NumEmpresa", GetType(Int32)))
            .Columns.Add(New DataColumn("RazonSocial", GetType(String)))
            .Columns.Add(New DataColumn("Concepto", GetType(String)))
            .Columns.Add(New DataColumn("Monto", GetType(String)))
            .Columns.Add(New DataColumn("TipoPagoDefault", GetType(Int32)))
            .Columns.Add(New DataColumn("NumCtaPagoDefault", GetType(String)))
        End With

        'Abrir Conexión
        Try
            loConexion = New SqlConnection(lcConexion)
            loConexion.Open()
            loComando.Connection = loConexion
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=" + _
                "Base Datos: " + Application("BD") + _
                ", Servidor: " + Application("Servidor") + _
                "&error=" + Err.Description)
        End Try

        Dim liPeriodoCorte, liRowPeriodo As Integer
        ' When the cut-off is the last day of a month shorter than 31 days, the check also covers
        ' the following days up to three ahead. For example, the 28th of a 28-day month tests
        ' positions 28 to 31, so companies cutting on days 29 to 31 are included.
        If Month(DateAdd("d", 1, CFechaFinal.Value)) <> Month(CFechaFinal.Value) And CDate(CFechaFinal.Value).Day <> 31 Then
            liPeriodoCorte = 3
        Else
            liPeriodoCorte = 0
        End If

        For liRowPeriodo = 0 To liPeriodoCorte
            If lcWhere <> "" Then
                lcWhere = lcWhere & " or "
            End If
            ' DiasdeCorte is treated as a string of '1' flags indexed by day of month. SubString
            ' is 1-based, so position 15 means day 15.
            lcWhere = lcWhere & "(SubString (DiasdeCorte, " & CDate(CFechaFinal.Value).Day + liRowPeriodo & ", 1)= '1')"
        Next

        ' DiasdeCorteSem is indexed by VB's Weekday value, which starts at 1 for Sunday by
        ' default.
        lcCondicion = "(SubString (DiasdeCorteSem, " & Weekday(CFechaFinal.Value) & ", 1)= '1')"

        'Ejecutar el SELECT y obtener el Listado
        Dim lcTipoMov As String
        Try
            lcTipoMov = "3"
            ' Selects companies with NumEmpresa > 0 and TipoEmpresa 2. Their balance is types 1
            ' and 3 minus type 0, using positive, uninvoiced movements before the cut-off, and it
            ' must be above zero. Either the weekly or the monthly cut-off flag must match.
            lcComandoSQL = "Set DateFormat dmy " & _
                    "Select " & _
                    "Top 20 * " & _
                    "From (Select RazonSocial, DiasdeCorte, DiasdeCorteSem, NumEmpresa, TipoPagoDefault, NumCtaPagoDefault,  " & _
                    "Movimientos=(isnull((Select Sum(Monto) as Monto From TMovs Where " & vbTab & "TipoMov in (1,3) and NumEmpresa = TEmpresas.NumEmpresa and NumFactura = 0 and Monto > 0 and FechaFact <'" & _
                    FechaCorteSQL() & "'),0) " & _
                    "- isnull((Select Sum(Monto) as Monto From TMovs Where " & vbTab & "TipoMov = 0 and NumEmpresa = TEmpresas.NumEmpresa and NumFactura = 0 and Monto > 0 and FechaFact <'" & _
                    FechaCorteSQL() & "'),0))" & _
                    "FROM TEmpresas Where TEmpresas.NumEmpresa > 0 and TEmpresas.TipoEmpresa = 2) as t1 Where " & vbTab & "t1.Movimientos > 0 and (" & lcCondicion & " or " & lcWhere & ")" & _
                    " Order By RazonSocial"

            loComando.CommandText = lcComandoSQL
            loData = loComando.ExecuteReader()
        Catch
            loConexion.Close()
            Response.Redirect(Application("PaginaError") + "?back=-1&err=-921&error=" + Err.Description + "&sql=" + lcComandoSQL)
        End Try

        ' Each listed company gets a row; the Concepto column is filled by the loop below.
        While loData.Read
            dr = myDataTable.NewRow
            dr(0) = loData.Item("NumEmpresa")
            dr(1) = loData.Item("RazonSocial")
            dr(2) = ""
            dr(3) = loData.Item("Movimientos")
            dr(4) = loData.Item("TipoPagoDefault")
            dr(5) = loData.Item("NumCtaPagoDefault").ToString.Trim
            myDataTable.Rows.Add(dr)
        End While

        loData.Close()


        Dim loTransaccion As SqlTransaction

        For liRow = 0 To myDataTable.Rows.Count - 1


            ' Each company gets its own transaction so the temporary tables created inside it
            ' disappear on rollback.
            loTransaccion = loConexion.BeginTransaction()
            loComando.Connection = loConexion
            loComando.Transaction = loTransaccion
            lcConstancia = "Factura de Credito hasta: " & _
            CFechaFinal.Value & " " & _
            Left(CHoraFinal.Text, 2) & ":" & _
            Right(CHoraFinal.Text, 2) & "<br>"

            Try
                ' This mirrors Facturar's #FC grouping without IEPS and IVA, because it only
                ' builds the preview text.
                lcComandoSQL = "Set DateFormat dmy " & _
                    "SELECT " & _
                    vbTab & " Volumen = SUM(TMovs.Volumen), " & _
                    "Descripcion = TProductos.Descripcion, " & _
                    "Precio = Round(TMovs.Precio,2)" & _
                    " into #FC " & _
                    "FROM TMovs INNER JOIN TProductos ON TMovs.Producto = TProductos.Producto " & _
                    "WHERE " & vbTab & "TMovs.TipoMov = " & lcTipoMov & " AND TMovs.NumEmpresa = " & myDataTable.Rows(liRow).Item(0).ToString & " AND TMovs.NumFactura = 0 " & _
                    "AND TProductos.Producto > 0 AND TMovs.Monto > 0 AND TMovs.FechaFact <'" & _
                    FechaCorteSQL() & "' " & _
                    "GROUP BY TProductos.Producto, TMovs.Precio, TProductos.Descripcion " & _
                    "Order By TProductos.Descripcion "

                loComando.CommandText = lcComandoSQL
                loComando.ExecuteNonQuery()
            Catch
                loConexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=1&error=" + Err.Description + _
                "&sql=" + lcComandoSQL)
            End Try

            Try
                lcComandoSQL = "SELECT " & vbTab & _
                "Descripcion, Precio, Volumen = SUM(Volumen) " & _
                "FROM #FC Group By Descripcion, Precio"

                loComando.CommandText = lcComandoSQL
                loData = loComando.ExecuteReader()
            Catch
                loConexion.Close()
                Response.Redirect(Application("PaginaError") + "?back=-1&err=-1&ref=2&error=" + Err.Description + _
                        "&sql=" + lcComandoSQL)
            End Try

            ' Each product group adds a "volume Litros de product ($price)" line followed by <br>.
            While loData.Read
                lcConstancia = lcConstancia + FormatNumber(loData.Item("Volumen")).ToString + " Litros de " + loData.Item("Descripcion") + " ($" + FormatNumber(loData.Item("Precio")).ToString + ")<br>"
            End While

            loData.Close()

            ' Computes the same Cargos total as Facturar; a failure here just leaves Cargos out of
            ' the preview.
            Try
                lcComandoSQL = "Set DateFormat dmy " & _
                "Select Importe=(isnull((  " & _
                "Select Sum(Monto) From TMovs WHERE TipoMov = 1 AND NumEmpresa = " & myDataTable.Rows(liRow).Item(0).ToString & " AND NumFactura = 0 And Monto > 0 AND FechaFact < '" & _
                    FechaCorteSQL() & "'),0) -isnull((   " & _
                "Select Sum(Monto) From TMovs WHERE TipoMov = 0 AND NumEmpresa = " & myDataTable.Rows(liRow).Item(0).ToString & " AND NumFactura = 0 AND Monto > 0 AND FechaFact < '" & _
                FechaCorteSQL() & "'),0)) into #Temporal"

                loComando.CommandText = lcComandoSQL
                loComando.ExecuteNonQuery()

            Catch
            End Try

            ' A zero Importe returns no row, Item throws, and the empty Catch keeps the preview
            ' without a Cargos line.
            Try
                lcComandoSQL = "Select * From #Temporal Where Importe <> 0"
                loComando.CommandText = lcComandoSQL
                loData = loComando.ExecuteReader()
                loData.Read()
                lcConstancia &= " Cargos " & (FormatCurrency((loData.Item("Importe").ToString)))
            Catch
            Finally
                loData.Close()
            End Try

            ' The preview HTML becomes the row's Concepto.
            myDataTable.Rows(liRow).Item(2) = lcConstancia
            Try
                ' Rolling back drops the #FC and #Temporal tables created in this transaction.
                ' Nothing in the preview is saved.
                loTransaccion.Rollback()
            Catch

            End Try
        Next

        loConexion.Close()

        myDataView = New DataView(myDataTable)

        Return myDataView

    End Function

    ''' <summary>
    ''' Hides both result panels so a list built for one company type is not shown after the type
    ''' changes.
    ''' </summary>
    Private Sub CTipoEmpresa_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        PanelFacturas.Visible = False
        PanelNo.Visible = False
    End Sub

End Class

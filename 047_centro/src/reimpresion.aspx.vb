' Lets a user reprint invoices from a billing series, either under their original numbers or as
' copies under new numbers. Page_Load checks the session identifier and the permission, requires a
' series in Session("NumSerie1"), and loads the workstation's centre and IVA. On the first load it
' also fills the series fields and the dropdown. BtnBuscarFacturas_Click lists the non-cancelled
' invoices in a number range in DatosFacturas. BtnRealizarFacturas_Click asks for confirmation.
' The next postback's hid_f value ("1" or "0") sends Page_Load to ImprimirNuevoFolio or
' ImprimirMismoFolio, which print the checked rows, write the combined output to a per-series text
' file and put popup scripts in lblEjecutar.
Option Explicit On
Imports System.Web.UI
Imports System.Web.UI.WebControls

Imports System.Web.UI.HtmlControls
Imports System.Collections
Imports System.Data.SqlClient

Public Class reimpresion_facturas
    Inherits Page
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Its confirm call is given the name hid_f, the same form field Page_Load later tests to
    ''' choose between new-folio and same-folio printing.
    ''' </summary>
    Protected WithEvents Mensaje As Global.BunnyBear.msgBox
    ''' <summary>
    ''' Mirrors Session("idenvalidar") on every load; the posted idenvalidar2 value is passed back
    ''' into ObtenerIdentificador on the next request.
    ''' </summary>
    Protected WithEvents idenvalidar As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents idenvalidar2 As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ad As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents na As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents ur As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    ''' <summary>
    ''' Holds the session's IDSession value, which also serves as the workstation Identificador in
    ''' the centre lookup.
    ''' </summary>
    Protected WithEvents adaptador As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents opcion As Global.System.Web.UI.HtmlControls.HtmlInputHidden
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label
    ''' <summary>
    ''' Centre IVA, converted with CDbl when each invoice is printed; if the lookup fails on a
    ''' request, the box keeps the text it already had.
    ''' </summary>
    Protected WithEvents CIVA As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents CNumCentro As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Next folio of the series (NumFacturaSerie); ImprimirNuevoFolio reloads it inside its
    ''' transaction and adds one after each copied invoice.
    ''' </summary>
    Protected WithEvents CNumFactura As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Series number used for printing and for new invoices; set from TSeriesFact on first load and
    ''' replaced by the dropdown value on each search.
    ''' </summary>
    Protected WithEvents CNumSerie As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Read only by RutaArchivoSerie to build the output file name; filled on first load and
    ''' carried across postbacks by the TextBox.
    ''' </summary>
    Protected WithEvents CDescripcionSerie As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents CSerie As Global.System.Web.UI.WebControls.DropDownList
    ''' <summary>
    ''' Lower bound of the search range; the first load sets it, and CFacturaFinal, to the last
    ''' folio issued in the current series.
    ''' </summary>
    Protected WithEvents CFacturaInicial As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents VFacturaInicial As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REFacturaInicial As Global.System.Web.UI.WebControls.RangeValidator
    Protected WithEvents CFacturaFinal As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents VFacturaFinal As Global.System.Web.UI.WebControls.RequiredFieldValidator
    Protected WithEvents REFacturaFinal As Global.System.Web.UI.WebControls.RangeValidator
    Protected WithEvents CmpFacturas As Global.System.Web.UI.WebControls.CompareValidator
    Protected WithEvents BtnBuscarFacturas As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancela As Global.System.Web.UI.WebControls.Button
    ''' <summary>
    ''' Rows bind from the search query: cell 0 is NumFactura, cell 1 is NumSerie, and each row has
    ''' a ChkFacturar checkbox that both print routines test.
    ''' </summary>
    Protected WithEvents DatosFacturas As Global.System.Web.UI.WebControls.DataGrid
    Protected WithEvents BtnCambiarSerie As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnRealizarFacturas As Global.System.Web.UI.WebControls.Button
    Protected WithEvents BtnCancel As Global.System.Web.UI.WebControls.Button
    Protected WithEvents lblEjecutar As Global.System.Web.UI.WebControls.Label
    Protected WithEvents PanelFacturas As Global.System.Web.UI.WebControls.Panel
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()

    End Sub

    ''' <summary>
    ''' The empty InitializeComponent call is the only work done at Init.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Runs on every request, including the postbacks that trigger printing, so the access checks
    ''' and the centre/IVA lookup always come before either print routine.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Lector As SqlDataReader


        'Objeto para validar el acceso del usuario a la pagina
        Try
            ' A failure here or in the next two lines sends the error text to the configured error
            ' page with code 1100.
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            Session("idenvalidar") = Identificador.ObtenerIdentificador(Application("Conexion"), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            idenvalidar.Value = CStr(Session("idenvalidar"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Try
            ' The session ID doubles as the workstation key used in the centre lookup below.
            Session("adaptador") = Session("IDSession")
            adaptador.Value = CStr(Session("adaptador"))
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        Dim Comando As New SqlClient.SqlCommand
        Dim Conn As SqlClient.SqlConnection
        Dim SqlStr As String
        Dim BD As String = Application("Conexion")

        ' With no series chosen, the return URL is stored and the series selector takes over;
        ' Response.Redirect ends the request, so nothing below runs.
        If Session("NumSerie1") = "" Then
            Session("Regresar") = "/centro/facturacion/reimpresion/reimpresion.aspx?algo=2"
            Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
        End If

        ' Session("NumSerie2") equal to "1" is the only case in which the user may switch series
        ' from this page.
        If Session("NumSerie2") = "1" Then
            BtnCambiarSerie.Visible = True
        Else
            BtnCambiarSerie.Visible = False
        End If

        ' One connection serves the centre lookup, the first-load queries and nothing else; the
        ' print routines open their own.
        Try
            Conn = New SqlClient.SqlConnection(BD)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' Result codes: 0 goes to the error page, -1 means no privilege, 1 shows the user's
        ' nickname, 2 means suspended; any other value does nothing.
        Dim Permiso As New ClassSelvoto
        Select Case Permiso.Permiso(Application("Conexion"), Session("idenvalidar"), 83)
            Case 0
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            Case -1
                Session("mensaje1") = "Usuario no tiene Privilegios"
                Session("mensaje2") = "Privilegio Denegado: Reimprimir Facturas"
                Session("mensaje3") = "Opcion: Reimprimir facturas"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
            Case 1
                LUsuario.Text = Permiso.SobreNombre
            Case 2
                Session("mensaje1") = "Usuario Suspendido"
                Session("mensaje2") = "Pongase en Contacto con"
                Session("mensaje3") = "el Administrador del Sistema"
                Response.Redirect("/centro/selvoto.asp?mensaje=1")
        End Select

        ' Joins the workstation to its centre to get NumCentro and that centre's IVA. If no row
        ' matches, Read returns False, the field access throws, and the catch leaves both boxes
        ' unchanged.
        Try
            'busca el numero de centro
            SqlStr = "Select NumCentro, IVA=(Select IVA From TCentrosSelvoto Where NumCentro = TEstacionesTrabajo.NumCentro) From TEstacionesTrabajo " _
          & "Where Identificador = @Identificador"
            Comando.CommandText = SqlStr
            Comando.Parameters.Clear()
            ' Substitutes an empty string when the session entry is Nothing, so the parameter
            ' always has a value.
            Comando.Parameters.AddWithValue("@Identificador", If(Session("adaptador"), ""))
            Lector = Comando.ExecuteReader
            Lector.Read()
            CNumCentro.Text = CStr(Lector("NumCentro"))
            CIVA.Text = CStr(Lector("IVA"))
            Lector.Close()
        Catch
        End Try

        ' First load only: the series fields, the dropdown and the default range are filled once;
        ' later postbacks keep them through view state.
        If Not Page.IsPostBack Then

            SqlStr = "Select 	NumSerie, Descripcion, NumFacturaSerie From TSeriesFact " _
            & "Where NumSerie = @NumSerie"

            Try
                Comando.CommandText = SqlStr
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumSerie", Session("NumSerie1"))
                Lector = Comando.ExecuteReader
                Lector.Read()
                ' NumFacturaSerie is the next number to issue, not the last one issued.
                CNumFactura.Text = CStr(Lector("NumFacturaSerie"))
                CNumSerie.Text = CStr(Lector("NumSerie"))
                CDescripcionSerie.Text = CStr(Lector("Descripcion"))
                Lector.Close()
            Catch

                ' A missing or unreadable series sends the user back to the selector, with a
                ' factura_contado URL as the return target.
                Session("Regresar") = "/centro/facturacion/factura_contado/factura_contado.aspx?opcion=1&NumEmpresa=" & Request("NumEmpresa")

                Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
            End Try
            'cargar el combo de series

            Try
                ' Builds the dropdown text as trimmed description plus number. For example,
                ' Descripcion " A " with NumFacturaSerie 120 gives "A 120", since LTrim removes
                ' the left padding that Str adds.
                SqlStr = "Select LTrim(RTrim(Descripcion))+' '+LTrim(RTrim(Str(NumFacturaSerie))) as Descripcion, NumSerie From TSeriesFact " _
                  & "Where NumSerie > 0 Order By Descripcion, NumFacturaSerie"
                Comando.CommandText = SqlStr
                Lector = Comando.ExecuteReader
                CSerie.DataTextField = "Descripcion"
                CSerie.DataValueField = "NumSerie"

                CSerie.DataSource = Lector
                CSerie.DataBind()

                'selecciona la serie con la que se está trabajando
                CSerie.SelectedIndex = CSerie.Items.IndexOf(CSerie.Items.FindByValue(CNumSerie.Text))
            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=59&error=" + Err.Description + "&sql=" + SqlStr)
            Finally
                Lector.Close()
            End Try

            ' Defaults both bounds to the last issued folio. For example, NumFacturaSerie 121 puts
            ' 120 in each box, so a search lists just that invoice.
            CFacturaInicial.Text = CStr(CDbl(CNumFactura.Text) - 1)
            CFacturaFinal.Text = CStr(CDbl(CNumFactura.Text) - 1)
        ElseIf Request.Form("hid_f") = "1" Then
            Request.Form("hid_f").Replace("1", "0")
            ImprimirNuevoFolio()
        ElseIf Request.Form("hid_f") = "0" Then
            Request.Form("hid_f").Replace("1", "0")
            ImprimirMismoFolio()
        End If
        ' Closes the connection opened above; each print routine has already closed its own.
        Conn.Close()

    End Sub

    ''' <summary>
    ''' Uses its own connection. BETWEEN includes both bounds, and the range texts are passed as
    ''' strings for the server to convert. If the query fails, the grid keeps its previous rows.
    ''' </summary>
    Private Sub BtnBuscarFacturas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnBuscarFacturas.Click
        Dim Comando As New SqlClient.SqlCommand
        Dim Conn As SqlClient.SqlConnection
        Dim BD As String = Application("Conexion")
        Dim Lector As SqlDataReader
        Dim SqlStr As String

        Try
            Conn = New SqlClient.SqlConnection(BD)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' The Factura column is the series description followed by Str(NumFactura), which adds
        ' left padding to the number; RazonSocial comes from TEmpresas through NumEmpresa.
        SqlStr = "Select NumFactura, NumSerie, Factura=(Select Descripcion From TSeriesFact Where NumSerie = TFacturas.NumSerie)+Str(NumFactura), " _
        & "RazonSocial=(Select RazonSocial From TEmpresas Where NumEmpresa = TFacturas.NumEmpresa), " _
        & "Concepto, Monto " _
        & "From TFacturas " _
        & "Where NumSerie = @NumSerie" _
        & " and Cancelada = 0 and NumFactura Between @FacturaInicial and @FacturaFinal"

        Try
            Comando.CommandText = SqlStr
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumSerie", CSerie.SelectedItem.Value.ToString())
            Comando.Parameters.AddWithValue("@FacturaInicial", CFacturaInicial.Text)
            Comando.Parameters.AddWithValue("@FacturaFinal", CFacturaFinal.Text)
            Lector = Comando.ExecuteReader
            DatosFacturas.DataSource = Lector
            DatosFacturas.DataBind()
            Lector.Close()
        Catch

        End Try
        Conn.Close()

        ' The print routines read CNumSerie, so after a search they work on the series chosen in
        ' the dropdown.
        CNumSerie.Text = CSerie.SelectedItem.Value.ToString()

        PanelFacturas.Visible = True

    End Sub

    ''' <summary>
    ''' Clears both series session values so that Page_Load, after returning from the selector,
    ''' requires a new choice.
    ''' </summary>
    Private Sub BtnCambiarSerie_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCambiarSerie.Click
        Session("NumSerie1") = ""
        Session("NumSerie2") = ""
        Session("Regresar") = "/centro/facturacion/reimpresion/reimpresion.aspx"
        Response.Redirect("/centro/facturacion/selecciona_serie.aspx")
    End Sub

    Private Sub BtnCancela_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancela.Click
        Cancelar()
    End Sub

    Private Sub BtnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnCancel.Click
        Cancelar()
    End Sub

    ''' <summary>
    ''' Shared by both cancel buttons; leaves for the main menu page.
    ''' </summary>
    Sub Cancelar()
        Response.Redirect("/centro/selvoto.asp")
    End Sub

    Private Sub BtnRealizarFacturas_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnRealizarFacturas.Click
        ' The answer comes back through the hid_f form field and is acted on in Page_Load, not in
        ' this handler.
        Mensaje.confirm("¿Desea Imprimir las Facturas con otro Folio?", "hid_f")
    End Sub

    ''' <summary>
    ''' Copies each checked invoice under a new folio in the current series, cancels the original
    ''' and moves its TMovs and TArticulosFactura rows to the new number, all in one transaction.
    ''' Printing happens only after the commit.
    ''' </summary>
    Protected Sub ImprimirNuevoFolio()
        Dim Comando As New SqlClient.SqlCommand
        Dim Conn As SqlClient.SqlConnection
        Dim Trans As SqlClient.SqlTransaction
        Dim BD As String = Application("Conexion")
        Dim Fecha_Capturada As String
        Dim Fecha_Pago As String
        Dim Concepto As String
        Dim Lector As SqlDataReader

        Dim Monto As Double
        Dim MontoPagado As Double
        Dim IVA_Factura As Integer
        Dim NumEmpresa As Integer

        Dim NumUsuario As Integer
        Dim NumFacturaAux As String
        Dim TipoFactura As Integer
        Dim TipoPago As Integer
        Dim InfoAdicional As String

        Dim SqlStr As String
        Dim I As Integer
        Dim Array_Facturas As New ArrayList
        Dim SalidaP As String
        Dim Salida As String
        Dim SalidaAux As String
        Dim FacturaElectronica As String

        Dim Path As Object
        Dim Archivo As Object
        Dim TArchivo As Object

        Try
            Conn = New SqlClient.SqlConnection(BD)
            Conn.Open()
            Trans = Conn.BeginTransaction
            Comando.Connection = Conn
            Comando.Transaction = Trans
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        ' Reads the series counter inside the transaction, so numbering starts from the stored
        ' value rather than from what the page showed.
        SqlStr = "Select NumFacturaSerie From TSeriesFact " _
        & "Where NumSerie = @NumSerie"

        Try
            Comando.CommandText = SqlStr
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            Lector = Comando.ExecuteReader
            Lector.Read()
            CNumFactura.Text = CStr(Lector("NumFacturaSerie"))
            Lector.Close()
        Catch
            Trans.Rollback()
        End Try

        ' Rows are handled in grid order, so the new folios increase in that same order.
        For I = 0 To (DatosFacturas.Items.Count - 1) Step 1
            If CType(DatosFacturas.Items(I).FindControl("ChkFacturar"), CheckBox).Checked Then
                'obtiene todos los datos a insertar en la nueva factura
                SqlStr = "Set DateFormat dmy " _
                & "Select * From TFacturas " _
                & "Where NumFactura = @NumFactura" _
                & " and NumSerie = @NumSerie" _
                & " and Cancelada = 0"

                Try
                    Comando.CommandText = SqlStr
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@NumFactura", DatosFacturas.Items(I).Cells(0).Text)
                    Comando.Parameters.AddWithValue("@NumSerie", DatosFacturas.Items(I).Cells(1).Text)
                    Lector = Comando.ExecuteReader
                    Lector.Read()
                    NumEmpresa = CInt(Lector("NumEmpresa"))
                    ' Emission date and time are formatted with the current culture's short
                    ' patterns and sent back as text, parsed under dmy.
                    Fecha_Capturada = FormatDateTime(CDate(Lector("Fecha_Emision")), DateFormat.ShortDate) & " " & FormatDateTime(CDate(Lector("Fecha_Emision")), DateFormat.ShortTime)
                    Concepto = CStr(Lector("Concepto"))
                    NumUsuario = CInt(Lector("NumUsuario"))
                    Monto = CDbl(Lector("Monto"))
                    MontoPagado = CDbl(Lector("MontoPagado"))
                    TipoPago = CInt(Lector("TipoPago"))
                    InfoAdicional = CStr(Lector("InfoAdicional"))
                    TipoFactura = CInt(Lector("TipoFactura"))
                    IVA_Factura = CInt(Lector("IVA"))
                    ' CStr throws on a DBNull value, so a null NumFacturaSustituta becomes an
                    ' empty string.
                    Try
                        NumFacturaAux = CStr(Lector("NumFacturaSustituta"))
                    Catch
                        NumFacturaAux = ""
                    End Try

                    ' Left empty when the payment date is null; IsDate("") is False, which selects
                    ' the insert without Fecha_Pago.
                    Fecha_Pago = ""
                    Try
                        Fecha_Pago = FormatDateTime(CDate(Lector("Fecha_Pago")), DateFormat.ShortDate) & " " & FormatDateTime(CDate(Lector("Fecha_Pago")), DateFormat.ShortTime)
                    Catch
                    End Try

                    Lector.Close()
                Catch
                    Trans.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=45&error=" + Err.Description + "&sql=" + SqlStr)
                End Try

                ' The copy takes its number from CNumFactura and its series from CNumSerie; every
                ' other value comes from the original row.
                Comando.Parameters.Clear()
                Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text)
                Comando.Parameters.AddWithValue("@NumEmpresa", NumEmpresa)
                Comando.Parameters.AddWithValue("@Fecha_Emision", Fecha_Capturada)
                Comando.Parameters.AddWithValue("@Concepto", Concepto)
                Comando.Parameters.AddWithValue("@NumUsuario", NumUsuario)
                Comando.Parameters.AddWithValue("@Monto", Monto)
                Comando.Parameters.AddWithValue("@MontoPagado", MontoPagado)
                Comando.Parameters.AddWithValue("@TipoPago", TipoPago)
                Comando.Parameters.AddWithValue("@InfoAdicional", InfoAdicional)
                Comando.Parameters.AddWithValue("@TipoFactura", TipoFactura)
                Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
                Comando.Parameters.AddWithValue("@NumFacturaSustituta", NumFacturaAux)
                Comando.Parameters.AddWithValue("@IVA", IVA_Factura)

                ' Fecha_Pago is included only when the original had a payment date; otherwise the
                ' column is left out of the insert.
                If IsDate(Fecha_Pago) Then
                    SqlStr = "Set DateFormat dmy Insert Into TFacturas " _
                    & "(NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto, MontoPagado, " _
                    & "TipoPago, InfoAdicional, TipoFactura, NumSerie, NumFacturaSustituta, Fecha_Pago, IVA) " _
                    & "Values(@NumFactura,@NumEmpresa,@Fecha_Emision,@Concepto," _
                    & "@NumUsuario,@Monto,@MontoPagado,@TipoPago," _
                    & "@InfoAdicional,@TipoFactura,@NumSerie,@NumFacturaSustituta,@Fecha_Pago, @IVA)"
                    Comando.Parameters.AddWithValue("@Fecha_Pago", Fecha_Pago)
                Else
                    SqlStr = "Set DateFormat dmy Insert Into TFacturas " _
                    & "(NumFactura, NumEmpresa, Fecha_Emision, Concepto, NumUsuario, Monto, MontoPagado, " _
                    & "TipoPago, InfoAdicional, TipoFactura, NumSerie, NumFacturaSustituta, IVA) " _
                    & "Values(@NumFactura,@NumEmpresa,@Fecha_Emision,@Concepto," _
                    & "@NumUsuario,@Monto,@MontoPagado,@TipoPago," _
                    & "@InfoAdicional,@TipoFactura,@NumSerie,@NumFacturaSustituta, @IVA)"
                End If

                'añadir nueva factura

                Try
                    Comando.CommandText = SqlStr
                    Comando.ExecuteNonQuery()
                Catch
                    Trans.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=918&error=" + Err.Description + "&sql=" + SqlStr)
                End Try

                'cancelar la factura vieja

                SqlStr = "Update TFacturas " _
                & " set Cancelada = 1 " _
                & " Where NumFactura = @NumFactura and NumSerie = @NumSerie"

                Try
                    Comando.CommandText = SqlStr
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@NumFactura", DatosFacturas.Items(I).Cells(0).Text)
                    Comando.Parameters.AddWithValue("@NumSerie", DatosFacturas.Items(I).Cells(1).Text)
                    Comando.ExecuteNonQuery()
                Catch
                    Trans.Rollback()
                End Try


                'cambio del numero de factura  en la tabla movs de la factura vieja 
                'a la nueva
                SqlStr = "Update TMovs set NumFactura = @NumFacturaNueva, NumSerie = @NumSerieNueva" _
                & " Where NumFactura = @NumFactura and NumSerie = @NumSerie"

                Try
                    Comando.CommandText = SqlStr
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@NumFacturaNueva", CNumFactura.Text)
                    Comando.Parameters.AddWithValue("@NumSerieNueva", CNumSerie.Text)
                    Comando.Parameters.AddWithValue("@NumFactura", DatosFacturas.Items(I).Cells(0).Text)
                    Comando.Parameters.AddWithValue("@NumSerie", DatosFacturas.Items(I).Cells(1).Text)
                    Comando.ExecuteNonQuery()
                Catch
                    Trans.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=919&error=" + Err.Description + "&sql=" + SqlStr)
                End Try

                'cambio del numero de factura en la tabla de detalle de la factura 
                'vieja a la nueva
                SqlStr = "Update TArticulosFactura set NumFactura = @NumFacturaNueva, NumSerie = @NumSerieNueva" _
                & " Where NumFactura = @NumFactura and NumSerie = @NumSerie"

                Try
                    Comando.CommandText = SqlStr
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@NumFacturaNueva", CNumFactura.Text)
                    Comando.Parameters.AddWithValue("@NumSerieNueva", CNumSerie.Text)
                    Comando.Parameters.AddWithValue("@NumFactura", DatosFacturas.Items(I).Cells(0).Text)
                    Comando.Parameters.AddWithValue("@NumSerie", DatosFacturas.Items(I).Cells(1).Text)
                    Comando.ExecuteNonQuery()
                Catch
                    Trans.Rollback()
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=920&error=" + Err.Description + "&sql=" + SqlStr)
                End Try

                'ajusta el Array_Facturas
                Array_Facturas.Add(CNumFactura.Text)

                'ajusta CNumFactura.Text al numero de la siguiente factura a realizar
                CNumFactura.Text = CStr(CDbl(CNumFactura.Text) + 1)
            End If
        Next

        ' Writes back the next unused folio for the series.
        SqlStr = "Update TSeriesFact set NumFacturaSerie = @NumFacturaSerie Where NumSerie = @NumSerie"

        Try
            Comando.CommandText = SqlStr
            Comando.Parameters.Clear()
            Comando.Parameters.AddWithValue("@NumFacturaSerie", CNumFactura.Text)
            Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text)
            Comando.ExecuteNonQuery()
        Catch
            Trans.Rollback()
        End Try

        Try
            ' Commits the inserts, cancellations, moves and counter update together.
            Trans.Commit()
        Catch
            Trans.Rollback()
        Finally
            Conn.Close()
        End Try


        SalidaP = ""
        SalidaAux = ""
        FacturaElectronica = ""

        ' Printing runs outside the transaction, once per new folio; the sixth argument is True
        ' here and False in ImprimirMismoFolio.
        For I = 0 To Array_Facturas.Count - 1 Step 1
            Salida = Facturas.ImprimirFactura(BD, CInt(Array_Facturas(I).ToString()), CInt(CNumSerie.Text), CDbl(CIVA.Text), CDate(Fecha_Capturada), True, Application("BD_FEC"), False, False)
            ' Outputs are joined with a blank line between them, so the combined text equals a
            ' single invoice's output only when one invoice was printed.
            If SalidaP <> "" Then
                SalidaP &= vbCrLf & vbCrLf
            End If

            SalidaP &= Salida

            ' An "00" result carries either a MENSAJE text or a file name. For example, "00
            ' abc.pdf" yields "abc.pdf", which opens under /FE-PDF/ with the window features in
            ' Session("VentanaFE").
            If Left(Salida, 2) = "00" Then
                SalidaAux = Right(Salida, Salida.Length() - 2).Trim.Replace("%0d", " ")
                If Left(SalidaAux, 7) = "MENSAJE" Then
                    FacturaElectronica = FacturaElectronica & "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & SalidaAux & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                Else
                    FacturaElectronica = FacturaElectronica + "<script>window.open('/FE-PDF/" + SalidaAux.Trim() + "','FacturaElectronica','" + Session("VentanaFE") + "');</script>"
                End If
            End If

            ' "01" results, and any that start with MENSAJE, open the message popup, with the text
            ' after the first two characters prefixed by "MENSAJE ".
            If Left(Salida, 2) = "01" Or Left(Salida, 7) = "MENSAJE" Then
                SalidaAux = "MENSAJE " & Right(Salida, Salida.Length() - 2)
                FacturaElectronica &= "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & _
                                      SalidaAux & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
            End If
        Next

        Try
            ' Only an exact "0" or "1" goes to the error page; any other text, including an empty
            ' one when no rows were checked, is written to the series file.
            Select Case SalidaP

                Case "0"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                Case "1"
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Err.Description + "&sql=" + SqlStr)

                Case Else

                    ' If RutaArchivoSerie throws for a bad description, the catch sends the user
                    ' to the error page with code 911.
                    Path = RutaArchivoSerie()
                    Archivo = CreateObject("Scripting.FileSystemObject")
                    TArchivo = Archivo.CreateTextFile(Server.MapPath(Path))

                    TArchivo.writeLine(SalidaP)

                    TArchivo.close

            End Select
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Err.Description + "&sql=" + SqlStr)
        End Try

        ' The Label writes this text into the page unchanged, so the browser runs the window.open
        ' scripts.
        lblEjecutar.Text = FacturaElectronica

    End Sub 'ImprimirNuevoFolio

    ''' <summary>
    ''' Reprints the checked invoices under their existing numbers. It only reads from the database,
    ''' so it needs no transaction and changes no counters.
    ''' </summary>
    Protected Sub ImprimirMismoFolio()
        Dim Comando As New SqlClient.SqlCommand
        Dim Conn As SqlClient.SqlConnection
        Dim BD As String = Application("Conexion")
        Dim Salida As String
        Dim SalidaAux As String
        Dim Resultado As String
        Dim I As Integer
        Dim Fecha_Capturada As String
        Dim SqlStr As String
        Dim Lector As SqlDataReader
        Dim FacturaElectronica As String

        Try
            Conn = New SqlClient.SqlConnection(BD)
            Conn.Open()
            Comando.Connection = Conn
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Codificar.QuitarCambioDeLinea(Err.Description, ""))
        End Try

        Salida = ""
        SalidaAux = ""
        FacturaElectronica = ""

        For I = 0 To (DatosFacturas.Items.Count - 1) Step 1
            If CType(DatosFacturas.Items(I).FindControl("ChkFacturar"), CheckBox).Checked Then
                Try
                    ' Only the emission date is needed; it is passed to the printer together with
                    ' the invoice's original number.
                    SqlStr = "Set DateFormat dmy Select Fecha_Emision From TFacturas Where NumFactura = @NumFactura" _
                    & " and NumSerie = @NumSerie" _
                    & " and Cancelada = 0"
                    Comando.CommandText = SqlStr
                    Comando.Parameters.Clear()
                    Comando.Parameters.AddWithValue("@NumFactura", DatosFacturas.Items(I).Cells(0).Text)
                    Comando.Parameters.AddWithValue("@NumSerie", DatosFacturas.Items(I).Cells(1).Text)
                    Lector = Comando.ExecuteReader
                    Lector.Read()
                    Fecha_Capturada = FormatDateTime(CDate(Lector("Fecha_Emision")), DateFormat.ShortDate) & " " & FormatDateTime(CDate(Lector("Fecha_Emision")), DateFormat.ShortTime)
                    Lector.Close()
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=45&error=" + Codificar.QuitarCambioDeLinea(Err.Description, SqlStr))
                End Try
                ' Reads the invoice number from grid cell 0 and the series from CNumSerie, not
                ' from cell 1.
                Resultado = Facturas.ImprimirFactura(BD, CInt(DatosFacturas.Items(I).Cells(0).Text), CInt(CNumSerie.Text), CDbl(CIVA.Text), CDate(Fecha_Capturada), False, Application("BD_FEC"), False, False).ToString()
                ' Outputs are appended with no separator between them.
                Salida = Salida & Resultado

                If Left(Resultado, 2) = "00" Then
                    SalidaAux = Right(Resultado, Resultado.Length() - 2).Trim.Replace("%0d", " ")
                    If Left(SalidaAux, 7) = "MENSAJE" Then
                        FacturaElectronica = FacturaElectronica & "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & SalidaAux & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                    Else
                        ' Adding the row index to the window name makes each PDF open in its own
                        ' window.
                        FacturaElectronica = FacturaElectronica + "<script>window.open('/FE-PDF/" + SalidaAux.Trim() + "','FacturaElectronica" + I.ToString() + "','" + Session("VentanaFE") + "');</script>"
                    End If
                End If
                If Left(Resultado, 2) = "01" Or Left(Resultado, 7) = "MENSAJE" Then
                    SalidaAux = "MENSAJE " & Right(Resultado, Resultado.Length() - 2)
                    FacturaElectronica &= "<script>window.open('/centro/comunes/mensajes.asp?mensaje1=Mensaje Facturacion Electronica&Mensaje2=" & _
                                          SalidaAux & "','Mensaje','scrollbars=yes,resizable=no,width=350,height=290,left=150,top=150;');</script>"
                End If

                ' Runs once for each checked row on the text accumulated so far, so each pass
                ' rewrites the file and the last pass leaves the full output. A "0" or "1" can
                ' match only on the first row.
                Try
                    Select Case Salida

                        Case "0"
                            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)

                        Case "1"
                            Response.Redirect(Application("PaginaError") + "?back=-1&err=911&ref=en el select case&error=" + Err.Description)

                        Case Else

                            Dim Path As Object
                            Dim Archivo As Object
                            Dim TArchivo As Object

                            Path = RutaArchivoSerie()
                            Archivo = CreateObject("Scripting.FileSystemObject")
                            TArchivo = Archivo.CreateTextFile(Server.MapPath(Path))

                            TArchivo.writeLine(Salida)
                            TArchivo.close

                    End Select
                Catch
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=911&error=" + Err.Description)
                End Try
            End If
        Next

        ' Closes after the loop; each redirect inside the loop ends the request before this line.
        Conn.Close()
        lblEjecutar.Text = FacturaElectronica

    End Sub

    ''' <summary>
    ''' Builds "F" plus the trimmed series description plus ".txt"; for example, " A " gives
    ''' "FA.txt". The result is placed under Application("FolderFacturas") for Server.MapPath, and a
    ''' name with characters invalid in file names throws ArgumentException.
    ''' </summary>
    Private Function RutaArchivoSerie() As String
        Dim Nombre As String = "F" + Trim(CDescripcionSerie.Text) & ".txt"
        If Nombre.IndexOfAny(System.IO.Path.GetInvalidFileNameChars()) >= 0 Then
            Throw New System.ArgumentException("Descripcion de serie no valida para nombre de archivo")
        End If
        Return Application("FolderFacturas") + Nombre
    End Function

End Class

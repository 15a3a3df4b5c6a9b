#Region "Imports..."

Imports System.Web.Mail
Imports System.Data.SqlClient
Imports System.String

#End Region

Partial Public Class exportar_id
    Inherits System.Web.UI.Page

#Region " Código generado por el Diseñador de Web Forms "

    'El Diseñador de Web Forms requiere esta llamada.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub _
        InitializeComponent()

    End Sub

    'NOTA: el Diseñador de Web Forms requiere la siguiente declaración del procedimiento
    'Este procedimiento debe modificarse mediante el Diseñador de Web Forms.  
    'No lo modifique con el editor de código.
    Private Sub Page_Init(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Init
        'CODEGEN: el Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Runs on every request: it refreshes the session identifier, checks privilege 97 through
    ''' ClassSelvoto.Permiso, and only on the first request fills the company list and the center
    ''' number that BtnAceptar_Click later uses.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim sQuery As String

        Try
            Session("CadenaLID") = Identificador.ObtenerCadenaLID(Request.ServerVariables("REMOTE_ADDR"))
            ' The new identifier is built from the current session value and the posted
            ' idenvalidar2, and is stored back in the session.
            Session("idenvalidar") = Identificador.ObtenerIdentificador((Application("Conexion")), Session("IDSession"), Session("idenvalidar"), Request("idenvalidar2"), 1)
            ' The hidden field carries the identifier into the page so that the next postback can
            ' send it back.
            idenvalidar.Value = Session("idenvalidar")
        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=1100&error=" + Err.Description)
        End Try

        With New ClassSelvoto
            ' A return value other than 0, -1, 1 or 2 matches no Case, so the page goes on loading
            ' without setting the user labels.
            Select Case .Permiso(Application("Conexion"), Session("idenvalidar"), 97)
                Case 0
                    Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
                    'BASE DE DATOS NO CONECTADA

                Case -1
                    'NO TIENE PERMISO
                    Session("mensaje1") = "Usuario no tiene Privilegios"
                    ' These three session messages are set before redirecting to selvoto.asp with
                    ' mensaje=1.
                    Session("mensaje2") = "Privilegio Denegado: Exportar Identificadores"
                    Session("mensaje3") = "Opcion: Exportar Identificadores"
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")

                Case 1
                    'PUEDE EJECUTAR ESTA PAGINA
                    LUsuario.Text = .SobreNombre
                    CNumUsuario.Text = .NumUsuario

                Case 2
                    'REDIRIGIR A LA PAGINA SELVOTO, USUARIO ENCONTRADO PERO SUSPENDIDO
                    Session("mensaje1") = "Usuario Suspendido"
                    Session("mensaje2") = "Pongase en Contacto con"
                    Session("mensaje3") = "el Administrador del Sistema"
                    Response.Redirect("/centro/selvoto.asp?mensaje=1")
            End Select
        End With

        ' The company list and the center number are loaded only on the first request, not on
        ' postbacks.
        If Not Page.IsPostBack Then

            Dim sCon As SqlConnection
            Dim sCmd As New SqlCommand
            Dim dr As SqlDataReader
            Dim Conex As String

            Conex = Application("Conexion")

            Try
                sCon = New SqlConnection(Conex)
                sCon.Open()
                sCmd.Connection = sCon

            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
            End Try

            Try
                ' The display text is the start of RazonSocial, then ", " and Siglas. In SQL
                ' Server, SUBSTRING with start 0 and length 15 returns 14 characters, so
                ' "Transportes Generales SA" with Siglas "TG" shows as "Transportes Ge, TG". Rows
                ' with NumEmpresa 0 or RazonSocial 'BORRADO.' are left out.
                sQuery = "Select NumEmpresa, SubString(RazonSocial,0,15)+', '+Siglas as Siglas " & _
                                "From TEmpresas " & _
                                "Where NumEmpresa > 0 and RazonSocial <> 'BORRADO.' " & _
                                "Order By RazonSocial"

                sCmd.CommandText = sQuery
                dr = sCmd.ExecuteReader()

                EmpresasDisp.DataTextField = "Siglas"
                EmpresasDisp.DataValueField = "NumEmpresa"
                EmpresasDisp.DataSource = dr
                EmpresasDisp.DataBind()

            Catch
                Response.Redirect(Application("PaginaError") + "?back=-1&err=30&error=" + _
                        Err.Description + "&sql=" + sQuery)
            Finally
                dr.Close()
            End Try

            Try
                ' Only the first row returned is read. Its NumCentro becomes the middle field of
                ' every exported line.
                sQuery = "Select NumCentro From TCentrosSelvoto Where NumCentro > 0 and Siglas <> 'BORRADO.'"

                sCmd.CommandText = sQuery
                dr = sCmd.ExecuteReader()

                dr.Read()

                CNumCentro.Text = dr("NumCentro")
            Catch
                ' If there is no row or the query fails, the label shows "error", and that text is
                ' then written into the export lines.
                CNumCentro.Text = "error"
            End Try
            sCon.Close()
        End If
    End Sub

    ''' <summary>
    ''' Writes the identifiers of the selected companies to a text file in two sections, drivers
    ''' (TLocalizacionID 5) and then vehicles (TLocalizacionID 6), separated by a blank line. It
    ''' then asks the browser to open the file.
    ''' </summary>
    Private Sub BtnAceptar_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim sCon As SqlConnection
        Dim sCmd As New SqlCommand
        Dim dr As SqlDataReader
        Dim fs As Object
        Dim sRuta As Object
        Dim fileout As Object
        Dim sQuery As String
        Dim Conex As String

        Conex = Application("Conexion")

        Try
            sCon = New SqlConnection(Conex)
            sCon.Open()
            sCmd.Connection = sCon

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=0&ref=Base Datos: " + Application("BD") + ", Servidor: " + Application("Servidor") + "&error=" + Err.Description)
        End Try

        sRuta = "/centro/temporales/exporta_id.txt"
        fs = CreateObject("Scripting.FileSystemObject")
        ' The path is the same for every request, and CreateTextFile overwrites by default, so
        ' each export replaces the previous file.
        fileout = fs.CreateTextFile(Server.MapPath(sRuta))

        ' Str(Firma,10) turns the number into right-aligned text 10 characters wide, so 42 becomes
        ' eight spaces followed by "42".
        Try
            'DE TCONDUCTORES
            sQuery = "Select Identificador, Firma=Str(Firma,10) " & _
                    "From TIdentificadores " & _
                    "Where NumProp in (	Select NumConductor From TConductores Where NumEmpresa in (" & EmpresasAutorizadas() & ")) " & _
                    "and TLocalizacionID = 5"

            sCmd.CommandText = sQuery
            dr = sCmd.ExecuteReader()

            While dr.Read
                ' Each line has the form Identificador,center,Firma, for example "ABC1,7,
                ' 42".
                fileout.writeLine(dr("Identificador") + "," + CNumCentro.Text + "," + dr("Firma"))
            End While

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=49&ref=Identificadores de los Conductores&error=" + Err.Description + "&sql=" + sQuery)
        Finally
            dr.Close()
        End Try

        ' The empty line separates the driver section from the vehicle section.
        fileout.writeLine()

        Try
            'DE TVEHICULOS
            sQuery = "Select Identificador, Firma=Str(Firma,10) " & _
                    "From TIdentificadores " & _
                    "Where NumProp in (	Select NumVehiculo From TVehiculos Where NumEmpresa in (" & EmpresasAutorizadas() & ")) " & _
                    "and TLocalizacionID = 6"

            sCmd.CommandText = sQuery
            dr = sCmd.ExecuteReader()

            While dr.Read
                fileout.writeLine(dr("Identificador") + "," + CNumCentro.Text + "," + dr("Firma"))
            End While

        Catch
            Response.Redirect(Application("PaginaError") + "?back=-1&err=49&ref=Identificadores de los Vehiculos&error=" + Err.Description + "&sql=" + sQuery)
        Finally
            ' The file is closed here, before the script below tells the browser to fetch it, so
            ' its contents are complete when it is read.
            fileout.close()
            dr.Close()
            sCon.Close()
        End Try

        ' The window name exporta_id means later exports reuse the same browser window.
        Response.Write("<script>window.open('/centro/temporales/exporta_id.txt','exporta_id');</script>")

    End Sub

    'LISTA DE EMPRESAS SELECCIONADAS, SOLO NUMEROS
    Private Function EmpresasAutorizadas() As String
        Dim lista As New List(Of String)
        Dim valor As String
        Dim num As Long

        ' Concatenating "" turns a missing EmpresasAut into an empty string. Each comma-separated
        ' entry is trimmed and kept only if it parses as a Long, and it is written back in
        ' normalized form. For example, "3, 012,x,,5" gives "3,12,5", and no valid entries give an
        ' empty string.
        For Each valor In Strings.Split(Request("EmpresasAut") & "", ",")
            If Long.TryParse(Strings.Trim(valor), num) Then
                lista.Add(num.ToString())
            End If
        Next

        Return Strings.Join(lista.ToArray(), ",")
    End Function
End Class

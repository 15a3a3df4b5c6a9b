Imports System.Data.Sql
Imports System.Data.SqlClient

Partial Public Class _error
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState 'Se escribe para que soporte las variables de Sesion

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
    End Sub

    ''' <summary>
    ''' Runs on the page's Init event, which comes before Load, and only forwards to
    ''' InitializeComponent. That method's body is empty, so nothing is prepared here. The designer
    ''' notes above ask that this call be left as it is.
    ''' </summary>
    Private Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        'CODEGEN: El Diseñador de Web Forms requiere esta llamada de método
        'No la modifique con el editor de código.
        InitializeComponent()
    End Sub

    Private Function ListaParametros(ByVal lista As String) As String
        Dim valores() As String = Split(lista, ",")
        ' VB array bounds are upper indexes, not lengths, so Length - 1 gives exactly one slot per
        ' split value.
        Dim nombres(valores.Length - 1) As String
        For x As Integer = 0 To valores.Length - 1
            nombres(x) = "@p" & x
        Next
        ' Join puts the commas back between the names, with no spaces, ready to be placed inside
        ' the parentheses of an IN clause.
        Return Join(nombres, ",")
    End Function

    Private Sub AgregarLista(ByVal cmd As SqlCommand, ByVal lista As String)
        Dim valores() As String = Split(lista, ",")
        For x As Integer = 0 To valores.Length - 1
            ' Each value is trimmed before it is bound, so " 5, 7" binds "5" and "7". AddWithValue
            ' with a String makes the parameter a text value, which SQL Server converts when it
            ' compares it with the column.
            cmd.Parameters.AddWithValue("@p" & x, Trim(valores(x)))
        Next
    End Sub

    ''' <summary>
    ''' Fills the page labels with a message chosen by the error number in the request. Label1 holds
    ''' the headline, and Label2 to Label4 hold details taken from ref and ref2, or from a database
    ''' row that ref points to. The cases that name a company, driver, vehicle, user, product list,
    ''' option list, price change or remote user open their own connection and run a parameterized
    ''' query first. The remaining cases only set fixed text. After the Select Case, any connection
    ''' that was opened is closed.
    ''' </summary>
    Private Sub Page_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' cms and cnn are shared by every case that queries. cnn stays Nothing unless a case
        ' creates a connection, and the close after the Select Case depends on that.
        Dim cms As SqlCommand
        Dim cnn As SqlConnection

        ' The session read is wrapped in a Try, so if reading Session fails, IDSession keeps its
        ' markup default and the rest of the page still renders.
        Try
            IDSession.Text = Session("IDSession")
        Catch ex As Exception
        End Try
        ' The connection string comes from application state under "Conexion". Only the cases that
        ' query the database use it.
        Dim cnn2 As String = Application("Conexion")

        ' Request(...) searches the query string, form, cookies and server variables in turn, so
        ' these values need not come from the URL. A key that is not present gives Nothing.
        Dim num As String = Request("err")   'Se lee de la URL el Numero de error que se quiere desplegar
        ' ref usually carries the key of the affected record, or a comma list of keys. ref2 is a
        ' second detail used by a few cases, and ref3 is read only by the debug case.
        Dim ref As String = Request("ref")   'Se lee de la URL la referencia del error, estos datos los manda el programa
        Dim ref2 As String = Request("ref2")
        Dim ref3 As String = Request("ref3")

        ' Both echoes are HTML-encoded, so request text is shown literally and not rendered as
        ' markup. Case 0 later blanks LSQL again.
        LError.Text = Server.HtmlEncode(Request("error"))
        LSQL.Text = Server.HtmlEncode(Request("sql"))
        ' num is text, and each Case compares it as a number, so "01" and "1" both pick Case 1. A
        ' number that has no Case leaves Label1 to Label4 unset, and only the error and SQL echoes
        ' appear. Because matching is by value, the textual order of the cases does not matter.
        Select Case num
            ' No database access happens here, because the failure being reported is the
            ' connection itself. ref is shown as the detail and the SQL echo is cleared.
            Case 0
                Label1.Text = "No se pudo Conectar a la Base de Datos"
                Label2.Text = Server.HtmlEncode(ref)
                LSQL.Text = ""
            ' Cases 1 to 3 run the same TEmpresas lookup by NumEmpresa and show the same three
            ' fields. They differ only in the headline and in which line is bolded to mark the
            ' duplicated value: RazonSocial for 1, Siglas for 2, RFC for 3.
            Case 1  'Empresas mismo RazonSocial
                ' ref goes in as the @ref parameter, not concatenated into the text, so its
                ' content cannot change the SQL statement.
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                ' Read moves to the first matching row. The column reads below take their values
                ' from that row.
                dr.Read()
                ' Label text is written to the page as HTML, so the "&oacute;" entity shows as an
                ' accented letter. The database values are HtmlEncoded and appear literally.
                Label1.Text = "Raz&oacute;n Social ya Existe"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label2.Font.Bold = True
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            ' Same query as case 1. Here the Siglas line, shown on Label3, is bolded instead.
            Case 2  'Empresas mismo NombreCorto (Siglas)
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "Nombre Corto ya Existe"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label3.Font.Bold = True
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            ' Same query as case 1. Here the RFC line on Label4 is bolded.
            Case 3  'Empresas mismo RFC
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "RFC ya Existe"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
                Label4.Font.Bold = True
            ' Cases 18 and 19 do not query. They show ref with a prefix naming what it holds: a
            ' station number for 18, an adapter for 19.
            Case 18
                Label1.Text = "No se Encontraron los Datos de la Estacion de Servicio"
                Label2.Text = "NumEs: " & Server.HtmlEncode(ref)
            Case 19
                Label1.Text = "No se Encontro un Numero de Estacion asignado a esta Estacion de Trabajo"
                Label2.Text = "Adaptador: " & Server.HtmlEncode(ref)
            ' Cases 20 to 70 report a failed read of the named table. Among them, only 23 and 49
            ' also show ref.
            Case 20
                Label1.Text = "Problema al leer la tabla TEstados"
            Case 21
                Label1.Text = "Problema al leer la tabla TTipoEmpresa"
            Case 22
                Label1.Text = "Problema al leer la tabla TTEstadoOper"
            Case 23
                Label1.Text = "Problema al leer la tabla TTSecDespacho"
                Label2.Text = Server.HtmlEncode(ref)
            Case 25
                Label1.Text = "Problema al leer la tabla TTipoPeriodo"
            Case 26
                Label1.Text = "Problema al leer la tabla TTUnidadDeSaldo"
            Case 27
                Label1.Text = "Problema al leer la tabla TTipoSaldo"
            Case 28
                Label1.Text = "Problema al leer la tabla TProductos"
            Case 30
                Label1.Text = "Problema al leer la tabla TEmpresas"
            Case 31
                Label1.Text = "Problema al leer la tabla TDeptos"
            Case 32
                Label1.Text = "Problema al leer la tabla TConductores"
            Case 33
                Label1.Text = "Problema al leer la tabla TVehiculos"
            Case 34
                Label1.Text = "Problema al leer la tabla TMovs"
            Case 35
                Label1.Text = "Problema al leer la tabla TArticulosFactura"
            Case 36
                Label1.Text = "Problema al leer la tabla TBitacora"
            Case 37
                Label1.Text = "Problema al leer la tabla TCambiosDePrecio"
            Case 38
                Label1.Text = "Problema al leer la tabla TComentarios"
            Case 40
                Label1.Text = "Problema al leer la tabla TDispensarios"
            Case 42
                Label1.Text = "Problema al leer la tabla TEstaciones"
            Case 43
                Label1.Text = "Problema al leer la tabla TEstacionesTrabajo"
            Case 44
                Label1.Text = "Problema al leer la tabla TEstadosImpresion"
            Case 45
                Label1.Text = "Problema al leer la tabla TFacturas"
            Case 46
                Label1.Text = "Problema al leer la tabla TFormatoFactura"
            Case 47
                Label1.Text = "Problema al leer la tabla TFormatosNota"
            Case 48
                Label1.Text = "Problema al leer la tabla TFormatosRepTexto"
            Case 49
                Label1.Text = "Problema al leer la tabla TIdentificadores"
                Label2.Text = Server.HtmlEncode(ref)
            Case 50
                Label1.Text = "Problema al leer la tabla TImpresionesPend"
            Case 51
                Label1.Text = "Problema al leer la tabla TImpresoras"
            Case 52
                Label1.Text = "Problema al leer la tabla TMovAuxiliar"
            Case 53
                Label1.Text = "Problema al leer la tabla TOpciones"
            Case 54
                Label1.Text = "Problema al leer la tabla TOpcionesAut"
            Case 55
                Label1.Text = "Problema al leer la tabla TPosCarga"
            Case 56
                Label1.Text = "Problema al leer la tabla TProductos"
            Case 57
                Label1.Text = "Problema al leer la tabla TProductosAut"
            Case 58
                Label1.Text = "Problema al leer la tabla TSaldos"
            Case 59
                Label1.Text = "Problema al leer la tabla TSeriesFact"
            Case 60
                Label1.Text = "Problema al leer la tabla TTEstadoConfig"
            Case 61
                Label1.Text = "Problema al leer la tabla TTEstadoPC"
            Case 62
                Label1.Text = "Problema al leer la tabla TTFactura"
            Case 63
                Label1.Text = "Problema al leer la tabla TTEstadoConfig"
            Case 64
                Label1.Text = "Problema al leer la tabla TTipoIden"
            Case 65
                Label1.Text = "Problema al leer la tabla TTipoMov"
            Case 66
                Label1.Text = "Problema al leer la tabla TTLocalizacionID"
            Case 67
                Label1.Text = "Problema al leer la tabla TTModoOperPC"
            Case 68
                Label1.Text = "Problema al leer la tabla TTPago"
            Case 69
                Label1.Text = "Problema al leer la tabla TTipoIden"
            Case 70
                Label1.Text = "Problema al leer la tabla TTFormatoFactura"

                'Errores de Insert en las Tablas (siempre es el numero 1)
            Case 101
                ' Insert failures start here. Most of these cases show only a headline, some echo
                ' ref, and 107, 108, 117, 119 and 11900 first look the record up.
                Label1.Text = "No se pudo Insertar la Empresa"
            Case 102
                Label1.Text = "No se pudo Insertar el Conductor"
                ' ref is echoed without a prefix, so its meaning depends on what the caller put
                ' there.
                Label2.Text = Server.HtmlEncode(ref)
            Case 103
                Label1.Text = "No se pudo Insertar el Vehiculo"
            Case 105
                Label1.Text = "No se pudo Insertar el Usuario"
            Case 106
                Label1.Text = "No se pudo Insertar el Departamento"
                ' The department label prefixes ref, so ref is expected to hold the department's
                ' description or key.
                Label2.Text = "Departamento: " & Server.HtmlEncode(ref)
            Case 107
                ' Cases 107 and 108 reuse the TEmpresas lookup of cases 1 to 3 without bolding any
                ' line. They name the company whose abono (107) or cargo (108) could not be
                ' inserted.
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Insertar el Abono a Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 108
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Insertar el Cargo a Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 112
                Label1.Text = "No se pudo Insertar el Producto"
                Label2.Text = Server.HtmlEncode(ref)
            Case 116
                Label1.Text = "No se pudo Insertar la Serie de Facturaci&oacute;n"
            Case 117
                ' ref is a comma list of product keys. With ref "3,8", the SQL becomes "... Where
                ' Producto in (@p0,@p1)", and AgregarLista then binds @p0 = "3" and @p1 = "8". An
                ' absent ref gives a single @p0 bound to an empty string.
                Dim sql As String = "Select Descripcion From TProductos Where Producto in (" & ListaParametros(ref) & ")"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                ' The prefix is set first because the loop below compares Label2 against it to
                ' decide whether a comma is needed.
                Label2.Text = "Productos: "
                ' Every matching row is appended. A comma is added only once Label2 has moved past
                ' its prefix, so descriptions A and B give "Productos: A,B". If the first
                ' description is empty, Label2 still equals the prefix, and the next one gets no
                ' leading comma. No rows leaves just "Productos: ".
                Do While dr.Read
                    If Label2.Text <> "Productos: " Then Label2.Text = Label2.Text & ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                ' The headline is set after the loop. This has no effect on the output, because
                ' Label1 and Label2 are separate controls.
                Label1.Text = "No se pudo Insertar Producto Autorizado a la Empresa"
            Case 118
                Label1.Text = "No se pudo Insertar el Evento en la Bitacora"
                Label2.Text = Server.HtmlEncode(ref)
            Case 119
                ' Same product-list lookup as case 117, with a headline for products authorized to
                ' a driver or vehicle.
                Dim sql As String = "Select Descripcion From TProductos Where Producto in (" & ListaParametros(ref) & ")"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                Label2.Text = "Productos: "
                Do While dr.Read
                    If Label2.Text <> "Productos: " Then Label2.Text = Label2.Text & ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                Label1.Text = "No se pudo Insertar Producto Autorizado al Conductor/Vehiculo"
            ' 11900 is placed among the 1xx cases but matches only the exact value 11900. It runs
            ' the same list lookup against TOpciones, keyed by Opcion, with an "Opciones: "
            ' prefix.
            Case 11900
                Dim sql As String = "Select Descripcion From TOpciones Where Opcion in (" & ListaParametros(ref) & ")"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                Label2.Text = "Opciones: "
                Do While dr.Read
                    ' The comma test uses the "Opciones: " prefix set just above. If one of them
                    ' changes, the other must change with it.
                    If Label2.Text <> "Opciones: " Then Label2.Text = Label2.Text & ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                Label1.Text = "No se pudo Insertar la Opcion Autorizada al Usuario"
            ' Cases 120 to 124 are invoice insert failures and carry no detail.
            Case 120
                Label1.Text = "No se pudo Insertar la Factura de Contado"
            Case 121
                Label1.Text = "No se pudo Insertar la Factura de Debito"
            Case 122
                Label1.Text = "No se pudo Insertar la Factura de Credito"
            Case 123
                Label1.Text = "No se pudo Insertar la Factura Rapida de Contado"
            Case 124
                Label1.Text = "No se pudo Insertar la Factura Rapida de Credito"
            ' This case gives a fixed hint about date and time instead of echoing ref.
            Case 129
                Label1.Text = "No se pudo Insertar el Cambio de Precio"
                Label2.Text = "Verifique la Fecha y Hora"
            Case 130
                Label1.Text = "No se pudo Insertar la Estacion de Trabajo"
            Case 131
                Label1.Text = "No se pudo Insertar el Articulo de la Factura"
                ' ref is echoed as is, with no prefix.
                Label2.Text = Server.HtmlEncode(ref)

            ' Cases 140 to 144 report an insert transaction that did not complete. No record is
            ' looked up.
            Case 140
                Label1.Text = "No se pudo completar la Transaccion de Insertar la Empresa"
            Case 141
                Label1.Text = "No se pudo completar la Transaccion de Insertar el Conductor"
            Case 142
                Label1.Text = "No se pudo completar la Transaccion de Insertar el Vehiculo"
            Case 144
                Label1.Text = "No se pudo completar la Transaccion de Insertar el Usuario"

                'Errores de Modify en las Tablas (siempre es el numero 2)
            Case 145
                ' Cases 145 to 149 report a modify transaction that did not complete. They also
                ' carry no detail.
                Label1.Text = "No se pudo completar la Transaccion de Modificar la Empresa"
            Case 146
                Label1.Text = "No se pudo completar la Transaccion de Modificar el Conductor"
            Case 147
                Label1.Text = "No se pudo completar la Transaccion de Modificar el Vehiculo"
            Case 149
                Label1.Text = "No se pudo completar la Transaccion de Modificar el Usuario"

                'Errores de Datos Incompletos (siempre es el numero 16)
            Case 160
                ' Cases 160 to 174 report data that was not found, so there is no row to look up.
                ' They echo the request values instead: all but 166 to 168 show ref, and 161, 162,
                ' 164, 171 and 172 also show ref2.
                Label1.Text = "No se Encontraron los Datos de la Empresa"
                Label2.Text = "Numero de Empresa: " & Server.HtmlEncode(ref)
            Case 161
                Label1.Text = "No se Encontraron los Datos del Conductor"
                Label2.Text = "Numero de Conductor: " & Server.HtmlEncode(ref)
                ' ref2 goes on its own line without a prefix.
                Label3.Text = Server.HtmlEncode(ref2)
            Case 162
                Label1.Text = "No se Encontraron los Datos del Vehiculo"
                Label2.Text = "Numero de Vehiculo: " & Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
            Case 164
                Label1.Text = "No se Encontraron los Datos del Usuario"
                Label2.Text = "Identificador: " & Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
            Case 165
                Label1.Text = "No se Encontraron los Datos de el Departamento"
                Label2.Text = Server.HtmlEncode(ref)
            Case 166
                Label1.Text = "No se Encontraron los Productos Autorizados de la Empresa"
            Case 167
                Label1.Text = "No se Encontraron los Productos Autorizados del Conductor"
            Case 168
                Label1.Text = "No se Encontraron los Productos Autorizados del Vehiculo"
            Case 169
                Label1.Text = "No se Encontraron los Datos Predeterminados para Conductores y Vehiculos de esta Empresa"
                Label2.Text = Server.HtmlEncode(ref)
            Case 171
                Label1.Text = "No se Encontraron los Datos de el Producto"
                Label2.Text = Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
            Case 172
                Label1.Text = "No se Encontraron las Opciones Autorizadas del Usuario"
                Label2.Text = Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
            Case 173
                Label1.Text = "No se Encontraron los Datos del Cambio de Precio"
                Label2.Text = Server.HtmlEncode(ref)
            Case 174
                Label1.Text = "No se Encontro el Estado del Cambio de Precio"
                Label2.Text = Server.HtmlEncode(ref)

                'Errores de Delete en las Tablas (siempre es el numero 20)
            Case 200
                ' Delete failure of a company. It uses the same lookup as case 1 and then appends
                ' literal "<br>" tags after the encoded RFC, so the hint appears a few lines
                ' lower. The tags render as line breaks because only the database value passes
                ' through HtmlEncode.
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Eliminar la Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString) + "<br><br><br>Probablemente Tenga Conductores o Vehiculos"
            Case 201
                ' Drivers are looked up by NumConductor. Nombre and SobreNombre fill Label2 and
                ' Label3.
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Eliminar el Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Sobre Nombre: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 202
                ' Vehicles are looked up by NumVehiculo. The Placas column is shown under the "No.
                ' Economico" caption in the delete and modify cases.
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Eliminar el Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "No. Economico: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 204
                ' Users are looked up by NumUsuario, with the same two columns as drivers.
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Eliminar el Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Sobre Nombre: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 206
                ' Lists the products that remain authorized to one record. It drops product 0 and
                ' every key in ref, and keeps only products that TProductosAut links to
                ' TipoRegistro 'e' and NumRegistro = ref2. With ref "3" and ref2 "12", it shows
                ' every product authorized to 'e' record 12 except 0 and 3.
                Dim sql As String = "Select Descripcion From TProductos Where Producto not in (0," + ListaParametros(ref) + ") and Producto in (Select Producto From TProductosAut Where TipoRegistro = 'e' and NumRegistro = @ref2)"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                ' @ref2 is added after the @p list parameters. SqlClient binds parameters by name,
                ' so their order in the collection does not matter.
                cms.Parameters.AddWithValue("@ref2", ref2)
                Dim dr As SqlDataReader = cms.ExecuteReader
                Label2.Text = "Productos: "
                Do While dr.Read
                    If Label2.Text <> "Productos: " Then Label2.Text = Label2.Text + ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                Label1.Text = "No se pudo Eliminar el Producto Autorizado a Empresa"
            Case 207
                ' Same as case 206, but filtering TProductosAut rows of TipoRegistro 'c'.
                Dim sql As String = "Select Descripcion From TProductos Where Producto not in (0," + ListaParametros(ref) + ") and Producto in (Select Producto From TProductosAut Where TipoRegistro = 'c' and NumRegistro = @ref2)"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                cms.Parameters.AddWithValue("@ref2", ref2)
                Dim dr As SqlDataReader = cms.ExecuteReader
                Label2.Text = "Productos: "
                Do While dr.Read
                    If Label2.Text <> "Productos: " Then Label2.Text = Label2.Text + ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                Label1.Text = "No se pudo Eliminar el Producto Autorizado a Conductor"
            Case 208
                ' Same as case 206, but filtering TProductosAut rows of TipoRegistro 'v'.
                Dim sql As String = "Select Descripcion From TProductos Where Producto not in (0," + ListaParametros(ref) + ") and Producto in (Select Producto From TProductosAut Where TipoRegistro = 'v' and NumRegistro = @ref2)"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                cms.Parameters.AddWithValue("@ref2", ref2)
                Dim dr As SqlDataReader = cms.ExecuteReader
                Label2.Text = "Productos: "
                Do While dr.Read
                    If Label2.Text <> "Productos: " Then Label2.Text = Label2.Text + ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                Label1.Text = "No se pudo Eliminar el Producto Autorizado a Vehiculo"
            Case 210
                Label1.Text = "No se pudo Eliminar el Producto"
                Label2.Text = Server.HtmlEncode(ref)
            Case 211
                ' Same TOpciones list lookup as case 11900, here for a failed delete. The prefix
                ' used is "Productos: ", and the comma test matches that same prefix.
                Dim sql As String = "Select Descripcion From TOpciones Where Opcion in (" & ListaParametros(ref) & ")"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                AgregarLista(cms, ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                Label2.Text = "Productos: "
                Do While dr.Read
                    If Label2.Text <> "Productos: " Then Label2.Text = Label2.Text & ","
                    Label2.Text = Label2.Text + Server.HtmlEncode(dr("Descripcion").ToString)
                Loop
                Label1.Text = "No se pudo Eliminar la Opcion Autorizada al Usuario"
            Case 212
                ' The underscore continues the statement, so st is a single string. Select *
                ' returns every column, but only NumCambioDePrecio and FechaDeEjecucion are read.
                Dim st As String = "Select * From TCambiosDePrecio " _
                                 + "Where NumCambioDePrecio = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(st, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim drr As SqlDataReader = cms.ExecuteReader
                ' The result of Read is kept, so the two detail labels are filled only when a
                ' matching row exists. Without a row, Label2 and Label3 stay empty while the
                ' headline is still set.
                Dim resultado As Boolean = drr.Read
                If resultado Then
                    Label2.Text = "NumCambioDePrecio: " & drr("NumCambioDePrecio")
                    Label3.Text = "Fecha de Ejecucion: " + drr("FechaDeEjecucion")
                End If
                Label1.Text = "No se pudo Eliminar el Cambio de Precio"
            Case 220
                ' Same lookup and hint as case 200, with a transaction headline.
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Terminar la Transaccion de Eliminar Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString) + "<br><br><br>Probablemente Tenga Conductores o Vehiculos"
            Case 221
                ' Same driver lookup as case 201, with a transaction headline.
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Terminar la Transaccion de Eliminar Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Sobre Nombre: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 222
                ' Same vehicle lookup as case 202, with a transaction headline.
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo= @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Terminar la Transaccion de Eliminar Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "No. Economico: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 224
                ' Same user lookup as case 204, with a transaction headline.
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Terminar la Transaccion de Eliminar Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Sobre Nombre: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 225
                ' This case has no lookup, so only the headline is shown.
                Label1.Text = "No se pudo Terminar la Transaccion de Eliminar Cambio de Precio"

                'Errores de Update en las Tablas (siempre es el numero 24)
            Case 240
                ' Modify failure of a company. It uses the TEmpresas lookup without bolding or
                ' hint.
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Modificar la Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 241
                ' Modify failure of a driver. Here SobreNombre is captioned "Nombre Corto"; the
                ' delete cases caption it "Sobre Nombre".
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Modificar el Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 242
                ' Modify failure of a vehicle, shown with the same captions as the delete cases.
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Modificar el Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "No. Economico: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 244
                ' Modify failure of a user, with SobreNombre captioned "Nombre Corto".
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario= @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Modificar el Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 245
                ' Cases 245 and 251 echo ref with a prefix. Cases 246 and 252 show only the
                ' headline.
                Label1.Text = "No se pudo Modificar el Departamento"
                Label2.Text = "Departamento: " & Server.HtmlEncode(ref)
            Case 246
                Label1.Text = "No se pudo Modificar la Estacion de Servicio"
            Case 251
                Label1.Text = "No se pudo Modificar el Producto"
                Label2.Text = "Producto: " & Server.HtmlEncode(ref)
            Case 252
                Label1.Text = "No se pudo Modificar el Centro Selvoto"

            Case 270
                ' Cases 270 to 273 share one TEmpresas lookup. They differ only in the headline:
                ' suspend, activate, and the transaction versions of each.
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Suspender la Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 271
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Activar la Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 272
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Suspender la Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 273
                Dim sql As String = "Select RazonSocial, Siglas, RFC From TEmpresas Where NumEmpresa = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Activar la Empresa"
                Label2.Text = "Raz&oacute;n Social: " + Server.HtmlEncode(dr("RazonSocial").ToString)
                Label3.Text = "Siglas: " + Server.HtmlEncode(dr("Siglas").ToString)
                Label4.Text = "RFC: " + Server.HtmlEncode(dr("RFC").ToString)
            Case 274
                ' Cases 274 to 277 do the same for drivers, keyed by NumConductor.
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Suspender el Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 275
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Activar el Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 276
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Suspender el Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 277
                Dim sql As String = "Select Nombre, SobreNombre From TConductores Where NumConductor = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Activar el Conductor"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 278
                ' Cases 278 to 281 do the same for vehicles. Here Placas is captioned "Placas:"
                ' and not "No. Economico".
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Suspender el Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "Placas: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 279
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Activar el Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "Placas: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 280
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Suspender el Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "Placas: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 281
                Dim sql As String = "Select Descripcion, Placas From TVehiculos Where NumVehiculo = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Activar el Vehiculo"
                Label2.Text = "Descripcion: " + Server.HtmlEncode(dr("Descripcion").ToString)
                Label3.Text = "Placas: " + Server.HtmlEncode(dr("Placas").ToString)
            Case 286
                ' Cases 286 to 289 do the same for users, keyed by NumUsuario.
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Suspender el Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 287
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo Activar el Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 288
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Suspender el Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
            Case 289
                Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where NumUsuario = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", ref)
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Label1.Text = "No se pudo terminar la Transaccion de Activar el Usuario"
                Label2.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                Label3.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)

                'Errores de Identificadores de las Tablas (siempre es el numero 35)
            Case 359
                ' Looks the identifier up in TConductores, TVehiculos and TUsuarios in turn, each
                ' in its own Try with its own connection. Every lookup that finds a row overwrites
                ' Label3, so the last match wins: a user beats a vehicle, and a vehicle beats a
                ' driver. When the first lookup finds no row, reading a column throws, and its
                ' Catch sets "Identificador No Existe". A later match still replaces that text.
                ' Errors in the last two lookups are swallowed, and Label3 keeps whatever it had.
                Label1.Text = "No Existe el Identificador o Esta Asignado"
                Label2.Text = "Identificador: " & Server.HtmlEncode(ref)
                Try
                    Dim sql As String = "Select Nombre, SobreNombre From TConductores Where Identificador = @ref"
                    cnn = New SqlConnection(cnn2)
                    cnn.Open()
                    cms = New SqlCommand(sql, cnn)
                    ' If(ref, "") replaces an absent ref with an empty string, so the parameter
                    ' always has a value.
                    cms.Parameters.AddWithValue("@ref", If(ref, ""))
                    Dim drr As SqlDataReader = cms.ExecuteReader
                    drr.Read()
                    Label3.Text = "Nombre Conductor: " + Server.HtmlEncode(drr("Nombre").ToString) + ", " + Server.HtmlEncode(drr("SobreNombre").ToString)
                    ' The reader is closed inside the Try. If a column read throws, this Close is
                    ' skipped, and the connection Close below ends the query.
                    drr.Close()
                Catch
                    Label3.Text = "Identificador No Existe"
                End Try
                ' Each connection is closed before cnn is reassigned, so none of the three is left
                ' open. The third one is closed by the check after the Select Case.
                cnn.Close()
                Try
                    Dim sql As String = "Select Descripcion, Placas From TVehiculos Where Identificador = @ref"
                    cnn = New SqlConnection(cnn2)
                    cnn.Open()
                    cms = New SqlCommand(sql, cnn)
                    cms.Parameters.AddWithValue("@ref", If(ref, ""))
                    Dim drr As SqlDataReader = cms.ExecuteReader
                    drr.Read()
                    ' The vehicle line joins its two fields with a bare comma. The driver line
                    ' above uses a comma and a space.
                    Label3.Text = "Vehiculo: " + Server.HtmlEncode(drr("Descripcion").ToString) + "," + Server.HtmlEncode(drr("Placas").ToString)
                    drr.Close()
                Catch
                End Try
                cnn.Close()
                Try
                    Dim sql As String = "Select Nombre, SobreNombre From TUsuarios Where Identificador = @ref"
                    cnn = New SqlConnection(cnn2)
                    cnn.Open()
                    cms = New SqlCommand(sql, cnn)
                    cms.Parameters.AddWithValue("@ref", If(ref, ""))
                    Dim drr As SqlDataReader = cms.ExecuteReader
                    drr.Read()
                    Label3.Text = "Usuario: " + Server.HtmlEncode(drr("Nombre").ToString) + "," + Server.HtmlEncode(drr("SobreNombre").ToString)
                    drr.Close()
                Catch
                End Try
            Case 370
                ' Cases 370 to 373 report that the identifier could not be assigned to a driver,
                ' vehicle or user. They show ref as the identifier.
                Label1.Text = "No se pudo Asignar el Identificador al Conductor"
                Label2.Text = "Identificador: " & Server.HtmlEncode(ref)
            Case 371
                Label1.Text = "No se pudo Asignar el Identificador al Vehiculo"
                Label2.Text = "Identificador: " & Server.HtmlEncode(ref)
            Case 373
                Label1.Text = "No se pudo Asignar el Identificador al Usuario"
                Label2.Text = "Identificador: " & Server.HtmlEncode(ref)
            Case 374
                ' ref2 is text compared as a number. The values 1, 2 and 3 select the returned,
                ' lost or destroyed wording. Any other value leaves Label1 empty, while Label2
                ' still shows the identifier.
                Select Case ref2
                    Case 1
                        Label1.Text = "No se pudo Asignar el Identificador como Devuelto"
                    Case 2
                        Label1.Text = "No se pudo Asignar el Identificador como Extraviado"
                    Case 3
                        Label1.Text = "No se pudo Asignar el Identificador como Destruido"
                End Select
                Label2.Text = "Identificador: " & Server.HtmlEncode(ref)

                'Errores de Actualizacion  de Tablas
            Case 400
                ' Cases 400 to 407 report update failures. Only 400 to 404 echo ref.
                Label1.Text = "No se pudo Actualizar la Tabla TMovs"
                Label2.Text = Server.HtmlEncode(ref)
            Case 401
                Label1.Text = "No se pudo Actualizar la Tabla TDeptos"
                Label2.Text = Server.HtmlEncode(ref)
            Case 402
                Label1.Text = "No se pudo Actualizar la Tabla TConductores"
                Label2.Text = Server.HtmlEncode(ref)
            Case 403
                Label1.Text = "No se pudo Actualizar la Tabla TVehiculos"
                Label2.Text = Server.HtmlEncode(ref)
            Case 404
                Label1.Text = "No se pudo Marcar el Movimiento como Facturado"
                Label2.Text = Server.HtmlEncode(ref)
            Case 405
                Label1.Text = "No se pudo Actualizar la Tabla TSeriesFact"
            Case 406
                Label1.Text = "No se pudo Cambiar la Ultima Fecha de Facturacion de la Empresa"
            Case 407
                Label1.Text = "No se encontro el IVA del Centro Selvoto"

                'Errores en la Actualizacion de los Saldos
            Case 421
                ' Cases 421 to 425 report budget updates by period, and the transaction that
                ' groups them. There is no detail line.
                Label1.Text = "No se pudieron Actualizar los Presupuestos Diarios"
            Case 422
                Label1.Text = "No se pudieron Actualizar los Presupuestos Mensuales"
            Case 423
                Label1.Text = "No se pudieron Actualizar los Presupuestos Quincenales"
            Case 424
                Label1.Text = "No se pudieron Actualizar los Presupuestos Semanales"
            Case 425
                Label1.Text = "No se pudo Terminar la Transaccion de Actualizar los Presupuestos"

                'Errores de Ejecucion de Objetos DataBase
            Case 500
                ' Cases 500 to 502 report transactions that did not complete. Only 500 echoes ref.
                Label1.Text = "No se pudo Terminar la Transaccion de Transferir Departamento"
                Label2.Text = Server.HtmlEncode(ref)
            Case 501
                Label1.Text = "No se pudo Terminar la Transaccion de Insertar el Cambio de Precio"
            Case 502
                Label1.Text = "No se pudo Terminar la Transaccion de Insertar la Factura de Contado"

                'Errores En Objeto Facturacion
            Case 911
                ' Cases 911 to 923 report invoicing problems. 911, 912, 913, 922 and 923 echo ref,
                ' and 922 and 923 also echo ref2.
                Label1.Text = "No se pudo Imprimir la Factura"
                Label2.Text = Server.HtmlEncode(ref)
            Case 912
                Label1.Text = "Desmasiados Articulos para este Formato de Factura"
                Label2.Text = Server.HtmlEncode(ref)
            Case 913
                Label1.Text = "Inventario Insuficiente"
                Label2.Text = Server.HtmlEncode(ref)
            Case 914
                Label1.Text = "No se pudo Actualizar el Inventario"
            Case 915
                Label1.Text = "No se pudo Actualizar el Saldo de la Empresa"
            Case 916
                Label1.Text = "No se Encontro el Saldo de la Empresa"
            Case 917
                Label1.Text = "No se pudo Insertar el Movimiento referente a la Factura"
            Case 918
                Label1.Text = "No se pudo Insertar la Factura Nueva que se Genero por la ReImpresion de Factura"
            Case 919
                Label1.Text = "No se pudo Transferir los Movimientos a la Factura Nueva"
            Case 920
                Label1.Text = "No se pudo Transferir los Articulos a la Factura Nueva"
            Case 921
                Label1.Text = "No se pudieron Encontrar Empresas para el Corte de Facturacion"
            Case 922
                Label1.Text = "No se puede Cancelar la Factura"
                Label2.Text = Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
            Case 923
                Label1.Text = "No se pudo Insertar la Venta de Combustible (Manual)"
                Label2.Text = Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
            Case 1001 'No se Encontro el Identidicador de la Empresa que se Acaba de Generar
                ' Cases 1001 to 1008 report that the key of a just-inserted record could not be
                ' read back. 1009 adds a hint telling the user to add a department.
                Label1.Text = "No se encontro el Numero de Empresa que se acaba de Insertar"
            Case 1002 'No se Encontro el Identidicador del Conductor que se Acaba de Generar
                Label1.Text = "No se encontro el Numero del Conductor que se acaba de Insertar"
            Case 1003 'No se Encontro el Identidicador del Vehiculo que se Acaba de Generar
                Label1.Text = "No se encontro el Numero del Vehiculo que se acaba de Insertar"
            Case 1004 'No se Encontro el Identidicador del Usuario que se Acaba de Generar
                Label1.Text = "No se encontro el Numero del Usuario que se acaba de Insertar"
            Case 1006 'No se Encontro el Identificador del Producto que se Acaba de Generar
                Label1.Text = "No se encontro el Numero del Producto que se acaba de Insertar"
            Case 1007
                Label1.Text = "No se encontro el Numero del Cambio de Precio que se acaba de Insertar"
            Case 1008 'No se Encontro el Identidicador de la Estacion de Trabajo que se Acaba de Generar
                Label1.Text = "No se encontro el Numero de la Estacion de Trabajo que se acaba de Insertar"
            Case 1009
                Label1.Text = "No se encontro Ningun Departamento de esta Empresa"
                Label2.Text = "Agrege un Departamento a esta Empresa para poder Aplicar la Venta"

                'Mensajes de Errores Especiales
            Case 1100
                ' Sets a client-side onclick on BtnSupervisorLID. Clicking it makes the browser
                ' navigate to that path on the same host. Nothing runs on the server for this
                ' case.
                Label1.Text = "Verifique que se este Ejecutando el Programa LID"
                BtnSupervisorLID.Attributes("onclick") = "location='/centro/utilerias/TC.exe'"
            Case 1101
                ' Cases 1101 to 1106 are fixed messages. Only 1104 and 1105 add a second line with
                ' a hint.
                Label1.Text = "No se encontro el Numero de Centro Selvoto que se acaba de Insertar"
            Case 1102
                Label1.Text = "No se pudieron Marcar los Identificadores de los Conductores y Vehiculos con el 00000000000"
            Case 1103
                Label1.Text = "No se pudo Generar el Archivo de Transferencia de Departamentos a Centro Selvoto"
            Case 1104
                Label1.Text = "No se pudo Subir el Archivo de Identificadores de Centro Selvoto a Selvoto Red"
                Label2.Text = "Verifique que el Archivo este en la Ubicacion Señalada"
            Case 1105
                Label1.Text = "No se pudo Insertar el Identificador de Centro Selvoto a Selvoto Red"
                Label2.Text = "Verifique que el Archivo Tenga el Formato Correcto"
            Case 1106
                Label1.Text = "El Archivo de Identificadores no tiene el Formato Correcto"
            Case 1200
                Label1.Text = "Conecte un Identificador de un Usuario del Sistema"
            Case 1300
                ' Cases 1300 to 1302 are insert or read failures. Only 1300 echoes ref.
                Label1.Text = "No se pudo Insertar la Estacion de Servicio"
                Label2.Text = Server.HtmlEncode(ref)
            Case 1301
                Label1.Text = "No se pudo Insertar la Estacion de Servicio Autorizada a la Empresa"
            Case 1302
                Label1.Text = "No se pudo Leer la Descripcion del Departamento"
                Label2.Text = "Verifique que el Formato del Archivo sea Correcto"
            Case 1303
                ' The headline is set before the lookup. The Try below can append to it but never
                ' replaces it.
                Label1.Text = "No se pudo Insertar el Usuario Remoto de Estacion"
                ' Finds the remote user by SobreNombre. The computed Estacion column joins the
                ' station's Siglas from TEstaciones, a space, and T-SQL Str(NumEs). Str
                ' right-aligns the number in a ten-character field, so the text carries leading
                ' spaces. The vbTab is only whitespace inside the SQL.
                Dim sql As String = "Select " & vbTab & "Nombre, SobreNombre, Estacion=(Select Siglas From TEstaciones Where NumEs = TUsuariosRemoto.NumEs)+' '+Str(NumEs) From TUsuariosRemoto Where SobreNombre = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", If(ref, ""))
                Dim dr As SqlDataReader = cms.ExecuteReader
                ' The result of Read is not checked. Instead, the Try below catches the exception
                ' thrown when no row matched. The "Nombre Corto ya Existe" line is the last step
                ' in the Try, so it is appended only when a remote user with that short name
                ' really exists.
                dr.Read()
                Try
                    Label2.Text = "Estacion: " + Server.HtmlEncode(dr("Estacion").ToString)
                    Label3.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                    Label4.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
                    Label4.Font.Bold = True
                    Label1.Text = Label1.Text & "<br>Nombre Corto ya Existe"
                Catch
                End Try
            Case 1304
                ' Same lookup and handling as case 1303, with a modify headline.
                Label1.Text = "No se pudo Modificar el Usuario Remoto de Estacion"
                Dim sql As String = "Select " & vbTab & "Nombre, SobreNombre, Estacion=(Select Siglas From TEstaciones Where NumEs = TUsuariosRemoto.NumEs)+' '+Str(NumEs) From TUsuariosRemoto Where SobreNombre = @ref"
                cnn = New SqlConnection(cnn2)
                cnn.Open()
                cms = New SqlCommand(sql, cnn)
                cms.Parameters.AddWithValue("@ref", If(ref, ""))
                Dim dr As SqlDataReader = cms.ExecuteReader
                dr.Read()
                Try
                    Label2.Text = "Estacion: " + Server.HtmlEncode(dr("Estacion").ToString)
                    Label3.Text = "Nombre: " + Server.HtmlEncode(dr("Nombre").ToString)
                    Label4.Text = "Nombre Corto: " + Server.HtmlEncode(dr("SobreNombre").ToString)
                    Label4.Font.Bold = True
                    Label1.Text = Label1.Text & "<br>Nombre Corto ya Existe"
                Catch
                End Try
            Case 1305
                ' Cases 1305 to 1308 cover manual-sale authorization and the company's in-process
                ' balance. Each shows a fixed headline only.
                Label1.Text = "No se pudo Insertar la Autorizacion de la Venta Manual"
            Case 1306
                Label1.Text = "No se pudo Eliminar la Autorizacion de Venta Manual"
            Case 1307
                Label1.Text = "No se pudo Actualizar el Saldo en Proceso de la Empresa"
            Case 1308
                Label1.Text = "El Codigo de Autorizacion fue Cambiado y No se Puede Continuar con la Finalizacion de la Venta Manual"
            Case -1
                ' The debug case shows ref, ref2 and ref3, each encoded. It is the only case that
                ' reads ref3.
                Label1.Text = "Pagina Debug"
                Label2.Text = Server.HtmlEncode(ref)
                Label3.Text = Server.HtmlEncode(ref2)
                Label4.Text = Server.HtmlEncode(ref3)
        End Select
        ' Closes the one connection that cnn still refers to, if any case opened one. Cases that
        ' never touch the database leave cnn as Nothing and skip this.
        If cnn IsNot Nothing Then cnn.Close()

    End Sub

End Class

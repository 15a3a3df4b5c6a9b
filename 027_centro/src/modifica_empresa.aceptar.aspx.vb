Partial Public Class modifica_empresa
    Inherits System.Web.UI.Page

    Private Sub BtnAceptar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles BtnAceptar.Click

        Dim cmd As New SqlClient.SqlCommand
        Dim cnnAct As SqlClient.SqlConnection
        Dim arrExtras As Arreglos
        Dim par As Integer
        Dim strOpciones, strOpcionesCond, strOpcionesVehi, strSql, strCadena As String
        Dim strDeptos As String
        Dim Rs As SqlClient.SqlDataReader
        Dim strConex As String = Application("Conexion")
        Dim TransAct As SqlClient.SqlTransaction
        Dim ArrProductosAut As System.Array
        Dim strProductosAut, strProductosAutBD As String
        Dim intNumDepto As Integer
        Dim ArrEstaciones, ArrEstacionesAut As System.Array
        Dim intCont1 As Integer
        Dim strEstacionesAut As String
        Dim intNumEmpresa As Integer

        strOpciones = COpcion1.Text & COpcion2.Text & COpcion3.Text & COpcion4.Text & COpcion5.Text & COpcion6.Text & COpcion7.Text & COpcion8.Text & COpcion9.Text & COpcion10.Text

        strOpcionesCond = COpcion1Cond.Value & COpcion2Cond.Value & COpcion3Cond.Value & COpcion4Cond.Value & COpcion5Cond.Value & COpcion6Cond.Value & COpcion7Cond.Value & COpcion8Cond.Value & COpcion9Cond.Value & COpcion10Cond.Value

        strOpcionesVehi = COpcion1Vehi.Value & COpcion2Vehi.Value & COpcion3Vehi.Value & COpcion4Vehi.Value & COpcion5Vehi.Value & COpcion6Vehi.Value & COpcion7Vehi.Value & COpcion8Vehi.Value & COpcion9Vehi.Value & COpcion10Vehi.Value


        If VarDiasFacturacionMensual.Value = "0000000000000000000000000000000" And VarDiasFacturacionSemanal.Value = "0000000" Then
        Else
            If Len(CRFC.Text) <= 12 Then
                CRFC.Text = CRFC.Text & " " & CRFC2.Text
            Else
                CRFC.Text = CRFC.Text & CRFC2.Text
            End If

            Try
                cnnAct = New SqlClient.SqlConnection(strConex)
                cnnAct.Open()
                TransAct = cnnAct.BeginTransaction()
                cmd.Connection = cnnAct
                cmd.Transaction = TransAct
            Catch
                Response.Redirect(Application("PaginaError") & "?back=-1&err=0&ref=Base Datos: " & Application("BD") & ", Servidor: " & Application("Servidor") & "&error=" & Err.Description)
            End Try

            'Se comprueba que el Nombre y Siglas no estan siendo utilizatas por otras empresas. 
            strSql = "Select 	RazonSocial=(Select NumEmpresa From TEmpresas Where NumEmpresa <> @NumEmpresa and RazonSocial=@RazonSocial), " & _
                                "Siglas=(Select NumEmpresa From TEmpresas Where NumEmpresa <> @NumEmpresa and Siglas=@Siglas)," & _
                                "RFC=(Select NumEmpresa From TEmpresas Where NumEmpresa <> @NumEmpresa and RFC=@RFC), " & _
                                "TipoEmpresa=(Select TipoEmpresa From TEmpresas Where NumEmpresa = @NumEmpresa), " & _
                                "Saldo=(Select Saldo From TEmpresas	Where NumEmpresa = @NumEmpresa)"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
            cmd.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            cmd.Parameters.AddWithValue("@Siglas", CSiglas.Text)
            cmd.Parameters.AddWithValue("@RFC", CRFC.Text)
            Rs = cmd.ExecuteReader
            Rs.Read()

            If IsNumeric(Rs("RazonSocial")) Then
                strCadena = Rs("Razonsocial")
                Rs.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=1&ref=" & strCadena & _
                            "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strSql))
            End If
            If IsNumeric(Rs("Siglas")) Then
                strCadena = Rs("Siglas")
                Rs.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=2&ref=" & strCadena & _
                            "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strSql))
            End If
            If IsNumeric(Rs("RFC")) Then
                strCadena = Rs("RFC")
                Rs.Close()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=3&ref=" & strCadena & _
                            "&error=" & Codificar.QuitarCambioDeLinea(Err.Description, strSql))
            End If
            If (CDbl(CTipoEmpresa.SelectedItem.Value) = 0 Or CDbl(CTipoEmpresa.SelectedItem.Value) = 3) And Math.Round(Double.Parse(CCreditoMaximo.Text)) <> 0 Then
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=No se puede Dar de alta la Empresa de Efectivo o Esporadica si el Credito Maximo es diferente de CERO")
            End If
            If Rs("TipoEmpresa") <> CTipoEmpresa.SelectedItem.Value And Math.Abs(Rs("Saldo")) > 1 Then
                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&ref=No se puede Cambiar el Tipo de Empresa si el Saldo no es CERO")
            End If
            Rs.Close()

            strSql = "Set DateFormat dmy " & _
                                   "Update TEmpresas Set RazonSocial = @RazonSocial, " & _
                                               "Siglas = @Siglas, " & _
                                               "Direccion = @Direccion, " & _
                                               "Colonia = @Colonia, " & _
                                               "Estado = @Estado, " & _
                                               "Ciudad = @Ciudad, " & _
                                               "CodigoPostal = @CodigoPostal, " & _
                                               "Telefono = @Telefono, " & _
                                               "Fax = @Fax, " & _
                                               "RFC = @RFC, " & _
                                               "CURP = @CURP, " & _
                                               "DiasDeCorteSem = @DiasDeCorteSem, " & _
                                               "DiasDeCorte = @DiasDeCorte, " & _
                                               "CreditoMaximo = @CreditoMaximo, " & _
                                               "TipoEmpresa = @TipoEmpresa, " & _
                                               "EstadoOper = @EstadoOper, " & _
                                               "CodAccesoRem = @CodAccesoRem, " & _
                                               "SecDespCond = @SecDespCond, " & _
                                               "SecDespVehi = @SecDespVehi, " & _
                                               "CargaMaxPeriodo = @CargaMaxPeriodo, " & _
                                               "TipoPeriodo = @TipoPeriodo, " & _
                                               "CargaMaxpVenta = @CargaMaxpVenta, " & _
                                               "FechaCaducidad = @FechaCaducidad, " & _
                                               "UnidadDeSaldo = @UnidadDeSaldo, " & _
                                               "TipoSaldo = @TipoSaldo, " & _
                                               "DiasAutSem = @DiasAutSem, " & _
                                               "DiasAut = @DiasAut, " & _
                                               "HorasAut = @HorasAut, " & _
                                               "Firma = 0 , " & _
                                               "DiasCreditoFact = @DiasCreditoFact, " & _
                                               "NumFactVencidas = @NumFactVencidas, " & _
                                               "NumeroCuenta = @NumeroCuenta , " & _
                                               "Definible1 = @Definible1, " & _
                                               "Definible2 = @Definible2, " & _
                                               "Definible3 = @Definible3, " & _
                                               "Opciones = @Opciones, " & _
                                               "OpcionesCond = @OpcionesCond, " & _
                                               "OpcionesVehi = @OpcionesVehi, " & _
                                               "Email = @Email, " & _
                                               "TipoPagoDefault = @TipoPagoDefault" & _
                                               " , NumCtaPagoDefault = @NumCtaPagoDefault" & _
                                               " Where NumEmpresa = @NumEmpresa"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@RazonSocial", CRazonSocial.Text)
            cmd.Parameters.AddWithValue("@Siglas", CSiglas.Text)
            cmd.Parameters.AddWithValue("@Direccion", CDireccion.Text)
            cmd.Parameters.AddWithValue("@Colonia", CColonia.Text)
            cmd.Parameters.AddWithValue("@Estado", CEstado.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@Ciudad", CCiudad.Text)
            cmd.Parameters.AddWithValue("@CodigoPostal", CCodigoPostal.Text)
            cmd.Parameters.AddWithValue("@Telefono", CTelefono.Text)
            cmd.Parameters.AddWithValue("@Fax", CFax.Text)
            cmd.Parameters.AddWithValue("@RFC", CRFC.Text)
            cmd.Parameters.AddWithValue("@CURP", CCURP.Text)
            cmd.Parameters.AddWithValue("@DiasDeCorteSem", VarDiasFacturacionSemanal.Value.ToString)
            cmd.Parameters.AddWithValue("@DiasDeCorte", VarDiasFacturacionMensual.Value.ToString)
            cmd.Parameters.AddWithValue("@CreditoMaximo", CCreditoMaximo.Text)
            cmd.Parameters.AddWithValue("@TipoEmpresa", CTipoEmpresa.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@EstadoOper", CEstadoOper.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@CodAccesoRem", CCodAccesoRem.Text)
            cmd.Parameters.AddWithValue("@SecDespCond", CSecDespCond.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@SecDespVehi", CSecDespVehi.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@CargaMaxPeriodo", CCargaMaxPeriodo.Text)
            cmd.Parameters.AddWithValue("@TipoPeriodo", CTipoPeriodo.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@CargaMaxpVenta", CCargaMaxpVenta.Text)
            cmd.Parameters.AddWithValue("@FechaCaducidad", CFechaCaducidad.Value)
            cmd.Parameters.AddWithValue("@UnidadDeSaldo", CUnidadDeSaldo.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@TipoSaldo", CTipoSaldo.SelectedItem.Value.ToString)
            cmd.Parameters.AddWithValue("@DiasAutSem", VarDiasAutorizadosSemanal.Value.ToString)
            cmd.Parameters.AddWithValue("@DiasAut", VarDiasAutorizadosMensual.Value.ToString)
            cmd.Parameters.AddWithValue("@HorasAut", VarHorasAutorizadas.Value.ToString)
            cmd.Parameters.AddWithValue("@DiasCreditoFact", CDiasCreditoFact.Text)
            cmd.Parameters.AddWithValue("@NumFactVencidas", CNumFactVencidas.Text)
            cmd.Parameters.AddWithValue("@NumeroCuenta", CNumeroCuenta.Text)
            cmd.Parameters.AddWithValue("@Definible1", CDefinible1.Text)
            cmd.Parameters.AddWithValue("@Definible2", CDefinible2.Text)
            cmd.Parameters.AddWithValue("@Definible3", CDefinible3.Text)
            cmd.Parameters.AddWithValue("@Opciones", strOpciones)
            cmd.Parameters.AddWithValue("@OpcionesCond", strOpcionesCond)
            cmd.Parameters.AddWithValue("@OpcionesVehi", strOpcionesVehi)
            cmd.Parameters.AddWithValue("@Email", CEmail.Text)
            cmd.Parameters.AddWithValue("@TipoPagoDefault", CTipoPago.SelectedItem.Value.ToString.Trim)
            cmd.Parameters.AddWithValue("@NumCtaPagoDefault", txtNumCtaPago.Text.Trim)
            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)

            Try
                cmd.ExecuteNonQuery()
            Catch
                TransAct.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=240&ref=" & CNumEmpresa.Text & _
                    "&error=" & Err.Description & "&sql=" & strSql)
            End Try

            arrExtras = New Arreglos
            strDeptos = New String("0")

            'Inserta los departamentos de la Empresa.
            If Request("Deptos") <> "" Then
                arrExtras.Descripcion(Request("Deptos"))
                arrExtras.Value(Request("Deptos"))
                arrExtras.Codigo(Request("Deptos"))
                arrExtras.EstacionesAut(Request("Deptos"))
                arrExtras.EstacionesDisp(Request("Deptos"))
                For par = 0 To arrExtras.Values.Length - 1
                    If arrExtras.Values.GetValue(par) <> -1 And IsNumeric(arrExtras.Values.GetValue(par)) Then
                        strDeptos = strDeptos & "," & arrExtras.Values.GetValue(par).ToString
                    End If
                Next par

                cmd.CommandText = "Delete TDeptos Where  NumDepto Not In (" & strDeptos.ToString & ") and NumEmpresa = @NumEmpresa" & _
                                   " and (Select Count(*) From TMovs Where NumDepto = TDeptos.NumDepto) = 0 "
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                cmd.ExecuteNonQuery()

                For par = 0 To arrExtras.Values.Length - 1

                    If arrExtras.Values.GetValue(par) = -1 Then
                        'el departamento no existe, hay que insertarlo.
                        Try
                            cmd.CommandText = "Insert Into TDeptos (Descripcion, Numempresa, CodAccesoRem) values (@Descripcion," & _
                            "@NumEmpresa,@CodAccesoRem)"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@Descripcion", arrExtras.Desripcions.GetValue(par).ToString)
                            cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                            cmd.Parameters.AddWithValue("@CodAccesoRem", arrExtras.Codigos.GetValue(par).ToString)
                            cmd.ExecuteNonQuery()
                        Catch
                            TransAct.Rollback()
                            Response.Redirect(Application("PaginaError") & "?back=-1&err=106&ref=" & arrExtras.Desripcions.GetValue(par).ToString & _
                                "&error=" & Err.Description & "&sql=" & strSql)
                        End Try
                        'obtener id
                        Try
                            cmd.CommandText = "Select @@IDENTITY as ident"
                            Rs = cmd.ExecuteReader()
                            Rs.Read()
                            intNumEmpresa = Rs("ident")
                            Rs.Close()
                        Catch
                            TransAct.Rollback()
                            Response.Redirect(Application("PaginaError") & "?back=-1&err=1001&error=" & Err.Description & "&sql=" & strSql)
                        End Try

                        'insertar estacionesaut
                        ArrEstacionesAut = Split(CStr(arrExtras.EstacionAut.GetValue(par)), "*")
                        For intCont1 = 0 To UBound(ArrEstacionesAut)
                            ArrEstaciones = Split(ArrEstacionesAut(intCont1), "$")
                            Try
                                strSql = "Insert Into TEstacionesAut (NumEs, NumDepto) Values (@NumEs, @NumDepto)"
                                cmd.CommandText = strSql
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@NumEs", ArrEstaciones(0).ToString)
                                cmd.Parameters.AddWithValue("@NumDepto", intNumEmpresa)
                                cmd.ExecuteNonQuery()
                            Catch
                            End Try
                        Next intCont1

                    Else
                        'el departamento si existe hay que actualizarlo.
                        Try
                            cmd.CommandText = "Update TDeptos Set Descripcion = @Descripcion, " & _
                            "CodAccesoRem = @CodAccesoRem Where NumDepto = @NumDepto"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@Descripcion", arrExtras.Desripcions.GetValue(par).ToString)
                            cmd.Parameters.AddWithValue("@CodAccesoRem", arrExtras.Codigos.GetValue(par).ToString)
                            cmd.Parameters.AddWithValue("@NumDepto", arrExtras.Values.GetValue(par).ToString)
                            cmd.ExecuteNonQuery()
                        Catch
                            TransAct.Rollback()
                            Response.Redirect(Application("PaginaError") & "?back=-1&err=245&ref=" & arrExtras.Desripcions.GetValue(par).ToString & _
                                "&error=" & Err.Description & "&sql=" & strSql)
                        End Try
                        'recorrer las estaciones
                        ArrEstacionesAut = Split(CStr(arrExtras.EstacionAut.GetValue(par)), "*")
                        strEstacionesAut = ""
                        For intCont1 = 0 To UBound(ArrEstacionesAut)
                            ArrEstaciones = Split(ArrEstacionesAut(intCont1), "$")
                            Try
                                If IsNumeric(ArrEstaciones(0)) Then
                                    If strEstacionesAut <> "" Then
                                        strEstacionesAut = strEstacionesAut & ","
                                    End If
                                    strEstacionesAut = strEstacionesAut & ArrEstaciones(0).ToString
                                End If
                                strSql = "Insert Into TEstacionesAut (NumEs, NumDepto) Values (@NumEs, @NumDepto)"
                                cmd.CommandText = strSql
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@NumEs", ArrEstaciones(0).ToString)
                                cmd.Parameters.AddWithValue("@NumDepto", arrExtras.Values.GetValue(par).ToString)
                                cmd.ExecuteNonQuery()
                            Catch
                            End Try
                        Next intCont1

                        If strEstacionesAut <> "" Then
                            'Borrar todas las Estaciones Autorizadas quet no se encuentran en el arreglo anterior
                            Try
                                strSql = "Delete TEstacionesAut Where NumEs not in (" & strEstacionesAut & ") and NumDepto = @NumDepto"
                                cmd.CommandText = strSql
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@NumDepto", arrExtras.Values.GetValue(par).ToString)
                                cmd.ExecuteNonQuery()
                            Catch
                                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & strSql)
                            End Try
                        Else
                            Try
                                strSql = "Delete TEstacionesAut Where NumDepto = @NumDepto"
                                cmd.CommandText = strSql
                                cmd.Parameters.Clear()
                                cmd.Parameters.AddWithValue("@NumDepto", arrExtras.Values.GetValue(par).ToString)
                                cmd.ExecuteNonQuery()
                            Catch
                                Response.Redirect(Application("PaginaError") & "?back=-1&err=-1&error=" & Err.Description & "&sql=" & strSql)
                            End Try
                        End If

                    End If
                Next par
            End If

            strProductosAut = ""
            strProductosAutBD = New String("")
            If Request("ProductosAut") <> "" Then
                ArrProductosAut = Split(Request("ProductosAut"), ",")
            Else
                ArrProductosAut = Array.CreateInstance(GetType(Integer), 0)
            End If

            'recorrer los productos adicionales que ya tiene asignados.
            strSql = "Select Producto From TProductosAut Where TipoRegistro = 'e' and NumRegistro = @NumRegistro"
            cmd.CommandText = strSql
            cmd.Parameters.Clear()
            cmd.Parameters.AddWithValue("@NumRegistro", CNumEmpresa.Text)
            Rs = cmd.ExecuteReader
            While Rs.Read()
                strProductosAutBD = strProductosAutBD & Rs.GetInt16(0).ToString & ","
            End While
            Rs.Close()

            If ArrProductosAut.Length <> 0 Then
                For intNumDepto = 0 To ArrProductosAut.Length - 1
                    'Primero recorrer el arreglo de los productos que ya existen.
                    If InStr("," & strProductosAutBD, "," & ArrProductosAut.GetValue(intNumDepto).ToString & ",") = 0 Then
                        'el producto no esta autorizado por lo tanto se inserta.
                        Try
                            cmd.CommandText = "Insert Into TProductosAut Values ('E',@NumRegistro,@Producto)"
                            cmd.Parameters.Clear()
                            cmd.Parameters.AddWithValue("@NumRegistro", CNumEmpresa.Text)
                            cmd.Parameters.AddWithValue("@Producto", ArrProductosAut.GetValue(intNumDepto).ToString)
                            cmd.ExecuteNonQuery()
                        Catch
                            TransAct.Rollback()
                            Response.Redirect(Application("PaginaError") & "?back=-1&err=117&ref=" & ArrProductosAut.GetValue(intNumDepto).ToString & _
                                "&error=" & Err.Description & "&sql=" & strSql)
                        End Try
                    End If

                    If IsNumeric(ArrProductosAut.GetValue(intNumDepto)) Then
                        If strProductosAut <> "" Then
                            strProductosAut = strProductosAut & ","
                        End If
                        strProductosAut = strProductosAut & ArrProductosAut.GetValue(intNumDepto).ToString
                    End If
                Next intNumDepto
            End If

            'Hay que eliminar todos los productos que no detecta en el reques.
            If ArrProductosAut.Length = 0 Then
                Try
                    cmd.CommandText = "Delete TProductosAut Where TipoRegistro = 'e' and NumRegistro = @NumRegistro"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@NumRegistro", CNumEmpresa.Text)
                    cmd.ExecuteNonQuery()
                Catch
                    TransAct.Rollback()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=206&ref=1&ref2=" & CNumEmpresa.Text & _
                        "&error=" & Err.Description & "&sql=" & strSql)
                End Try
            Else
                Try
                    cmd.CommandText = "Delete TProductosAut Where TipoRegistro = 'e' and Producto Not In (" & strProductosAut.ToString & ") and NumRegistro = @NumRegistro"
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@NumRegistro", CNumEmpresa.Text)
                    cmd.ExecuteNonQuery()
                Catch
                    TransAct.Rollback()
                    Response.Redirect(Application("PaginaError") & "?back=-1&err=206&ref=" & strProductosAut.ToString & _
                        "&ref2=" & CNumEmpresa.Text & "&error=" & Err.Description & "&sql=" & strSql)
                End Try
            End If

            Rs.Close()
            Try
                strSql = "Insert Into TBitacora (NumUsuario, NumEmpresa, Descripcion) Values (@NumUsuario,@NumEmpresa,@Descripcion)"
                cmd.CommandText = strSql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text)
                cmd.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text)
                cmd.Parameters.AddWithValue("@Descripcion", "Modif de Empresa: " & Left(CRazonSocial.Text, 42))
                cmd.ExecuteNonQuery()
            Catch
                TransAct.Rollback()
                Response.Redirect(Application("PaginaError") & "?back=-1&err=118&ref=Modificar Empresa: " & CRazonSocial.Text & _
                    "&error=" & Err.Description & "&sql=" & strSql)
            End Try

            Try
                TransAct.Commit()
            Catch
                TransAct.Rollback()
                Response.Redirect(Application("PaginaError") & "?err=145&error=" & Err.Description & "&sql=" & strSql)
            Finally
                cnnAct.Close()
            End Try
            Response.Redirect("/centro/empresas/listar_empresas.aspx?opcion=12&idenvalidar=" & idenvalidar.Value)
        End If

    End Sub

End Class

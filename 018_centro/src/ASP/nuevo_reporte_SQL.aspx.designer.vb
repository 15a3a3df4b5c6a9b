Option Explicit On

Imports centro
Imports System.Web

Namespace Global.ASP
    
    <System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()>  _
    Public Class reportes_reportespersonalizados_nuevo_reporte_sql_aspx
        Inherits Global.centro.nuevo_reporte_SQL
        Implements System.Web.IHttpAsyncHandler, System.Web.IHttpHandler
        Private Shared _stringResource As Object
        
        Private Shared _fileDependencies As Object
        
        Private Shared _initialized As Boolean
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Sub New()
            MyBase.New
            Me.AppRelativeVirtualPath = "~/reportes/reportespersonalizados/nuevo_reporte_SQL.aspx"
            If Not _initialized Then
                _stringResource = ReadStringResource(GetType(reportes_reportespersonalizados_nuevo_reporte_sql_aspx))
                _fileDependencies = GetWrappedFileDependencies(New String() {"~/reportes/reportespersonalizados/nuevo_reporte_SQL.aspx", "~/comunes/sql.aspx", "~/comunes/sql.aspx.vb", "~/reportes/reportespersonalizados/nuevo_reporte_SQL.aspx.vb", "~/comunes/menu_arriba.asp", "~/comunes/arriba.asp", "~/comunes/idents.asp"})
                _initialized = true
            End If
            Me.Server.ScriptTimeout = 30000000
            Me.AspCompatMode = true
        End Sub
        
        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return false
            End Get
        End Property
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlidenvalidar() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.idenvalidar = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlidenvalidar2() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.idenvalidar2 = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlad() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.ad = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlna() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.na = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlur() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.ur = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControladaptador() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.adaptador = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlopcion() As System.Web.UI.HtmlControls.HtmlInputHidden
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlInputHidden
            __ctrl = New System.Web.UI.HtmlControls.HtmlInputHidden
            Me.opcion = __ctrl
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlTitulo() As System.Web.UI.WebControls.Label
            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = New System.Web.UI.WebControls.Label
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl,System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(" Reporte Personalizado -> Paso 2<br> Indicar Procedimiento Almacenado"))
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlCNumFormatoReporte() As System.Web.UI.WebControls.TextBox
            Dim __ctrl As System.Web.UI.WebControls.TextBox
            __ctrl = New System.Web.UI.WebControls.TextBox
            Me.CNumFormatoReporte = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CNumFormatoReporte"
            __ctrl.Visible = false
            __ctrl.Columns = 1
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlLUsuario() As System.Web.UI.WebControls.Label
            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = New System.Web.UI.WebControls.Label
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlCDescripcion() As System.Web.UI.WebControls.Label
            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = New System.Web.UI.WebControls.Label
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CDescripcion"
            __ctrl.CssClass = "Labels"
            __ctrl.Font.Bold = true
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlCRPT() As System.Web.UI.WebControls.TextBox
            Dim __ctrl As System.Web.UI.WebControls.TextBox
            __ctrl = New System.Web.UI.WebControls.TextBox
            Me.CRPT = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CRPT"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlChkDetallado() As System.Web.UI.WebControls.CheckBox
            Dim __ctrl As System.Web.UI.WebControls.CheckBox
            __ctrl = New System.Web.UI.WebControls.CheckBox
            Me.ChkDetallado = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "ChkDetallado"
            __ctrl.Checked = true
            __ctrl.Text = "Detallado"
            __ctrl.Enabled = false
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlCProcedimiento() As System.Web.UI.WebControls.TextBox
            Dim __ctrl As System.Web.UI.WebControls.TextBox
            __ctrl = New System.Web.UI.WebControls.TextBox
            Me.CProcedimiento = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CProcedimiento"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlRequiredFieldValidator1() As System.Web.UI.WebControls.RequiredFieldValidator
            Dim __ctrl As System.Web.UI.WebControls.RequiredFieldValidator
            __ctrl = New System.Web.UI.WebControls.RequiredFieldValidator
            Me.RequiredFieldValidator1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "RequiredFieldValidator1"
            __ctrl.ControlToValidate = "CProcedimiento"
            __ctrl.ErrorMessage = "*"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlCProcedimientoDetalle() As System.Web.UI.WebControls.TextBox
            Dim __ctrl As System.Web.UI.WebControls.TextBox
            __ctrl = New System.Web.UI.WebControls.TextBox
            Me.CProcedimientoDetalle = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "CProcedimientoDetalle"
            __ctrl.Width = New System.Web.UI.WebControls.Unit(742.0R, System.Web.UI.WebControls.UnitType.Pixel)
            __ctrl.Height = New System.Web.UI.WebControls.Unit(203.0R, System.Web.UI.WebControls.UnitType.Pixel)
            __ctrl.TextMode = System.Web.UI.WebControls.TextBoxMode.MultiLine
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlLResultados() As System.Web.UI.WebControls.Label
            Dim __ctrl As System.Web.UI.WebControls.Label
            __ctrl = New System.Web.UI.WebControls.Label
            Me.LResultados = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LResultados"
            __ctrl.ForeColor = System.Drawing.Color.Red
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlBtnAceptar() As System.Web.UI.WebControls.Button
            Dim __ctrl As System.Web.UI.WebControls.Button
            __ctrl = New System.Web.UI.WebControls.Button
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("style", "Z-INDEX: 0")
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Siguiente >>"
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Function __BuildControlforma() As System.Web.UI.HtmlControls.HtmlForm
            Dim __ctrl As System.Web.UI.HtmlControls.HtmlForm
            __ctrl = New System.Web.UI.HtmlControls.HtmlForm
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            CType(__ctrl,System.Web.UI.IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            __ctrl.Name = "forma"
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl,System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlidenvalidar
            __parser.AddParsedSubObject(__ctrl1)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            Dim __ctrl2 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlidenvalidar2
            __parser.AddParsedSubObject(__ctrl2)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            Dim __ctrl3 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlad
            __parser.AddParsedSubObject(__ctrl3)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            Dim __ctrl4 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlna
            __parser.AddParsedSubObject(__ctrl4)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            Dim __ctrl5 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlur
            __parser.AddParsedSubObject(__ctrl5)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            Dim __ctrl6 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControladaptador
            __parser.AddParsedSubObject(__ctrl6)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            Dim __ctrl7 As System.Web.UI.HtmlControls.HtmlInputHidden = Me.__BuildControlopcion
            __parser.AddParsedSubObject(__ctrl7)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td align=""middle"">"))
            Dim __ctrl8 As System.Web.UI.WebControls.Label = Me.__BuildControlTitulo
            __parser.AddParsedSubObject(__ctrl8)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>"))
            Dim __ctrl9 As System.Web.UI.WebControls.TextBox = Me.__BuildControlCNumFormatoReporte
            __parser.AddParsedSubObject(__ctrl9)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</td>" & vbCrLf & StrDup(4, vbTab) & "<tr>" & vbCrLf & StrDup(5, vbTab) & "<td>" & vbCrLf & StrDup(6, vbTab) & "<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"">" & vbCrLf & StrDup(7, vbTab) & "<tr bgColor=""#000099"">" & vbCrLf & StrDup(8, vbTab) & "<td>Datos Generales</td>" & vbCrLf & StrDup(8, vbTab) & "<td width=""20%"">Usuario:" & vbCrLf & StrDup(9, vbTab)))
            Dim __ctrl10 As System.Web.UI.WebControls.Label = Me.__BuildControlLUsuario
            __parser.AddParsedSubObject(__ctrl10)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(7, vbTab) & "<tr>" & vbCrLf & StrDup(8, vbTab) & "<td colSpan=""2"">" & vbCrLf & StrDup(9, vbTab) & "<table class=""TablaAncha"" align=""center"">" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td>Descripcion</td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim __ctrl11 As System.Web.UI.WebControls.Label = Me.__BuildControlCDescripcion
            __parser.AddParsedSubObject(__ctrl11)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</td>" & vbCrLf & StrDup(11, vbTab) & "<td>Archivo RPT</td>" & vbCrLf & StrDup(11, vbTab) & "<td>" & vbCrLf & "                                                "))
            Dim __ctrl12 As System.Web.UI.WebControls.TextBox = Me.__BuildControlCRPT
            __parser.AddParsedSubObject(__ctrl12)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(10, vbTab) & "<tr>" & vbCrLf & StrDup(11, vbTab) & "<td></td>" & vbCrLf & StrDup(11, vbTab) & "<td>"))
            Dim __ctrl13 As System.Web.UI.WebControls.CheckBox = Me.__BuildControlChkDetallado
            __parser.AddParsedSubObject(__ctrl13)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(40384, 359, True))
            Dim __ctrl14 As System.Web.UI.WebControls.TextBox = Me.__BuildControlCProcedimiento
            __parser.AddParsedSubObject(__ctrl14)
            Dim __ctrl15 As System.Web.UI.WebControls.RequiredFieldValidator = Me.__BuildControlRequiredFieldValidator1
            __parser.AddParsedSubObject(__ctrl15)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td colSpan=""2"">&nbsp;</td>" & vbCrLf & StrDup(13, vbTab) & "</tr>" & vbCrLf & StrDup(13, vbTab) & "<tr>" & vbCrLf & StrDup(14, vbTab) & "<td colSpan=""2"">"))
            Dim __ctrl16 As System.Web.UI.WebControls.TextBox = Me.__BuildControlCProcedimientoDetalle
            __parser.AddParsedSubObject(__ctrl16)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("<br>" & vbCrLf & StrDup(15, vbTab)))
            Dim __ctrl17 As System.Web.UI.WebControls.Label = Me.__BuildControlLResultados
            __parser.AddParsedSubObject(__ctrl17)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(40743, 372, True))
            Dim __ctrl18 As System.Web.UI.WebControls.Button = Me.__BuildControlBtnAceptar
            __parser.AddParsedSubObject(__ctrl18)
            __parser.AddParsedSubObject(New System.Web.UI.LiteralControl("</td>" & vbCrLf & StrDup(10, vbTab) & "</tr>" & vbCrLf & StrDup(9, vbTab) & "</table>" & vbCrLf & StrDup(8, vbTab) & "</td>" & vbCrLf & StrDup(7, vbTab) & "</tr>" & vbCrLf & StrDup(6, vbTab) & "</table>" & vbCrLf & StrDup(5, vbTab) & "</td>" & vbCrLf & StrDup(4, vbTab) & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab))
            Return __ctrl
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Private Sub __BuildControlTree(ByVal __ctrl As Global.ASP.reportes_reportespersonalizados_nuevo_reporte_sql_aspx)
            Me.InitializeCulture
            Dim __ctrl1 As System.Web.UI.HtmlControls.HtmlForm = Me.__BuildControlforma
            Dim __parser As System.Web.UI.IParserAccessor = CType(__ctrl,System.Web.UI.IParserAccessor)
            __parser.AddParsedSubObject(__ctrl1)
            __ctrl.SetRenderMethodDelegate(New System.Web.UI.RenderMethod(AddressOf Me.__Render__control1))
        End Sub
        
        Private Sub __Render__control1(ByVal __w As System.Web.UI.HtmlTextWriter, ByVal parameterContainer As System.Web.UI.Control)
            Me.WriteUTF8ResourceString(__w, 41115, 403, True)
            Dim usuario As Object
            Dim op11 = Nothing
            Dim op12 = Nothing
            Dim op13 = Nothing
            Dim op14 = Nothing
            Dim op15 = Nothing
            Dim op31 = Nothing
            Dim op32 = Nothing
            Dim op93 = Nothing
            Dim op33 = Nothing
            Dim op34 = Nothing
            Dim op41 = Nothing
            Dim op42 = Nothing
            Dim op43 = Nothing
            Dim op44 = Nothing
            Dim op69 = Nothing
            Dim op65 = Nothing
            Dim op95 = Nothing
            Dim op51 = Nothing
            Dim op91 = Nothing
            Dim op107 = Nothing
            Dim op111 = Nothing
            Dim op112 = Nothing
            Dim op113 = Nothing
            Dim op57 = Nothing
            Dim op59 = Nothing
            Dim op97 = Nothing
            Dim op61 = Nothing
            Dim op63 = Nothing
            Dim op73 = Nothing
            Dim op75 = Nothing
            Dim op77 = Nothing
            Dim op79 = Nothing
            Dim op81 = Nothing
            Dim op83 = Nothing
            Dim op85 = Nothing
            Dim op87 = Nothing
            Dim op89 = Nothing
            Dim verFacturacion
            usuario = Me.Session("idenvalidar")
            Dim conn = CreateObject("Adodb.connection")
            Dim recordset = CreateObject("Adodb.recordset")
            Dim recordset2 = CreateObject("Adodb.recordset")
            conn.ConnectionString = Application("ConexionAsp")
            conn.Open()
            Try
            Dim seleccion = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(usuario), "'", "''") & "'"
            recordset.Open(seleccion, conn, 2, 3)
            While Not recordset.EOF
                    Select Case If(IsDBNull(recordset("opcion").value), 0, recordset("opcion").value)
                        Case 11
                            op11 = True
                        Case 12
                            op12 = True
                        Case 13
                            op13 = True
                        Case 14
                            op14 = True
                        Case 15
                            op15 = True
                        Case 31
                            op31 = True
                        Case 32
                            op32 = True
                        Case 93
                            op93 = True
                        Case 33
                            op33 = True
                        Case 34
                            op34 = True
                        Case 41
                            op41 = True
                        Case 42
                            op42 = True
                        Case 43
                            op43 = True
                        Case 44
                            op44 = True
                        Case 69
                            op69 = True
                        Case 65
                            op65 = True
                        Case 95
                            op95 = True
                        Case 51
                            op51 = True
                        Case 91
                            op91 = True
                        Case 107
                            op107 = True
                        Case 111
                            op111 = True
                        Case 112
                            op112 = True
                        Case 113
                            op113 = True
                        Case 57
                            op57 = True
                        Case 59
                            op59 = True
                        Case 97
                            op97 = True
                        Case 61
                            op61 = True
                        Case 63
                            op63 = True
                        Case 73
                            op73 = True
                            'ver si el usuario puede ver menu de facturacion
                        Case 75
                            op75 = True
                            'Ver si el usuario puede ver el menu de facturacion
                        Case 77
                            op77 = True
                            'Ver si es posible ver el menu de facturacion
                        Case 79
                            op79 = True
                            'Ver si es posible ver el menu de facturacion
                        Case 81
                            op81 = True
                            'Ver si es posible ver el menu de facturacion
                        Case 83
                            op83 = True
                            'Ver si es posible ver el menu de facturacion
                        Case 85
                            op85 = True
                            'Ver si es posible ver el menu de facturacion
                        Case 87
                            op87 = True
                            'Ver si es posible ver el menu de facturacion
                        Case 89
                            op89 = True
                    End Select
                recordset.movenext()
            End While
            recordset.close()
            seleccion = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            Session("FacturacionElectronica") = "0"
            recordset2.Open(seleccion, conn, 2, 3)
            While Not recordset2.EOF
                If recordset2("FE").Value = "1" Or recordset2("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If recordset2("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                recordset2.movenext()
            End While
            recordset2.close()
            verFacturacion = True
            If op69 = False And op95 = False And op51 = False Then
                verFacturacion = False
            End If
            Finally
                conn.close()
            End Try
            Me.WriteUTF8ResourceString(__w, 41518, 3100, True)
            If op12 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If op11 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If op15 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If op12 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If op14 = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If op13 = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If op31 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If op34 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If op93 = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If op33 = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If op31 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If op34 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If op93 = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If op33 = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op42 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If op41 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If op44 = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If op42 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If op43 = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If verFacturacion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If op91 = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op69 = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If op95 = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If op32 = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If op51 = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If op107 = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If op97 = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If op95 = True Then
                Me.WriteUTF8ResourceString(__w, 44618, 443, True)
            End If
            If op113 = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op112 = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If op111 = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If op112 = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            Me.WriteUTF8ResourceString(__w, 45061, 2563, True)
            If op13 = True Then
                Me.WriteUTF8ResourceString(__w, 47624, 739, True)
            End If
            If op65 = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If op87 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If op85 = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op57 = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If op59 = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If op61 = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If op63 = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If op73 = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If op79 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If op77 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If op75 = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            If op73 = True Or op75 = True Or op77 = True Or op79 = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If op83 = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If op87 = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            If op73 = True Or op75 = True Or op77 = True Or op79 = True Or op81 = True Or op83 = True Or op85 = True Or op87 = True Or op89 = True Then
                Me.WriteUTF8ResourceString(__w, 48363, 693, True)
            End If
            Me.WriteUTF8ResourceString(__w, 49056, 597, True)
            Me.WriteUTF8ResourceString(__w, 49653, 2362, True)
            Me.WriteUTF8ResourceString(__w, 52015, 941, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & "</body>" & vbCrLf & "</HTML>" & vbCrLf)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize
            Me.SetStringResourcePointer(_stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(_fileDependencies)
            Me.Request.ValidateInput
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Function GetTypeHashCode() As Integer
            Return -687791636
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub
        
        <System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

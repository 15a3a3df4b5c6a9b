Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class vehiculos_modifica_vehiculos2_aspx
        Inherits Global.vehiculos_modifica_vehiculos2
        Implements System.Web.IHttpAsyncHandler

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/vehiculos/modifica_vehiculos2.aspx"
            If Not vehiculos_modifica_vehiculos2_aspx.__initialized Then
                vehiculos_modifica_vehiculos2_aspx.__stringResource = ReadStringResource(GetType(vehiculos_modifica_vehiculos2_aspx))
                Dim dependencies(8) As String
                dependencies(0) = "~/comunes/semana2.htm"
                dependencies(1) = "~/comunes/datos_empresa.htm"
                dependencies(2) = "~/comunes/mes2.htm"
                dependencies(3) = "~/comunes/idents.asp"
                dependencies(4) = "~/comunes/menu_arriba.asp"
                dependencies(5) = "~/vehiculos/modifica_vehiculos2.aspx.vb"
                dependencies(6) = "~/comunes/horas1.htm"
                dependencies(7) = "~/comunes/arriba.asp"
                dependencies(8) = "~/vehiculos/modifica_vehiculos2.aspx"
                vehiculos_modifica_vehiculos2_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                vehiculos_modifica_vehiculos2_aspx.__initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
            Me.AspCompatMode = True
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlMensaje() As BunnyBear.msgBox
            Dim __ctrl As New BunnyBear.msgBox()
            Me.Mensaje = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Mensaje"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlidenvalidar() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.idenvalidar = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar"
            __ctrl.Name = "idenvalidar"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlidenvalidar2() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.idenvalidar2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "idenvalidar2"
            __ctrl.Name = "idenvalidar2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlad() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.ad = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ad"
            __ctrl.Name = "ad"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlna() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.na = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "na"
            __ctrl.Name = "na"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlur() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.ur = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "ur"
            __ctrl.Name = "ur"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControladaptador() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.adaptador = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "adaptador"
            __ctrl.Name = "adaptador"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlopcion() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.opcion = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.ID = "opcion"
            __ctrl.Name = "opcion"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlTitulo() As Label
            Dim __ctrl As New Label()
            Me.Titulo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Titulo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlVarHorasAutorizadas() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.VarHorasAutorizadas = __ctrl
            __ctrl.ID = "VarHorasAutorizadas"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Name = "VarHorasAutorizadas"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlVarDiasAutorizadosMensual() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.VarDiasAutorizadosMensual = __ctrl
            __ctrl.ID = "VarDiasAutorizadosMensual"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Name = "VarDiasAutorizadosMensual"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlVarDiasAutorizadosSemanal() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.VarDiasAutorizadosSemanal = __ctrl
            __ctrl.ID = "VarDiasAutorizadosSemanal"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Name = "VarDiasAutorizadosSemanal"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCNumEmpresa() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumEmpresa = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumEmpresa"
            __ctrl.Visible = False
            __ctrl.Columns = 1
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCLocalizacion() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.CLocalizacion = __ctrl
            __ctrl.ID = "CLocalizacion"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Name = "CLocalizacion"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCNumVehiculo() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumVehiculo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumVehiculo"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCDescripcion() As TextBox
            Dim __ctrl As New TextBox()
            Me.CDescripcion = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CDescripcion"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCNumUsuario() As TextBox
            Dim __ctrl As New TextBox()
            Me.CNumUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CNumUsuario"
            __ctrl.Columns = 1
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlAvance() As HtmlInputHidden
            Dim __ctrl As New HtmlInputHidden()
            Me.Avance = __ctrl
            __ctrl.ID = "Avance"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "hidden")
            __ctrl.Value = "1"
            __ctrl.Name = "Avance"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLUsuario() As Label
            Dim __ctrl As New Label()
            Me.LUsuario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LUsuario"
            __ctrl.CssClass = "Labels"
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Undefined"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control5() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Raz&oacute;n Social"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCRazonSocial() As Label
            Dim __ctrl As New Label()
            Me.CRazonSocial = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CRazonSocial"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control6() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControlCRazonSocial())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control7() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Nombre Corto"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCSiglas() As Label
            Dim __ctrl As New Label()
            Me.CSiglas = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CSiglas"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control8() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControlCSiglas())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Sub __BuildControl__control4(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control5())
            __ctrl.Add(Me.__BuildControl__control6())
            __ctrl.Add(Me.__BuildControl__control7())
            __ctrl.Add(Me.__BuildControl__control8())
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control3() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control4(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control11() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("RFC"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCRFC() As Label
            Dim __ctrl As New Label()
            Me.CRFC = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CRFC"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control12() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControlCRFC())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlBtnCambiarEmpresa() As HtmlInputButton
            Dim __ctrl As New HtmlInputButton()
            Me.BtnCambiarEmpresa = __ctrl
            __ctrl.ID = "BtnCambiarEmpresa"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "button")
            __ctrl.Value = "Cambiar Empresa"
            __ctrl.Name = "BtnCambiarEmpresa"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control13() As HtmlTableCell
            Dim __ctrl As New HtmlTableCell("td")
            __ctrl.ColSpan = 2
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.__BuildControlBtnCambiarEmpresa())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Sub __BuildControl__control10(ByVal __ctrl As HtmlTableCellCollection)
            __ctrl.Add(Me.__BuildControl__control11())
            __ctrl.Add(Me.__BuildControl__control12())
            __ctrl.Add(Me.__BuildControl__control13())
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control9() As HtmlTableRow
            Dim __ctrl As New HtmlTableRow()
            Me.__BuildControl__control10(__ctrl.Cells)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Sub __BuildControl__control2(ByVal __ctrl As HtmlTableRowCollection)
            __ctrl.Add(Me.__BuildControl__control3())
            __ctrl.Add(Me.__BuildControl__control9())
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlTable2() As HtmlTable
            Dim __ctrl As New HtmlTable()
            Me.Table2 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("class", "TablaAncha")
            __ctrl.ID = "Table2"
            __ctrl.Align = "center"
            Me.__BuildControl__control2(__ctrl.Rows)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCSecDespVehi() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.CSecDespVehi = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CSecDespVehi"
            __ctrl.DataValueField = "SecDespacho"
            __ctrl.DataTextField = "Descripcion"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLSecDespVehi() As Label
            Dim __ctrl As New Label()
            Me.LSecDespVehi = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSecDespVehi"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel1() As Panel
            Dim __ctrl As New Panel()
            Me.Panel1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel1"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        <fieldset>" & vbCrLf & "                                                        <legend style=""color: #0000C0"">Sec. para Despacho:</legend>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                            "))
            __parser.AddParsedSubObject(Me.__BuildControlCSecDespVehi())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlLSecDespVehi())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCTipoSaldo() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.CTipoSaldo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CTipoSaldo"
            __ctrl.DataValueField = "TipoSaldo"
            __ctrl.DataTextField = "Descripcion"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLTipoSaldo() As Label
            Dim __ctrl As New Label()
            Me.LTipoSaldo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTipoSaldo"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel2() As Panel
            Dim __ctrl As New Panel()
            Me.Panel2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel2"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        <fieldset>" & vbCrLf & "                                                        <legend style=""color: #0000C0"">Tipo Saldo:</legend>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                            "))
            __parser.AddParsedSubObject(Me.__BuildControlCTipoSaldo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlLTipoSaldo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                    </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCTipoPeriodo() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.CTipoPeriodo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CTipoPeriodo"
            __ctrl.DataValueField = "TipoPeriodo"
            __ctrl.DataTextField = "Descripcion"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCCargaMaxPeriodo() As TextBox
            Dim __ctrl As New TextBox()
            Me.CCargaMaxPeriodo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CCargaMaxPeriodo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "TEXT-ALIGN: right")
            __ctrl.Columns = 8
            __ctrl.MaxLength = 10
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlCUnidadDeSaldo() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.CUnidadDeSaldo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "CUnidadDeSaldo"
            __ctrl.DataValueField = "UnidadDeSaldo"
            __ctrl.DataTextField = "Descripcion"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLTipoPeriodo() As Label
            Dim __ctrl As New Label()
            Me.LTipoPeriodo = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LTipoPeriodo"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel3() As Panel
            Dim __ctrl As New Panel()
            Me.Panel3 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel3"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        <fieldset>" & vbCrLf & "                                                        <legend style=""color: #0000C0"">Presupuesto</legend>" & vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlCTipoPeriodo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlCCargaMaxPeriodo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlCUnidadDeSaldo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlLTipoPeriodo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLCargaMax() As Label
            Dim __ctrl As New Label()
            Me.LCargaMax = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LCargaMax"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLabel1() As Label
            Dim __ctrl As New Label()
            Me.Label1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Label1"
            __ctrl.Font.Bold = True
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Litros"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel4() As Panel
            Dim __ctrl As New Panel()
            Me.Panel4 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel4"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                 " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        <fieldset>" & vbCrLf & "                                                        <legend style=""color: #0000C0"">Carga M&aacute;x p Vta</legend>" & vbCrLf & "                                                        "))
            __parser.AddParsedSubObject(Me.__BuildControlLCargaMax())
            __parser.AddParsedSubObject(Me.__BuildControlLabel1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLFechaCaducidad() As Label
            Dim __ctrl As New Label()
            Me.LFechaCaducidad = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LFechaCaducidad"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel5() As Panel
            Dim __ctrl As New Panel()
            Me.Panel5 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel5"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                 <fieldset>" & vbCrLf & "                    <legend style=""color: #0000C0"">Fecha de Caducidad</legend>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlLFechaCaducidad())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLOpciones() As Label
            Dim __ctrl As New Label()
            Me.LOpciones = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LOpciones"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel9() As Panel
            Dim __ctrl As New Panel()
            Me.Panel9 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel9"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                         <fieldset>" & vbCrLf & "                    <legend style=""color: #0000C0"">Opciones Especiales</legend>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                                  "))
            __parser.AddParsedSubObject(Me.__BuildControlLOpciones())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                                  </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlProductosAut() As ListBox
            Dim __ctrl As New ListBox()
            Me.ProductosAut = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ProductosAut"
            __ctrl.Rows = 3
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel8() As Panel
            Dim __ctrl As New Panel()
            Me.Panel8 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel8"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(0, 492, True))
            __parser.AddParsedSubObject(Me.__BuildControlProductosAut())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                               </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                            </tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        </table>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlddEstadoOper() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.ddEstadoOper = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ddEstadoOper"
            __ctrl.DataValueField = "EstadoOper"
            __ctrl.DataTextField = "Descripcion"
            __ctrl.Visible = False
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLEstadoOper() As Label
            Dim __ctrl As New Label()
            Me.LEstadoOper = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LEstadoOper"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel10() As Panel
            Dim __ctrl As New Panel()
            Me.Panel10 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel10"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(492, 533, True))
            __parser.AddParsedSubObject(Me.__BuildControlddEstadoOper())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                                                           "))
            __parser.AddParsedSubObject(Me.__BuildControlLEstadoOper())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1025, 258, True))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlTodosH1() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.TodosH1 = __ctrl
            __ctrl.ID = "TodosH1"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "NingunoH1.checked=false;SeleccionarTodos(5)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Name = "TodosH1"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLHoras1() As Label
            Dim __ctrl As New Label()
            Me.LHoras1 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LHoras1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlNingunoH1() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.NingunoH1 = __ctrl
            __ctrl.ID = "NingunoH1"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "TodosH1.checked=false;QuitarTodos(5)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Name = "NingunoH1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH11() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H11 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H11"
            __ctrl.ID = "H11"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH12() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H12 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H12"
            __ctrl.ID = "H12"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH13() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H13 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H13"
            __ctrl.ID = "H13"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH14() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H14 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H14"
            __ctrl.ID = "H14"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH15() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H15 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H15"
            __ctrl.ID = "H15"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH16() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H16 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H16"
            __ctrl.ID = "H16"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH17() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H17 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H17"
            __ctrl.ID = "H17"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH18() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H18 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H18"
            __ctrl.ID = "H18"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH19() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H19 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H19"
            __ctrl.ID = "H19"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH110() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H110 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H110"
            __ctrl.ID = "H110"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH111() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H111 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H111"
            __ctrl.ID = "H111"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH112() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H112 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H112"
            __ctrl.ID = "H112"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH113() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H113 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H113"
            __ctrl.ID = "H113"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH114() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H114 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H114"
            __ctrl.ID = "H114"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH115() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H115 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H115"
            __ctrl.ID = "H115"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH116() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H116 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H116"
            __ctrl.ID = "H116"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH117() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H117 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H117"
            __ctrl.ID = "H117"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH118() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H118 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H118"
            __ctrl.ID = "H118"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH119() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H119 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H119"
            __ctrl.ID = "H119"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH120() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H120 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H120"
            __ctrl.ID = "H120"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH121() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H121 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H121"
            __ctrl.ID = "H121"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH122() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H122 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H122"
            __ctrl.ID = "H122"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH123() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H123 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H123"
            __ctrl.ID = "H123"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlH124() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.H124 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(5)")
            __ctrl.Value = "5"
            __ctrl.Name = "H124"
            __ctrl.ID = "H124"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel7() As Panel
            Dim __ctrl As New Panel()
            Me.Panel7 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel7"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                 <fieldset>" & vbCrLf & "                    <legend style=""color: #0000C0"">Horas Autorizadas</legend>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        "))
            __parser.AddParsedSubObject(New LiteralControl("<table class=""TablaAncha"" align=""center"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlTodosH1())
            __parser.AddParsedSubObject(New LiteralControl("Todas</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlLHoras1())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlNingunoH1())
            __parser.AddParsedSubObject(New LiteralControl("Ninguna</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colspan=""3"">" & vbCrLf & vbTab & vbTab & vbTab & "<table CLASS=""TablaAncha"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH11())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>00:00 - 00:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH12())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>01:00 - 01:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH13())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>02:00 - 02:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH14())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>03:00 - 03:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH15())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>04:00 - 04:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH16())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>05:00 - 05:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH17())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>06:00 - 06:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH18())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>07:00 - 07:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH19())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>08:00 - 08:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH110())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>09:00 - 09:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH111())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>10:00 - 10:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH112())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>11:00 - 11:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH113())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>12:00 - 12:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH114())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>13:00 - 13:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH115())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>14:00 - 14:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH116())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>15:00 - 15:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH117())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>16:00 - 16:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH118())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>17:00 - 17:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH119())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>18:00 - 18:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH120())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>19:00 - 19:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH121())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>20:00 - 20:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH122())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>21:00 - 21:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH123())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>22:00 - 22:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlH124())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>23:00 - 23:59</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlTodosM2() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.TodosM2 = __ctrl
            __ctrl.ID = "TodosM2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "NingunoM2.checked=false;SeleccionarTodos(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Name = "TodosM2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLMes2() As Label
            Dim __ctrl As New Label()
            Me.LMes2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LMes2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlNingunoM2() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.NingunoM2 = __ctrl
            __ctrl.ID = "NingunoM2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "TodosM2.checked=false;QuitarTodos(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Name = "NingunoM2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM21() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M21 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M21"
            __ctrl.ID = "M21"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM22() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M22 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M22"
            __ctrl.ID = "M22"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM23() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M23 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M23"
            __ctrl.ID = "M23"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM24() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M24 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M24"
            __ctrl.ID = "M24"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM25() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M25 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M25"
            __ctrl.ID = "M25"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM26() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M26 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M26"
            __ctrl.ID = "M26"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM27() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M27 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M27"
            __ctrl.ID = "M27"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM28() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M28 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M28"
            __ctrl.ID = "M28"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM29() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M29 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M29"
            __ctrl.ID = "M29"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM210() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M210 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M210"
            __ctrl.ID = "M210"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM211() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M211 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M211"
            __ctrl.ID = "M211"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM212() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M212 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M212"
            __ctrl.ID = "M212"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM213() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M213 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M213"
            __ctrl.ID = "M213"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM214() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M214 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M214"
            __ctrl.ID = "M214"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM215() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M215 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M215"
            __ctrl.ID = "M215"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM216() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M216 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M216"
            __ctrl.ID = "M216"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM217() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M217 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M217"
            __ctrl.ID = "M217"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM218() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M218 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M218"
            __ctrl.ID = "M218"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM219() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M219 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M219"
            __ctrl.ID = "M219"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM220() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M220 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M220"
            __ctrl.ID = "M220"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM221() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M221 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M221"
            __ctrl.ID = "M221"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM222() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M222 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M222"
            __ctrl.ID = "M222"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM223() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M223 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M223"
            __ctrl.ID = "M223"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM224() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M224 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M224"
            __ctrl.ID = "M224"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM225() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M225 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M225"
            __ctrl.ID = "M225"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM226() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M226 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M226"
            __ctrl.ID = "M226"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM227() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M227 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M227"
            __ctrl.ID = "M227"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM228() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M228 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M228"
            __ctrl.ID = "M228"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM229() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M229 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M229"
            __ctrl.ID = "M229"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM230() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M230 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M230"
            __ctrl.ID = "M230"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlM231() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.M231 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(4)")
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "4"
            __ctrl.Name = "M231"
            __ctrl.ID = "M231"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlTodosS2() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.TodosS2 = __ctrl
            __ctrl.ID = "TodosS2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "NingunoS2.checked=false;SeleccionarTodos(2)")
            __ctrl.Name = "TodosS2"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLSemana2() As Label
            Dim __ctrl As New Label()
            Me.LSemana2 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LSemana2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlNingunoS2() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.NingunoS2 = __ctrl
            __ctrl.ID = "NingunoS2"
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "TodosS2.checked=false;QuitarTodos(2)")
            __ctrl.Name = "NingunoS2"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS21() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S21 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S21"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S21"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS22() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S22 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S22"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S22"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS23() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S23 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S23"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S23"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS24() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S24 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S24"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S24"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS25() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S25 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S25"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S25"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS26() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S26 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S26"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S26"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlS27() As HtmlInputCheckBox
            Dim __ctrl As New HtmlInputCheckBox()
            Me.S27 = __ctrl
            CType(__ctrl, IAttributeAccessor).SetAttribute("type", "checkbox")
            __ctrl.Value = "2"
            __ctrl.Name = "S27"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onclick", "Verificar(2)")
            __ctrl.ID = "S27"
            __ctrl.Checked = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlLDiasAutorizados() As Label
            Dim __ctrl As New Label()
            Me.LDiasAutorizados = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "LDiasAutorizados"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanel6() As Panel
            Dim __ctrl As New Panel()
            Me.Panel6 = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Panel6"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1283, 370, True))
            __parser.AddParsedSubObject(New LiteralControl("<table class=""TablaAncha"" align=""center"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colSpan=""11"">" & vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaAncha"" width=""100%"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlTodosM2())
            __parser.AddParsedSubObject(New LiteralControl("Todos&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlLMes2())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlNingunoM2())
            __parser.AddParsedSubObject(New LiteralControl("Ninguno</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & "</table>" & vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM21())
            __parser.AddParsedSubObject(New LiteralControl("1&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM22())
            __parser.AddParsedSubObject(New LiteralControl("2&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM23())
            __parser.AddParsedSubObject(New LiteralControl("3&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM24())
            __parser.AddParsedSubObject(New LiteralControl("4&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM25())
            __parser.AddParsedSubObject(New LiteralControl("5&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM26())
            __parser.AddParsedSubObject(New LiteralControl("6&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM27())
            __parser.AddParsedSubObject(New LiteralControl("7&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM28())
            __parser.AddParsedSubObject(New LiteralControl("8&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM29())
            __parser.AddParsedSubObject(New LiteralControl("9&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM210())
            __parser.AddParsedSubObject(New LiteralControl("10</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle""></td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM211())
            __parser.AddParsedSubObject(New LiteralControl("11</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM212())
            __parser.AddParsedSubObject(New LiteralControl("12</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM213())
            __parser.AddParsedSubObject(New LiteralControl("13</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM214())
            __parser.AddParsedSubObject(New LiteralControl("14</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM215())
            __parser.AddParsedSubObject(New LiteralControl("15</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM216())
            __parser.AddParsedSubObject(New LiteralControl("16</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM217())
            __parser.AddParsedSubObject(New LiteralControl("17</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM218())
            __parser.AddParsedSubObject(New LiteralControl("18</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM219())
            __parser.AddParsedSubObject(New LiteralControl("19</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM220())
            __parser.AddParsedSubObject(New LiteralControl("20</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle""></td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM221())
            __parser.AddParsedSubObject(New LiteralControl("21</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM222())
            __parser.AddParsedSubObject(New LiteralControl("22</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM223())
            __parser.AddParsedSubObject(New LiteralControl("23</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM224())
            __parser.AddParsedSubObject(New LiteralControl("24</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM225())
            __parser.AddParsedSubObject(New LiteralControl("25</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM226())
            __parser.AddParsedSubObject(New LiteralControl("26</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM227())
            __parser.AddParsedSubObject(New LiteralControl("27</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM228())
            __parser.AddParsedSubObject(New LiteralControl("28</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM229())
            __parser.AddParsedSubObject(New LiteralControl("29</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM230())
            __parser.AddParsedSubObject(New LiteralControl("30</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlM231())
            __parser.AddParsedSubObject(New LiteralControl("31</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<tr class=""Oculto"" id=""Tr2"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(New LiteralControl("<table class=""TablaAncha"" align=""center"">" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlTodosS2())
            __parser.AddParsedSubObject(New LiteralControl("Todos&nbsp;&nbsp;&nbsp;</td>" & vbCrLf & vbTab & vbTab & "<td colSpan=""5"" align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlLSemana2())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlNingunoS2())
            __parser.AddParsedSubObject(New LiteralControl("Ninguno</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS21())
            __parser.AddParsedSubObject(New LiteralControl("Domingo</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS22())
            __parser.AddParsedSubObject(New LiteralControl("Lunes</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS23())
            __parser.AddParsedSubObject(New LiteralControl("Martes</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS24())
            __parser.AddParsedSubObject(New LiteralControl("Miercoles</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS25())
            __parser.AddParsedSubObject(New LiteralControl("Jueves</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS26())
            __parser.AddParsedSubObject(New LiteralControl("Viernes</td>" & vbCrLf & vbTab & vbTab & "<td align=""middle"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlS27())
            __parser.AddParsedSubObject(New LiteralControl("Sabado&nbsp;</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>" & vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</table>"))
            __parser.AddParsedSubObject(Me.__BuildControlLDiasAutorizados())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                            </fieldset>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control15() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "1"
            __ctrl.Selected = True
            __ctrl.Text = "Todos"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control16() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "2"
            __ctrl.Text = "Departamentos Seleccionados"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControl__control17() As ListItem
            Dim __ctrl As New ListItem()
            __ctrl.Value = "3"
            __ctrl.Text = "Vehiculos Seleccionados"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Sub __BuildControl__control14(ByVal __ctrl As ListItemCollection)
            __ctrl.Add(Me.__BuildControl__control15())
            __ctrl.Add(Me.__BuildControl__control16())
            __ctrl.Add(Me.__BuildControl__control17())
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlChkDeptos() As RadioButtonList
            Dim __ctrl As New RadioButtonList()
            Me.ChkDeptos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "ChkDeptos"
            __ctrl.CssClass = "Labels"
            __ctrl.AutoPostBack = True
            Me.__BuildControl__control14(__ctrl.Items)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlDeptos() As ListBox
            Dim __ctrl As New ListBox()
            Me.Deptos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Deptos"
            __ctrl.Rows = 10
            __ctrl.SelectionMode = ListSelectionMode.Multiple
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanelDeptos() As Panel
            Dim __ctrl As New Panel()
            Me.PanelDeptos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelDeptos"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Departamentos<br />" & vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlDeptos())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlVehiculos() As ListBox
            Dim __ctrl As New ListBox()
            Me.Vehiculos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Vehiculos"
            __ctrl.Rows = 10
            __ctrl.SelectionMode = ListSelectionMode.Multiple
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlPanelVehiculos() As Panel
            Dim __ctrl As New Panel()
            Me.PanelVehiculos = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "PanelVehiculos"
            __ctrl.Visible = False
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl("Vehiculos<br />" & vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlVehiculos())
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlBtnAceptar() As Button
            Dim __ctrl As New Button()
            Me.BtnAceptar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnAceptar"
            __ctrl.Text = "Aplicar Cambios"
            __ctrl.Width = New Unit(140.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlBtnCancelar() As Button
            Dim __ctrl As New Button()
            Me.BtnCancelar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "BtnCancelar"
            __ctrl.Text = "Cancelar"
            __ctrl.Width = New Unit(140.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Function __BuildControlforma() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.forma = __ctrl
            __ctrl.ID = "forma"
            __ctrl.Name = "forma"
            CType(__ctrl, IAttributeAccessor).SetAttribute("onsubmit", "subm();")
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlidenvalidar())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlidenvalidar2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlad())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlna())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlur())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControladaptador())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControlopcion())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & "<table class=""TablaPrincipal"" align=""center"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td align=""middle"">"))
            __parser.AddParsedSubObject(Me.__BuildControlTitulo())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "<hr />" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "&nbsp;&nbsp;&nbsp;" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlVarHorasAutorizadas())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlVarDiasAutorizadosMensual())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlVarDiasAutorizadosSemanal())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlCNumEmpresa())
            __parser.AddParsedSubObject(Me.__BuildControlCLocalizacion())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlCNumVehiculo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlCDescripcion())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlCNumUsuario())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlAvance())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "</tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & "<td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(New LiteralControl("<table class=""TablaSecAzul"" cellSpacing=""0"" align=""center"" ID=""Table1"">" & vbCrLf & vbTab & "<tr bgColor=""#000099"">" & vbCrLf & vbTab & vbTab & "<td>Datos de la Empresa</td>" & vbCrLf & vbTab & vbTab & "<td width=""20%"">Usuario:" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlLUsuario())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & vbTab & "<tr>" & vbCrLf & vbTab & vbTab & "<td colSpan=""2"">" & vbCrLf & vbTab & vbTab & vbTab))
            __parser.AddParsedSubObject(Me.__BuildControlTable2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & "</td>" & vbCrLf & vbTab & "</tr>" & vbCrLf & "</table>"))
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(1653, 430, True))
            __parser.AddParsedSubObject(Me.__BuildControlPanel1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & "                                            <td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel3())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel4())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "            </tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        </table>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "        <table class=""TablaAngosta"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "            <tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td valign=""top"">" & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                " & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel5())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td  valign=""top"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel9())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td colspan=""2""  valign=""top"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel8())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & "                                                <td colspan=""2""  valign=""top"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel10())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </table>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <table class=""TablaAncha"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td colspan=""4"" valign=""top"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                 "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel7())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                </tr>" & vbTab & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td colspan=""4"">" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlPanel6())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2083, 545, True))
            __parser.AddParsedSubObject(Me.__BuildControlChkDeptos())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td valign=""top"">"))
            __parser.AddParsedSubObject(Me.__BuildControlPanelDeptos())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td>" & vbCrLf & "                                                    </td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "                <td valign=""top"">"))
            __parser.AddParsedSubObject(Me.__BuildControlPanelVehiculos())
            __parser.AddParsedSubObject(New LiteralControl("</td>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "            </tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "            <tr>" & vbCrLf & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & vbTab & "            <td colspan=""4"" align=""center"">" & vbCrLf & "                                            "))
            __parser.AddParsedSubObject(Me.__BuildControlBtnAceptar())
            __parser.AddParsedSubObject(New LiteralControl("&nbsp;&nbsp;" & vbCrLf & "                                            "))
            __parser.AddParsedSubObject(Me.__BuildControlBtnCancelar())
            __parser.AddParsedSubObject(Me.CreateResourceBasedLiteralControl(2628, 381, True))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Private Sub __BuildControlTree(ByVal __ctrl As vehiculos_modifica_vehiculos2_aspx)
            Me.InitializeCulture()
            Dim mensajeCtrl As BunnyBear.msgBox = Me.__BuildControlMensaje()
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(mensajeCtrl)
            __parser.AddParsedSubObject(Me.__BuildControlforma())
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            Me.WriteUTF8ResourceString(__w, 3009, 403, True)
            Dim Administracion, PagosCuenta, Opcion81, CancPagosCuenta, AbonoCargo, conexion, Configuracion, ConsultaEmpresa, ConsultaEstacion, ConsultaConductor, Opcion89, ConsultaUsuario, Depuracion, ModificaEmpresa, ModificaEstacion, ModificaConductor, ModificaUsuario, BajaConductor, BajaEmpresa, BajaEstacion, BajaUsuario, ExportarId, ReporteFacturas, FacturaCredito, FacturaDeposito, FacturaRapida, FinalizarVenta
            Dim identificador
            Dim Listados, ManejoProductos, CorteEmpresas
            Dim rsOpciones, rsConfiguracion
            Dim Presupuesto, ReimpresionFacturas, ReporteCentro, ReporteEmpresa, FormatosTexto, sql, SuspConductor, SuspEmpresa, SuspUsuario, TransferirDepto

            identificador = Session("idenvalidar")
            conexion = CreateObject("Adodb.connection")
            rsOpciones = CreateObject("Adodb.recordset")
            rsConfiguracion = CreateObject("Adodb.recordset")
            conexion.ConnectionString = Application("ConexionAsp")
            conexion.Open()
            Try
            sql = "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador='" & Replace(CStr(identificador), "'", "''") & "'"
            rsOpciones.Open(sql, conexion, 2, 3)
            Do While Not rsOpciones.EOF
                Select Case If(IsDBNull(rsOpciones("opcion").value), 0, rsOpciones("opcion").value)
                    Case 11
                        BajaEmpresa = True
                    Case 12
                        ModificaEmpresa = True
                    Case 13
                        AbonoCargo = True
                    Case 14
                        SuspEmpresa = True
                    Case 15
                        ConsultaEmpresa = True
                    Case 31
                        BajaConductor = True
                    Case 32
                        ModificaConductor = True
                    Case 93
                        Presupuesto = True
                    Case 33
                        SuspConductor = True
                    Case 34
                        ConsultaConductor = True
                    Case 41
                        BajaUsuario = True
                    Case 42
                        ModificaUsuario = True
                    Case 43
                        SuspUsuario = True
                    Case 44
                        ConsultaUsuario = True
                    Case 69
                        ManejoProductos = True
                    Case 65
                        FinalizarVenta = True
                    Case 95
                        TransferirDepto = True
                    Case 51
                        Depuracion = True
                    Case 91
                        Configuracion = True
                    Case 107
                        CorteEmpresas = True
                    Case 111
                        BajaEstacion = True
                    Case 112
                        ModificaEstacion = True
                    Case 113
                        ConsultaEstacion = True
                    Case 57
                        ReporteEmpresa = True
                    Case 59
                        ReporteCentro = True
                    Case 97
                        ExportarId = True
                    Case 61
                        Listados = True
                    Case 63
                        FormatosTexto = True
                    Case 73
                        ReporteFacturas = True
                    Case 75
                        FacturaDeposito = True
                    Case 77
                        FacturaCredito = True
                    Case 79
                        FacturaRapida = True
                    Case 81
                        Opcion81 = True
                    Case 83
                        ReimpresionFacturas = True
                    Case 85
                        CancPagosCuenta = True
                    Case 87
                        PagosCuenta = True
                    Case 89
                        Opcion89 = True
                End Select
                rsOpciones.movenext()
            Loop
            rsOpciones.close()
            sql = "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'"
            Session("FacturacionElectronica") = "0"
            rsConfiguracion.Open(sql, conexion, 2, 3)
            Do While Not rsConfiguracion.EOF
                If rsConfiguracion("FE").Value = "1" Or rsConfiguracion("FE").Value = "2" Then
                    Session("FacturacionElectronica") = "1"
                    If rsConfiguracion("FE").Value = "1" Then
                        Session("MetodoFacturacionE") = "BUZONFISCAL"
                    Else
                        Session("MetodoFacturacionE") = ""
                    End If
                Else
                    Session("FacturacionElectronica") = "0"
                    Session("MetodoFacturacionE") = ""
                End If
                rsConfiguracion.movenext()
            Loop
            rsConfiguracion.close()
            Administracion = True
            If ManejoProductos = False And TransferirDepto = False And Depuracion = False Then
                Administracion = False
            End If
            Finally
                conexion.close()
            End Try
            Me.WriteUTF8ResourceString(__w, 3412, 3100, True)
            If ModificaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/empresas/alta_empresa.aspx;"");" & vbCrLf & "        ")
            End If
            If BajaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;"");" & vbCrLf & "        ")
            End If
            If ConsultaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;"");" & vbCrLf & "        ")
            End If
            If ModificaEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;"");" & vbCrLf & "        ")
            End If
            If SuspEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;"");" & vbCrLf & "        ")
            End If
            If AbonoCargo = True Then
                __w.Write(vbTab & vbCrLf & "        aI(""text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""conductores"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;"");" & vbCrLf & "        ")
            End If
            If BajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If ConsultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If Presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If SuspConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "    }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""vehiculos"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;"");" & vbCrLf & "        ")
            End If
            If BajaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;"");" & vbCrLf & "        ")
            End If
            If ConsultaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;"");" & vbCrLf & "        ")
            End If
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;"");" & vbCrLf & "        ")
            End If
            If Presupuesto = True Then
                __w.Write(vbCrLf & "        aI(""text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;"");" & vbCrLf & "        ")
            End If
            If SuspConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;"");" & vbCrLf & "        ")
            End If
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""usuarios"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ModificaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/usuarios/alta_usuario.aspx;"");" & vbCrLf & "        ")
            End If
            If BajaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;"");" & vbCrLf & "        ")
            End If
            If ConsultaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;"");" & vbCrLf & "        ")
            End If
            If ModificaUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;"");" & vbCrLf & "        ")
            End If
            If SuspUsuario = True Then
                __w.Write(vbCrLf & "        aI(""text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & "    " & vbCrLf & "    with(milonic=new menuname(""centro"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If Administracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=administracion;text=Administracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""showmenu=consultas;text=Consultas;"");" & vbCrLf & "        ")
            If Configuracion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=configuracion;text=Configuracion;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbCrLf & "    with(milonic=new menuname(""administracion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ManejoProductos = True Then
                __w.Write(vbCrLf & "        aI(""text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;"");" & vbCrLf & "        ")
            End If
            If TransferirDepto = True Then
                __w.Write(vbCrLf & "        aI(""text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;"");" & vbCrLf & "        ")
            End If
            If ModificaConductor = True Then
                __w.Write(vbCrLf & "        aI(""text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;"");" & vbCrLf & "        ")
            End If
            If Depuracion = True Then
                __w.Write(vbCrLf & "        aI(""text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;"");" & vbCrLf & "        ")
            End If
            If CorteEmpresas = True Then
                __w.Write(vbCrLf & "        aI(""text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If ExportarId = True Then
                __w.Write(vbCrLf & "        aI(""text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;"");" & vbCrLf & "        ")
            End If
            If TransferirDepto = True Then
                Me.WriteUTF8ResourceString(__w, 6512, 443, True)
            End If
            If ConsultaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""showmenu=estaciones;text=Estaciones;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""estaciones"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ModificaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;"");" & vbCrLf & "        ")
            End If
            If BajaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;"");" & vbCrLf & "        ")
            If ModificaEstacion = True Then
                __w.Write(vbCrLf & "        aI(""text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;"");" & vbCrLf & "        aI(""showmenu=usuariosestaciones;text=Usuarios;"");" & vbCrLf & "        ")
            End If
            Me.WriteUTF8ResourceString(__w, 6955, 2563, True)
            If AbonoCargo = True Then
                Me.WriteUTF8ResourceString(__w, 9518, 739, True)
            End If
            If FinalizarVenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;"");" & vbCrLf & "        ")
            End If
            If PagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            If CancPagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        aI(""text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;"");" & vbCrLf & "    }" & vbCrLf & "  " & vbCrLf & "    with(milonic=new menuname(""reportes"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If ReporteEmpresa = True Then
                __w.Write(vbCrLf & "        aI(""text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;"");" & vbCrLf & "        ")
            End If
            If ReporteCentro = True Then
                __w.Write(vbCrLf & "        aI(""text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;"");" & vbCrLf & "        aI(""text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;"");" & vbCrLf & "        ")
            End If
            If Listados = True Then
                __w.Write(vbCrLf & "        aI(""text=Listados;url=/centro/reportes/listados/listados.aspx;"");" & vbCrLf & "        ")
            End If
            If FormatosTexto = True Then
                __w.Write(vbCrLf & "        aI(""text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;"");" & vbCrLf & "        ")
            End If
            If ReporteFacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        }" & vbCrLf & vbTab & vbTab & vbCrLf & "    with(milonic=new menuname(""facturacion"")){" & vbCrLf & "        margin=3;" & vbCrLf & "        style=vertStyle;" & vbCrLf & "        top=""offset=2"";" & vbCrLf & "        ")
            If FacturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;"");" & vbCrLf & "        ")
            End If
            If FacturaCredito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;"");" & vbCrLf & "        aI(""text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;"");" & vbCrLf & "        ")
            End If
            If FacturaDeposito = True Then
                __w.Write(vbCrLf & "        aI(""text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;"");" & vbCrLf & "        aI(""text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;"");" & vbCrLf & "        ")
            End If
            If ReporteFacturas = True Or FacturaDeposito = True Or FacturaCredito = True Or FacturaRapida = True Then
                __w.Write(vbCrLf & "        aI(""text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;"");" & vbCrLf & "        ")
            End If
            If ReimpresionFacturas = True Then
                __w.Write(vbCrLf & "        aI(""text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;"");" & vbCrLf & "        ")
            End If
            If PagosCuenta = True Then
                __w.Write(vbCrLf & "        aI(""text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;"");" & vbCrLf & "        ")
            End If
            If ReporteFacturas = True Or FacturaDeposito = True Or FacturaCredito = True Or FacturaRapida = True Or Opcion81 = True Or ReimpresionFacturas = True Or CancPagosCuenta = True Or PagosCuenta = True Or Opcion89 = True Then
                Me.WriteUTF8ResourceString(__w, 10257, 693, True)
            End If
            Me.WriteUTF8ResourceString(__w, 10950, 597, True)
            Me.WriteUTF8ResourceString(__w, 11547, 560, True)
            Me.WriteUTF8ResourceString(__w, 12107, 941, True)
            parameterContainer.Controls(0).RenderControl(__w)
            __w.Write(vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab & "<br>" & vbCrLf & vbTab & vbTab)
            parameterContainer.Controls(1).RenderControl(__w)
            __w.Write(vbCrLf & "    </body>" & vbCrLf & "</HTML>")
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(vehiculos_modifica_vehiculos2_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(vehiculos_modifica_vehiculos2_aspx.__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1099799073
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult Implements System.Web.IHttpAsyncHandler.BeginProcessRequest
            Return Me.AsyncPageBeginProcessRequest(context, cb, data)
        End Function

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult) Implements System.Web.IHttpAsyncHandler.EndProcessRequest
            Me.AsyncPageEndProcessRequest(ar)
        End Sub

        <System.Diagnostics.DebuggerNonUserCodeAttribute()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace

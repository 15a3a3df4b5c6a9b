Option Strict On
Option Explicit On

Partial Public Class consulta_empresa_remoto

    '''<summary>
    '''Titulo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Titulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''VarHorasAutorizadas control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VarHorasAutorizadas As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''VarDiasAutorizadosMensual control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VarDiasAutorizadosMensual As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''VarDiasAutorizadosSemanal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VarDiasAutorizadosSemanal As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''VarDiasFacturacionMensual control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VarDiasFacturacionMensual As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''VarDiasFacturacionSemanal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents VarDiasFacturacionSemanal As Global.System.Web.UI.HtmlControls.HtmlInputHidden

    '''<summary>
    '''LUsuario control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LUsuario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CRazonSocial control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CRazonSocial As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CSiglas control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CSiglas As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CDireccion control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CDireccion As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CCiudad control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CCiudad As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CColonia control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CColonia As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CEstado control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CEstado As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CCodigoPostal control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CCodigoPostal As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CRFC control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CRFC As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CTelefono control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CTelefono As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CFax control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CFax As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CCodAccesoRem control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CCodAccesoRem As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CCreditoMaximo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CCreditoMaximo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CTipoEmpresa control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CTipoEmpresa As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CSaldo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CSaldo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CDiasCreditoFact control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CDiasCreditoFact As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CSaldoEnProceso control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CSaldoEnProceso As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CNumConductores control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CNumConductores As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CEstadoOper control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CEstadoOper As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CNumVehiculos control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CNumVehiculos As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''BtnDF control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnDF As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''DiasFacturacion control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DiasFacturacion As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Button1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Button1 As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''TodosS1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TodosS1 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''LSemana1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LSemana1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''NingunoS1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents NingunoS1 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S11 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S12 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S13 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S14 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S15 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S16 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S17 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''TodosM1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TodosM1 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''LMes1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LMes1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''NingunoM1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents NingunoM1 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M11 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M12 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M13 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M14 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M15 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M16 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M17 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M18 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M19 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M110 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M110 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M111 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M111 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M112 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M112 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M113 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M113 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M114 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M114 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M115 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M115 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M116 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M116 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M117 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M117 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M118 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M118 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M119 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M119 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M120 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M120 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M121 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M121 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M122 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M122 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M123 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M123 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M124 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M124 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M125 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M125 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M126 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M126 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M127 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M127 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M128 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M128 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M129 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M129 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M130 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M130 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M131 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M131 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''Deptos control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents Deptos As Global.System.Web.UI.WebControls.DataGrid

    '''<summary>
    '''CSecDespCond control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CSecDespCond As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CTipoPeriodo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CTipoPeriodo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CCargaMaxPeriodo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CCargaMaxPeriodo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CUnidadDeSaldo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CUnidadDeSaldo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CSecDespVehi control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CSecDespVehi As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CTipoSaldo control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CTipoSaldo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CFechaCaducidad control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CFechaCaducidad As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''CCargaMaxpVenta control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents CCargaMaxpVenta As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''RadioDiasAutorizados1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadioDiasAutorizados1 As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton

    '''<summary>
    '''RadioDiasAutorizados2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents RadioDiasAutorizados2 As Global.System.Web.UI.HtmlControls.HtmlInputRadioButton

    '''<summary>
    '''BtnDiasAutorizados control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnDiasAutorizados As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnHorasAutorizadas control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnHorasAutorizadas As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''BtnProductosAutorizados control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents BtnProductosAutorizados As Global.System.Web.UI.HtmlControls.HtmlInputButton

    '''<summary>
    '''DiasAutorizados control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents DiasAutorizados As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''TodosS2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TodosS2 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''LSemana2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LSemana2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''NingunoS2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents NingunoS2 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S21 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S22 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S23 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S24 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S25 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S26 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''S27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents S27 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''TodosM2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TodosM2 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''LMes2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LMes2 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''NingunoM2 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents NingunoM2 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M21 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M21 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M22 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M22 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M23 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M23 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M24 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M24 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M25 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M25 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M26 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M26 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M27 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M27 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M28 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M28 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M29 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M29 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M210 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M210 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M211 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M211 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M212 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M212 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M213 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M213 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M214 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M214 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M215 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M215 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M216 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M216 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M217 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M217 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M218 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M218 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M219 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M219 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M220 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M220 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M221 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M221 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M222 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M222 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M223 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M223 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M224 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M224 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M225 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M225 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M226 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M226 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M227 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M227 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M228 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M228 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M229 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M229 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M230 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M230 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''M231 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents M231 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''ProductosAut control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents ProductosAut As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''TodosH1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents TodosH1 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''LHoras1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents LHoras1 As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''NingunoH1 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents NingunoH1 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H11 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H11 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H12 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H12 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H13 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H13 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H14 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H14 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H15 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H15 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H16 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H16 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H17 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H17 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H18 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H18 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H19 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H19 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H110 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H110 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H111 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H111 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H112 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H112 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H113 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H113 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H114 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H114 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H115 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H115 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H116 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H116 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H117 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H117 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H118 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H118 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H119 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H119 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H120 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H120 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H121 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H121 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H122 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H122 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H123 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H123 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''H124 control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents H124 As Global.System.Web.UI.HtmlControls.HtmlInputCheckBox

    '''<summary>
    '''forma control.
    '''</summary>
    '''<remarks>
    '''Auto-generated field.
    '''To modify move field declaration from designer file to code-behind file.
    '''</remarks>
    Protected WithEvents forma As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Profile property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''ApplicationInstance property.
    '''</summary>
    '''<remarks>
    '''Auto-generated property.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.ASP.global_asax
        Get
            Return CType(Me.Context.ApplicationInstance, Global.ASP.global_asax)
        End Get
    End Property
End Class

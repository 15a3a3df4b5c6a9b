// centro.cobrar1porciento, the base class of ASP/cobrar1porciento.aspx.cs ("Facturar 1%"), which no part holds:
// the control fields that class sets, from its control tree. The page's handlers are in no part either.
namespace centro
{
    public class cobrar1porciento : System.Web.UI.Page
    {
        protected BunnyBear.msgBox Mensaje;
        protected System.Web.UI.HtmlControls.HtmlInputHidden idenvalidar;
        protected System.Web.UI.HtmlControls.HtmlInputHidden idenvalidar2;
        protected System.Web.UI.HtmlControls.HtmlInputHidden ad;
        protected System.Web.UI.HtmlControls.HtmlInputHidden na;
        protected System.Web.UI.HtmlControls.HtmlInputHidden ur;
        protected System.Web.UI.HtmlControls.HtmlInputHidden adaptador;
        protected System.Web.UI.HtmlControls.HtmlInputHidden opcion;
        protected System.Web.UI.WebControls.Label Titulo;
        protected System.Web.UI.WebControls.TextBox CNumEmpresa;
        protected System.Web.UI.WebControls.TextBox CNumUsuario;
        protected System.Web.UI.WebControls.TextBox CNumFactura;
        protected System.Web.UI.WebControls.TextBox CDescripcionSerie;
        protected System.Web.UI.WebControls.TextBox CNumSerie;
        protected System.Web.UI.WebControls.TextBox CMontoAUX;
        protected System.Web.UI.WebControls.TextBox CNumCentro;
        protected System.Web.UI.HtmlControls.HtmlInputHidden Avance;
        protected System.Web.UI.WebControls.TextBox CFechaEmisionANT;
        protected System.Web.UI.WebControls.TextBox CNumFacturaANT;
        protected System.Web.UI.WebControls.TextBox CNumSerieANT;
        protected System.Web.UI.WebControls.Label LUsuario;
        protected System.Web.UI.WebControls.TextBox CBusqueda;
        protected System.Web.UI.WebControls.Button BtnBuscar;
        protected System.Web.UI.WebControls.Panel PanelBusqueda;
        protected System.Web.UI.WebControls.DataGrid DatosEmpresa;
        protected System.Web.UI.WebControls.Panel PanelEmpresas;
        protected System.Web.UI.WebControls.Label LRazonSocial;
        protected System.Web.UI.WebControls.Label LSiglas;
        protected System.Web.UI.WebControls.Panel PanelEmpresa;
        protected System.Web.UI.WebControls.TextBox CNumFacturaBuscar;
        protected System.Web.UI.WebControls.RangeValidator Rangevalidator1;
        protected System.Web.UI.WebControls.Button BtnBuscarFactura;
        protected System.Web.UI.WebControls.Button BtnBuscarPorMonto;
        protected System.Web.UI.WebControls.Label LFactura;
        protected System.Web.UI.HtmlControls.HtmlInputText CFechaEmision;
        protected System.Web.UI.WebControls.RequiredFieldValidator VFechaEmision;
        protected System.Web.UI.WebControls.CompareValidator REFechaEmision;
        protected System.Web.UI.WebControls.CompareValidator REFechaEmision2;
        protected System.Web.UI.WebControls.DropDownList CTipoPago;
        protected System.Web.UI.WebControls.DataGrid DatosFacturas;
        protected System.Web.UI.WebControls.Panel PanelResultadosFacturas;
        protected System.Web.UI.WebControls.DataGrid DatosFacturasPorPagos;
        protected System.Web.UI.WebControls.Button BtnPagarEstasFacturas;
        protected System.Web.UI.WebControls.Panel PanelResultadosMonto;
        protected System.Web.UI.WebControls.Panel PanelMovimiento;
        protected System.Web.UI.WebControls.Label LUltimoMovimiento;
        protected System.Web.UI.HtmlControls.HtmlForm forma;
        protected System.Web.UI.HtmlControls.HtmlGenericControl Cuerpo;
    }
}

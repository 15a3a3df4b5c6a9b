// centro.cobrar1porciento, the base class of ASP/cobrar1porciento.aspx.cs ("Facturar 1%"): the control fields that
// class sets, from its control tree, and its handlers, after 053's pagos_facturas (the company and invoice searches)
// and 076's factura_credito1 (the 1 % charge, invoiced on the series chosen through selecciona_serie).
using System;
using System.Data;
using System.Data.SqlClient;
using System.Globalization;
using System.Web.UI.WebControls;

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

        public cobrar1porciento()
        {
            this.Init += new EventHandler(this.Page_Init);
            this.Load += new EventHandler(this.Page_Load);
        }

        private void Page_Init(object sender, EventArgs e)
        {
            this.BtnBuscar.Click += new EventHandler(this.BtnBuscar_Click);
            this.BtnBuscarFactura.Click += new EventHandler(this.BtnBuscarFactura_Click);
            this.BtnBuscarPorMonto.Click += new EventHandler(this.BtnBuscarPorMonto_Click);
            this.BtnPagarEstasFacturas.Click += new EventHandler(this.BtnPagarEstasFacturas_Click);
            this.DatosEmpresa.ItemCommand += new DataGridCommandEventHandler(this.DatosEmpresa_ItemCommand);
            this.DatosFacturas.ItemCommand += new DataGridCommandEventHandler(this.DatosFacturas_ItemCommand);
        }

        private void Page_Load(object sender, EventArgs e)
        {
            string Conex = Convert.ToString(Application["Conexion"]);
            SqlConnection Conexion = null;
            SqlCommand Comando = new SqlCommand();
            SqlDataReader Reader;
            string Sql = "";

            try
            {
                Session["CadenaLID"] = Identificador.ObtenerCadenaLID(Request.ServerVariables["REMOTE_ADDR"]);
                Session["idenvalidar"] = Identificador.ObtenerIdentificador(Conex, Convert.ToString(Session["IDSession"]), Convert.ToString(Session["idenvalidar"]), Request["idenvalidar2"], 1);
                idenvalidar.Value = Convert.ToString(Session["idenvalidar"]);
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
            }

            try
            {
                Session["adaptador"] = Session["IDSession"];
                adaptador.Value = Convert.ToString(Session["adaptador"]);
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=1100&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
            }

            ClassSelvoto Selvoto = new ClassSelvoto();
            switch (Selvoto.Permiso(Conex, Convert.ToString(Session["idenvalidar"]), 77))
            {
                case 0:
                    Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=");
                    break;
                case -1:
                    Session["mensaje1"] = "Usuario no tiene Privilegios";
                    Session["mensaje2"] = "Privilegio Denegado: Facturar 1%";
                    Session["mensaje3"] = "Opcion: Facturacion Credito";
                    Session["mensaje4"] = "";
                    Response.Redirect("/centro/selvoto.aspx?mensaje=1");
                    break;
                case 1:
                    LUsuario.Text = Selvoto.SobreNombre;
                    CNumUsuario.Text = Selvoto.NumUsuario.ToString();
                    break;
                case 2:
                    Session["mensaje1"] = "Usuario Suspendido";
                    Session["mensaje2"] = "Pongase en Contacto con";
                    Session["mensaje3"] = "el Administrador del Sistema";
                    Session["mensaje4"] = "";
                    Response.Redirect("/centro/selvoto.aspx?mensaje=1");
                    break;
            }

            if (Convert.ToString(Session["NumSerie1"]) == "")
            {
                Session["Regresar"] = "/centro/facturacion/cobrar1porciento/cobrar1porciento.aspx";
                Response.Redirect("/centro/facturacion/selecciona_serie.aspx?Opcion=77");
            }

            try
            {
                Conexion = new SqlConnection(Conex);
                Conexion.Open();
                Comando.Connection = Conexion;
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
            }

            // The series the invoices are made on, and its next number.
            try
            {
                Sql = "Select NumSerie, Descripcion, NumFacturaSerie From TSeriesFact Where NumSerie = @NumSerie";
                Comando.CommandText = Sql;
                Comando.Parameters.AddWithValue("@NumSerie", Convert.ToString(Session["NumSerie1"]));
                Reader = Comando.ExecuteReader();
                Reader.Read();
                CNumFactura.Text = Reader["NumFacturaSerie"].ToString();
                CNumSerie.Text = Reader["NumSerie"].ToString();
                CDescripcionSerie.Text = Reader["Descripcion"].ToString();
                LFactura.Text = Reader["Descripcion"].ToString() + Reader["NumFacturaSerie"].ToString();
                Reader.Close();
            }
            catch (Exception)
            {
                Conexion.Close();
                Session["Regresar"] = "/centro/facturacion/cobrar1porciento/cobrar1porciento.aspx";
                Response.Redirect("/centro/facturacion/selecciona_serie.aspx");
            }

            if (!Page.IsPostBack)
            {
                try
                {
                    Sql = "Select * From TTPago";
                    SqlDataAdapter Adaptador = new SqlDataAdapter(Sql, Conexion);
                    DataSet Ds = new DataSet();
                    Adaptador.Fill(Ds, "TTPago");
                    CTipoPago.DataTextField = "Descripcion";
                    CTipoPago.DataValueField = "TipoPago";
                    CTipoPago.DataSource = Ds.Tables["TTPago"].DefaultView;
                    CTipoPago.DataBind();
                    CTipoPago.SelectedIndex = CTipoPago.Items.IndexOf(CTipoPago.Items.FindByValue("1"));
                }
                catch (Exception ex)
                {
                    Response.Redirect(Application["PaginaError"] + "?back=-1&err=68&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Sql));
                }
                CFechaEmision.Value = DateTime.Now.ToShortDateString();
                REFechaEmision2.ValueToCompare = DateTime.Now.ToShortDateString();
                Javascript.SetFocusControl("CBusqueda", this.Page);
            }
            Conexion.Close();
        }

        private void BtnBuscar_Click(object sender, EventArgs e)
        {
            PanelEmpresa.Visible = false;
            PanelEmpresas.Visible = false;
            PanelMovimiento.Visible = false;
            Session["CBusqueda"] = CBusqueda.Text;
            DoDataBind();
        }

        // The credit companies that match the search (at most 3): one is chosen at once, more are listed.
        protected void DoDataBind()
        {
            SqlConnection Con = null;
            string sSQL = "";
            try
            {
                Con = new SqlConnection(Convert.ToString(Application["Conexion"]));
                Con.Open();
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
            }
            try
            {
                sSQL = "Select Top 3 NumEmpresa, Siglas, RazonSocial, RFC, Round(Saldo,2) as Saldo, EstadoOper "
                    + "From TEmpresas "
                    + "Where TipoEmpresa in (2) and NumEmpresa > 0 and RazonSocial <> 'BORRADO.' and "
                    + "(RazonSocial Like '%' + @Busqueda + '%' or Siglas Like '%' + @Busqueda + '%' or RFC Like '%' + @Busqueda + '%') "
                    + "Order By RazonSocial";
                SqlDataAdapter AdaptadorDatos = new SqlDataAdapter(sSQL, Con);
                AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@Busqueda", Convert.ToString(Session["CBusqueda"]));
                DataSet info = new DataSet();
                AdaptadorDatos.Fill(info, "TEmpresas");
                DatosEmpresa.DataSource = info.Tables["TEmpresas"].DefaultView;
                DatosEmpresa.DataBind();

                foreach (DataGridItem Item in DatosEmpresa.Items)
                {
                    if (Item.Cells[1].Text == "0")
                    {
                        Item.BackColor = System.Drawing.Color.Red;
                        Item.ForeColor = System.Drawing.Color.White;
                    }
                    else if (Item.Cells[1].Text == "2")
                    {
                        Item.BackColor = System.Drawing.Color.White;
                        Item.ForeColor = System.Drawing.Color.Red;
                    }
                }
            }
            catch (Exception ex)
            {
                Con.Close();
                Response.Redirect(Application["PaginaError"] + "?back=-2&err=-1&error=" + Codificar.QuitarCambioDeLinea(ex.Message, sSQL));
            }
            Con.Close();

            if (DatosEmpresa.Items.Count == 0)
            {
                Mensaje.alert("No se Encontro Ninguna Empresa");
            }
            else if (DatosEmpresa.Items.Count == 1)
            {
                ElegirEmpresa(DatosEmpresa.Items[0]);
            }
            else
            {
                PanelEmpresas.Visible = true;
            }
        }

        private void DatosEmpresa_ItemCommand(object source, DataGridCommandEventArgs e)
        {
            if (e.CommandName == "Select")
            {
                ElegirEmpresa(e.Item);
            }
        }

        // Shows the chosen company and its oldest unpaid invoices.
        protected void ElegirEmpresa(DataGridItem Item)
        {
            PanelResultadosFacturas.Visible = false;
            PanelResultadosMonto.Visible = false;
            CNumEmpresa.Text = Item.Cells[0].Text;
            LSiglas.Text = Item.Cells[2].Text;
            LRazonSocial.Text = Item.Cells[3].Text;
            PanelEmpresas.Visible = false;
            PanelEmpresa.Visible = true;
            PanelMovimiento.Visible = true;
            BtnBuscarPorMonto.Visible = true;
            DoDataBindFacturas(0);
        }

        private void BtnBuscarFactura_Click(object sender, EventArgs e)
        {
            PanelResultadosMonto.Visible = false;
            if (CNumFacturaBuscar.Text.Trim() == "")
            {
                DoDataBindFacturas(0);
            }
            else
            {
                DoDataBindFacturas(Convert.ToInt32(CNumFacturaBuscar.Text));
            }
        }

        private void BtnBuscarPorMonto_Click(object sender, EventArgs e)
        {
            PanelResultadosFacturas.Visible = false;
            PanelResultadosMonto.Visible = true;
            BindFacturas(DatosFacturasPorPagos, "Top 10", "");
            foreach (DataGridItem Item in DatosFacturasPorPagos.Items)
            {
                if (Facturada(Item.Cells[9]))
                {
                    CheckBox Chk = (CheckBox)Item.FindControl("ChkPagar");
                    Chk.Checked = false;
                    Chk.Visible = false;
                }
            }
        }

        // The company's 3 oldest unpaid invoices, or the one of that number.
        protected void DoDataBindFacturas(int NumFactura)
        {
            PanelResultadosFacturas.Visible = true;
            if (NumFactura > 0)
            {
                BindFacturas(DatosFacturas, "", "and NumFactura = @NumFactura ", NumFactura);
            }
            else
            {
                BindFacturas(DatosFacturas, "Top 3", "");
            }
            foreach (DataGridItem Item in DatosFacturas.Items)
            {
                if (Facturada(Item.Cells[8]))
                {
                    Item.Cells[9].Controls[0].Visible = false;
                }
            }
        }

        // 053's query of unpaid invoices, with the 1 % of each balance (product IVA1's price is the rate, as in 076)
        // and the 1 % invoice already made of it.
        protected void BindFacturas(DataGrid Grid, string Top, string Condicion, int NumFactura = 0)
        {
            SqlConnection Con = null;
            string sSQL = "";
            try
            {
                Con = new SqlConnection(Convert.ToString(Application["Conexion"]));
                Con.Open();
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
            }
            try
            {
                sSQL = "Set DateFormat dmy Select " + Top + " NumFactura, TFacturas.NumSerie, Monto, Adeudo = Monto-MontoPagado, "
                    + " Factura = LTrim(RTrim(TSeriesFact.Descripcion)) + LTrim(RTrim(Str(NumFactura))) COLLATE Modern_Spanish_CI_AI, "
                    + "FechaEmision = Convert(Char(10), Fecha_Emision, 21), TTFactura.Descripcion, "
                    + "UnoPorciento = Round((Monto-MontoPagado) * (Select Precio From TProductos Where Codigo = 'IVA1') / 100, 2), NumFacturaIVA "
                    + "From TFacturas, TSeriesFact, TTFactura "
                    + "Where "
                    + "	TFacturas.NumSerie = TSeriesFact.NumSerie and TTFactura.TipoFactura = TFacturas.TipoFactura and NumEmpresa = @NumEmpresa " + Condicion + "and Cancelada = 0 and Monto > MontoPagado + 1 "
                    + "Order By Fecha_Emision";
                SqlDataAdapter AdaptadorDatos = new SqlDataAdapter(sSQL, Con);
                AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text);
                AdaptadorDatos.SelectCommand.Parameters.AddWithValue("@NumFactura", NumFactura);
                DataSet info = new DataSet();
                AdaptadorDatos.Fill(info, "TFacturas");
                Grid.DataSource = info.Tables["TFacturas"].DefaultView;
                Grid.DataBind();
            }
            catch (Exception ex)
            {
                Con.Close();
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=-1&error=" + Codificar.QuitarCambioDeLinea(ex.Message, sSQL));
            }
            Con.Close();
        }

        private static bool Facturada(TableCell NumFacturaIVA)
        {
            return NumFacturaIVA.Text.Trim() != "" && NumFacturaIVA.Text != "&nbsp;";
        }

        private void DatosFacturas_ItemCommand(object source, DataGridCommandEventArgs e)
        {
            if (e.CommandName == "Select")
            {
                string Factura = CDescripcionSerie.Text.Trim() + CNumFactura.Text;
                FacturarUnoPorciento(e.Item);
                LUltimoMovimiento.Text = "Factura 1%: " + Factura + ", Monto:" + e.Item.Cells[7].Text;
                Terminar();
            }
        }

        private void BtnPagarEstasFacturas_Click(object sender, EventArgs e)
        {
            string Facturas1 = "";
            decimal Total = 0;
            foreach (DataGridItem Item in DatosFacturasPorPagos.Items)
            {
                if (((CheckBox)Item.FindControl("ChkPagar")).Checked)
                {
                    if (Facturas1 != "")
                    {
                        Facturas1 += ", ";
                    }
                    Facturas1 += CDescripcionSerie.Text.Trim() + CNumFactura.Text;
                    Total += FacturarUnoPorciento(Item);
                }
            }
            LUltimoMovimiento.Text = "Facturas 1%: " + Facturas1 + ", Monto:" + Total.ToString();
            Terminar();
        }

        private void Terminar()
        {
            CBusqueda.Text = "";
            PanelEmpresa.Visible = false;
            PanelEmpresas.Visible = false;
            PanelMovimiento.Visible = false;
        }

        // The 1 % invoice of one unpaid invoice (a grid row), in one transaction as 076 makes its 1 %: the charge to
        // the company, invoiced by it, the article, the invoice (type 8, UNO PORCIENTO) and its link on the original;
        // then printed. The series moves on to its next number. Gives back the amount.
        protected decimal FacturarUnoPorciento(DataGridItem Item)
        {
            SqlConnection Conexion = null;
            SqlCommand Comando = new SqlCommand();
            SqlTransaction Trans = null;
            string Conex = Convert.ToString(Application["Conexion"]);
            string Sql = "";
            decimal UnoPorciento = 0;

            try
            {
                Conexion = new SqlConnection(Conex);
                Conexion.Open();
                Trans = Conexion.BeginTransaction(IsolationLevel.ReadCommitted, "FacturaUnoPorciento");
                Comando.Connection = Conexion;
                Comando.Transaction = Trans;
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
            }

            Comando.Parameters.AddWithValue("@NumEmpresa", CNumEmpresa.Text);
            Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text);
            Comando.Parameters.AddWithValue("@NumFactura", CNumFactura.Text);
            Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text);
            Comando.Parameters.AddWithValue("@NumFacturaOriginal", Item.Cells[0].Text);
            Comando.Parameters.AddWithValue("@NumSerieOriginal", Item.Cells[1].Text);
            Comando.Parameters.AddWithValue("@Fecha", DateTime.Now);
            Comando.Parameters.AddWithValue("@ConceptoCargo", "CARGO 1% DE FACT. " + Item.Cells[0].Text);

            try
            {
                UnoPorciento = decimal.Parse(Item.Cells[7].Text, NumberStyles.Currency);
                Comando.Parameters.AddWithValue("@UnoPorciento", UnoPorciento);
                Sql = "Exec dbo.CargoEmpresa 0, @NumEmpresa, @NumUsuario, @Fecha, @UnoPorciento, @ConceptoCargo "
                    + "Declare @NumMov as int "
                    + "Select @NumMov = @@IDENTITY "
                    + "Update TMovs Set NumFactura = @NumFactura, NumSerie = @NumSerie Where NumMov = @NumMov "
                    + "Insert Into TArticulosFactura (NumFactura, NumSerie, Descripcion, Monto, TotalIVA) "
                    + "Values (@NumFactura, @NumSerie, '-', @UnoPorciento, @UnoPorciento)";
                Comando.CommandText = Sql;
                Comando.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                Trans.Rollback("FacturaUnoPorciento");
                Conexion.Close();
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=131&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Sql));
            }

            // The company's last invoiced date stays: this invoice bills no period of sales.
            try
            {
                Sql = "Set DateFormat dmy "
                    + "Declare @FechaUltFact datetime "
                    + "Select @FechaUltFact = FechaUltFact From TEmpresas Where NumEmpresa = @NumEmpresa "
                    + "Exec FacturaCredito @NumEmpresa, @NumUsuario, @FechaEmision, @NumSerie, @NumFactura, @UnoPorciento, 0, @ConceptoCargo, @TipoPago, '', @FechaUltFact "
                    + "Update TFacturas Set TipoFactura = 8 Where NumFactura = @NumFactura and NumSerie = @NumSerie "
                    + "Update TFacturas Set NumFacturaIVA = @NumFactura, NumSerieIVA = @NumSerie Where NumFactura = @NumFacturaOriginal and NumSerie = @NumSerieOriginal";
                Comando.Parameters.AddWithValue("@FechaEmision", CFechaEmision.Value);
                Comando.Parameters.AddWithValue("@TipoPago", CTipoPago.SelectedItem.Value);
                Comando.CommandText = Sql;
                Comando.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                Trans.Rollback("FacturaUnoPorciento");
                Conexion.Close();
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=122&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Sql));
            }

            try
            {
                Trans.Commit();
            }
            catch (Exception ex)
            {
                Trans.Rollback("FacturaUnoPorciento");
                Conexion.Close();
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=502&error=" + Codificar.QuitarCambioDeLinea(ex.Message, Sql));
            }
            Conexion.Close();

            CFechaEmisionANT.Text = CFechaEmision.Value;
            CNumFacturaANT.Text = CNumFactura.Text;
            CNumSerieANT.Text = CNumSerie.Text;

            // Printed as 076 prints: the conventional text into the series' F<serie>.txt.
            DateTime FechaEmision = DateTime.Parse(CFechaEmision.Value);
            string Dir2 = Facturas.ImprimirFactura(Conex, Convert.ToInt32(CNumFactura.Text), Convert.ToInt32(CNumSerie.Text), Facturas.DameIVA(Conex, FechaEmision), FechaEmision, true, Convert.ToString(Application["BD_FEC"]), false, true);
            switch (Dir2)
            {
                case "0":
                    Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=");
                    break;
                case "1":
                    Response.Redirect(Application["PaginaError"] + "?back=-1&err=911&ref=en el select case&error=");
                    break;
                default:
                    try
                    {
                        Facturas.GenerarArchivoFactura(Server.MapPath(Application["FolderFacturas"] + "F" + CDescripcionSerie.Text.Trim() + ".txt"), CDescripcionSerie.Text.Trim(), Dir2, Request.ServerVariables["REMOTE_ADDR"]);
                    }
                    catch (Exception ex)
                    {
                        Response.Redirect(Application["PaginaError"] + "?back=-1&err=911&error=" + Codificar.QuitarCambioDeLinea(ex.Message, ""));
                    }
                    break;
            }

            CNumFactura.Text = (Convert.ToInt32(CNumFactura.Text) + 1).ToString();
            LFactura.Text = CDescripcionSerie.Text + CNumFactura.Text;
            return UnoPorciento;
        }
    }
}

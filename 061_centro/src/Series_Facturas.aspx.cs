/*
 * Manages the invoice series of the centre that the current workstation belongs to, and lists,
 * edits, adds or deletes rows of TSeriesFact for that centre. Page_Load runs first on every
 * request: it checks the user's rights, finds the centre from the session's workstation value and
 * fills CNumCentro and CNumUsuario, which every later query and log entry reads. Each change is
 * followed by an insert into TBitacora and a call to DoDataBind, which reloads the whole grid from
 * the database. Deleting takes two requests: the grid's delete command only asks for confirmation,
 * and the following postback does the delete.
 */
using System;
using System.ComponentModel;
using System.Data;
using System.Web;
using System.Web.SessionState;
using System.Web.UI;
using System.Web.UI.WebControls;
using System.Web.UI.HtmlControls;
using System.Data.SqlClient;
using Microsoft.VisualBasic;

namespace centro
{
	public class series_facturas : System.Web.UI.Page
	{
		/// <summary>
		/// Confirmation box. confirm is given the field name hid_f, which is the form field
		/// Page_Load tests for "1" on the next postback.
		/// </summary>
		protected BunnyBear.msgBox Mensaje;
		protected System.Web.UI.HtmlControls.HtmlInputHidden idenvalidar;
		protected System.Web.UI.HtmlControls.HtmlInputHidden idenvalidar2;
		protected System.Web.UI.HtmlControls.HtmlInputHidden ad;
		protected System.Web.UI.HtmlControls.HtmlInputHidden na;
		protected System.Web.UI.HtmlControls.HtmlInputHidden ur;
		protected System.Web.UI.HtmlControls.HtmlInputHidden adaptador;
		protected System.Web.UI.HtmlControls.HtmlInputHidden opcion;
		protected System.Web.UI.WebControls.Label Titulo;
		/// <summary>
		/// Centre number found in Page_Load. Every select, update, delete and insert filters or
		/// stamps rows with it, so updates and deletes only match rows of this centre.
		/// </summary>
		protected System.Web.UI.WebControls.TextBox CNumCentro;
		/// <summary>
		/// User number set by the permission check and written into each TBitacora row.
		/// </summary>
		protected System.Web.UI.WebControls.TextBox CNumUsuario;
		protected System.Web.UI.WebControls.TextBox CFormatoAux;
		/// <summary>
		/// Description plus number, and the key, of the row waiting for delete confirmation. They
		/// come back with the posted form, and EliminarSerie reads them on the later request.
		/// </summary>
		protected System.Web.UI.WebControls.TextBox CSerie;
		protected System.Web.UI.WebControls.TextBox CNumSerie;
		protected System.Web.UI.WebControls.Label LUsuario;
		protected System.Web.UI.WebControls.Label LRazonSocialCentro;
		protected System.Web.UI.WebControls.TextBox CSerieNueva;
		protected System.Web.UI.WebControls.RegularExpressionValidator RESerie;
		protected System.Web.UI.WebControls.Label LSerieBF;
		protected System.Web.UI.WebControls.TextBox CSerieBF;
		protected System.Web.UI.WebControls.TextBox CNumFacturaNueva;
		protected System.Web.UI.WebControls.RequiredFieldValidator VFacturaNueva;
		protected System.Web.UI.WebControls.RangeValidator REFacturaNueva;
		protected System.Web.UI.WebControls.Label LMetodoFacturacionE;
		protected System.Web.UI.WebControls.DropDownList CMetodoFacturacionE;
		protected System.Web.UI.WebControls.Button BtnAlta;
		protected System.Web.UI.WebControls.DataGrid DatosSeries;
		protected System.Web.UI.HtmlControls.HtmlForm forma;

		/// <summary>
		/// Load and Init are wired here. Init calls InitializeComponent, which attaches the button
		/// and grid handlers before postback events are raised.
		/// </summary>
		public series_facturas()
		{
			this.Load += new System.EventHandler(this.Page_Load);
			this.Init += new System.EventHandler(this.Page_Init);
		}

		#region Web Form Designer generated code
		private void InitializeComponent()
		{
			this.BtnAlta.Click += new System.EventHandler(this.BtnAlta_Click);
			this.DatosSeries.DeleteCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.DatosSeries_DeleteCommand);
			this.DatosSeries.PageIndexChanged += new System.Web.UI.WebControls.DataGridPageChangedEventHandler(this.DatosSeries_PageIndexChanged);
			this.DatosSeries.UpdateCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.DatosSeries_UpdateCommand);
			this.DatosSeries.CancelCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.DatosSeries_CancelCommand);
			this.DatosSeries.EditCommand += new System.Web.UI.WebControls.DataGridCommandEventHandler(this.DatosSeries_EditCommand);
		}


		private void Page_Init(object sender, EventArgs e)
		{
			// CODEGEN: This call is required by the ASP.NET Web Form Designer.
			InitializeComponent();
		}
		#endregion

		/// <summary>
		/// Runs before any button or grid handler, in a fixed order: identifier, connection,
		/// permissions, centre lookup, then the first-load bind or the pending delete.
		/// Response.Redirect ends the response, so a failed step stops every later one.
		/// </summary>
		private void Page_Load(object sender, System.EventArgs e)
		{
			SqlConnection cnn = null; //Conexión con la base de datos.
			SqlCommand Comando = new SqlCommand(); //commando.
			SqlDataReader dr;

			string mconsulta;
			string Conexion = Application["Conexion"].ToString();

            //Identificador.ObtenerIdentificador obtiene el identificador para el usuario.
            try
            {   
                Session["CadenaLID"] = Identificador.ObtenerCadenaLID(Request.ServerVariables["REMOTE_ADDR"]);      
                Session["idenvalidar"] = Identificador.ObtenerIdentificador(Application["Conexion"].ToString(), Convert.ToString(Session["IDSession"]), Convert.ToString(Session["idenvalidar"]), Request["idenvalidar2"], 1);
                idenvalidar.Value = Convert.ToString(Session["idenvalidar"]);
            }
            catch (Exception ex)
            {
                Response.Redirect(Application["PaginaError"] + "?back=-1&err=1100&error=" + ex.Message);
            }

			//Obtiene el adaptador para sacar el centro.
			try
			{				
				// The workstation is identified by the IDSession value, which is kept as adaptador
				// and used as @Identificador in the centre query below.
				Session["adaptador"] = Session["IDSession"];
				adaptador.Value = Convert.ToString(Session["adaptador"]);
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=1100&error=" + ex.Message);
			}

			//Abre la conexión con la base de datos y determina el comando.
			try
			{					
				cnn = new System.Data.SqlClient.SqlConnection(Conexion);
				cnn.Open();
				Comando.Connection = cnn;
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + ex.Message);
			}

			//Creo el objetro para checar los privilegios del usuario.
			ClassSelvoto Seg = new ClassSelvoto();

			//Se verifica el permiso del modulo Centro.
			switch(Seg.Permiso(Application["Conexion"].ToString(),Session["idenvalidar"].ToString(), 73))
			{
				case 0: //Si no se pudo checar los privilegios el error.
					// The error text comes from the Visual Basic Err object, not from an
					// exception.
					Response.Redirect(Application["PaginaError"]+"?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error="+Codificar.QuitarCambioDeLinea(Information.Err().Description, ""));
					break;
				// Seg.Permiso returns 0 on failure, 1 when granted, 2 for a suspended user and -1
				// when this option code is not granted. A -1 goes on to the next code in the order
				// 73, 75, 77, 79. For example, -1 for 73 and 75 and then 1 for 77 shows the page,
				// while -1 for all four ends in the denial message.
				case -1: //El usuario tiene privilegios para ver el modulo.
					//Se verifica el permiso de la opcion Configuracion de Centro.
					switch(Seg.Permiso(Application["Conexion"].ToString(),Session["idenvalidar"].ToString(),75))
					{
						case 0: //Si no se pudo checar los privilegios el error.
							Response.Redirect(Application["PaginaError"]+"?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error="+Codificar.QuitarCambioDeLinea(Information.Err().Description, ""));
							break;
						case -1: //El usuario tiene privilegios para ver el modulo.
							//Se verifica el permiso de la opcion Series de Facturas.
							switch(Seg.Permiso(Application["Conexion"].ToString(),Session["idenvalidar"].ToString(),77))
							{
								case 0: //Si no se pudo checar los privilegios el error.
									Response.Redirect(Application["PaginaError"]+"?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error="+Codificar.QuitarCambioDeLinea(Information.Err().Description, ""));
									break;
								case -1: //El usuario tiene privilegios para ver el modulo.
									//Se verifica el permiso de la opcion Facturacion de Contado, Debito, Credito, Rapida.
									switch(Seg.Permiso(Application["Conexion"].ToString(),Session["idenvalidar"].ToString(),79))
									{
										case 0: //Si no se pudo checar los privilegios el error.
											Response.Redirect(Application["PaginaError"]+"?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error="+Codificar.QuitarCambioDeLinea(Information.Err().Description, ""));
											break;
										// At the last code a -1 means denied. The four session
										// messages are left for selvoto.asp to show.
										case -1: //El usuario no tiene privilegios para la opción.
											Session["mensaje1"] = "Usuario no tiene Privilegios";
											Session["mensaje2"] = "Privilegio Denegado: Series de Facturas";
											Session["mensaje3"] = "Opcion: Facturacion de Contado, Debito, Credito, Rapida";
											Session["mensaje4"] = "";
											Response.Redirect("/centro/selvoto.asp?mensaje=1");
											break;
										case 1: //El usuario tiene privilegios para la opción.
											// Only a granted level fills the user label and
											// CNumUsuario.
											LUsuario.Text = Seg.SobreNombre;
											CNumUsuario.Text = Seg.NumUsuario.ToString();
											break;
										case 2: //El usuario no tiene los privilegios.
											Session["mensaje1"] = "Usuario Suspendido";
											Session["mensaje2"] = "Pongase en Contacto con";
											Session["mensaje3"] = "el Administrador del Sistema";
											Session["mensaje4"] = "";
											Response.Redirect("/centro/selvoto.asp?mensaje=1");
											break;
									}
									break;
								case 1: //El usuario tiene privilegios para la opción.
									LUsuario.Text = Seg.SobreNombre;
									CNumUsuario.Text = Seg.NumUsuario.ToString();
									break;
								case 2: //El usuario no tiene los privilegios.
									Session["mensaje1"] = "Usuario Suspendido";
									Session["mensaje2"] = "Pongase en Contacto con";
									Session["mensaje3"] = "el Administrador del Sistema";
									Session["mensaje4"] = "";
									Response.Redirect("/centro/selvoto.asp?mensaje=1");
									break;
							}
							break;
						case 1: //El usuario tiene privilegios para la opción.
							LUsuario.Text = Seg.SobreNombre;
							CNumUsuario.Text = Seg.NumUsuario.ToString();
							break;
						case 2: //El usuario no tiene los privilegios.
							Session["mensaje1"] = "Usuario Suspendido";
							Session["mensaje2"] = "Pongase en Contacto con";
							Session["mensaje3"] = "el Administrador del Sistema";
							Session["mensaje4"] = "";
							Response.Redirect("/centro/selvoto.asp?mensaje=1");
							break;
					}
					break;
				case 1: //El usuario tiene privilegios para la opción.
					LUsuario.Text = Seg.SobreNombre;
					CNumUsuario.Text = Seg.NumUsuario.ToString();
					break;
				case 2: //El usuario no tiene los privilegios.
					Session["mensaje1"] = "Usuario Suspendido";
					Session["mensaje2"] = "Pongase en Contacto con";
					Session["mensaje3"] = "el Administrador del Sistema";
					Session["mensaje4"] = "";
					Response.Redirect("/centro/selvoto.asp?mensaje=1");
					break;
			}

			//Obtengo el centro al que pertenece la estación de trabajo.
			try			
			{					
				// The subquery maps the workstation to its centre. If no row matches, Read finds
				// nothing and reading the columns throws, so the catch sends the user to
				// alta_estacion_trabajo.aspx.
				mconsulta = "Select NumCentro, RazonSocial From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )";
				Comando.CommandText = mconsulta;
				Comando.Parameters.AddWithValue("@Identificador", Session["adaptador"].ToString());
				dr = Comando.ExecuteReader();
				dr.Read();
				CNumCentro.Text = dr["NumCentro"].ToString();
				LRazonSocialCentro.Text = dr["RazonSocial"].ToString();				
				dr.Close();
			}
			catch(Exception ex)
			{
				Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx");
			}
			finally
			{
				// The connection is closed here, so each handler that needs the database opens its
				// own.
				cnn.Close();
			}

			if(!Page.IsPostBack)
			{

				if(Convert.ToString(Session["MetodoFacturacionE"]) == "BUZONFISCAL")//si el método es buzon fiscal le quitamos la opcion de cadisa
				{
					CMetodoFacturacionE.Items.RemoveAt(CMetodoFacturacionE.Items.IndexOf(CMetodoFacturacionE.Items.FindByText("CADISA")));
				}

				//Se muestran los datos de las series.
				DoDataBind(false, 0);
			}
			else
			{
				//Checa el mensaje del msgBox.
				if (Request.Form["hid_f"] == "1")
				{
					Request.Form["hid_f"].Replace("1","0");
					// Runs the delete that DatosSeries_DeleteCommand asked to confirm. CNumCentro
					// has already been filled again above, so the delete is still limited to this
					// centre.
					EliminarSerie();
				}
			}
		}

		/// <summary>
		/// Reloads all series of the centre into the grid, then disables cell 7 on rows whose cell
		/// 9 shows a positive or unreadable value.
		/// </summary>
		protected void DoDataBind(bool Editar, int NumItemEditar)
		{
			SqlConnection cnn = null; //Conexión con la base de datos.
			string mconsulta = null;
			string Conexion = Application["Conexion"].ToString();

			//Abre la conexión con la base de datos y determina el comando.
			try
			{					
				cnn = new System.Data.SqlClient.SqlConnection(Conexion);
				cnn.Open();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + ex.Message);
			}

			try
			{
				//Obtiene los datos de las series y sus facturas.	
				mconsulta = "Select NumSerie, NumCentro, Siglas=(Select Siglas From TCentrosSelvoto Where NumCentro = TSeriesFact.NumCentro), LTrim(RTrim(Descripcion)) as Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica=Case When SerieElectronica = 0 then 'NO' else 'SI '''+LTrim(RTrim(SerieBF))+''' '+LTrim(RTrim(MetodoFacturacionE))+'' end, SE = SerieElectronica, FormatoFactura=Case When SerieElectronica = 1 then 'NO APLICA' else (Select Descripcion From TTFormatoFactura Where NumFormatoFactura = TSeriesFact.NumFormatoFactura) end , Facturas=(Select Count(*) From TFacturas Where NumSerie = TSeriesFact.NumSerie) From TSeriesFact Where NumCentro = @NumCentro Order by Descripcion, NumFacturaSerie";
				SqlDataAdapter dsCommand = new SqlDataAdapter(mconsulta, cnn);
				dsCommand.SelectCommand.Parameters.AddWithValue("@NumCentro", CNumCentro.Text);
				DataSet ds = new DataSet();
				// A new DataSet is built on each call, and the grid keeps no rows between
				// requests. Every handler that changes rows, the page or the edit index must call
				// this method afterwards.
				dsCommand.Fill(ds, "TSeriesFact");
				DatosSeries.DataSource = ds.Tables["TSeriesFact"].DefaultView;
				DatosSeries.DataBind();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-2&err=-1&error=" + ex.Message + "&sql=" + mconsulta);   
			}
			finally
			{
				cnn.Close();
			}
			
			//Verifica que las series mostradas no se vayan a borrar.
			int Contador = 0;
			// Only the rows of the current page are checked. A value such as 3 in cell 9 disables
			// cell 7, 0 leaves it enabled, and text that fails to convert also disables it through
			// the catch.
			for(Contador=0; Contador<=(DatosSeries.Items.Count - 1); Contador++)
			{
				try
				{
					if(Convert.ToInt32(DatosSeries.Items[Contador].Cells[9].Text) > 0)
					{
						DatosSeries.Items[Contador].Cells[7].Enabled = false;
					}
				}
				catch(Exception ex)
				{
					DatosSeries.Items[Contador].Cells[7].Enabled = false;
				}
			}


		}

		/// <summary>
		/// Setting CurrentPageIndex alone does not redraw the grid. The rebind loads the rows for
		/// the new page.
		/// </summary>
		private void DatosSeries_PageIndexChanged(object source, System.Web.UI.WebControls.DataGridPageChangedEventArgs e) 
		{
			DatosSeries.CurrentPageIndex = e.NewPageIndex;			
			DoDataBind(false, 0);
		}

		/// <summary>
		/// Puts the clicked row in edit mode and keeps its cell 7 text in CFormatoAux. The rebind
		/// then renders the row again in that mode.
		/// </summary>
		private void DatosSeries_EditCommand(Object source, DataGridCommandEventArgs e)
		{
			DatosSeries.EditItemIndex = e.Item.ItemIndex;
			CFormatoAux.Text = e.Item.Cells[7].Text;
			DoDataBind(true, e.Item.ItemIndex);
		}


		/// <summary>
		/// An EditItemIndex of -1 returns every row to display mode at the rebind.
		/// </summary>
		private void DatosSeries_CancelCommand(object sender, DataGridCommandEventArgs e)
		{
			DatosSeries.EditItemIndex = -1;
			DoDataBind(false, 0);
		}

		/// <summary>
		/// Saves the description and number typed into the edit row's CDescripcion and
		/// CNumFacturaSerie boxes. The key comes from cell 0 and the centre from CNumCentro. The
		/// log row is written afterwards on the same command, then edit mode is cleared and the
		/// grid is reloaded.
		/// </summary>
		private void DatosSeries_UpdateCommand(object sender, DataGridCommandEventArgs e)
		{
			SqlCommand Comando = new SqlCommand(); //commando.
			SqlConnection cnn;
				string consulta = null;
			string Conexion = Application["Conexion"].ToString();

			//Abre la conexión con la base de datos y determina el comando.
			try
			{					
				cnn = new System.Data.SqlClient.SqlConnection(Conexion);
				cnn.Open();
				Comando.Connection = cnn;
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + ex.Message);
			}
			

			//Actualiza los datos de Serie.
			try
			{
				consulta = "Update TSeriesFact Set Descripcion = @Descripcion," +
					"NumFacturaSerie = @NumFacturaSerie " +
					"Where NumSerie = @NumSerie And NumCentro = @NumCentro";
				Comando.CommandText = consulta;
				// The description is trimmed before it is saved, while the log text below uses the
				// text as typed.
				Comando.Parameters.AddWithValue("@Descripcion", Strings.Trim(((TextBox)e.Item.FindControl("CDescripcion")).Text));
				Comando.Parameters.AddWithValue("@NumFacturaSerie", ((TextBox)e.Item.FindControl("CNumFacturaSerie")).Text);
				Comando.Parameters.AddWithValue("@NumSerie", e.Item.Cells[0].Text);
				Comando.Parameters.AddWithValue("@NumCentro", CNumCentro.Text);
				Comando.ExecuteNonQuery();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=116&error=" + Codificar.QuitarCambioDeLinea(ex.Message, consulta));
			}

			//Almacena el mensaje en la bitacora.
			try
			{
				// Clearing is needed because @NumSerie and @Descripcion are added again below
				// under the same names.
				Comando.Parameters.Clear();
				consulta = "Insert Into TBitacora (NumUsuario, NumSerie, Descripcion) Values (@NumUsuario, @NumSerie, @Descripcion)";
				Comando.CommandText = consulta;
				Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text);
				Comando.Parameters.AddWithValue("@NumSerie", e.Item.Cells[0].Text);
				// The parts are joined with no separator, so description B and number 100 give
				// "Actualizacion de Serie: B100".
				Comando.Parameters.AddWithValue("@Descripcion", "Actualizacion de Serie: " + 
					((TextBox)e.Item.FindControl("CDescripcion")).Text + ((TextBox)e.Item.FindControl("CNumFacturaSerie")).Text);
				Comando.ExecuteNonQuery();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=118&ref=Actualizacion de Serie: " + ((TextBox)e.Item.FindControl("CDescripcion")).Text + ((TextBox)e.Item.FindControl("CNumFacturaSerie")).Text + "&error=" + ex.Message + "&sql=" + consulta);
			}
			// The connection is reached through the command. A redirect in an earlier catch ends
			// the request before this line.
			Comando.Connection.Close();

			DatosSeries.EditItemIndex = -1;
			DoDataBind(false, 0);
		}

		/// <summary>
		/// Deletes nothing itself. It stores the row in CSerie and CNumSerie and shows the
		/// confirmation. A confirmed answer comes back as hid_f = 1 on the next postback, where
		/// Page_Load calls EliminarSerie.
		/// </summary>
		private void DatosSeries_DeleteCommand(object sender, DataGridCommandEventArgs e)
		{
			CSerie.Text = ((Label) e.Item.FindControl("LDescripcion")).Text + " " + ((Label) e.Item.FindControl("LNumFacturaSerie")).Text;
			CNumSerie.Text = e.Item.Cells[0].Text;
			Mensaje.confirm("¿Estas Seguro de Eliminar la Serie: " + ((Label) e.Item.FindControl("LDescripcion")).Text + " " + ((Label) e.Item.FindControl("LNumFacturaSerie")).Text + "?", "hid_f");
		}

		/// <summary>
		/// Deletes the series in CNumSerie for this centre, logs the removal with the CSerie text
		/// and reloads the grid. It relies on CNumSerie and CSerie coming back in the form posted
		/// after the confirmation.
		/// </summary>
		protected void EliminarSerie()
		{			
			SqlCommand Comando = new SqlCommand(); //commando.
			SqlConnection cnn;
			string consulta = null;
			string Conexion = Application["Conexion"].ToString();

			//Abre la conexión con la base de datos y determina el comando.
			try
			{					
				cnn = new System.Data.SqlClient.SqlConnection(Conexion);
				cnn.Open();
				Comando.Connection = cnn;
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + ex.Message);
			}

			//Elimina la Serie.
			try
			{
				consulta = "Delete TSeriesFact Where NumSerie = @NumSerie And NumCentro = @NumCentro";
				Comando.CommandText = consulta;
				Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text.ToString());
				Comando.Parameters.AddWithValue("@NumCentro", CNumCentro.Text);
				Comando.ExecuteNonQuery();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=116&error=" + ex.Message + "&sql=" + consulta);
			}

			//Almacena el mensaje en la bitacora.
			try
			{
				Comando.Parameters.Clear();
				consulta = "Insert Into TBitacora (NumUsuario, NumSerie, Descripcion) Values (@NumUsuario, @NumSerie, @Descripcion)";
				Comando.CommandText = consulta;
				Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text);
				Comando.Parameters.AddWithValue("@NumSerie", CNumSerie.Text.ToString());
				Comando.Parameters.AddWithValue("@Descripcion", "Eliminacion de Serie: " + CSerie.Text);
				Comando.ExecuteNonQuery();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=118&ref=Eliminacion de Serie: " + CSerie.Text + "&error=" + ex.Message + "&sql=" + consulta);
			}
			Comando.Connection.Close();

			DatosSeries.EditItemIndex = -1;
			DoDataBind(false, 0);
		}

		#region Botones
		

		/// <summary>
		/// Adds a series for this centre from the new-series boxes. The insert sets
		/// NumFormatoFactura to 0 and SerieElectronica to 1, so a series added here is listed as
		/// electronic, with format NO APLICA.
		/// </summary>
		private void BtnAlta_Click(object sender, System.EventArgs e)
		{

			SqlCommand Comando = new SqlCommand(); //commando.
			SqlConnection cnn;
			int NumSerie = 0;
			SqlDataReader dr;
			string consulta = null;
			string Conexion = Application["Conexion"].ToString();

			//Abre la conexión con la base de datos y determina el comando.
			try
			{					
				cnn = new System.Data.SqlClient.SqlConnection(Conexion);
				cnn.Open();
				Comando.Connection = cnn;
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + ex.Message);
			}

			//Da de alta la Serie.
			try
			{
				consulta = "Insert Into TSeriesFact (NumCentro, Descripcion, NumFacturaSerie, NumFormatoFactura, SerieElectronica, SerieBF, MetodoFacturacionE) Values (" + 
				    "@NumCentro, @Descripcion, @NumFacturaSerie, 0, 1, @SerieBF, @MetodoFacturacionE)";				
				Comando.CommandText = consulta;
				Comando.Parameters.AddWithValue("@NumCentro", CNumCentro.Text);
				Comando.Parameters.AddWithValue("@Descripcion", CSerieNueva.Text);
				Comando.Parameters.AddWithValue("@NumFacturaSerie", CNumFacturaNueva.Text);
				Comando.Parameters.AddWithValue("@SerieBF", CSerieBF.Text);
				Comando.Parameters.AddWithValue("@MetodoFacturacionE", CMetodoFacturacionE.SelectedItem.Value.ToString());
				Comando.ExecuteNonQuery();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=116&error=" + ex.Message + "&sql=" + consulta);
			}

			try
			{
				Comando.Parameters.Clear();
				// @@IDENTITY is read on the same open connection right after the insert, which
				// gives the key of the new row for the log entry.
				Comando.CommandText = "Select @@IDENTITY as ident";
				dr = Comando.ExecuteReader();
				dr.Read();
				NumSerie = Convert.ToInt32(dr["ident"]);
				dr.Close();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=1001&error=" + ex.Message + "&sql=" + consulta);
			}

			//Almacena el mensaje en la bitacora.
			try
			{
				// The parameters were cleared before the identity select, so the three added below
				// are the only ones on the command.
				consulta = "Insert Into TBitacora (NumUsuario, NumSerie, Descripcion) Values (@NumUsuario, @NumSerie, @Descripcion)";
				Comando.CommandText = consulta;
				Comando.Parameters.AddWithValue("@NumUsuario", CNumUsuario.Text);
				Comando.Parameters.AddWithValue("@NumSerie", NumSerie.ToString());
				// For example, A and 1 give "Alta de Serie: A1".
				Comando.Parameters.AddWithValue("@Descripcion", "Alta de Serie: " + CSerieNueva.Text + 
					CNumFacturaNueva.Text);
				Comando.ExecuteNonQuery();
			}
			catch(Exception ex)
			{
				Response.Redirect(Application["PaginaError"] + "?back=-1&err=118&ref=Alta de Serie: " + CSerieNueva.Text + CNumFacturaNueva.Text + "&error=" + ex.Message + "&sql=" + consulta);
			}
			Comando.Connection.Close();

			// Clears any row left in edit mode before the rebind.
			DatosSeries.EditItemIndex = -1;
			DoDataBind(false, 0);
		
		}
		

		private void BtnCerrar_Click(object sender, System.EventArgs e)
		{
			Response.Redirect("/centro/selvoto.asp");
		}
		#endregion	
	}
}

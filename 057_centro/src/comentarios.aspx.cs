/*
 * Shows the rows of TComentarios in an editable, paged grid after checking that the session user
 * may use the page. Page_Load refreshes the session identifiers and copies them into hidden
 * fields. It then walks a chain of permission checks and looks up the centre tied to the
 * workstation. Only on the first request does it fill the grid. The grid's page, edit, cancel and
 * update events each change one grid setting and then call DoDataBind again, so DoDataBind is the
 * single place that runs the query and fills the grid. Every step reads its connection string from
 * Application["Conexion"] and shares the values kept in Session.
 */
namespace centro
{
    using System;
    using System.Web.UI;
    using System.Web.UI.WebControls;
    using System.Web.UI.HtmlControls;
    using System.Data.SqlTypes;
    using System.Data.SqlClient;
    using Microsoft.VisualBasic;
    using Microsoft.VisualBasic.CompilerServices;

    /// <summary>
    /// Implementing IRequiresSessionState gives the page read and write access to Session, which
    /// Page_Load and the update path depend on for the identifier and adapter values.
    /// </summary>
    public class comentarios : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
    {
	    protected virtual HtmlInputHidden idenvalidar {get; set;}

	    protected virtual HtmlInputHidden idenvalidar2 {get; set;}

	    protected virtual HtmlInputHidden ad {get; set;}

	    protected virtual HtmlInputHidden na {get; set;}

	    protected virtual HtmlInputHidden ur {get; set;}

	    protected virtual HtmlInputHidden adaptador {get; set;}

	    protected virtual HtmlInputHidden opcion {get; set;}

	    protected virtual Label Titulo {get; set;}

	    protected virtual TextBox CNumCentro {get; set;}

	    protected virtual TextBox CNumUsuario {get; set;}

	    protected virtual Label LUsuario {get; set;}

	    protected virtual Label LRazonSocialCentro {get; set;}

        private DataGrid _DatosComentarios;

	    /// <summary>
	    /// The setter removes the four grid handlers from the previous grid and adds them to the
	    /// new one, so whichever grid the page assigns raises these events exactly once.
	    /// </summary>
	    protected virtual DataGrid DatosComentarios
        {
            get
            {
                return _DatosComentarios;
            }
            set
            {
                if (_DatosComentarios != null)
                {
                    _DatosComentarios.CancelCommand -= DatosComentarios_CancelCommand;
                    _DatosComentarios.EditCommand -= DatosComentarios_EditCommand;
                    _DatosComentarios.UpdateCommand -= DatosComentarios_UpdateCommand;
                    _DatosComentarios.PageIndexChanged -= DatosComentarios_PageIndexChanged;
                }
                _DatosComentarios = value;
                if (_DatosComentarios != null)
                {
                    _DatosComentarios.CancelCommand += DatosComentarios_CancelCommand;
                    _DatosComentarios.EditCommand += DatosComentarios_EditCommand;
                    _DatosComentarios.UpdateCommand += DatosComentarios_UpdateCommand;
                    _DatosComentarios.PageIndexChanged += DatosComentarios_PageIndexChanged;
                }
            }
        }

	    protected virtual HtmlForm forma {get; set;}

        /// <summary>
        /// Gives typed access to the request's profile by casting Context.Profile.
        /// </summary>
        protected System.Web.Profile.DefaultProfile Profile
        {
            get
            {
                return ((System.Web.Profile.DefaultProfile)(Context.Profile));
            }
        }

        /// <summary>
        /// Gives typed access to the running application object by casting
        /// Context.ApplicationInstance.
        /// </summary>
        protected ASP.global_asax ApplicationInstance
        {
            get
            {
                return ((ASP.global_asax)(Context.ApplicationInstance));
            }
        }

        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
        }

        private void Page_Init(System.Object sender, System.EventArgs e)
        {
            InitializeComponent();
        }

        /// <summary>
        /// Load and Init are hooked here by hand, so Page_Load and Page_Init run through these
        /// handlers.
        /// </summary>
        public comentarios()
        {
            Load += new System.EventHandler(this.Page_Load);
            Init += new System.EventHandler(this.Page_Init);
        }

        private void Page_Load(System.Object sender, System.EventArgs e)
        {

            // Put user code to initialize the page here
            try
            {
                // The validation identifier is rebuilt on every request from the connection, the
                // session id, the previous identifier and the posted idenvalidar2 value. The
                // permission checks further down read the new value from Session.
                Session["CadenaLID"] = Identificador.ObtenerCadenaLID(Request.ServerVariables["REMOTE_ADDR"]);
                Session["idenvalidar"] = Identificador.ObtenerIdentificador(Convert.ToString(Application["Conexion"]), Convert.ToString(Session["IDSession"]), Convert.ToString(Session["idenvalidar"]), Request["idenvalidar2"], 1);
                idenvalidar.Value = Convert.ToString(Session["idenvalidar"]);
            }
            catch (Exception ex)
            {
                // SetProjectError loads the Visual Basic Err object with this exception, so
                // Err().Description on the next line carries its message into the error page's
                // query string.
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=1100&error=" + Information.Err().Description));
                ProjectData.ClearProjectError();
            }

            try
            {
                // The session id is reused as the adapter value. The workstation lookup below
                // binds it as @Identificador.
                Session["adaptador"] = Session["IDSession"];
                adaptador.Value = Convert.ToString(Session["adaptador"]);
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=1100&error=" + Information.Err().Description));
                ProjectData.ClearProjectError();
            }


            SqlCommand Command = new SqlCommand();
            SqlDataReader Reader;
            string sql;


            // ----------abrimos la coneccion para hacer el comando sql------------
            string Con;
            Con = Convert.ToString(Application["Conexion"]);
            try
            {
                // The connection is kept only through Command.Connection, which is why the finally
                // block after the centre lookup closes it from there.
                SqlConnection Connection = new SqlConnection(Con);

                Connection.Open();
                Command.Connection = Connection;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Information.Err().Description));
                ProjectData.ClearProjectError();
            }
            
            // Permiso is called with codes 73, 75, 77 and 79 in turn. A result of -1 moves on to
            // the next code, and after 79 it leads to the no-privilege message. A result of 1
            // accepts the user and shows OPermiso's SobreNombre and NumUsuario. A result of 2
            // stores the suspended-user messages and redirects. A result of 0 sends the user to
            // the error page. Example: if code 73 gives -1 and code 75 gives 1, the user is shown
            // and the remaining codes are never checked.
            ClassSelvoto OPermiso = new ClassSelvoto();
            
            switch (OPermiso.Permiso(Convert.ToString(Application["Conexion"]), Convert.ToString(Session["idenvalidar"]), 73))
            {
                case 0:
                    Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(Information.Err().Description, "")));
                    break;

                case -1:
                    switch (OPermiso.Permiso(Convert.ToString(Application["Conexion"]), Convert.ToString(Session["idenvalidar"]), 75))
                    {
                        case 0:
                            Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(Information.Err().Description, "")));
                            break;

                        case -1:
                            switch (OPermiso.Permiso(Convert.ToString(Application["Conexion"]), Convert.ToString(Session["idenvalidar"]), 77))
                            {
                                case 0:
                                    Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(Information.Err().Description, "")));
                                    break;

                                case -1:
                                    switch (OPermiso.Permiso(Convert.ToString(Application["Conexion"]), Convert.ToString(Session["idenvalidar"]), 79))
                                    {
                                        case 0:
                                            Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Codificar.QuitarCambioDeLinea(Information.Err().Description, "")));
                                            break;

                                        case -1:
                                            // The three messages are left in Session for
                                            // selvoto.asp, which is opened with mensaje=1.
                                            Session["mensaje1"] = "Usuario no tiene Privilegios";
                                            Session["mensaje2"] = "Privilegio Denegado: Comentarios de Facturas";
                                            Session["mensaje3"] = "Opcion: Facturacion Contado, Debito, Credito &oacute; Rapida";
                                            Response.Redirect("/centro/selvoto.asp?mensaje=1");
                                            break;

                                        case 1:
                                            LUsuario.Text = OPermiso.SobreNombre;
                                            CNumUsuario.Text = Convert.ToString(OPermiso.NumUsuario);
                                            break;

                                        case 2:
                                            Session["mensaje1"] = "Usuario Suspendido";
                                            Session["mensaje2"] = "Pongase en Contacto con";
                                            Session["mensaje3"] = "el Administrador del Sistema";
                                            Response.Redirect("/centro/selvoto.asp?mensaje=1");
                                            break;
                                    }
                                    break;

                                case 1:
                                    LUsuario.Text = OPermiso.SobreNombre;
                                    CNumUsuario.Text = Convert.ToString(OPermiso.NumUsuario);
                                    break;

                                case 2:
                                    Session["mensaje1"] = "Usuario Suspendido";
                                    Session["mensaje2"] = "Pongase en Contacto con";
                                    Session["mensaje3"] = "el Administrador del Sistema";
                                    Response.Redirect("/centro/selvoto.asp?mensaje=1");
                                    break;
                            }
                            break;

                        case 1:
                            LUsuario.Text = OPermiso.SobreNombre;
                            CNumUsuario.Text = Convert.ToString(OPermiso.NumUsuario);
                            break;

                        case 2:
                            Session["mensaje1"] = "Usuario Suspendido";
                            Session["mensaje2"] = "Pongase en Contacto con";
                            Session["mensaje3"] = "el Administrador del Sistema";
                            Response.Redirect("/centro/selvoto.asp?mensaje=1");
                            break;
                    }
                    break;

                case 1:
                    LUsuario.Text = OPermiso.SobreNombre;
                    CNumUsuario.Text = Convert.ToString(OPermiso.NumUsuario);
                    break;

                case 2:
                    Session["mensaje1"] = "Usuario Suspendido";
                    Session["mensaje2"] = "Pongase en Contacto con";
                    Session["mensaje3"] = "el Administrador del Sistema";
                    Response.Redirect("/centro/selvoto.asp?mensaje=1");
                    break;
            }

            // buscar el centro que es dependiendo la ip de la estacion
            // en el que esta parada el usuario.
            
            try
            {
                // obtener el Centro  y la descripcion	
                sql = "Select NumCentro, RazonSocial From TCentrosSelvoto Where NumCentro = (Select NumCentro From TEstacionesTrabajo Where Identificador = @Identificador )";
                Command.CommandText = sql;
                Command.Parameters.AddWithValue("@Identificador", Session["adaptador"].ToString());
                Reader = Command.ExecuteReader();
                // Read's return value is not checked. When no workstation matches, reading the
                // columns throws, and the catch then sends the user to the workstation
                // registration page.
                Reader.Read();
                CNumCentro.Text = Convert.ToString(Reader["NumCentro"]);
                LRazonSocialCentro.Text = Convert.ToString(Reader["RazonSocial"]);
                Reader.Close();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect("/centro/jalvero/configuracion/estaciontrabajo/alta_estacion_trabajo.aspx");
                ProjectData.ClearProjectError();
            }
            finally
            {
                if (Command.Connection != null)
                {
                    Command.Connection.Close();
                }
            }

            // Only the first request binds here. On postbacks the grid event handlers run after
            // Load and rebind on their own, which keeps the grid from being filled twice.
            if (!IsPostBack)
            {
                DoDataBind(false, 0);
            }

        }

        /// <summary>
        /// Opens its own connection, binds the grid straight to a data reader over every
        /// TComentarios row and closes the connection in finally. When Editar is true, it then puts
        /// the edited row's CCancelado drop-down on the stored value. NumItemEditar indexes
        /// DatosComentarios.Items, so it counts rows on the current page.
        /// </summary>
        protected void DoDataBind(bool Editar, int NumItemEditar)
        {
            SqlCommand Command = new SqlCommand();
            SqlDataReader Reader;
            string sql = null;

            string Con;
            Con = Convert.ToString(Application["Conexion"]);
            SqlConnection Connection = default(System.Data.SqlClient.SqlConnection);

            try
            {
                Connection = new SqlConnection(Con);
                Connection.Open();
                Command.Connection = Connection;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Information.Err().Description));
                ProjectData.ClearProjectError();
            }
            
            try
            {
                // The comment text is trimmed on both sides. DescrCancelado comes from the
                // database function dbo.EstadoComentario applied to Cancelado.
                sql = "Select";
                sql = sql + " NumComentario, ";
                sql = sql + " Cancelado, ";
                sql = sql + " Dirigido, ";
                sql = sql + " Comentario=LTrim(RTrim(Comentario)),";
                sql = sql + " DescrCancelado=dbo.EstadoComentario(Cancelado) ";
                sql = sql + " From TComentarios ";
                Command.CommandText = sql;
                Reader = Command.ExecuteReader();
                // The reader must stay open until DataBind has read every row, so Close comes only
                // after binding.
                DatosComentarios.DataSource = Reader;
                DatosComentarios.DataBind();
                Reader.Close();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-2&err=-1&error=" + Information.Err().Description + "&sql=" + sql));
                ProjectData.ClearProjectError();
            }
            finally
            {
                Connection.Close();
            }

            // The drop-down exists only in the row being edited, so this runs after DataBind has
            // drawn that row in edit mode. It selects the item whose value equals the text of the
            // row's second cell. Example: if that cell reads "True", the item with value "True" is
            // selected. When no item matches, IndexOf returns -1.
            if (Editar == true)
            {
                ((DropDownList)DatosComentarios.Items[NumItemEditar].FindControl("CCancelado")).SelectedIndex = ((DropDownList)DatosComentarios.Items[NumItemEditar].FindControl("CCancelado")).Items.IndexOf(((DropDownList)DatosComentarios.Items[NumItemEditar].FindControl("CCancelado")).Items.FindByValue(DatosComentarios.Items[NumItemEditar].Cells[1].Text));
            }

        }

        /// <summary>
        /// The new page index has to be set before rebinding, because DataBind draws whichever page
        /// CurrentPageIndex names.
        /// </summary>
        private void DatosComentarios_PageIndexChanged(System.Object source, System.Web.UI.WebControls.DataGridPageChangedEventArgs e)
        {
            DatosComentarios.CurrentPageIndex = e.NewPageIndex;
            DoDataBind(false, 0);
        }

        /// <summary>
        /// Setting EditItemIndex before the rebind draws that row with its edit controls. Passing
        /// the same index lets DoDataBind find the row's CCancelado list.
        /// </summary>
        private void DatosComentarios_EditCommand(object source, DataGridCommandEventArgs e)
        {
            DatosComentarios.EditItemIndex = e.Item.ItemIndex;
            DoDataBind(true, e.Item.ItemIndex);
        }


        /// <summary>
        /// An EditItemIndex of -1 means no row is in edit mode, so the rebind draws every row
        /// read-only again.
        /// </summary>
        private void DatosComentarios_CancelCommand(object sender, DataGridCommandEventArgs e)
        {
            DatosComentarios.EditItemIndex = -1;
            DoDataBind(false, 0);
        }

        /// <summary>
        /// Writes the edited comment and its cancelled flag back to TComentarios, keyed by the
        /// row's first cell. It then leaves edit mode and rebinds.
        /// </summary>
        private void DatosComentarios_UpdateCommand(object sender, DataGridCommandEventArgs e)
        {
            SqlCommand Command = new SqlCommand();
            string sql = null;
            int iCancelado;

            string Con;
            Con = Convert.ToString(Application["Conexion"]);
            SqlConnection Connection = default(System.Data.SqlClient.SqlConnection);

            try
            {
                Connection = new SqlConnection(Con);
                Connection.Open();
                Command.Connection = Connection;
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + Information.Err().Description));
                ProjectData.ClearProjectError();
            }

            // obtener el valor de cancelado
            if (((DropDownList)e.Item.FindControl("CCancelado")).SelectedItem.Value.ToString() == "True")
            {
                iCancelado = 1;
            }
            else
            {
                iCancelado = 0;
            }

            // proceso para buscar el comentario especifico que se desea actualizar
            
            try
            {
                // realizar la actualizacion 
                sql = "Update TComentarios Set Comentario = @Comentario," + "Cancelado = " + iCancelado.ToString() + " Where NumComentario = @NumComentario";
                Command.CommandText = sql;
                // The comment is trimmed before saving, which matches the trimmed form that
                // DoDataBind displays.
                Command.Parameters.AddWithValue("@Comentario", Strings.Trim(((TextBox)e.Item.FindControl("CComentario")).Text));
                // The comment number is taken from the text of the row's first cell, and
                // AddWithValue sends it as a string.
                Command.Parameters.AddWithValue("@NumComentario", e.Item.Cells[0].Text);
                Command.ExecuteNonQuery();
            }
            catch (Exception ex)
            {
                ProjectData.SetProjectError(ex);
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=-1&error=" + Information.Err().Description + "&sql=" + sql));
                ProjectData.ClearProjectError();
            }
            finally
            {
                if (Connection != null)
                {
                    Connection.Close();
                }
            }

            // Leaving edit mode after the update and then rebinding shows the saved values in
            // read-only rows.
            DatosComentarios.EditItemIndex = -1;
            DoDataBind(false, 0);
        }

        private void BtnCerrar_Click(System.Object sender, System.EventArgs e)
        {
            // Goes back to selvoto.asp without the mensaje query value.
            Response.Redirect("/centro/selvoto.asp");
        }

    }

}

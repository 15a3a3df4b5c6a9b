/*
 * Answers whether the user named by the identificador request field may register users remotely by
 * reading that user's OpcionesRemoto. It writes a single text line: 1 when the first option
 * character converts to true, 2 when it converts to false, 3 when no user matches and 4 when the
 * query or the conversion fails; nothing in the database is changed.
 */
using System;
using System.Web;
using System.Web.Security;
using System.Web.UI;
using System.Web.UI.HtmlControls;
using System.Web.UI.WebControls;
using System.Web.UI.WebControls.WebParts;
using Microsoft.VisualBasic;

namespace centro
{
    public class verificar_usuario_selvoto : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
    {

        public verificar_usuario_selvoto()
        {
            this.Load += new EventHandler(Page_Load);
            this.Init += new EventHandler(Page_Init);
        }

		new protected global::System.Web.Profile.DefaultProfile Profile 
        {
			get 
            {
				return ((global::System.Web.Profile.DefaultProfile)(this.Context.Profile));
			}
		}
		
		new protected ASP.global_asax ApplicationInstance 
        {
			get 
            {
				return ((ASP.global_asax)(this.Context.ApplicationInstance));
			}
		}
		
		[global::System.Diagnostics.DebuggerStepThrough()]
		private void InitializeComponent() {
		}
		
		private void Page_Init(object sender, EventArgs e) {
			this.InitializeComponent();
		}
		


        private void Page_Load(object sender, EventArgs e)
        {
            System.Data.SqlClient.SqlCommand MyCommand = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlConnection MyConnection = default;
            string Cerrar;
            System.Data.SqlClient.SqlDataReader MyDataReader;
            string Respuesta, Query;
            string Conexion = Convert.ToString(Application["Conexion"]);





            // Conexion SQL
            try
            {
                MyConnection = new System.Data.SqlClient.SqlConnection(Conexion);
                MyConnection.Open();
                MyCommand.Connection = MyConnection;
            }
            catch (Exception SqlError)
            {
                // If the connection fails, the request is redirected to the configured error page,
                // and Response.Redirect ends it there.
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " 
                                                   + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + SqlError.Message));
            }

            try
            {
                Query = "Select OpcionesRemoto From TUsuarios Where Identificador = @identificador";
                MyCommand.CommandText = (Query);
                MyCommand.Parameters.AddWithValue("@identificador", Request["identificador"] ?? "");
                MyDataReader = MyCommand.ExecuteReader();
                if (MyDataReader.Read())
                {
                    Cerrar = Convert.ToString(MyDataReader["OpcionesRemoto"]);
                    // Visual Basic's ToBoolean treats a numeric string as false for zero and true
                    // otherwise. For example, OpcionesRemoto "101" yields "1 1010000000 USUARIO
                    // CON PRIVILEGIOS DE ALTA", because the options are padded with zeros to ten
                    // characters. A first character that is neither numeric nor a boolean word
                    // throws, which gives code 4.
                    if (Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(Strings.Left(Cerrar, 1)))
                        Respuesta = "1 " + Cerrar.PadRight(10, '0') + " USUARIO CON PRIVILEGIOS DE ALTA";
                    else
                        Respuesta = "2 USUARIO SIN PRIVILEGIOS DE ALTA";
                }
                else
                    Respuesta = "3 USUARIO NO ENCONTRADO";
            }
            catch (Exception ErrorBuscando)
            {
                Respuesta = "4 ERROR BUSCANDO USUARIO";
            }

            // The connection is closed before the answer is written; when no connection opened,
            // the redirect has already ended the request.
            MyConnection.Close();
            Response.Write(Respuesta);

        }




    }

}

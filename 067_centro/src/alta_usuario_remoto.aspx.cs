/*
 * Handles a remote request to register a new user: it reads the operator's identifier and the new
 * user's fields from the request, and checks that the operator's OpcionesRemoto begins with "1".
 * It then runs every step inside one SQL transaction: it makes sure a TIdentificadores row exists
 * for the new identifier, confirms the identifier is available, inserts the TUsuarios row, marks
 * the identifier with the new user number and logs the action in TBitacora. One SqlCommand and its
 * growing parameter list are reused by every statement, so parameters added early stay bound for
 * later queries. The result is written as one text line starting with a numeric code, where 0
 * means the user was created and committed.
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
    public class alta_usuario_remoto : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
    {

        /// <summary>
        /// Handlers are attached here, so Page_Load runs on every request to this page.
        /// </summary>
        public alta_usuario_remoto()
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
            // A single command serves every query below, and each query relies on parameters added
            // by earlier ones.
            System.Data.SqlClient.SqlCommand MyCommand = new System.Data.SqlClient.SqlCommand();
            System.Data.SqlClient.SqlConnection MyConnection = default;
            // Opciones starts as null, so when the operator is not found the registration block is
            // skipped.
            string Identificador, IdenANT, Opciones = default, OpcionesRemoto;
            Int32 NumLlamada, Numusuario = default;
            string Respuesta, Query, Nombre, SobreNombre;
            System.Data.SqlClient.SqlDataReader MyDataReader = default;
            System.Data.SqlClient.SqlTransaction MyTrans = default;
            string Conexion = Convert.ToString(Application["Conexion"]);





            Identificador = Request["Identificador"];
            IdenANT = Request["IdentificadorANT"];
            OpcionesRemoto = Request["OpcionesRemoto"];
            Nombre = Request["Nombre"];
            SobreNombre = Request["SobreNombre"];




            // Conexion SQL
            try
            {
                MyConnection = new System.Data.SqlClient.SqlConnection(Conexion);
                MyConnection.Open();
                // Comienzo la transaccion
                MyTrans = MyConnection.BeginTransaction();
                MyCommand.Connection = MyConnection;
                MyCommand.Transaction = MyTrans;
            }
            catch (Exception SqlError)
            {
                // If the connection cannot be opened, the browser is sent to the configured error
                // page with the database, the server and the exception message. Response.Redirect
                // ends the request, so the code below does not run.
                Response.Redirect(Convert.ToString(Application["PaginaError"] + "?back=-1&err=0&ref=Base Datos: " 
                                                   + Application["BD"] + ", Servidor: " + Application["Servidor"] + "&error=" + SqlError.Message));
            }




            // Busco la informacion del operador
            try
            {
                Query = "Select OpcionesRemoto, NumUsuario From TUsuarios Where Identificador = @identificadorANT";
                MyCommand.CommandText = (Query);
                // The operator doing the registration is looked up by IdentificadorANT, not by the
                // new user's Identificador.
                MyCommand.Parameters.AddWithValue("@identificadorANT", Request["identificadorANT"] ?? "");
                MyDataReader = MyCommand.ExecuteReader();
                if (MyDataReader.Read())
                {
                    Opciones = Convert.ToString(MyDataReader["OpcionesRemoto"]);
                    Numusuario = Convert.ToInt32(MyDataReader["NumUsuario"]);
                    // Only the first character matters: for example, "1010" becomes "1" so the
                    // privilege check below passes, while "0110" stays unchanged and fails it.
                    if (Strings.Left(Opciones, 1) == "1")
                    {
                        Opciones = Strings.Left(Opciones, 1);
                        Respuesta = "1";
                    }
                    else
                        Respuesta = "2 USUARIO SIN PRIVILEGIOS DE ALTA";
                }
                else
                    Respuesta = "3 USUARIO NO ENCONTRADO";
            }
            catch (Exception ErrorBuscando)
            {
                // Any query or conversion error lands here with code 4, and that code later leads
                // to a rollback.
                Respuesta = "4 ERROR BUSCANDO USUARIO";
            }
            MyDataReader.Close();





            // Vemos si tiene privilegios de Alta
            if (Opciones == "1")
            {
                // This loop runs a single pass; break skips the remaining steps and leaves an
                // error code in Respuesta, so the transaction is rolled back.
                do
                {
                    // Insertar en la tabla de identificadores en caso de no existir 
                    try
                    {
                        Query = "Select Count(*) as Cuantos From TIdentificadores Where Identificador = @identificador";
                        MyCommand.CommandText = (Query);
                        // @identificador is added only here and stays in the parameter list, where
                        // the availability check, the user insert and the identifier update also
                        // use it.
                        MyCommand.Parameters.AddWithValue("@identificador", Identificador ?? "");
                        MyDataReader = MyCommand.ExecuteReader();
                        MyDataReader.Read();
                        // When the count is 0, an identifier row with TipoIden 0 is created. The
                        // reader is closed first because the connection cannot run another
                        // statement while a reader is open on it.
                        if (Convert.ToInt32(MyDataReader["Cuantos"]) == 0)
                        {
                            MyDataReader.Close();
                            Query = "Insert Into TIdentificadores (Identificador, TipoIden) Values (@identificador, 0) ";
                            MyCommand.CommandText = (Query);
                            MyCommand.ExecuteNonQuery();
                        }
                        else
                            MyDataReader.Close();
                    }
                    catch (Exception ErrorInsertarIdentificador)
                    {
                        Respuesta = "5 ERROR AL INSERTAR EL IDENTIFICADOR";
                        break;
                    }






                    // Verificamos que el identificador este disponible
                    try
                    {
                        // Available means TLocalizacionId is at most 1. If no row matches, Read
                        // returns false and reading the column throws, which gives code 6.
                        Query = "Select * From TIdentificadores Where TLocalizacionId<=1 and Identificador=@identificador";
                        MyCommand.CommandText = (Query);
                        MyDataReader = MyCommand.ExecuteReader();
                        MyDataReader.Read();
                        Query = Convert.ToString(MyDataReader["Identificador"]);
                        MyDataReader.Close();
                    }
                    catch (Exception ErrorVerificarIdentificador)
                    {
                        MyDataReader.Close();
                        Respuesta = "6 ERROR AL VERIFICAR DISPONIBILIDAD DEL IDENTIFICADOR";
                        break;
                    }



                    // Hacemos el alta   
                    try
                    {
                        // The new user gets the caller-supplied OpcionesRemoto; null fields are
                        // stored as empty strings.
                        Query = "Set DateFormat dmy Insert Into TUsuarios (Identificador, Nombre, SobreNombre, OpcionesRemoto) Values ( @identificador, @nombre, @sobreNombre, @opcionesRemoto)";
                        MyCommand.CommandText = (Query);
                        MyCommand.Parameters.AddWithValue("@nombre", Nombre ?? "");
                        MyCommand.Parameters.AddWithValue("@sobreNombre", SobreNombre ?? "");
                        MyCommand.Parameters.AddWithValue("@opcionesRemoto", OpcionesRemoto ?? "");
                        MyCommand.ExecuteNonQuery();
                    }
                    catch (Exception ErrorInsertarUsuario)
                    {
                        Respuesta = "7 ERROR AL INSERTAR EL USUARIO";
                        break;
                    }

                    // Veo cual fue el numero
                    try
                    {
                        // @@IDENTITY returns the last identity value made in this session, which
                        // is taken as the new user's number.
                        MyCommand.CommandText = "Select @@IDENTITY as ident";
                        MyDataReader = MyCommand.ExecuteReader();
                        MyDataReader.Read();
                        NumLlamada = Convert.ToInt32(MyDataReader["ident"]);
                        MyDataReader.Close();
                    }
                    catch (Exception ErrorBuscarIdentity)
                    {
                        Respuesta = "8 ERROR BUSCAR IDENTITY";
                        break;
                    }



                    // Aqui marcamos en el campo TLocalizacionId = 7 el Identificador (SELVOTO bloqueado)
                    try
                    {
                        // Setting TLocalizacionId to 7 puts the identifier above the limit of 1
                        // used by the availability check, so the same identifier cannot pass that
                        // check again.
                        Query = "Update TIdentificadores set TLocalizacionId = 7, NumProp = " + NumLlamada + " Where Identificador = @identificador and Identificador <> '0000000000000000'";
                        MyCommand.CommandText = (Query);
                        MyCommand.ExecuteNonQuery();
                    }
                    catch (Exception ErrorActualizarUsuario)
                    {
                        Respuesta = "8 ERROR ACTUALIZANDO USUARIO";
                        break;
                    }



                    // Anotamos en la bitacora el Alta del usuario
                    try
                    {
                        // The log row pairs the operator's number with the new user's number, and
                        // the description keeps at most the first 43 characters of Nombre.
                        Query = "Insert Into TBitacora (NumUsuario, NumUsu, Descripcion) Values (" + Numusuario + "," + NumLlamada + ",@descripcion)";
                        MyCommand.CommandText = (Query);
                        MyCommand.Parameters.AddWithValue("@descripcion", "Alta de Usuario: " + Strings.Left(Nombre, 43));
                        MyCommand.ExecuteNonQuery();
                    }
                    catch (Exception ErrorInsertarBitacora)
                    {
                        // This step has no break because it is the last one; code 9 still stops
                        // the commit below.
                        Respuesta = "9 ERROR INSERTANDO BITACORA";
                    }
                } while (false);
            }

            // Only the success path keeps a code that starts with "1". Every failure code starts
            // with 2 to 9, so those outcomes, including an operator without privileges, are rolled
            // back.
            if (Strings.Left(Respuesta, 1) == "1")
            {
                try
                {
                    MyTrans.Commit();
                    Respuesta = "0 USUARIO INGRESADO SATISFACTORIAMENTE";
                }
                catch (Exception ErrorTerminarTransaccion)
                {
                    // A failed commit is rolled back and reported with its own message.
                    MyTrans.Rollback();
                    Respuesta = "8 ERROR TERMINANDO TRANSACCION DE INSERCION DE USUARIO";
                }
            }
            else
            {
                MyTrans.Rollback();
            }

            MyConnection.Close();
            // The whole response body is the single code line.
            Response.Write(Respuesta);

        }


    }

}

/*
 * Runs the ProcesosDiarios stored procedure when the page loads and then leaves the page by
 * redirecting. It opens a connection from the application's Conexion setting, runs the procedure
 * inside one transaction and commits it. Each failing stage sends the user to the application's
 * error page with its own err code: 0 for open, 421 for execute and 425 for commit. Only after a
 * successful commit does the finally block write four session message values and redirect to the
 * menu page.
 */
using System;
using Microsoft.VisualBasic.CompilerServices;

namespace centro
{
    /// <summary>
    /// IRequiresSessionState gives the page read-write session access, which the Session writes
    /// after commit need.
    /// </summary>
    public class presupuestos : System.Web.UI.Page, System.Web.SessionState.IRequiresSessionState
    {

        public presupuestos()
        {
            // Explicit wiring is needed because the derived page returns false for
            // SupportAutoEvents.
            this.Init += new System.EventHandler(Page_Init);
            this.Load += new System.EventHandler(Page_Load);
        }

        protected System.Web.Profile.DefaultProfile Profile
        {
            get
            {
                return ((System.Web.Profile.DefaultProfile)(this.Context.Profile));
            }
        }

        protected ASP.global_asax ApplicationInstance
        {
            get
            {
                return ((ASP.global_asax)(this.Context.ApplicationInstance));
            }
        }

        // <summary>
        // Método necesario para admitir el Diseñador. No se puede modificar
        // el contenido del método con el editor de código.
        // </summary>
        [System.Diagnostics.DebuggerStepThrough]
        private void InitializeComponent()
        {
        }
        private void Page_Init(object sender, System.EventArgs e)
        {
            //CODEGEN: esta llamada es exigida por el Diseñador de Web Forms.
            //No la modifique con el editor de código.
            InitializeComponent();
        }

        private void Page_Load(object sender, System.EventArgs e)
        {
			
			// The command is created up front, while the connection and transaction stay null
			// until the open step succeeds.
			System.Data.SqlClient.SqlCommand Consulta = new System.Data.SqlClient.SqlCommand();
			System.Data.SqlClient.SqlConnection Conexion1 = null;
			string SQL = null;
			string cnnStr;
			System.Data.SqlClient.SqlTransaction Transaccion = null;
			// Becomes true only after Commit returns, and it decides whether the finally block
			// issues the success redirect.
			bool Confirmado = false;
			
			cnnStr = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(this.Application["Conexion"]);
			
			try
			{
				Conexion1 = new System.Data.SqlClient.SqlConnection(cnnStr);
				Conexion1.Open();
				// The command is bound to this transaction, so the procedure's work is committed
				// or rolled back as one unit.
				Transaccion = Conexion1.BeginTransaction();
				Consulta.Connection = Conexion1;
				Consulta.Transaction = Transaccion;
			}
			catch (Exception e4)
			{
                ProjectData.SetProjectError(e4);
				// Response.Redirect with one argument ends the response by raising
				// ThreadAbortException, so the execute and commit blocks below do not run after
				// this.
				this.Response.Redirect(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(this.Application["PaginaError"], "?back=-1&err=0&ref=Base Datos: "), this.Application["BD"]), ", Servidor: "), this.Application["Servidor"]), "&error="), Microsoft.VisualBasic.Information.Err().Description)));
				ProjectData.ClearProjectError();
			}
			try
			{
				SQL = "Exec ProcesosDiarios";
				Consulta.CommandText = SQL;
				Consulta.ExecuteNonQuery();
			}
			catch (Exception e2)
			{
                ProjectData.SetProjectError(e2);
				// Undoes the procedure's partial work before redirecting with err=421. The error
				// text is passed through Codificar.QuitarCambioDeLinea together with the SQL.
				Transaccion.Rollback();
				this.Response.Redirect(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(this.Application["PaginaError"], "?back=-1&err=421&error="), Codificar.QuitarCambioDeLinea(Microsoft.VisualBasic.Information.Err().Description, SQL))));
				ProjectData.ClearProjectError();
			}
			try
			{
				// The return still runs the finally block, which sees Confirmado set and issues
				// the success redirect.
				Transaccion.Commit();
				Confirmado = true;
				return;
			}
			catch (Exception e5)
			{
                ProjectData.SetProjectError(e5);
				// Confirmado stays false here, so the finally block only closes the connection
				// after this err=425 redirect.
				Transaccion.Rollback();
				this.Response.Redirect(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(Microsoft.VisualBasic.CompilerServices.Operators.AddObject(this.Application["PaginaError"], "?back=-1&err=425&error="), Microsoft.VisualBasic.Information.Err().Description), "&sql="), SQL)));
				ProjectData.ClearProjectError();
				return;
			}
            finally
            {
                // Runs after a successful commit and also when a commit-stage redirect aborts the
                // thread.
                Conexion1.Close();
                if (Confirmado)
                {
                    // The first two slots hold the success text, and the third and fourth are set
                    // to empty strings, replacing any earlier values.
                    Session["mensaje1"] = "Procesos Diarios";
                    Session["mensaje2"] = "Terminados Satisfactoriamente";
                    Session["mensaje3"] = "";
                    Session["mensaje4"] = "";
                    // This redirect in finally runs only after a successful commit, so it does not
                    // replace the error redirect issued above.
                    Response.Redirect("/centro/selvoto.asp?mensaje=1");
                }
            }
        }
    }
}

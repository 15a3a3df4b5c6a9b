/*
 * Defines the concrete page type that ASP.NET creates for the presupuestos page, inheriting all
 * request logic from centro.presupuestos. The first constructed instance builds a static list of
 * the page's file dependencies, guarded by a static flag, and every instance then attaches that
 * shared list in FrameworkInitialize. The page builds no controls and only initializes culture. A
 * separate factory creates instances with a plain constructor call.
 */
namespace ASP
{
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class jalvero_configuracion_presupuestos_presupuestos_aspx : centro.presupuestos
    {
        /// <summary>
        /// Set once the dependency list exists, so later instances skip rebuilding it and share the
        /// same static value.
        /// </summary>
        private static bool @__initialized;

        /// <summary>
        /// Filled by the first constructor and read by every instance in FrameworkInitialize, so
        /// construction must come before that call.
        /// </summary>
        private static object @__fileDependencies;
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public jalvero_configuracion_presupuestos_presupuestos_aspx()
        {
            string[] dependencies;
            this.AppRelativeVirtualPath = "~/jalvero/configuracion/presupuestos/presupuestos.aspx";
            if ((ASP.jalvero_configuracion_presupuestos_presupuestos_aspx.@__initialized == false))
            {
                // Lists the page markup, the shared sql page and its code file, and this page's
                // own code file.
                dependencies = new string[4];
                dependencies[0] = "~/jalvero/configuracion/presupuestos/presupuestos.aspx";
                dependencies[1] = "~/comunes/sql.aspx";
                dependencies[2] = "~/comunes/sql.aspx.vb";
                dependencies[3] = "~/jalvero/configuracion/presupuestos/presupuestos.aspx.vb";
                ASP.jalvero_configuracion_presupuestos_presupuestos_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                ASP.jalvero_configuracion_presupuestos_presupuestos_aspx.@__initialized = true;
            }
            // Sets the script timeout for each request to this page before the load handler runs
            // its database work.
            Server.ScriptTimeout = 30000000;
        }

        /// <summary>
        /// Returning false stops handlers from being bound by method name, so the base class
        /// attaches Page_Init and Page_Load itself in its constructor.
        /// </summary>
        protected override bool SupportAutoEvents
        {
            get
            {
                return false;
            }
        }
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(ASP.jalvero_configuracion_presupuestos_presupuestos_aspx @__ctrl)
        {
            // No child controls are added, so the page only initializes culture before the load
            // handler redirects.
            this.InitializeCulture();
        }
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize()
        {
            base.FrameworkInitialize();
            this.@__BuildControlTree(this);
            this.AddWrappedFileDependencies(ASP.jalvero_configuracion_presupuestos_presupuestos_aspx.@__fileDependencies);
            // Turns on request validation for the incoming query string, form and cookie values.
            this.Request.ValidateInput();
        }
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode()
        {
            return 5381;
        }
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context)
        {
            base.ProcessRequest(context);
        }
    }
}
namespace __ASP
{

    // FastObjectFactory for: jalvero_configuracion_presupuestos_presupuestos_aspx
    internal class FastObjectFactory_app_web_0sje0axs
    {

        private FastObjectFactory_app_web_0sje0axs()
        {
        }

        /// <summary>
        /// Builds a new page instance for each call with no shared state beyond the static
        /// dependency fields.
        /// </summary>
        public static object Create_ASP_jalvero_configuracion_presupuestos_presupuestos_aspx()
        {
            return new ASP.jalvero_configuracion_presupuestos_presupuestos_aspx();
        }
    }
}

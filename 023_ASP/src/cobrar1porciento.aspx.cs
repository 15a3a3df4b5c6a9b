/*
 * Builds and renders the page for invoicing the "1%" amounts. It walks through four stages: search
 * for a company, pick it from a grid, show the chosen company, then enter movement data with two
 * invoice grids. The constructor prepares shared static resources once per type.
 * FrameworkInitialize builds the whole control tree, and a render delegate writes the head and the
 * menu script before rendering the body. Most panels start hidden, so a first request shows only
 * the search table. During rendering, the identifier in Session["idenvalidar"] is looked up over
 * late-bound ADO. The option codes it returns become local flags, and each flag decides whether a
 * menu entry is written.
 */
namespace ASP {
    /// <summary>
    /// The class inherits from centro.cobrar1porciento. Fields such as Mensaje, DatosEmpresa and
    /// PanelMovimiento are assigned here with this. but declared there. It also implements
    /// IHttpAsyncHandler, so asynchronous requests enter through BeginProcessRequest and
    /// EndProcessRequest near the end.
    /// </summary>
    [System.Runtime.CompilerServices.CompilerGlobalScopeAttribute()]
    public class facturacion_cobrar1porciento_cobrar1porciento_aspx : centro.cobrar1porciento, System.Web.IHttpAsyncHandler {
        
        /// <summary>
        /// Static, so one flag is shared by every instance of this page type in the application
        /// domain. It stays false until the first constructor has filled both resource fields
        /// below, and later constructors skip that work.
        /// </summary>
        private static bool @__initialized;
        
        /// <summary>
        /// Holds the handle returned by ReadStringResource. FrameworkInitialize passes it to
        /// SetStringResourcePointer, and every later CreateResourceBasedLiteralControl and
        /// WriteUTF8ResourceString call reads its offset and length slice from it.
        /// </summary>
        private static object @__stringResource;
        
        /// <summary>
        /// Wrapped form of the seven dependency paths. It is built once in the constructor and
        /// attached to every instance in FrameworkInitialize, so the list is not rebuilt per
        /// request.
        /// </summary>
        private static object @__fileDependencies;
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public facturacion_cobrar1porciento_cobrar1porciento_aspx() {
            // Records the page's application-relative path, which the framework uses to resolve ~
            // paths and relative URLs for this page and its controls.
            this.AppRelativeVirtualPath = "~/facturacion/cobrar1porciento/cobrar1porciento.aspx";
            if ((global::ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx.@__initialized == false)) {
                // The slices read from this resource follow one another without gaps. 0+256=256,
                // 256+265=521, 521+491=1012, 1012+275=1287 and 1287+528=1815 for the control tree,
                // then 1815+941=2756, 2756+403=3159 and so on up to 10697+597=11294 in the render
                // method. Any offset or length change has to keep that chain consistent with the
                // resource.
                global::ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx.@__stringResource = ReadStringResource(typeof(facturacion_cobrar1porciento_cobrar1porciento_aspx));
                string[] dependencies;
                // The array size must match the seven assignments that follow. Adding an eighth
                // path without growing the array throws IndexOutOfRangeException on first
                // construction.
                dependencies = new string [7];
                dependencies[0] = "~/facturacion/cobrar1porciento/cobrar1porciento.aspx";
                dependencies[1] = "~/comunes/sql.aspx";
                dependencies[2] = "~/comunes/sql.aspx.vb";
                dependencies[3] = "~/facturacion/cobrar1porciento/cobrar1porciento.aspx.vb";
                dependencies[4] = "~/comunes/menu_arriba.asp";
                dependencies[5] = "~/comunes/arriba.asp";
                dependencies[6] = "~/comunes/idents.asp";
                // Ties the page to these seven files. A change to any of them makes ASP.NET
                // discard this page type and build it again on the next request.
                global::ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx.@__fileDependencies = this.GetWrappedFileDependencies(dependencies);
                // Set only after both static fields are assigned, so a later constructor that sees
                // true finds the resource handle and dependency list already in place.
                global::ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx.@__initialized = true;
            }
            // ScriptTimeout is in seconds. 30,000,000 seconds is about 347 days, so a slow query
            // or render on this page is, in practice, not cut off by the request time limit.
            this.Server.ScriptTimeout = 30000000;
            // AspCompat mode asks for a single-threaded apartment thread; the AsyncPage pair below
            // does not give one. The CreateObject calls for the ADODB objects in the render method
            // need none.
            this.AspCompatMode = true;
        }
        
        /// <summary>
        /// Returning false turns off wiring by method name. A method called Page_Load or Page_Init
        /// is not attached automatically; only handlers attached in code run.
        /// </summary>
        protected override bool SupportAutoEvents {
            get {
                return false;
            }
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private BunnyBear.msgBox @__BuildControlMensaje() {
            BunnyBear.msgBox @__ctrl;
            @__ctrl = new BunnyBear.msgBox();
            this.Mensaje = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Mensaje";
            return @__ctrl;
        }
        
        /// <summary>
        /// Each hidden-input builder follows one pattern: assign the inherited field, force
        /// type=hidden, and give ID and Name the same string so the posted form key equals the
        /// server ID. This input shares its name with the Session key the render method reads, but
        /// the render method uses Session["idenvalidar"], not this field.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlidenvalidar() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.idenvalidar = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "idenvalidar";
            @__ctrl.Name = "idenvalidar";
            return @__ctrl;
        }
        
        /// <summary>
        /// Same pattern as idenvalidar. It is added second inside the form, so its markup follows
        /// that input.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlidenvalidar2() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.idenvalidar2 = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "idenvalidar2";
            @__ctrl.Name = "idenvalidar2";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the hidden input ad with the shared pattern. Its value is posted back under the
        /// key ad on every submit of the form.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlad() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.ad = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "ad";
            @__ctrl.Name = "ad";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the hidden input na with the same pattern. Because it is rendered, script in the
        /// browser can change its value before a postback.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlna() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.na = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "na";
            @__ctrl.Name = "na";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the hidden input ur. ID and Name are equal, so Request.Form["ur"] and the
        /// control's Value refer to the same posted value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlur() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.ur = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "ur";
            @__ctrl.Name = "ur";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the hidden input adaptador, added sixth in the form's series of hidden fields.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControladaptador() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.adaptador = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "adaptador";
            @__ctrl.Name = "adaptador";
            return @__ctrl;
        }
        
        /// <summary>
        /// Builds the hidden input opcion, the last hidden field before the main table. Its posted
        /// key is opcion, which is separate from the opcion query-string values in the menu URLs.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlopcion() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.opcion = @__ctrl;
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.ID = "opcion";
            @__ctrl.Name = "opcion";
            return @__ctrl;
        }
        
        /// <summary>
        /// Label keeps a lone literal child as its Text rather than as a child control. The parsed
        /// text " Facturar 1%", leading space included, becomes Text, and assigning Text from code
        /// replaces it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlTitulo() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.Titulo = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Titulo";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl(" Facturar 1%"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Visible=false means the TextBox is not written to the HTML at all. The browser never
        /// sees or posts it, and any value it keeps between requests comes from server-side control
        /// state, not from the form. The same holds for the other invisible TextBoxes below.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumEmpresa() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumEmpresa = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CNumEmpresa";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Invisible value holder like CNumEmpresa. Columns=1 would affect only its width if it
        /// were ever made visible.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumUsuario() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumUsuario = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CNumUsuario";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Invisible holder for CNumFactura. Since it is never posted, the user cannot alter its
        /// value through the form.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumFactura() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumFactura = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CNumFactura";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Invisible holder. The Z-INDEX style attribute has no effect while the box is not
        /// rendered.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCDescripcionSerie() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CDescripcionSerie = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "CDescripcionSerie";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Invisible holder CNumSerie, added right after CDescripcionSerie in the form.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumSerie() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumSerie = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CNumSerie";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Invisible holder CMontoAUX. Like the others it is a TextBox, so its content is a string
        /// and any number in it has to be parsed by whoever reads it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCMontoAUX() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CMontoAUX = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CMontoAUX";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Invisible holder CNumCentro, the last of the seven invisible TextBoxes added before
        /// Avance.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumCentro() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumCentro = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CNumCentro";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Unlike the invisible TextBoxes, this control is rendered as an input of type hidden. Its
        /// value goes to the browser and comes back on each post, where page script can read or
        /// change it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputHidden @__BuildControlAvance() {
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputHidden();
            this.Avance = @__ctrl;
            @__ctrl.ID = "Avance";
            @__ctrl.Attributes["type"] = "hidden";
            @__ctrl.Name = "Avance";
            return @__ctrl;
        }
        
        /// <summary>
        /// CFechaEmisionANT, CNumFacturaANT and CNumSerieANT are built alike and added next to each
        /// other after Avance. All three are invisible, so none of them appears in the HTML.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCFechaEmisionANT() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CFechaEmisionANT = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "CFechaEmisionANT";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Second of the three ANT holders. It is invisible and not posted, and the Z-INDEX style
        /// is inert while hidden.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumFacturaANT() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumFacturaANT = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "CNumFacturaANT";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Third ANT holder. It is added just before the literal that closes the cell holding all
        /// hidden holders.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumSerieANT() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumSerieANT = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "CNumSerieANT";
            @__ctrl.Visible = false;
            @__ctrl.Columns = 1;
            return @__ctrl;
        }
        
        /// <summary>
        /// Placed in the header cell after the literal text "Usuario:". The Labels CSS class
        /// supplies its look, and it is empty until code sets Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLUsuario() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LUsuario = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LUsuario";
            @__ctrl.CssClass = "Labels";
            return @__ctrl;
        }
        
        /// <summary>
        /// Search box. TabIndex 1 puts it before BtnBuscar (2) in keyboard order. MaxLength 60 only
        /// limits typing in the browser; the server still accepts a longer posted value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCBusqueda() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CBusqueda = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "CBusqueda";
            @__ctrl.TabIndex = ((short)(1));
            @__ctrl.Columns = 60;
            @__ctrl.MaxLength = 60;
            return @__ctrl;
        }
        
        /// <summary>
        /// CausesValidation=false lets this button post back without running the page validators.
        /// The search therefore works even when the date field in PanelMovimiento is empty or
        /// invalid.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlBtnBuscar() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.BtnBuscar = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "BtnBuscar";
            @__ctrl.TabIndex = ((short)(2));
            @__ctrl.CausesValidation = false;
            @__ctrl.Text = "Buscar";
            return @__ctrl;
        }
        
        /// <summary>
        /// The only panel here left visible, so a first request shows just the search table.
        /// Children are added in markup order: the opening table literal, LUsuario, the resource
        /// slice at offset 0 of length 256, CBusqueda, a short literal, BtnBuscar, then the closing
        /// tags.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelBusqueda() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelBusqueda = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "PanelBusqueda";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t<table class=\"TablaSecVerde\">\r\n\t\t\t\t\t\t\t\t<TR bgColor=\"#006600\">\r\n\t\t\t\t\t\t\t\t\t<td width=\"80%\">Busqueda de Empresas</td>\r\n\t\t\t\t\t\t\t\t\t<td width=\"20%\">Usuario:\r\n\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLUsuario();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(0, 256, true));
            System.Web.UI.WebControls.TextBox @__ctrl2 = this.@__BuildControlCBusqueda();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<BR>\r\n\t\t\t\t\t\t\t\t\t\t\t\t</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t<td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Button @__ctrl3 = this.@__BuildControlBtnBuscar();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t\t\t</td>\r\n\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control2(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Names = new string [] {
                    "Verdana"};
            @__ctrl.Font.Bold = true;
            @__ctrl.Wrap = false;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
            @__ctrl.ForeColor = System.Drawing.Color.White;
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(((int)(0)), ((int)(0)), ((int)(153)));
        }
        
        /// <summary>
        /// Column 0 of DatosEmpresa, bound to NumEmpresa and hidden. An invisible bound column
        /// still has its cell in each item, so the selected row's company number can be read from
        /// cell 0 while the user never sees it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control4() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "NumEmpresa";
            return @__ctrl;
        }
        
        /// <summary>
        /// Column 1, EstadoOper, also hidden. The second cell of each row carries the value without
        /// showing it.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control5() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "EstadoOper";
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 15 percent for the Siglas column.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control7(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(15, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Item style for Siglas: bold and centred.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control8(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Bold = true;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 2 shows Siglas under the header "Nombre Corto", applying the two style helpers
        /// just above to its header and its items.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control6() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Siglas";
            @__ctrl.HeaderText = "Nombre Corto";
            this.@__BuildControl__control7(@__ctrl.HeaderStyle);
            this.@__BuildControl__control8(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 50 percent, the widest column of DatosEmpresa.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control10(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(50, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control11(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 3 shows RazonSocial under "Nombre", centred, taking half the grid's width.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control9() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "RazonSocial";
            @__ctrl.HeaderText = "Nombre";
            this.@__BuildControl__control10(@__ctrl.HeaderStyle);
            this.@__BuildControl__control11(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for the RFC column.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control13(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Column 4 shows RFC. Only the header style is set, so items keep the grid's default
        /// alignment.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control12() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "RFC";
            @__ctrl.HeaderText = "RFC";
            this.@__BuildControl__control13(@__ctrl.HeaderStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for the Saldo column.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control15(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Right alignment for Saldo items, so currency amounts line up.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control16(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
        }
        
        /// <summary>
        /// Column 5 formats Saldo with {0:c}, currency in the culture set by InitializeCulture.
        /// Under es-MX or en-US, 1234.5 shows as $1,234.50. A string value is shown unchanged,
        /// because the format applies only to numeric types.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control14() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Saldo";
            @__ctrl.HeaderText = "Saldo";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control15(@__ctrl.HeaderStyle);
            this.@__BuildControl__control16(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for the button column.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control18(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Centres the Elegir buttons in their cells.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control19(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 6 places a push button labelled Elegir in each row. CommandName Select makes the
        /// DataGrid set SelectedIndex to that row and raise SelectedIndexChanged in addition to
        /// ItemCommand.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ButtonColumn @__BuildControl__control17() {
            System.Web.UI.WebControls.ButtonColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ButtonColumn();
            @__ctrl.Text = "Elegir";
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonColumnType.PushButton;
            @__ctrl.HeaderText = "Aceptar";
            @__ctrl.CommandName = "Select";
            this.@__BuildControl__control18(@__ctrl.HeaderStyle);
            this.@__BuildControl__control19(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Adds the columns in the order that fixes cell indexes: 0 NumEmpresa, 1 EstadoOper, 2
        /// Siglas, 3 RazonSocial, 4 RFC, 5 Saldo, 6 Elegir. Code that reads cells by index depends
        /// on this order, so inserting a column shifts every later index.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control3(System.Web.UI.WebControls.DataGridColumnCollection @__ctrl) {
            System.Web.UI.WebControls.BoundColumn @__ctrl1 = this.@__BuildControl__control4();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.BoundColumn @__ctrl2 = this.@__BuildControl__control5();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.BoundColumn @__ctrl3 = this.@__BuildControl__control6();
            @__ctrl.Add(@__ctrl3);
            System.Web.UI.WebControls.BoundColumn @__ctrl4 = this.@__BuildControl__control9();
            @__ctrl.Add(@__ctrl4);
            System.Web.UI.WebControls.BoundColumn @__ctrl5 = this.@__BuildControl__control12();
            @__ctrl.Add(@__ctrl5);
            System.Web.UI.WebControls.BoundColumn @__ctrl6 = this.@__BuildControl__control14();
            @__ctrl.Add(@__ctrl6);
            System.Web.UI.WebControls.ButtonColumn @__ctrl7 = this.@__BuildControl__control17();
            @__ctrl.Add(@__ctrl7);
        }
        
        /// <summary>
        /// Numeric pager: the pager row shows page numbers instead of previous and next links.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control20(System.Web.UI.WebControls.DataGridPagerStyle @__ctrl) {
            @__ctrl.Mode = System.Web.UI.WebControls.PagerMode.NumericPages;
        }
        
        /// <summary>
        /// AutoGenerateColumns=false limits the grid to the seven declared columns whatever the
        /// data source returns. A source that lacks one of the bound fields makes DataBind throw.
        /// PageSize 3 and the numeric pager only take effect when AllowPaging is true, which this
        /// builder leaves unset, so a bound list shows all its rows.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataGrid @__BuildControlDatosEmpresa() {
            System.Web.UI.WebControls.DataGrid @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataGrid();
            this.DatosEmpresa = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "DatosEmpresa";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(90, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Font.Names = new string [] {
                    "Verdana"};
            @__ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.XSmall;
            @__ctrl.AutoGenerateColumns = false;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(95, System.Web.UI.WebControls.UnitType.Percentage);
            @__ctrl.PageSize = 3;
            this.@__BuildControl__control2(@__ctrl.HeaderStyle);
            this.@__BuildControl__control3(@__ctrl.Columns);
            this.@__BuildControl__control20(@__ctrl.PagerStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Starts hidden, so DatosEmpresa is not rendered until the panel is made visible. The two
        /// whitespace literals only frame the grid in the output.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelEmpresas() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelEmpresas = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "PanelEmpresas";
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.DataGrid @__ctrl1 = this.@__BuildControlDatosEmpresa();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold label inside PanelEmpresa. It stays empty until code sets Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLRazonSocial() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LRazonSocial = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LRazonSocial";
            @__ctrl.Font.Bold = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold label LSiglas, placed after the literal "Nombre Corto:" in the same table row as
        /// LRazonSocial.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLSiglas() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LSiglas = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LSiglas";
            @__ctrl.Font.Bold = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden at first. When shown, it presents LRazonSocial and LSiglas inside table markup
        /// that starts with the resource slice at 256 of length 265, which begins where
        /// PanelBusqueda's slice ends (0 + 256).
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelEmpresa() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelEmpresa = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "PanelEmpresa";
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(256, 265, true));
            System.Web.UI.WebControls.Label @__ctrl1 = this.@__BuildControlLRazonSocial();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t<td>Nombre Corto:\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Label @__ctrl2 = this.@__BuildControlLSiglas();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t\t\t</td>\r\n\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Invoice number box, right-aligned through an inline style. Rangevalidator1 refers to it
        /// by the ID CNumFacturaBuscar, so renaming the ID breaks that link.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TextBox @__BuildControlCNumFacturaBuscar() {
            System.Web.UI.WebControls.TextBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TextBox();
            this.CNumFacturaBuscar = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "TEXT-ALIGN: right";
            @__ctrl.ID = "CNumFacturaBuscar";
            return @__ctrl;
        }
        
        /// <summary>
        /// Accepts whole numbers from 0 to 99999999 inclusive: "42" passes, while "-1", "123456789"
        /// and "12a" fail. An empty box passes, because only a RequiredFieldValidator rejects empty
        /// input. ErrorMessage is the literal text 75862, shown as it stands.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.RangeValidator @__BuildControlRangevalidator1() {
            System.Web.UI.WebControls.RangeValidator @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.RangeValidator();
            this.Rangevalidator1 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "Rangevalidator1";
            @__ctrl.CssClass = "Labels";
            @__ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.XSmall;
            @__ctrl.ControlToValidate = "CNumFacturaBuscar";
            @__ctrl.ErrorMessage = "75862";
            @__ctrl.MinimumValue = "0";
            @__ctrl.MaximumValue = "99999999";
            @__ctrl.Type = System.Web.UI.WebControls.ValidationDataType.Integer;
            return @__ctrl;
        }
        
        /// <summary>
        /// CausesValidation=false, so a click on this button posts back without running
        /// Rangevalidator1 or the date validators. The range check does not stop this postback.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlBtnBuscarFactura() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.BtnBuscarFactura = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "BtnBuscarFactura";
            @__ctrl.CausesValidation = false;
            @__ctrl.Text = "Buscar";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden at first and posting without validation. It appears only once code sets Visible
        /// true, and its parent PanelMovimiento must be visible as well.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlBtnBuscarPorMonto() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.BtnBuscarPorMonto = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "BtnBuscarPorMonto";
            @__ctrl.Visible = false;
            @__ctrl.CausesValidation = false;
            @__ctrl.Text = "Buscar 10 Facturas en Adeudo";
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold label in the movement table, placed just before the "Fecha Emision" cell.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLFactura() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LFactura = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "LFactura";
            @__ctrl.Font.Bold = true;
            return @__ctrl;
        }
        
        /// <summary>
        /// A plain HtmlInputText, not a TextBox, so no theme skin is applied. Size 10 fits exactly
        /// one DD-MM-YYYY value such as 15-03-2004. The onclick handler calls displayCalendar with
        /// the input itself, which raises a script error in the browser if that function is not
        /// defined on the page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlInputText @__BuildControlCFechaEmision() {
            System.Web.UI.HtmlControls.HtmlInputText @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlInputText();
            this.CFechaEmision = @__ctrl;
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "CFechaEmision";
            @__ctrl.Attributes["title"] = "DD-MM-YYYY";
            @__ctrl.Attributes["onclick"] = "displayCalendar(this);";
            @__ctrl.Size = 10;
            @__ctrl.Name = "CFechaEmision";
            return @__ctrl;
        }
        
        /// <summary>
        /// Rejects an empty date field and shows "*". The value is trimmed before checking, so
        /// input made only of spaces also fails.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.RequiredFieldValidator @__BuildControlVFechaEmision() {
            System.Web.UI.WebControls.RequiredFieldValidator @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.RequiredFieldValidator();
            this.VFechaEmision = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "VFechaEmision";
            @__ctrl.ControlToValidate = "CFechaEmision";
            @__ctrl.ErrorMessage = "*";
            return @__ctrl;
        }
        
        /// <summary>
        /// Type Date with GreaterThan 01-01-2003 accepts only dates strictly after that day:
        /// 02-01-2003 passes, and 01-01-2003 itself fails. Parsing follows the culture's date
        /// order. 01-01-2003 reads the same either way, but an entry such as 13-02-2004 is a valid
        /// date only in day-first order. Text that is not a date fails the check.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CompareValidator @__BuildControlREFechaEmision() {
            System.Web.UI.WebControls.CompareValidator @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CompareValidator();
            this.REFechaEmision = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "REFechaEmision";
            @__ctrl.ControlToValidate = "CFechaEmision";
            @__ctrl.ErrorMessage = "dd-mm-aaaa";
            @__ctrl.Type = System.Web.UI.WebControls.ValidationDataType.Date;
            @__ctrl.ValueToCompare = "01-01-2003";
            @__ctrl.Operator = System.Web.UI.WebControls.ValidationCompareOperator.GreaterThan;
            return @__ctrl;
        }
        
        /// <summary>
        /// Second date check with LessThanEqual. Unlike REFechaEmision, this builder assigns
        /// neither ValueToCompare nor ControlToCompare. Its message is the same dd-mm-aaaa text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CompareValidator @__BuildControlREFechaEmision2() {
            System.Web.UI.WebControls.CompareValidator @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CompareValidator();
            this.REFechaEmision2 = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "REFechaEmision2";
            @__ctrl.ControlToValidate = "CFechaEmision";
            @__ctrl.ErrorMessage = "dd-mm-aaaa";
            @__ctrl.Type = System.Web.UI.WebControls.ValidationDataType.Date;
            @__ctrl.Operator = System.Web.UI.WebControls.ValidationCompareOperator.LessThanEqual;
            return @__ctrl;
        }
        
        /// <summary>
        /// Gets no items in this builder, so the list renders empty and SelectedValue is an empty
        /// string until items are added.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DropDownList @__BuildControlCTipoPago() {
            System.Web.UI.WebControls.DropDownList @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DropDownList();
            this.CTipoPago = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.Attributes["style"] = "Z-INDEX: 0";
            @__ctrl.ID = "CTipoPago";
            return @__ctrl;
        }
        
        /// <summary>
        /// Header style of DatosFacturas, set value for value the same as the DatosEmpresa header.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control21(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Names = new string [] {
                    "Verdana"};
            @__ctrl.Font.Bold = true;
            @__ctrl.Wrap = false;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
            @__ctrl.ForeColor = System.Drawing.Color.White;
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(((int)(0)), ((int)(0)), ((int)(153)));
        }
        
        /// <summary>
        /// Column 0 of DatosFacturas, NumFactura, hidden but kept in each row's cells.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control23() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "NumFactura";
            return @__ctrl;
        }
        
        /// <summary>
        /// Column 1, NumSerie, hidden. Together with column 0 it can identify the row's invoice
        /// without showing either value.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control24() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "NumSerie";
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 15 percent for "No. Factura".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control26(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(15, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Bold, centred items for the invoice number.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control27(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Bold = true;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 2 shows the Factura field under "No. Factura".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control25() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Factura";
            @__ctrl.HeaderText = "No. Factura";
            this.@__BuildControl__control26(@__ctrl.HeaderStyle);
            this.@__BuildControl__control27(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 25 percent for the issue date.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control29(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(25, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Centres the issue date in each row.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control30(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 3 shows FechaEmision with no DataFormatString. A DateTime value appears in the
        /// culture's default long form, time of day included.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control28() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "FechaEmision";
            @__ctrl.HeaderText = "Fecha Emision";
            this.@__BuildControl__control29(@__ctrl.HeaderStyle);
            this.@__BuildControl__control30(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 25 percent for the invoice type.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control32(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(25, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Centres the invoice type text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control33(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 4 shows Descripcion under "Tipo Factura".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control31() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Descripcion";
            @__ctrl.HeaderText = "Tipo Factura";
            this.@__BuildControl__control32(@__ctrl.HeaderStyle);
            this.@__BuildControl__control33(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for Adeudo.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control35(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Right-aligns the Adeudo amounts.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control36(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
        }
        
        /// <summary>
        /// Column 5 shows Adeudo as currency with {0:c}, like Saldo in the company grid.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control34() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Adeudo";
            @__ctrl.HeaderText = "Adeudo";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control35(@__ctrl.HeaderStyle);
            this.@__BuildControl__control36(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for Monto.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control38(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Right-aligns the Monto amounts.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control39(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
        }
        
        /// <summary>
        /// Column 6 shows Monto as currency.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control37() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Monto";
            @__ctrl.HeaderText = "Monto";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control38(@__ctrl.HeaderStyle);
            this.@__BuildControl__control39(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Item style for the 1% column: bold, right-aligned, black on silver, so it stands out
        /// from the other amounts. No header style is set, so its header takes the grid's header
        /// style.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control41(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Bold = true;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
            @__ctrl.ForeColor = System.Drawing.Color.Black;
            @__ctrl.BackColor = System.Drawing.Color.Silver;
        }
        
        /// <summary>
        /// Column 7 shows the UnoPorciento field as currency under "1%". The grid only displays the
        /// value; it is not calculated here, so it must already be present in the bound data.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control40() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "UnoPorciento";
            @__ctrl.HeaderText = "1%";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control41(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Bold, centred items for the 1% invoice number.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control43(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Bold = true;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 8 shows NumFacturaIVA under "Factura 1%". The same field is visible here but
        /// hidden as the last column of DatosFacturasPorPagos.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control42() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "NumFacturaIVA";
            @__ctrl.HeaderText = "Factura 1%";
            this.@__BuildControl__control43(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for the Facturar button column.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control45(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Centres the Facturar buttons.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control46(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 9 places a Facturar push button in each row. Like Elegir it uses CommandName
        /// Select, so a click selects the row and raises SelectedIndexChanged and ItemCommand.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.ButtonColumn @__BuildControl__control44() {
            System.Web.UI.WebControls.ButtonColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.ButtonColumn();
            @__ctrl.Text = "Facturar";
            @__ctrl.ButtonType = System.Web.UI.WebControls.ButtonColumnType.PushButton;
            @__ctrl.HeaderText = "Facturar";
            @__ctrl.CommandName = "Select";
            this.@__BuildControl__control45(@__ctrl.HeaderStyle);
            this.@__BuildControl__control46(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixes the cell indexes of DatosFacturas: 0 NumFactura, 1 NumSerie, 2 Factura, 3
        /// FechaEmision, 4 Descripcion, 5 Adeudo, 6 Monto, 7 UnoPorciento, 8 NumFacturaIVA, 9
        /// Facturar. Code reading cells by index relies on this order.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control22(System.Web.UI.WebControls.DataGridColumnCollection @__ctrl) {
            System.Web.UI.WebControls.BoundColumn @__ctrl1 = this.@__BuildControl__control23();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.BoundColumn @__ctrl2 = this.@__BuildControl__control24();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.BoundColumn @__ctrl3 = this.@__BuildControl__control25();
            @__ctrl.Add(@__ctrl3);
            System.Web.UI.WebControls.BoundColumn @__ctrl4 = this.@__BuildControl__control28();
            @__ctrl.Add(@__ctrl4);
            System.Web.UI.WebControls.BoundColumn @__ctrl5 = this.@__BuildControl__control31();
            @__ctrl.Add(@__ctrl5);
            System.Web.UI.WebControls.BoundColumn @__ctrl6 = this.@__BuildControl__control34();
            @__ctrl.Add(@__ctrl6);
            System.Web.UI.WebControls.BoundColumn @__ctrl7 = this.@__BuildControl__control37();
            @__ctrl.Add(@__ctrl7);
            System.Web.UI.WebControls.BoundColumn @__ctrl8 = this.@__BuildControl__control40();
            @__ctrl.Add(@__ctrl8);
            System.Web.UI.WebControls.BoundColumn @__ctrl9 = this.@__BuildControl__control42();
            @__ctrl.Add(@__ctrl9);
            System.Web.UI.WebControls.ButtonColumn @__ctrl10 = this.@__BuildControl__control44();
            @__ctrl.Add(@__ctrl10);
        }
        
        /// <summary>
        /// Numeric pager for DatosFacturas, the grid where paging is actually on.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control47(System.Web.UI.WebControls.DataGridPagerStyle @__ctrl) {
            @__ctrl.Mode = System.Web.UI.WebControls.PagerMode.NumericPages;
        }
        
        /// <summary>
        /// The only grid with AllowPaging set, showing 8 rows per page with numbered links, so 20
        /// rows become pages of 8, 8 and 4. A page link raises PageIndexChanged, and the grid does
        /// not move to that page until code sets CurrentPageIndex and binds again.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataGrid @__BuildControlDatosFacturas() {
            System.Web.UI.WebControls.DataGrid @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataGrid();
            this.DatosFacturas = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "DatosFacturas";
            @__ctrl.Font.Names = new string [] {
                    "Verdana"};
            @__ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.XSmall;
            @__ctrl.AutoGenerateColumns = false;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(95, System.Web.UI.WebControls.UnitType.Percentage);
            @__ctrl.PageSize = 8;
            @__ctrl.AllowPaging = true;
            this.@__BuildControl__control21(@__ctrl.HeaderStyle);
            this.@__BuildControl__control22(@__ctrl.Columns);
            this.@__BuildControl__control47(@__ctrl.PagerStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden at first. It is nested inside PanelMovimiento, so the invoice grid shows only
        /// when both this panel and PanelMovimiento are visible.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelResultadosFacturas() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelResultadosFacturas = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "PanelResultadosFacturas";
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.DataGrid @__ctrl1 = this.@__BuildControlDatosFacturas();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Header style of DatosFacturasPorPagos, the same settings as the other two grids.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control48(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Names = new string [] {
                    "Verdana"};
            @__ctrl.Font.Bold = true;
            @__ctrl.Wrap = false;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
            @__ctrl.ForeColor = System.Drawing.Color.White;
            @__ctrl.BackColor = System.Drawing.Color.FromArgb(((int)(0)), ((int)(0)), ((int)(153)));
        }
        
        /// <summary>
        /// Column 0, NumFactura, hidden.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control50() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "NumFactura";
            return @__ctrl;
        }
        
        /// <summary>
        /// Column 1, NumSerie, hidden.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control51() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "NumSerie";
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 15 percent for the invoice number.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control53(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(15, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Bold, centred invoice numbers.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control54(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Bold = true;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 2 shows Factura under "No. Factura", as in DatosFacturas.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control52() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Factura";
            @__ctrl.HeaderText = "No. Factura";
            this.@__BuildControl__control53(@__ctrl.HeaderStyle);
            this.@__BuildControl__control54(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 25 percent for the date.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control56(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(25, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Centres the date.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control57(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 3 shows FechaEmision without a format string.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control55() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "FechaEmision";
            @__ctrl.HeaderText = "Fecha Emision";
            this.@__BuildControl__control56(@__ctrl.HeaderStyle);
            this.@__BuildControl__control57(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 25 percent for the type.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control59(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(25, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Centres the type text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control60(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 4 shows Descripcion under "Tipo Factura".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control58() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Descripcion";
            @__ctrl.HeaderText = "Tipo Factura";
            this.@__BuildControl__control59(@__ctrl.HeaderStyle);
            this.@__BuildControl__control60(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for Adeudo.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control62(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Right-aligns Adeudo.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control63(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
        }
        
        /// <summary>
        /// Column 5 shows Adeudo as currency.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control61() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Adeudo";
            @__ctrl.HeaderText = "Adeudo";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control62(@__ctrl.HeaderStyle);
            this.@__BuildControl__control63(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Header width 10 percent for Monto.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control65(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(10, System.Web.UI.WebControls.UnitType.Percentage);
        }
        
        /// <summary>
        /// Right-aligns Monto.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control66(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
        }
        
        /// <summary>
        /// Column 6 shows Monto as currency.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control64() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "Monto";
            @__ctrl.HeaderText = "Monto";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control65(@__ctrl.HeaderStyle);
            this.@__BuildControl__control66(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control68(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.Font.Bold = true;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Right;
            @__ctrl.BackColor = System.Drawing.Color.Silver;
        }
        
        /// <summary>
        /// Column 7 shows UnoPorciento as currency under "1%".
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control67() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.DataField = "UnoPorciento";
            @__ctrl.HeaderText = "1%";
            @__ctrl.DataFormatString = "{0:c}";
            this.@__BuildControl__control68(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Creates one ChkPagar checkbox with Checked=true, so every newly created row starts
        /// ticked. Each DataGridItem is a naming container, so the repeated ID ChkPagar stays
        /// unique per row and is found through that row's FindControl. TemplateControl=this ties
        /// the box to this page.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.CheckBox @__BuildControl__control71() {
            System.Web.UI.WebControls.CheckBox @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.CheckBox();
            @__ctrl.TemplateControl = this;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "ChkPagar";
            @__ctrl.Checked = true;
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control70(System.Web.UI.Control @__ctrl) {
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.CheckBox @__ctrl1 = this.@__BuildControl__control71();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
        }
        
        /// <summary>
        /// Centres the checkbox in its cell.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control72(System.Web.UI.WebControls.TableItemStyle @__ctrl) {
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
        }
        
        /// <summary>
        /// Column 8 is a template column headed "Facturar" whose item template builds the ChkPagar
        /// checkbox per row. It has no header template, so the header shows only the text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.TemplateColumn @__BuildControl__control69() {
            System.Web.UI.WebControls.TemplateColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.TemplateColumn();
            @__ctrl.ItemTemplate = new System.Web.UI.CompiledTemplateBuilder(new System.Web.UI.BuildTemplateMethod(this.@__BuildControl__control70));
            @__ctrl.HeaderText = "Facturar";
            this.@__BuildControl__control72(@__ctrl.ItemStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// Column 9, NumFacturaIVA, hidden. It is the last cell, so its index is 9 here but 8 in
        /// DatosFacturas.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.BoundColumn @__BuildControl__control73() {
            System.Web.UI.WebControls.BoundColumn @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.BoundColumn();
            @__ctrl.Visible = false;
            @__ctrl.DataField = "NumFacturaIVA";
            @__ctrl.HeaderText = "NumFacturaIVA";
            return @__ctrl;
        }
        
        /// <summary>
        /// Fixes the cell indexes of DatosFacturasPorPagos: 0 NumFactura, 1 NumSerie, 2 Factura, 3
        /// FechaEmision, 4 Descripcion, 5 Adeudo, 6 Monto, 7 UnoPorciento, 8 ChkPagar, 9
        /// NumFacturaIVA. Indexes 8 and 9 differ from DatosFacturas, so shared index-based code
        /// would read different fields in the two grids.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control49(System.Web.UI.WebControls.DataGridColumnCollection @__ctrl) {
            System.Web.UI.WebControls.BoundColumn @__ctrl1 = this.@__BuildControl__control50();
            @__ctrl.Add(@__ctrl1);
            System.Web.UI.WebControls.BoundColumn @__ctrl2 = this.@__BuildControl__control51();
            @__ctrl.Add(@__ctrl2);
            System.Web.UI.WebControls.BoundColumn @__ctrl3 = this.@__BuildControl__control52();
            @__ctrl.Add(@__ctrl3);
            System.Web.UI.WebControls.BoundColumn @__ctrl4 = this.@__BuildControl__control55();
            @__ctrl.Add(@__ctrl4);
            System.Web.UI.WebControls.BoundColumn @__ctrl5 = this.@__BuildControl__control58();
            @__ctrl.Add(@__ctrl5);
            System.Web.UI.WebControls.BoundColumn @__ctrl6 = this.@__BuildControl__control61();
            @__ctrl.Add(@__ctrl6);
            System.Web.UI.WebControls.BoundColumn @__ctrl7 = this.@__BuildControl__control64();
            @__ctrl.Add(@__ctrl7);
            System.Web.UI.WebControls.BoundColumn @__ctrl8 = this.@__BuildControl__control67();
            @__ctrl.Add(@__ctrl8);
            System.Web.UI.WebControls.TemplateColumn @__ctrl9 = this.@__BuildControl__control69();
            @__ctrl.Add(@__ctrl9);
            System.Web.UI.WebControls.BoundColumn @__ctrl10 = this.@__BuildControl__control73();
            @__ctrl.Add(@__ctrl10);
        }
        
        /// <summary>
        /// Numeric pager setting. It has no visible effect while AllowPaging stays unset.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControl__control74(System.Web.UI.WebControls.DataGridPagerStyle @__ctrl) {
            @__ctrl.Mode = System.Web.UI.WebControls.PagerMode.NumericPages;
        }
        
        /// <summary>
        /// Full-width grid with a 90-pixel height, PageSize 3 and a numeric pager. AllowPaging is
        /// not set here, so every bound row is shown on one page and the page size does not limit
        /// the list.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.DataGrid @__BuildControlDatosFacturasPorPagos() {
            System.Web.UI.WebControls.DataGrid @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.DataGrid();
            this.DatosFacturasPorPagos = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "DatosFacturasPorPagos";
            @__ctrl.Height = new System.Web.UI.WebControls.Unit(90, System.Web.UI.WebControls.UnitType.Pixel);
            @__ctrl.Font.Names = new string [] {
                    "Verdana"};
            @__ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.XSmall;
            @__ctrl.AutoGenerateColumns = false;
            @__ctrl.HorizontalAlign = System.Web.UI.WebControls.HorizontalAlign.Center;
            @__ctrl.Width = new System.Web.UI.WebControls.Unit(100, System.Web.UI.WebControls.UnitType.Percentage);
            @__ctrl.PageSize = 3;
            this.@__BuildControl__control48(@__ctrl.HeaderStyle);
            this.@__BuildControl__control49(@__ctrl.Columns);
            this.@__BuildControl__control74(@__ctrl.PagerStyle);
            return @__ctrl;
        }
        
        /// <summary>
        /// CausesValidation keeps its default of true. A click therefore runs every validator on
        /// the page: the required and both compare checks on CFechaEmision, and Rangevalidator1,
        /// which passes an empty box. An empty or pre-2003 date blocks the postback in the browser
        /// when client validation runs, and makes IsValid false on the server.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Button @__BuildControlBtnPagarEstasFacturas() {
            System.Web.UI.WebControls.Button @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Button();
            this.BtnPagarEstasFacturas = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "BtnPagarEstasFacturas";
            @__ctrl.Text = "Realizar Estas Facturas";
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden at first and nested in PanelMovimiento. It holds the grid, the resource slice at
        /// 521 of length 491 (which follows PanelEmpresa's 256 + 265), and the button. Hiding the
        /// panel hides the button too, so its validators never fire from here.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelResultadosMonto() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelResultadosMonto = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "PanelResultadosMonto";
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t<table width=\"100%\">\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t<tr>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t<td colSpan=\"5\">\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.DataGrid @__ctrl1 = this.@__BuildControlDatosFacturasPorPagos();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(521, 491, true));
            System.Web.UI.WebControls.Button @__ctrl2 = this.@__BuildControlBtnPagarEstasFacturas();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Hidden at first. It holds the invoice search (box, range check, button), the search by
        /// amount, LFactura, the date field with its three validators, CTipoPago, and both result
        /// panels. Because the result panels are nested, hiding this panel hides them as well. Its
        /// table markup uses two resource slices, 1012 of length 275 and 1287 of length 528, which
        /// continue the slice chain.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Panel @__BuildControlPanelMovimiento() {
            System.Web.UI.WebControls.Panel @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Panel();
            this.PanelMovimiento = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "PanelMovimiento";
            @__ctrl.Visible = false;
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1012, 275, true));
            System.Web.UI.WebControls.TextBox @__ctrl1 = this.@__BuildControlCNumFacturaBuscar();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.RangeValidator @__ctrl2 = this.@__BuildControlRangevalidator1();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Button @__ctrl3 = this.@__BuildControlBtnBuscarFactura();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t<td></td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t<td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Button @__ctrl4 = this.@__BuildControlBtnBuscarPorMonto();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1287, 528, true));
            System.Web.UI.WebControls.Label @__ctrl5 = this.@__BuildControlLFactura();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t<td>Fecha Emision</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t<td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.HtmlControls.HtmlInputText @__ctrl6 = this.@__BuildControlCFechaEmision();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.RequiredFieldValidator @__ctrl7 = this.@__BuildControlVFechaEmision();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.CompareValidator @__ctrl8 = this.@__BuildControlREFechaEmision();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.CompareValidator @__ctrl9 = this.@__BuildControlREFechaEmision2();
            @__parser.AddParsedSubObject(@__ctrl9);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t<td>Tipo Pago</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t<td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.DropDownList @__ctrl10 = this.@__BuildControlCTipoPago();
            @__parser.AddParsedSubObject(@__ctrl10);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t\t</td>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t\t\t\t\t\t</td>\r\n\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t\t<tr>\r\n\t\t\t\t\t\t\t\t\t\t\t\t<td colSpan=\"4\" align=\"middle\">\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Panel @__ctrl11 = this.@__BuildControlPanelResultadosFacturas();
            @__parser.AddParsedSubObject(@__ctrl11);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t\t\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Panel @__ctrl12 = this.@__BuildControlPanelResultadosMonto();
            @__parser.AddParsedSubObject(@__ctrl12);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t\t\t</td>\r\n\t\t\t\t\t\t\t\t</tr>\r\n\t\t\t\t\t\t\t</TABLE>\r\n\t\t\t\t\t\t\t<BR>\r\n\t\t\t\t\t\t"));
            return @__ctrl;
        }
        
        /// <summary>
        /// Very small label placed after the main table, still inside the form. It is empty until
        /// code sets Text.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.WebControls.Label @__BuildControlLUltimoMovimiento() {
            System.Web.UI.WebControls.Label @__ctrl;
            @__ctrl = new System.Web.UI.WebControls.Label();
            this.LUltimoMovimiento = @__ctrl;
            @__ctrl.ApplyStyleSheetSkin(this);
            @__ctrl.ID = "LUltimoMovimiento";
            @__ctrl.Font.Size = System.Web.UI.WebControls.FontUnit.XXSmall;
            return @__ctrl;
        }
        
        /// <summary>
        /// The form's onsubmit calls subm(), which the render method writes with an empty body, so
        /// submission goes ahead. Children are written in this order: the seven hidden inputs, the
        /// title, the seven invisible TextBoxes and Avance, the three ANT boxes, the four stacked
        /// panels in one table, then LUltimoMovimiento. Reordering the builder calls reorders the
        /// HTML.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlForm @__BuildControlforma() {
            System.Web.UI.HtmlControls.HtmlForm @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlForm();
            this.forma = @__ctrl;
            @__ctrl.ID = "forma";
            @__ctrl.Attributes["onsubmit"] = "subm();";
            @__ctrl.Name = "forma";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl1 = this.@__BuildControlidenvalidar();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl2 = this.@__BuildControlidenvalidar2();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl3 = this.@__BuildControlad();
            @__parser.AddParsedSubObject(@__ctrl3);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl4 = this.@__BuildControlna();
            @__parser.AddParsedSubObject(@__ctrl4);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl5 = this.@__BuildControlur();
            @__parser.AddParsedSubObject(@__ctrl5);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl6 = this.@__BuildControladaptador();
            @__parser.AddParsedSubObject(@__ctrl6);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl7 = this.@__BuildControlopcion();
            @__parser.AddParsedSubObject(@__ctrl7);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n"));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t<table class=\"TablaPrincipal\" align=\"center\">\r\n\t\t\t\t<tr>\r\n\t\t\t\t\t<td align=\"middle\">"));
            System.Web.UI.WebControls.Label @__ctrl8 = this.@__BuildControlTitulo();
            @__parser.AddParsedSubObject(@__ctrl8);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t</tr>\r\n\t\t\t\t<tr>\r\n\t\t\t\t\t<td>\r\n\t\t\t\t\t\t<hr>\r\n\t\t\t\t\t\t"));
            System.Web.UI.WebControls.TextBox @__ctrl9 = this.@__BuildControlCNumEmpresa();
            @__parser.AddParsedSubObject(@__ctrl9);
            System.Web.UI.WebControls.TextBox @__ctrl10 = this.@__BuildControlCNumUsuario();
            @__parser.AddParsedSubObject(@__ctrl10);
            System.Web.UI.WebControls.TextBox @__ctrl11 = this.@__BuildControlCNumFactura();
            @__parser.AddParsedSubObject(@__ctrl11);
            System.Web.UI.WebControls.TextBox @__ctrl12 = this.@__BuildControlCDescripcionSerie();
            @__parser.AddParsedSubObject(@__ctrl12);
            System.Web.UI.WebControls.TextBox @__ctrl13 = this.@__BuildControlCNumSerie();
            @__parser.AddParsedSubObject(@__ctrl13);
            System.Web.UI.WebControls.TextBox @__ctrl14 = this.@__BuildControlCMontoAUX();
            @__parser.AddParsedSubObject(@__ctrl14);
            System.Web.UI.WebControls.TextBox @__ctrl15 = this.@__BuildControlCNumCentro();
            @__parser.AddParsedSubObject(@__ctrl15);
            System.Web.UI.HtmlControls.HtmlInputHidden @__ctrl16 = this.@__BuildControlAvance();
            @__parser.AddParsedSubObject(@__ctrl16);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t\t\t\t\t"));
            System.Web.UI.WebControls.TextBox @__ctrl17 = this.@__BuildControlCFechaEmisionANT();
            @__parser.AddParsedSubObject(@__ctrl17);
            System.Web.UI.WebControls.TextBox @__ctrl18 = this.@__BuildControlCNumFacturaANT();
            @__parser.AddParsedSubObject(@__ctrl18);
            System.Web.UI.WebControls.TextBox @__ctrl19 = this.@__BuildControlCNumSerieANT();
            @__parser.AddParsedSubObject(@__ctrl19);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t<tr>\r\n\t\t\t\t\t<td align=\"middle\">"));
            System.Web.UI.WebControls.Panel @__ctrl20 = this.@__BuildControlPanelBusqueda();
            @__parser.AddParsedSubObject(@__ctrl20);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br>\r\n\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Panel @__ctrl21 = this.@__BuildControlPanelEmpresas();
            @__parser.AddParsedSubObject(@__ctrl21);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<BR>\r\n\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Panel @__ctrl22 = this.@__BuildControlPanelEmpresa();
            @__parser.AddParsedSubObject(@__ctrl22);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<BR>\r\n\t\t\t\t\t\t"));
            System.Web.UI.WebControls.Panel @__ctrl23 = this.@__BuildControlPanelMovimiento();
            @__parser.AddParsedSubObject(@__ctrl23);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("</td>\r\n\t\t\t\t</tr>\r\n\t\t\t</table>\r\n\t\t\t"));
            System.Web.UI.WebControls.Label @__ctrl24 = this.@__BuildControlLUltimoMovimiento();
            @__parser.AddParsedSubObject(@__ctrl24);
            return @__ctrl;
        }
        
        /// <summary>
        /// A server-side body element with ID Cuerpo. It holds whitespace, the resource slice at
        /// 1815 of length 941 (following 1287 + 528), Mensaje, two line breaks and the form. The
        /// render method writes this control as the page's only child.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private System.Web.UI.HtmlControls.HtmlGenericControl @__BuildControlCuerpo() {
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl;
            @__ctrl = new System.Web.UI.HtmlControls.HtmlGenericControl("body");
            this.Cuerpo = @__ctrl;
            @__ctrl.ID = "Cuerpo";
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t\t"));
            @__parser.AddParsedSubObject(this.CreateResourceBasedLiteralControl(1815, 941, true));
            BunnyBear.msgBox @__ctrl1 = this.@__BuildControlMensaje();
            @__parser.AddParsedSubObject(@__ctrl1);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("<br>\r\n\t\t<br>\r\n\t\t"));
            System.Web.UI.HtmlControls.HtmlForm @__ctrl2 = this.@__BuildControlforma();
            @__parser.AddParsedSubObject(@__ctrl2);
            @__parser.AddParsedSubObject(new System.Web.UI.LiteralControl("\r\n\t"));
            return @__ctrl;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        private void @__BuildControlTree(facturacion_cobrar1porciento_cobrar1porciento_aspx @__ctrl) {
            this.InitializeCulture();
            System.Web.UI.HtmlControls.HtmlGenericControl @__ctrl1 = this.@__BuildControlCuerpo();
            System.Web.UI.IParserAccessor @__parser = ((System.Web.UI.IParserAccessor)(@__ctrl));
            @__parser.AddParsedSubObject(@__ctrl1);
            @__ctrl.SetRenderMethodDelegate(new System.Web.UI.RenderMethod(this.@__Render__control1));
        }
        
        /// <summary>
        /// Reads a property or calls a function by name at run time through the VB late binder and
        /// returns the result. The ADO objects here are created by ProgID, so every member access
        /// goes through this helper or the two below. A misspelt name fails only when that call
        /// runs.
        /// </summary>
        private static object LateGet(object instance, string member, params object[] arguments) {
            return Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateGet(instance, (System.Type)null, member, arguments, (string[])null, (System.Type[])null, (bool[])null);
        }
        
        /// <summary>
        /// Same binder as LateGet for calls whose result is not needed; the final true asks the
        /// binder to ignore any return value. VB late binding matches names without regard to case,
        /// which is why mixed forms such as movenext and close work.
        /// </summary>
        private static void LateCall(object instance, string member, params object[] arguments) {
            Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateCall(instance, (System.Type)null, member, arguments, (string[])null, (System.Type[])null, (bool[])null, true);
        }
        
        /// <summary>
        /// Assigns a property by name. The value is wrapped in a one-element array, which the
        /// binder takes as the value to store.
        /// </summary>
        private static void LateSet(object instance, string member, object value) {
            Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateSet(instance, (System.Type)null, member, new object[] { value }, (string[])null, (System.Type[])null);
        }
        
        /// <summary>
        /// Reads recordset(nombre).propiedad in two late-bound steps. The default indexer with the
        /// field name yields the Field object, then the named property is read from it. For
        /// example, Campo(rdatos, "opcion", "value") returns the opcion column of the current row,
        /// or DBNull when that column is NULL.
        /// </summary>
        private static object Campo(object recordset, string nombre, string propiedad) {
            object campo = Microsoft.VisualBasic.CompilerServices.NewLateBinding.LateIndexGet(recordset, new object[] { nombre }, (string[])null);
            return LateGet(campo, propiedad);
        }
        
        /// <summary>
        /// Writes the whole response in order: a resource slice, the database lookups, the menu
        /// script with items chosen by the user's option codes, the closing head, the body control
        /// and the closing HTML tag. Both queries finish, and the connection is closed, before the
        /// first menu item is written. An exception from any ADO call leaves this method after only
        /// the first slice has been written.
        /// </summary>
        private void @__Render__control1(System.Web.UI.HtmlTextWriter @__w, System.Web.UI.Control parameterContainer) {
            // First resource slice, offset 2756 with length 403. The slice written after the
            // database work starts at 3159, exactly where this one ends.
            this.WriteUTF8ResourceString(@__w, 2756, 403, true);
            
            // One flag per option code, all starting false. They are set only by the switch below,
            // so a user with no matching rows, or with only unknown codes, keeps every flag false
            // and gets only the items written without a condition.
            bool bajaEmpresas = false, modifEmpresas = false, abonoEmpresas = false, suspEmpresas = false, consultaEmpresas = false;
            bool bajaConductores = false, modifConductores = false, presupuesto = false, suspConductores = false, consultaConductores = false;
            bool bajaUsuarios = false, modifUsuarios = false, suspUsuarios = false, consultaUsuarios = false;
            bool productos = false, finalizarVenta = false, transfiereEmpresa = false, depuracion = false, configuracion = false;
            bool corteCredito = false, bajaEstaciones = false, modifEstaciones = false, estaciones = false, exportarId = false;
            bool reporteEmpresas = false, reporteCentro = false, listados = false, formatosTexto = false, facturas = false;
            bool facturaDeposito = false, facturaCredito = false, facturaRapida = false, facturaDebito = false;
            bool reimpresion = false, cancPagos = false, pagos = false, facturaTemporal = false;
            
            // Convert.ToString returns an empty string when the session entry is missing, so
            // identificador is never null and the .Length call below does not throw.
            string identificador = System.Convert.ToString(this.Session["idenvalidar"]);
            // ADO objects are created through COM by ProgID. From here on, every member access on
            // them is late-bound through the helpers above.
            object conexion = Microsoft.VisualBasic.Interaction.CreateObject("Adodb.connection");
            object rsFacElec = Microsoft.VisualBasic.Interaction.CreateObject("Adodb.recordset");
            // The connection string comes from the application-wide ConexionAsp entry, shared by
            // all users of the page.
            LateSet(conexion, "ConnectionString", this.Application["ConexionAsp"]);
            LateCall(conexion, "Open");
            
            object comando = Microsoft.VisualBasic.Interaction.CreateObject("Adodb.command");
            LateSet(comando, "ActiveConnection", conexion);
            // The left outer join returns a user with no rows in TOpcionesAut as a single row
            // whose opcion is NULL, which the DBNull check below skips. The ? placeholder is
            // filled by the appended parameter, so the identifier travels as data rather than
            // being joined into the SQL text.
            LateSet(comando, "CommandText", "select * from Tusuarios left outer join TOpcionesAut on Tusuarios.numusuario=TopcionesAut.numusuario where identificador=?");
            // 200 and 1 are the ADO constants adVarChar and adParamInput. The declared size is the
            // identifier's length but never below 1, so an empty identifier is declared with size
            // 1 instead of 0.
            object parametro = LateGet(comando, "CreateParameter", "identificador", 200, 1, System.Math.Max(identificador.Length, 1), identificador);
            LateCall(LateGet(comando, "Parameters"), "Append", parametro);
            // Execute returns the result rows as a recordset positioned on the first row, or at
            // EOF when nothing matches.
            object rdatos = LateGet(comando, "Execute");
            
            // Loops until EOF, one option code per row. If no user matches the identifier, EOF is
            // already true and the body never runs.
            while (!Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(LateGet(rdatos, "EOF"))) {
                object opcion = Campo(rdatos, "opcion", "value");
                // opcion is DBNull both for a user without options and for a NULL column value.
                // Both are skipped before Convert.ToInt32, which throws InvalidCastException on
                // DBNull.
                if (opcion != null && !(opcion is System.DBNull)) {
                    // Each code sets one flag. A code not listed is ignored, and a repeated code
                    // just sets its flag true again. For rows 12, 15 and 73: modifEmpresas,
                    // consultaEmpresas and facturas become true. The empresas menu then gets Alta,
                    // Consulta and Modificacion, reportes gets Facturas, facturacion gets
                    // Facturacion Automatica plus the slice at 10004, and no Administracion entry
                    // is written.
                    switch (System.Convert.ToInt32(opcion)) {
                        case 11: bajaEmpresas = true; break;
                        case 12: modifEmpresas = true; break;
                        case 13: abonoEmpresas = true; break;
                        case 14: suspEmpresas = true; break;
                        case 15: consultaEmpresas = true; break;
                        case 31: bajaConductores = true; break;
                        case 32: modifConductores = true; break;
                        case 93: presupuesto = true; break;
                        case 33: suspConductores = true; break;
                        case 34: consultaConductores = true; break;
                        case 41: bajaUsuarios = true; break;
                        case 42: modifUsuarios = true; break;
                        case 43: suspUsuarios = true; break;
                        case 44: consultaUsuarios = true; break;
                        case 69: productos = true; break;
                        case 65: finalizarVenta = true; break;
                        case 95: transfiereEmpresa = true; break;
                        case 51: depuracion = true; break;
                        case 91: configuracion = true; break;
                        case 107: corteCredito = true; break;
                        case 111: bajaEstaciones = true; break;
                        case 112: modifEstaciones = true; break;
                        case 113: estaciones = true; break;
                        case 57: reporteEmpresas = true; break;
                        case 59: reporteCentro = true; break;
                        case 97: exportarId = true; break;
                        case 61: listados = true; break;
                        case 63: formatosTexto = true; break;
                        case 73: facturas = true; break;
                        case 75: facturaDeposito = true; break;
                        case 77: facturaCredito = true; break;
                        case 79: facturaRapida = true; break;
                        case 81: facturaDebito = true; break;
                        case 83: reimpresion = true; break;
                        case 85: cancPagos = true; break;
                        case 87: pagos = true; break;
                        case 89: facturaTemporal = true; break;
                    }
                }
                // Advances to the next row. Without this call EOF would never become true and the
                // loop would not end.
                LateCall(rdatos, "movenext");
            }
            // Closes only the recordset; the connection stays open for the configuration query.
            LateCall(rdatos, "close");
            
            // Defaults electronic invoicing to "0" before the lookup, so it stays "0" when
            // TConfiguracion has no CodigoProducto row. In that case MetodoFacturacionE is not
            // written and keeps whatever the session already held.
            this.Session["FacturacionElectronica"] = "0";
            // Takes the one character at position 13 of Valor; SQL SUBSTRING counts from 1. If
            // Valor is shorter than 13 characters the result is an empty string. CursorType 2 and
            // LockType 3 are adOpenDynamic and adLockOptimistic.
            LateCall(rsFacElec, "Open", "Select Top 1 FE     = SUBSTRING(Valor ,13, 1) From TConfiguracion Where Variable = 'CodigoProducto'", conexion, 2, 3);
            // TOP 1 limits the result to one row, so this loop runs at most once.
            while (!Microsoft.VisualBasic.CompilerServices.Conversions.ToBoolean(LateGet(rsFacElec, "EOF"))) {
                // A NULL FE becomes an empty string here, which leads to the else branch.
                string fe = System.Convert.ToString(Campo(rsFacElec, "FE", "Value"));
                // "1" turns electronic invoicing on with the fixed method name assigned just
                // below. "2" turns it on with an empty method. Any other value, such as "0" or "",
                // turns it off and clears the method.
                if (fe == "1" || fe == "2") {
                    this.Session["FacturacionElectronica"] = "1";
                    if (fe == "1") {
                        this.Session["MetodoFacturacionE"] = "BUZONFISCAL";
                    } else {
                        this.Session["MetodoFacturacionE"] = "";
                    }
                } else {
                    this.Session["FacturacionElectronica"] = "0";
                    this.Session["MetodoFacturacionE"] = "";
                }
                LateCall(rsFacElec, "movenext");
            }
            LateCall(rsFacElec, "close");
            
            // The Administracion entry depends only on productos, transfiereEmpresa and
            // depuracion. The other flags that gate items inside the administracion menu
            // (modifConductores, corteCredito, exportarId, estaciones) do not add this entry.
            bool administracion = true;
            if (!productos && !transfiereEmpresa && !depuracion) {
                administracion = false;
            }
            
            // Closes the connection after both queries; nothing after this point touches the
            // database.
            LateCall(conexion, "close");
            
            // Slice at 3159 of length 3100, starting where the first slice ended (2756 + 403). The
            // conditional items written next continue the same output.
            this.WriteUTF8ResourceString(@__w, 3159, 3100, true);
            // modifEmpresas grants two empresas items, Alta here and Modificacion below, so both
            // hang on option code 12.
            if (modifEmpresas) {
                @__w.Write("\r\n        aI(\"text=Alta;url=/centro/empresas/alta_empresa.aspx;\");\r\n        ");
            }
            // The opcion value in each URL repeats the code that set the flag, for example
            // opcion=11 for bajaEmpresas and opcion=15 for consultaEmpresas.
            if (bajaEmpresas) {
                @__w.Write("\r\n        aI(\"text=Baja;url=/centro/empresas/listar_empresas.aspx?opcion=11;\");\r\n        ");
            }
            if (consultaEmpresas) {
                @__w.Write("\r\n        aI(\"text=Consulta;url=/centro/empresas/listar_empresas.aspx?opcion=15;\");\r\n        ");
            }
            if (modifEmpresas) {
                @__w.Write("\r\n        aI(\"text=Modificacion;url=/centro/empresas/listar_empresas.aspx?opcion=12;\");\r\n        ");
            }
            if (suspEmpresas) {
                @__w.Write("\r\n        aI(\"text=Susp/Activar;url=/centro/empresas/listar_empresas.aspx?opcion=14;\");\r\n        ");
            }
            // Abono/Cargo is written last and only for code 13. The same flag also writes an extra
            // resource slice later in the operation menu.
            if (abonoEmpresas) {
                @__w.Write("\t\r\n        aI(\"text=Abono/Cargo;url=/centro/empresas/listar_empresas.aspx?opcion=13;\");\r\n        ");
            }
            // Closes the empresas menu block and opens the conductores one. The option codes used
            // as gates there are the same ones reused for vehiculos.
            @__w.Write("\r\n        }\r\n    \r\n    with(milonic=new menuname(\"conductores\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            // modifConductores gates three conductores items: Alta, Modificacion, and Modificacion
            // Masiva, which adds M=1 to the opcion=32 URL.
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Alta;url=/centro/conductores/listar_alta_conductor.aspx;\");\r\n        ");
            }
            if (bajaConductores) {
                @__w.Write("\r\n        aI(\"text=Baja;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=31;\");\r\n        ");
            }
            if (consultaConductores) {
                @__w.Write("\r\n        aI(\"text=Consulta;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=34;\");\r\n        ");
            }
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Modificacion;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32;\");\r\n        ");
            }
            // Presupuesto uses code 93, out of the 31 to 34 range of the other conductores codes.
            // Its URL carries opcion=93 to match.
            if (presupuesto) {
                @__w.Write("\r\n        aI(\"text=Presupuesto;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=93;\");\r\n        ");
            }
            if (suspConductores) {
                @__w.Write("\r\n        aI(\"text=Susp/Activar;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=33;\");\r\n        ");
            }
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Modificacion Masiva;url=/centro/conductores/listar_empresas_conductor.aspx?opcion=32&M=1;\");\r\n        ");
            }
            // The vehiculos menu repeats the conductores gates item for item, with the same flags
            // and opcion values but vehiculos pages. Changing a gate in one menu leaves the other
            // as it is.
            @__w.Write("\r\n    }\r\n    \r\n    with(milonic=new menuname(\"vehiculos\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Alta;url=/centro/vehiculos/listar_alta_vehiculo.aspx;\");\r\n        ");
            }
            if (bajaConductores) {
                @__w.Write("\r\n        aI(\"text=Baja;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=31;\");\r\n        ");
            }
            if (consultaConductores) {
                @__w.Write("\r\n        aI(\"text=Consulta;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=34;\");\r\n        ");
            }
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Modificacion;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32;\");\r\n        ");
            }
            if (presupuesto) {
                @__w.Write("\r\n        aI(\"text=Presupuesto;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=93;\");\r\n        ");
            }
            if (suspConductores) {
                @__w.Write("\r\n        aI(\"text=Susp/Activar;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=33;\");\r\n        ");
            }
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Modificacion Masiva;url=/centro/vehiculos/listar_empresas_vehiculo.aspx?opcion=32&M=1;\");\r\n        ");
            }
            // Closes vehiculos and opens usuarios, gated by codes 41 to 44.
            @__w.Write("\r\n        }\r\n    \r\n    with(milonic=new menuname(\"usuarios\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            // modifUsuarios gives both Alta and Modificacion, as modifEmpresas does for companies.
            if (modifUsuarios) {
                @__w.Write("\r\n        aI(\"text=Alta;url=/centro/usuarios/alta_usuario.aspx;\");\r\n        ");
            }
            if (bajaUsuarios) {
                @__w.Write("\r\n        aI(\"text=Baja;url=/centro/usuarios/listar_usuarios.aspx?opcion=41;\");\r\n        ");
            }
            if (consultaUsuarios) {
                @__w.Write("\r\n        aI(\"text=Consulta;url=/centro/usuarios/listar_usuarios.aspx?opcion=44;\");\r\n        ");
            }
            if (modifUsuarios) {
                @__w.Write("\r\n        aI(\"text=Modificacion;url=/centro/usuarios/listar_usuarios.aspx?opcion=42;\");\r\n        ");
            }
            if (suspUsuarios) {
                @__w.Write("\r\n        aI(\"text=Suspender;url=/centro/usuarios/listar_usuarios.aspx?opcion=43;\");\r\n        ");
            }
            // Opens the centro menu, which lists submenus rather than pages.
            @__w.Write("\r\n        }\r\n    \r\n    with(milonic=new menuname(\"centro\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            if (administracion) {
                @__w.Write("\r\n        aI(\"showmenu=administracion;text=Administracion;\");\r\n        ");
            }
            // Consultas is written for every user, without a flag.
            @__w.Write("\r\n        aI(\"showmenu=consultas;text=Consultas;\");\r\n        ");
            if (configuracion) {
                @__w.Write("\r\n        aI(\"showmenu=configuracion;text=Configuracion;\");\r\n        ");
            }
            // Opens the administracion menu. Its items are gated one by one, even though the link
            // to it depends on the administracion value above.
            @__w.Write("\r\n        }\r\n\r\n    with(milonic=new menuname(\"administracion\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            if (productos) {
                @__w.Write("\r\n        aI(\"text=Manejo de Productos;url=/centro/jalvero/administracion/productos/listar_productos.aspx;\");\r\n        ");
            }
            if (transfiereEmpresa) {
                @__w.Write("\r\n        aI(\"text=Transferir Departamento a otra Empresa;url=/centro/jalvero/administracion/transfieredepto/transfiere_depto.aspx;\");\r\n        ");
            }
            // Asignar ID a Conductores y Vehiculos is gated by modifConductores, the same flag as
            // the conductores Alta item.
            if (modifConductores) {
                @__w.Write("\r\n        aI(\"text=Asignar ID a Conductores y Vehiculos;url=/centro/jalvero/administracion/asignar_id_cond_vehi/listar_empresas_asignar_id_cond_vehi.aspx;\");\r\n        ");
            }
            if (depuracion) {
                @__w.Write("\r\n        aI(\"text=Depuracion de Movimientos;url=/centro/jalvero/administracion/depuracion/depuracion.aspx;\");\r\n        ");
            }
            if (corteCredito) {
                @__w.Write("\r\n        aI(\"text=Corte a Empresas de Credito;url=/centro/facturacion/marcar_desmarcar/listar_corte_empresas.aspx;\");\r\n        ");
            }
            if (exportarId) {
                @__w.Write("\r\n        aI(\"text=Exportar ID;url=/centro/jalvero/operacion/exportarid/exportar_id.aspx;\");\r\n        ");
            }
            // Besides its Transferir item above, transfiereEmpresa writes the slice at 6259 of
            // length 443, which starts where the slice at 3159 of length 3100 ends.
            if (transfiereEmpresa) {
                this.WriteUTF8ResourceString(@__w, 6259, 443, true);
            }
            // The link to the estaciones submenu needs code 113.
            if (estaciones) {
                @__w.Write("\r\n        aI(\"showmenu=estaciones;text=Estaciones;\");\r\n        ");
            }
            // Opens the estaciones menu. Its Consulta item follows without a flag.
            @__w.Write("\r\n        }\r\n\t\t\r\n    with(milonic=new menuname(\"estaciones\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            if (modifEstaciones) {
                @__w.Write("\r\n        aI(\"text=Alta;url=/centro/jalvero/administracion/estaciones/alta_estacion.aspx;\");\r\n        ");
            }
            if (bajaEstaciones) {
                @__w.Write("\r\n        aI(\"text=Baja;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=111;\");\r\n        ");
            }
            // Written for every user, though the menu holding it can only be reached through the
            // Estaciones entry gated by code 113.
            @__w.Write("\r\n        aI(\"text=Consulta;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=113;\");\r\n        ");
            // modifEstaciones adds Modificacion and a link to a usuariosestaciones submenu in one
            // write.
            if (modifEstaciones) {
                @__w.Write("\r\n        aI(\"text=Modificacion;url=/centro/jalvero/administracion/estaciones/listar_estaciones.aspx?opcion=112;\");\r\n        aI(\"showmenu=usuariosestaciones;text=Usuarios;\");\r\n        ");
            }
            // Slice at 6702 of length 2563, written for every user, continuing right after 6259 +
            // 443. It is written even when transfiereEmpresa is false and the 443-long slice is
            // skipped.
            this.WriteUTF8ResourceString(@__w, 6702, 2563, true);
            // abonoEmpresas adds the slice at 9265 of length 739, which starts where the slice at
            // 6702 ends.
            if (abonoEmpresas) {
                this.WriteUTF8ResourceString(@__w, 9265, 739, true);
            }
            // Finalizar Manualmente una Venta is gated by code 65.
            if (finalizarVenta) {
                @__w.Write("\r\n        aI(\"text=Finalizar Manualmente una Venta;url=/centro/jalvero/operacion/manualmente/manualmente.aspx;\");\r\n        ");
            }
            // pagos (code 87) gates this item and also Pagos a Facturas in the facturacion menu.
            if (pagos) {
                @__w.Write("\r\n        aI(\"text=Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/pagos_cuenta.aspx;\");\r\n        ");
            }
            // cancPagos (code 85) gates only this item here, besides its part in the combined
            // check below.
            if (cancPagos) {
                @__w.Write("\r\n        aI(\"text=Canc. de Pagos a la Cuenta;url=/centro/jalvero/operacion/pagocuenta/canc_pagos_cuenta.aspx;\");\r\n        ");
            }
            // Captura de Kilometraje is written for every user. The same write closes the
            // operation menu and opens reportes.
            @__w.Write("\r\n        aI(\"text=Captura de Kilometraje;url=/centro/jalvero/operacion/kilometraje/kilometraje.aspx;\");\r\n    }\r\n  \r\n    with(milonic=new menuname(\"reportes\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            if (reporteEmpresas) {
                @__w.Write("\r\n        aI(\"text=Empresa;url=/centro/reportes/repempresas/listar_empresas.aspx;\");\r\n        ");
            }
            // The Centro Selvoto and Personalizados pair, like every report item, is written only
            // when its own flag is set.
            if (reporteCentro) {
                // reporteCentro adds two items at once: Centro Selvoto and Personalizados.
                @__w.Write("\r\n        aI(\"text=Centro Selvoto;url=/centro/reportes/repcentro/reportes_centro.aspx;\");\r\n        aI(\"text=Personalizados;url=/centro/reportes/reportespersonalizados/reportes_personalizados.aspx;\");\r\n        ");
            }
            if (listados) {
                @__w.Write("\r\n        aI(\"text=Listados;url=/centro/reportes/listados/listados.aspx;\");\r\n        ");
            }
            if (formatosTexto) {
                @__w.Write("\r\n        aI(\"text=Formatos Texto;url=/centro/reportes/texto/formatos_texto/listar_formatos_texto.aspx;\");\r\n        ");
            }
            // facturas (code 73) gates the Facturas report item and also takes part in both
            // combined billing checks below.
            if (facturas) {
                @__w.Write("\r\n        aI(\"text=Facturas;url=/centro/reportes/facturas/reportes_facturas.aspx;\");\r\n        ");
            }
            // Opens the facturacion menu. Its items use opcion values 2 to 7 in the URL, unrelated
            // to the option codes that gate them.
            @__w.Write("\r\n        }\r\n\t\t\r\n    with(milonic=new menuname(\"facturacion\")){\r\n        margin=3;\r\n        style=vertStyle;\r\n        top=\"offset=2\";\r\n        ");
            if (facturaRapida) {
                @__w.Write("\r\n        aI(\"text=Factura Rapida;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=4;\");\r\n        ");
            }
            // facturaCredito gives two items, opcion=3 and opcion=6.
            if (facturaCredito) {
                @__w.Write("\r\n        aI(\"text=Factura Credito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=3;\");\r\n        aI(\"text=Factura Credito Tickets;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=6;\");\r\n        ");
            }
            // facturaDeposito gives both Factura Deposito (opcion=2) and Factura Debito
            // (opcion=7). The facturaDebito flag from code 81 does not gate the Debito item; it
            // only counts in the nine-flag check below.
            if (facturaDeposito) {
                @__w.Write("\r\n        aI(\"text=Factura Deposito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=2;\");\r\n        aI(\"text=Factura Debito;url=/centro/facturacion/listar_empresas_factura.aspx?opcion=7;\");\r\n        ");
            }
            // Facturacion Automatica appears with any of four flags. facturaDebito is not among
            // them.
            if (facturas || facturaDeposito || facturaCredito || facturaRapida) {
                @__w.Write("\r\n        aI(\"text=Facturacion Automatica;url=/centro/facturacion/factura_automatica/factura_automatica.aspx;\");\r\n        ");
            }
            if (reimpresion) {
                @__w.Write("\r\n        aI(\"text=ReImpresion Facturas;url=/centro/facturacion/reimpresion/reimpresion.aspx;\");\r\n        ");
            }
            if (pagos) {
                @__w.Write("\r\n        aI(\"text=Pagos a Facturas;url=/centro/facturacion/pagosfacturas/pagos_facturas.aspx;\");\r\n        ");
            }
            // Any one of nine billing flags writes the slice at 10004 of length 693. With all nine
            // false the output goes straight on to the slice at 10697.
            if (facturas || facturaDeposito || facturaCredito || facturaRapida || facturaDebito || reimpresion || cancPagos || pagos || facturaTemporal) {
                this.WriteUTF8ResourceString(@__w, 10004, 693, true);
            }
            // Last resource slice, written for every user: offset 10697, length 597, ending at
            // 11294.
            this.WriteUTF8ResourceString(@__w, 10697, 597, true);
            // Closes the head with a script include and a subm function with an empty body; the
            // form's onsubmit calls it.
            @__w.Write("\r\n\t\t<SCRIPT language=\"JavaScript\" src=\"/centro/js/seleccion_ck.js\"></SCRIPT>\r\n\t\t<script>\r\n\t\tfunction subm()\r\n\t\t{\r\n\t\t\t\r\n\t\t}\r\n\t\t</script>\r\n\t</HEAD>\r\n\t");
            // Controls[0] is the body built by @__BuildControlCuerpo, the page's only child.
            // Because the render delegate replaced default rendering, this is the one place where
            // the body and every server control in it are written.
            parameterContainer.Controls[0].RenderControl(@__w);
            // Closes the document after the body, so nothing may be written after this line.
            @__w.Write("\r\n</HTML>\r\n");
        }
        
        /// <summary>
        /// The order matters. The base setup runs first, then the resource pointer is set so the
        /// tree builders can read slices, then the tree is built, then the dependencies and request
        /// validation are added.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        protected override void FrameworkInitialize() {
            base.FrameworkInitialize();
            // Must run before @__BuildControlTree, whose CreateResourceBasedLiteralControl calls
            // read from this resource.
            this.SetStringResourcePointer(global::ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx.@__stringResource, 0);
            this.@__BuildControlTree(this);
            // Attaches the dependency list built once in the constructor to this instance.
            this.AddWrappedFileDependencies(global::ASP.facturacion_cobrar1porciento_cobrar1porciento_aspx.@__fileDependencies);
            // Turns on request validation. Reading form, query-string or cookie values that look
            // like markup then throws HttpRequestValidationException.
            this.Request.ValidateInput();
        }
        
        /// <summary>
        /// Returns the same fixed value on every call, so it is equal across requests and instances
        /// of this page type.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override int GetTypeHashCode() {
            return -414285503;
        }
        
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public virtual System.IAsyncResult BeginProcessRequest(System.Web.HttpContext context, System.AsyncCallback cb, object data) {
            // Requests go through the AsyncPage begin and end pair (Mono has no AspCompat pair).
            return this.AsyncPageBeginProcessRequest(context, cb, data);
        }
        
        /// <summary>
        /// Finishes a request started by BeginProcessRequest. It must receive the same IAsyncResult
        /// that BeginProcessRequest returned.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public virtual void EndProcessRequest(System.IAsyncResult ar) {
            this.AsyncPageEndProcessRequest(ar);
        }
        
        /// <summary>
        /// Synchronous entry point. It hands the request straight to the base Page processing,
        /// which builds the tree through FrameworkInitialize and renders through the delegate.
        /// </summary>
        [System.Diagnostics.DebuggerNonUserCodeAttribute()]
        public override void ProcessRequest(System.Web.HttpContext context) {
            base.ProcessRequest(context);
        }
    }
}

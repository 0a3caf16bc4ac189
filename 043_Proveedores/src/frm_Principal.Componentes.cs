// La parte del formulario de proveedores que no está en este repositorio: sus campos, sus controles y su
// InitializeComponent (escrito desde los controles que usa el código, en la disposición más sencilla que los
// muestra, con cada manejador unido a su control), y los miembros que el código llama y ningún fichero tiene.
using System;
using System.Data;
using System.Data.OleDb;
using System.Drawing;
using System.Windows.Forms;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

namespace Proveedores
{
    public partial class frm_Principal : Form
    {
        /// <summary>
        /// Shared database helper built on connection; the save, load and lookup code reads through
        /// it rather than opening its own access.
        /// </summary>
        private Utilidades.ConexionBD database;
        private Utilidades.Utilidades1 licenseManager;
        private OleDbConnection connection;
        private OleDbConnection reportsConnection;
        private string diskName;
        private string expiryDetail;
        private string expiryLink;
        private Utilidades.Redimensionar resizer;
        private string databaseName;
        private string diskProcessor;
        /// <summary>
        /// nextCode and currentId are wide (long) so that large codes taken from the database do
        /// not overflow.
        /// </summary>
        private long nextCode;
        private long currentId;
        /// <summary>
        /// canModify and isEditEnabled are separate flags: isEditEnabled is switched off only while
        /// MostrarEmpleado fills the boxes, and canModify is not touched by the code shown here.
        /// </summary>
        private bool canModify;
        private bool isEditEnabled;
        private string lastMessage = "";
        private string lastState;
        private string initialState;
        private Utilidades.Colorear colorizer;
        private PanelTactil.ObjetoPanel employeePanel;
        /// <summary>
        /// The one live window, shared by every Instance call; HandleFormClosing replaces it when
        /// the window closes.
        /// </summary>
        private static frm_Principal activeInstance;
        private bool isSetupEnabled;
        private DataSet dataSet;
        private bool isMigrationPending;
        private string pendingText;
        private string regionalId;
        private Utilidades.VariablesIniciales initialValues;
        /// <summary>
        /// formWidth and formHeight hold the last size the controls were scaled to, so each rescale
        /// goes from that size to the new one.
        /// </summary>
        private double formWidth;
        private double formHeight;

        internal TextBox txtcodigo, txtnombre, txtDireccion, txtCP, txtTlfFijo, txtTelefono2, txtFax, txtContacto, txtNIF,
            txtPoblacion, txtProvincia, txtPais, txtEmail, txtURL, txtFPago, txtImpuesto, txtRecEquiv, txtPago,
            txtVencimiento1, txtVencimiento2, txtVencimiento3, txtBanco, txtCuenta1, txtCuenta2, txtCuenta3, txtCuenta4,
            txtCuentaBancaria, txtTransporte, txtObservaciones;
        internal ComboBox cbDescuento, cb_portes;
        internal PictureBox picColor, picFoto, Bandera;
        internal Label lblEjemploColor, lblPos, lblMensajeEliminar, Label22, lblTitulo;
        internal Panel fm_boton, Frame4;
        internal Button cmdPrimero, cmdAnterior, cmdSiguiente, cmdUltimo, cmdNuevo, cmdGuardar, cmd_Ayuda, cmd_Salir;
        internal DataGridView grid_Proveedores;

        /// <summary>La ventana única de proveedores: los argumentos solo se usan al crearla.</summary>
        public static frm_Principal Instance(OleDbConnection conexion, string disco, string proc, Utilidades.Redimensionar tamaño, string idiomaTrad)
        {
            // A missing or disposed window is built with the given arguments. A live window is
            // only activated, and the new arguments are ignored.
            if (activeInstance == null || activeInstance.IsDisposed)
                activeInstance = new frm_Principal(conexion, disco, proc, tamaño, idiomaTrad);
            else
                activeInstance.Activate();
            return activeInstance;
        }

        /// <summary>
        /// Text boxes are laid out three per row, 290 px apart, with rows 26 px apart, and each
        /// label drops the first three letters of the box name. For i = 4 ("txtPoblacion"), column
        /// 1 and row 1 put the label "Poblacion" at (302,116) and the box at (412,114).
        /// </summary>
        private void InitializeComponent()
        {
            SuspendLayout();
            lblTitulo = new Label { Text = "Proveedores", Location = new Point(12, 9), AutoSize = true, Font = new Font(Font.FontFamily, 14f) };
            Bandera = new PictureBox { Location = new Point(700, 9), Size = new Size(32, 24), BorderStyle = BorderStyle.FixedSingle };
            cmd_Ayuda = new Button { Text = "Ayuda", Location = new Point(740, 9), Size = new Size(60, 24) };
            cmd_Salir = new Button { Text = "Salir", Location = new Point(806, 9), Size = new Size(60, 24) };
            Label22 = new Label { Location = new Point(12, 40), Size = new Size(854, 40) };
            Controls.AddRange(new Control[] { lblTitulo, Bandera, cmd_Ayuda, cmd_Salir, Label22 });

            string[] nombres = { "txtcodigo", "txtnombre", "txtDireccion", "txtCP", "txtPoblacion", "txtProvincia", "txtPais", "txtNIF",
                "txtTlfFijo", "txtTelefono2", "txtFax", "txtContacto", "txtEmail", "txtURL", "txtFPago", "txtPago", "txtImpuesto",
                "txtRecEquiv", "txtVencimiento1", "txtVencimiento2", "txtVencimiento3", "txtBanco", "txtCuenta1", "txtCuenta2",
                "txtCuenta3", "txtCuenta4", "txtCuentaBancaria", "txtTransporte", "txtObservaciones" };
            var cajas = new TextBox[nombres.Length];
            for (int i = 0; i < nombres.Length; i++)
            {
                var etiqueta = new Label { Text = nombres[i].Substring(3), Location = new Point(12 + (i % 3) * 290, 90 + (i / 3) * 26), Size = new Size(110, 22) };
                cajas[i] = new TextBox { Name = nombres[i], Location = new Point(122 + (i % 3) * 290, 88 + (i / 3) * 26), Size = new Size(170, 22) };
                cajas[i].Enter += ApplyFocusColor;
                cajas[i].Leave += ApplyTextBoxColor;
                Controls.Add(etiqueta);
                Controls.Add(cajas[i]);
            }
            txtcodigo = cajas[0]; txtnombre = cajas[1]; txtDireccion = cajas[2]; txtCP = cajas[3]; txtPoblacion = cajas[4];
            txtProvincia = cajas[5]; txtPais = cajas[6]; txtNIF = cajas[7]; txtTlfFijo = cajas[8]; txtTelefono2 = cajas[9];
            txtFax = cajas[10]; txtContacto = cajas[11]; txtEmail = cajas[12]; txtURL = cajas[13]; txtFPago = cajas[14];
            txtPago = cajas[15]; txtImpuesto = cajas[16]; txtRecEquiv = cajas[17]; txtVencimiento1 = cajas[18];
            txtVencimiento2 = cajas[19]; txtVencimiento3 = cajas[20]; txtBanco = cajas[21]; txtCuenta1 = cajas[22];
            txtCuenta2 = cajas[23]; txtCuenta3 = cajas[24]; txtCuenta4 = cajas[25]; txtCuentaBancaria = cajas[26];
            txtTransporte = cajas[27]; txtObservaciones = cajas[28];
            foreach (TextBox caja in new[] { txtPago, txtImpuesto, txtRecEquiv, txtVencimiento1, txtVencimiento2, txtVencimiento3 })
                caja.TextChanged += OnNumericChanged;
            foreach (TextBox caja in cajas)
                if (caja != txtObservaciones && !Array.Exists(new[] { txtPago, txtImpuesto, txtRecEquiv, txtVencimiento1, txtVencimiento2, txtVencimiento3 }, c => c == caja))
                    caja.TextChanged += OnFieldChanged;
            txtObservaciones.TextChanged += OnEditingChanged;

            cbDescuento = new ComboBox { Location = new Point(122, 350), Size = new Size(170, 22) };
            cb_portes = new ComboBox { Location = new Point(412, 350), Size = new Size(170, 22), DropDownStyle = ComboBoxStyle.DropDownList };
            cb_portes.Items.AddRange(new object[] { "Pagados", "Debidos" });
            cbDescuento.TextChanged += OnComboChanged;
            cb_portes.SelectedIndexChanged += OnComboChanged;
            picColor = new PictureBox { Location = new Point(702, 350), Size = new Size(24, 22), BorderStyle = BorderStyle.FixedSingle };
            lblEjemploColor = new Label { Text = "Ejemplo", Location = new Point(732, 350), Size = new Size(70, 22), Visible = false };
            picFoto = new PictureBox { Location = new Point(806, 350), Size = new Size(60, 60), BorderStyle = BorderStyle.FixedSingle };
            lblPos = new Label { Location = new Point(12, 380), Size = new Size(100, 22) };
            lblMensajeEliminar = new Label { Location = new Point(122, 380), Size = new Size(400, 22), Visible = false };
            Controls.AddRange(new Control[] { cbDescuento, cb_portes, picColor, lblEjemploColor, picFoto, lblPos, lblMensajeEliminar });

            grid_Proveedores = new DataGridView { Location = new Point(12, 416), Size = new Size(854, 110), ReadOnly = true, AllowUserToAddRows = false };
            grid_Proveedores.CellClick += OnGridCellClick;
            Frame4 = new Panel { Location = new Point(12, 560), Size = new Size(854, 30) };
            cmdPrimero = new Button { Text = "|<", Location = new Point(12, 530), Size = new Size(40, 26) };
            cmdAnterior = new Button { Text = "<", Location = new Point(56, 530), Size = new Size(40, 26) };
            cmdSiguiente = new Button { Text = ">", Location = new Point(100, 530), Size = new Size(40, 26) };
            cmdUltimo = new Button { Text = ">|", Location = new Point(144, 530), Size = new Size(40, 26) };
            cmdNuevo = new Button { Text = "Nuevo", Location = new Point(188, 530), Size = new Size(70, 26) };
            cmdPrimero.Click += SelectFirstRow;
            cmdAnterior.Click += SelectPreviousRow;
            cmdSiguiente.Click += SelectNextRow;
            cmdUltimo.Click += SelectLastRow;
            cmdNuevo.Click += OnNewRecordClicked;
            fm_boton = new Panel { Location = new Point(262, 530), Size = new Size(110, 28), Visible = false };
            cmdGuardar = new Button { Text = "Guardar", Location = new Point(0, 0), Size = new Size(100, 26) };
            cmdGuardar.Click += OnSaveClick;
            fm_boton.Controls.Add(cmdGuardar);
            Controls.AddRange(new Control[] { grid_Proveedores, Frame4, cmdPrimero, cmdAnterior, cmdSiguiente, cmdUltimo, cmdNuevo, fm_boton });

            cmd_Ayuda.Click += OnHelpClicked;
            Bandera.Click += OnRegionalConfigClicked;
            cmd_Salir.Click += HandleExit;
            Load += OnFormLoad2;

            Name = "frm_Principal";
            Text = "Proveedores";
            ClientSize = new Size(878, 600);
            ResumeLayout(false);
            PerformLayout();
        }

        /// <summary>La conexión de informes, junto al programa; no se abre aquí.</summary>
        public void AbroConexionInformes()
        {
            // The connection is only built here, for INFORMES.MDB in the program folder; it must
            // be opened before use.
            reportsConnection = new OleDbConnection("PROVIDER=Microsoft.Jet.OLEDB.4.0;Data Source=" + Application.StartupPath + "\\INFORMES.MDB");
        }

        /// <summary>El nombre del fichero de la base de datos hasta su primer punto, en mayúsculas.</summary>
        public string obtenerNombreBD()
        {
            // Only the part before the first dot is kept: a DataSource of
            // "C:\datos\Gestion.Empresa.mdb" gives "Gestion.Empresa.mdb", then "GESTION".
            // connection must already be set.
            return Strings.UCase(Strings.Split(System.IO.Path.GetFileName(connection.DataSource), ".")[0]);
        }

        /// <summary>Lo que la ventana necesita antes de crear sus controles: los colores del equipo.</summary>
        public void lanzarPrincipal()
        {
            // The colour key is the assembly name plus the full type name, for example
            // "App.Proveedores.frm_Principal". This must run before HandleFormShown, which uses
            // colorizer.
            colorizer = new Utilidades.Colorear(connection, diskName, expiryDetail, System.Reflection.Assembly.GetExecutingAssembly().GetName().Name + "." + GetType().ToString());
        }

        /// <summary>El disco y el procesador del equipo, de la fila de Parametro.</summary>
        public void ObtenerDisco_Procesador(ref string disco, ref string procesador)
        {
            // Both outputs are emptied first, so they stay empty when Parametro has no row.
            disco = "";
            procesador = "";
            var conexion = new OleDbConnection("Provider=Microsoft.ACE.OLEDB.12.0;Data Source=" + Application.StartupPath + "\\BaseDatos.accdb");
            conexion.Open();
            // Only the first row is read.
            DataTableReader rs = new Utilidades.ConexionBD(conexion).ConsultaBD_DataTableReader("Select * from Parametro");
            if (rs != null && rs.Read())
            {
                disco = Conversions.ToString(rs["disco"]);
                procesador = Conversions.ToString(rs["procesador"]);
            }
            conexion.Close();
        }

        /// <summary>Colorea la ventana, la lleva al tamaño del equipo y pasa por la comprobación de la licencia.</summary>
        private void HandleFormShown(object sender, EventArgs e)
        {
            Form ventana = this;
            // ColorearFormulario takes the form by ref, and this cannot be passed by ref, so a
            // local variable carries it.
            colorizer.ColorearFormulario(ref ventana);
            // The two fields are passed by ref and then used as the target size, so the window
            // goes from its designed size to them.
            resizer.ObtenerDimensiones(ref formWidth, ref formHeight);
            resizer.CambiarTamaño(this, Width, Height, formWidth, formHeight, true);
            // The actual size after scaling becomes the baseline for the next resize.
            formWidth = Width;
            formHeight = Height;
            // The licence check runs only after colouring and resizing.
            CheckLicenseAndInit(sender, e);
        }

        private void HandleFormClosing(object sender, FormClosingEventArgs e)
        {
            // MainFormHolder.MainForm holds null, so the next Instance call builds a new window.
            activeInstance = SharedState.MainFormHolder.MainForm;
        }

        private void HandleResizeBegin(object sender, EventArgs e)
        {
            // Saves the size at the start of a drag so HandleResizeEnd scales from it. For
            // example, with a start width of 878 and an end width of 1000, the controls are scaled
            // by 1000/878.
            formWidth = Width;
            formHeight = Height;
        }

        private void HandleResizeEnd(object sender, EventArgs e)
        {
            double nuevoAncho = Width, nuevoAlto = Height;
            resizer.CambiarTamaño(this, formWidth, formHeight, nuevoAncho, nuevoAlto, true);
            formWidth = Width;
            formHeight = Height;
        }

        private void HandleResize(object sender, EventArgs e)
        {
            // Maximizing raises Resize without ResizeBegin or ResizeEnd, so the rescale is run
            // here instead.
            if (WindowState == FormWindowState.Maximized)
                HandleResizeEnd(sender, e);
        }

        /// <summary>Muestra en los campos el proveedor de la fila elegida de la rejilla.</summary>
        public void MostrarEmpleado()
        {
            // The assignments below raise TextChanged while this flag is false.
            isEditEnabled = false;
            if (grid_Proveedores.CurrentRow != null && grid_Proveedores.CurrentRow.DataBoundItem is DataRowView vista)
            {
                DataRow fila = vista.Row;
                foreach (TextBox caja in new[] { txtcodigo, txtnombre, txtDireccion, txtCP, txtPoblacion, txtProvincia, txtPais, txtNIF,
                    txtTlfFijo, txtFax, txtContacto, txtEmail, txtObservaciones })
                {
                    // The column is the box name without "txt": "txtNIF" gives "NIF". A missing
                    // column or a DBNull value shows as empty text.
                    string columna = caja.Name.Substring(3);
                    caja.Text = fila.Table.Columns.Contains(columna) ? Conversions.ToString(Interaction.IIf(Information.IsDBNull(fila[columna]), "", fila[columna])) : "";
                }
                // The position shown is 1-based, so row index 0 shows "1". Boxes outside this list
                // keep their old text.
                lblPos.Text = Conversions.ToString(grid_Proveedores.CurrentRow.Index + 1);
            }
            isEditEnabled = true;
            lastMessage = "";
        }

        /// <summary>Guarda el proveedor de los campos como una fila nueva de Proveedores y vuelve a cargar la rejilla.</summary>
        private bool guardar_datos()
        {
            // OleDb binds "?" by position, so the parameters must be added in exactly the column
            // order. That is 1 + 13 = 14 values.
            using (var cmd = new OleDbCommand("INSERT INTO Proveedores (Codigo, CodigoAlfanumerico, Nombre, Direccion, CP, Poblacion, Provincia, Pais, NIF, TlfFijo, Fax, Contacto, Email, Observaciones) VALUES (?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?, ?)", connection))
            {
                // Codigo gets the numeric value of the text ("12abc" gives 12, empty gives 0),
                // while CodigoAlfanumerico below gets the raw text.
                cmd.Parameters.AddWithValue("?", Conversion.Val(txtcodigo.Text));
                foreach (TextBox caja in new[] { txtcodigo, txtnombre, txtDireccion, txtCP, txtPoblacion, txtProvincia, txtPais, txtNIF,
                    txtTlfFijo, txtFax, txtContacto, txtEmail, txtObservaciones })
                    cmd.Parameters.AddWithValue("?", caja.Text);
                // Needs connection open. If the insert fails, it throws before the grid is
                // reloaded.
                cmd.ExecuteNonQuery();
            }
            cargarGridProveedores();
            // The method only ever returns true; a failure shows up as an exception instead.
            return true;
        }

        /// <summary>Empieza un proveedor nuevo, como el botón Nuevo.</summary>
        private void cmdNuevo_Click_1()
        {
            // cmdNuevo is passed as the sender, so the handler sees the same sender as a real
            // click.
            OnNewRecordClicked(cmdNuevo, EventArgs.Empty);
        }

        /// <summary>El número como texto, sin los espacios que deja Str.</summary>
        private static string FormatearValor(string valor)
        {
            // Str puts a leading space before positive numbers (Str(5) gives " 5"), and Trim
            // removes it.
            return Strings.Trim(valor);
        }
    }
}

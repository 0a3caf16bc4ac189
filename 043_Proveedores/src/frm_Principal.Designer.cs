using System;
using System.Data;
using System.Data.OleDb;
using System.Runtime.CompilerServices;
using System.Windows.Forms;

using Microsoft.VisualBasic;
using Microsoft.VisualBasic.CompilerServices;

using SharedState;

namespace Proveedores
{
    public partial class frm_Principal : Form
    {
    // Methods
    private void HandleExit(object sender, EventArgs e)
    {
        activeInstance = MainFormHolder.MainForm;
        Close();
    }

        internal virtual PanelTactil.ObjetoPanel objPanel_Empleado
    {
        get
        {
            return employeePanel;
        }
        [MethodImpl(MethodImplOptions.Synchronized)]
        set
        {
            employeePanel = value;
        }
    }

    private void LoadCurrentId()
    {
        DataTableReader reader = database.ConsultaBD_DataTableReader(StringResources.Get(203) + diskProcessor.Replace("'", "''") + StringResources.Get(328));
        if (reader.Read())
            currentId = Conversions.ToLong(reader[StringResources.Get(331)]);
    }

    private void OnFormLoad(object sender, EventArgs e)
    {
        // Cargar
        database = new Utilidades.ConexionBD(connection);
        licenseManager = new Utilidades.Utilidades1(database, diskName, expiryDetail, databaseName, Application.StartupPath);
        LoadCurrentId();
        CargarDatosMigracion();
        cargarGridProveedores();
        Cargaridentificacionregional();
        MostrarEmpleado();
        if (databaseName.Contains("Rules"))
            Frame4.Visible = ConfigFlags.Get(76) != 0;
    }

    public void cargarGridProveedores()
    {
        //-- Cargamos Grid de Proveedores que se visualiza en el frmPrincipal.
        string query = "SELECT  * FROM Proveedores ORDER BY CodigoAlfanumerico";
        DataTable table = database.ConsultaBD_DataTable(query);
        grid_Proveedores.DataSource = table;

        checked
        {
            int n;
            int lastColumn = grid_Proveedores.Columns.Count - ConfigFlags.Get(80);
            for (n = ConfigFlags.Get(84); n <= lastColumn; n += ConfigFlags.Get(112))
            {
                grid_Proveedores.Columns[n].Visible = ConfigFlags.Get(88) != 0;
                if (Operators.CompareString(Strings.LCase(grid_Proveedores.Columns[n].Name), StringResources.Get(835), ConfigFlags.Get(92) != 0) == ConfigFlags.Get(96) | Operators.CompareString(Strings.LCase(grid_Proveedores.Columns[n].Name), StringResources.Get(862), ConfigFlags.Get(100) != 0) == ConfigFlags.Get(104))
                    grid_Proveedores.Columns[n].Visible = ConfigFlags.Get(108) != 0;
            }
        }
    }

    private void OnHelpClicked(object sender, EventArgs e)
    {
        string helpTopic = "CP3_Elvilor2.htm";
        if (Operators.CompareString(databaseName, "Rules", ConfigFlags.Get(468) != 0) == ConfigFlags.Get(472))
            helpTopic = "CP3_Daldevan.htm";
        resizer.AbrirAyuda(helpTopic, (Application.StartupPath + "\\Ayuda\\" + Strings.LCase(Strings.Replace(lblTitulo.Text, " ", "", ConfigFlags.Get(476), ConfigFlags.Get(480), (CompareMethod)ConfigFlags.Get(484))) + ".chm"));
    }

    private void OnRegionalConfigClicked(object sender, EventArgs e)
    {
        ConfRegional.frm_Principal regionalForm = ConfRegional.frm_Principal.get_Instance(connection, diskName, expiryDetail, resizer, expiryLink);
        regionalForm.Show();
    }

    private void SelectNextRow(object sender, EventArgs e)
    {
        // Registro siguiente
        //-- Seleccionar el siguiente registro.
        if ((grid_Proveedores.RowCount > ConfigFlags.Get(488)))
        {
            checked
            {
                long rowIndex;

                if (grid_Proveedores.CurrentRow == null)
                    rowIndex = ConfigFlags.Get(492);
                else
                {
                    rowIndex = grid_Proveedores.CurrentRow.Index + ConfigFlags.Get(496);
                }
                if ((rowIndex < grid_Proveedores.Rows.Count ? 1 : 0) == ConfigFlags.Get(500))
                    rowIndex = grid_Proveedores.Rows.Count - ConfigFlags.Get(504);
                grid_Proveedores.ClearSelection();
                grid_Proveedores.CurrentCell = grid_Proveedores.Rows[(int)rowIndex].Cells[StringResources.Get(1498)];
            }
            grid_Proveedores.Refresh();
            MostrarEmpleado();
        }
    }

    private void SelectLastRow(object sender, EventArgs e)
    {
        // Último registro
        //-- Seleccionar el último registro.
        checked
        {
            if ((grid_Proveedores.RowCount > ConfigFlags.Get(508)))
            {
                grid_Proveedores.ClearSelection();
                grid_Proveedores.CurrentCell = grid_Proveedores.Rows[grid_Proveedores.RowCount - ConfigFlags.Get(512)].Cells[StringResources.Get(1498)];
                grid_Proveedores.Refresh();
                MostrarEmpleado();
            }
        }
    }

    private void SelectPreviousRow(object sender, EventArgs e)
    {
        // Anterior registro
        //-- Seleccionar el anterior registro.
        if ((grid_Proveedores.RowCount > ConfigFlags.Get(516)))
        {
            checked
            {
                long rowIndex;

                if (grid_Proveedores.CurrentRow == null)
                    rowIndex = ConfigFlags.Get(520);
                else
                {
                    rowIndex = grid_Proveedores.CurrentRow.Index - ConfigFlags.Get(524);
                    if (rowIndex < ConfigFlags.Get(528)) rowIndex = ConfigFlags.Get(532);
                }
                grid_Proveedores.ClearSelection();
                grid_Proveedores.CurrentCell = grid_Proveedores.Rows[(int)rowIndex].Cells[StringResources.Get(1498)];
            }
            grid_Proveedores.Refresh();
            MostrarEmpleado();
        }
    }

    private void SelectFirstRow(object sender, EventArgs e)
    {
        // Primer registro
        //-- Seleccionar el primer registro.
        if ((grid_Proveedores.RowCount > ConfigFlags.Get(536)))
        {
            grid_Proveedores.ClearSelection();
            grid_Proveedores.CurrentCell = grid_Proveedores.Rows[ConfigFlags.Get(540)].Cells[StringResources.Get(1498)];
            grid_Proveedores.Refresh();
            MostrarEmpleado();
        }
    }

    private void OnGridCellClick(object sender, DataGridViewCellEventArgs e)
    {
        // Pulsar celda 
        checked
        {
            long rowIndex = e.RowIndex;
            if (rowIndex < ConfigFlags.Get(544) | (rowIndex < grid_Proveedores.Rows.Count ? 1 : 0) == ConfigFlags.Get(548))
                rowIndex = ConfigFlags.Get(552);
            grid_Proveedores.ClearSelection();
            grid_Proveedores.CurrentCell = grid_Proveedores.Rows[(int)rowIndex].Cells[StringResources.Get(1498)];
        }
        grid_Proveedores.Refresh();
        MostrarEmpleado();
    }

    private void OnNewRecordClicked(object sender, EventArgs e)
    {
        // Etiqueta Nuevo registro
        //-- Comprobar que no se ha alcanzado el límite de Items.
        if ((licenseManager.ComprobarLimiteItems(StringResources.Get(1525)) ? 1 : 0) == ConfigFlags.Get(556))
        {
            //-- Variables públicas.
            canModify = ConfigFlags.Get(560) != 0;
            lblMensajeEliminar.Visible = ConfigFlags.Get(564) != 0;
            //-- Borrar campos del formulario.
            ClearFields();
            //-- Activar campos del formulario y etiquetas.
            LoadSupplier();
            //-- Iniciar el formulario en el campo Nombre.
            txtnombre.Focus();
            //-- Variables públicas.
            lastMessage = "Insertar";
        }
        else
        {
            //-- Si no es posible añadir el registro, visualizar aviso.
            Avisos.frmAvisoLimite notice = new Avisos.frmAvisoLimite(connection, diskName, expiryDetail, resizer, expiryLink, StringResources.Get(1525));
            notice.ShowDialog();
        }
    }

        // Constructors
        public frm_Principal(OleDbConnection conexion, string disco, string proc, Utilidades.Redimensionar tamaño, string idiomaTrad)
        {
            Load += OnFormLoad;
            Shown += HandleFormShown;
            FormClosing += HandleFormClosing;
            ResizeBegin += HandleResizeBegin;
            ResizeEnd += HandleResizeEnd;
            Resize += HandleResize;

            //-- Inicializar VariablesFormulario lanzado
            this.isSetupEnabled = ConfigFlags.Get(2124) != 0;

            this.dataSet = new DataSet();
            this.isMigrationPending = ConfigFlags.Get(2128) != 0;

            this.initialState = "";

            this.currentId = ConfigFlags.Get(2132);

            this.pendingText = "";

            this.canModify = ConfigFlags.Get(2136) != 0;

            this.isEditEnabled = ConfigFlags.Get(2140) != 0;

            this.lastState = "";

            this.regionalId = StringResources.Get(7412);

            this.initialValues = new Utilidades.VariablesIniciales();

            //-- Obtener datos desde Variables Formulario anterior
            this.connection = conexion;
            this.diskName = disco;
            this.expiryDetail = proc;
            this.resizer = tamaño;
            this.expiryLink = idiomaTrad;
            this.diskProcessor = diskName + expiryDetail;
            AbroConexionInformes();

            this.databaseName = obtenerNombreBD();

            lanzarPrincipal();
            InitializeComponent();
        }
        public frm_Principal()
        {
            Load += OnFormLoad;
            Shown += HandleFormShown;
            FormClosing += HandleFormClosing;
            ResizeBegin += HandleResizeBegin;
            ResizeEnd += HandleResizeEnd;
            Resize += HandleResize;

            //-- Inicializar VariablesFormulario lanzado
            this.isSetupEnabled = ConfigFlags.Get(2144) != 0;

            this.dataSet = new DataSet();
            this.isMigrationPending = ConfigFlags.Get(2148) != 0;

            this.initialState = "";

            this.currentId = ConfigFlags.Get(2152);

            this.pendingText = "";

            this.canModify = ConfigFlags.Get(2156) != 0;

            this.isEditEnabled = ConfigFlags.Get(2160) != 0;

            this.lastState = "";

            this.regionalId = StringResources.Get(7412);

            //-- Inicializar VariablesIniciales
            this.initialValues = new Utilidades.VariablesIniciales();

            //-- Obtener Disco y Procesador

            ObtenerDisco_Procesador(ref diskName, ref expiryDetail);

            //-- Concatenar Disco y Procesador
            this.diskProcessor = diskName + expiryDetail;
            AbroConexionInformes();
            //-- Abrir conexion
            database = Utilidades.ConexionBD.AbrirConexion();
            this.connection = database._conexion;

            //-- Obtener nombre base datos
            this.databaseName = obtenerNombreBD();

            //-- Maneja Tamaño del formulario y caracteres
            this.resizer = new Utilidades.Redimensionar(connection, diskName, expiryDetail);
            lanzarPrincipal();
            InitializeComponent();
        }

        public void Cargaridentificacionregional()
        {
            //-- Cargar Identidad y Etiquetar Formulario.
            DataTableReader reader = database.ConsultaBD_DataTableReader(StringResources.Get(348));

            if (reader.Read())
            {
                //-- Cargar Identificación; si el campo figura vacio cargar identificación por defecto.
                regionalId = Conversions.ToString(Interaction.IIf(Information.IsDBNull(RuntimeHelpers.GetObjectValue(reader[StringResources.Get(459)])), "Aplicación para corporaciones que reciben sus productos de proveedores. Desde aquí actualiza y consulta las prestaciones  de los mismos. Es el responsable de mantener actualizada la base de datos. Se ha diseñado con una interfaz intuitiva y amigable que permite a los usuarios, una rápida comprensión de su uso.", RuntimeHelpers.GetObjectValue(reader[StringResources.Get(459)])));
            }
            else
            {
                regionalId = "Aplicación para corporaciones que reciben sus productos de proveedores. Desde aquí actualiza y consulta las prestaciones  de los mismos. Es el responsable de mantener actualizada la base de datos. Se ha diseñado con una interfaz intuitiva y amigable que permite a los usuarios, una rápida comprensión de su uso.";
            }
            //-- Etiquetar Identificación.
            this.Label22.Text = regionalId;

        }
        public void CargarDatosMigracion()
        {
            initialState = "";
            isMigrationPending = ConfigFlags.Get(44) != 0;

            DataTableReader reader = database.ConsultaBD_DataTableReader("SELECT * from CONFIGURACION");

            if (reader.Read())
            {
                if (Information.IsDBNull(RuntimeHelpers.GetObjectValue(reader["Migracion"])))
                {
                    isMigrationPending = ConfigFlags.Get(48) != 0;
                    initialState = "";
                }
                else
                {
                    if (Operators.ConditionalCompareObjectEqual(reader["Migracion"], "", ConfigFlags.Get(52) != 0))
                    {
                        isMigrationPending = ConfigFlags.Get(56) != 0;
                        initialState = "";
                    }
                    if (Operators.ConditionalCompareObjectEqual(reader["Migracion"], StringResources.Get(633), ConfigFlags.Get(60) != 0))
                    {
                        isMigrationPending = ConfigFlags.Get(64) != 0;
                        initialState = Conversions.ToString(reader["Coste"]);
                    }
                    if (Operators.ConditionalCompareObjectEqual(reader["Migracion"], "Personalizado", ConfigFlags.Get(68) != 0))
                    {
                        isMigrationPending = ConfigFlags.Get(72) != 0;
                        initialState = Conversions.ToString(reader["Coste"]);
                    }
                }
            }
        }
}
}

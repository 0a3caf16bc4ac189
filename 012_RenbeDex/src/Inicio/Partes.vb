' Lists the parts that Programa opens by name. AbrirParte finds the row by name, ignoring case,
' and loads the type from its "Namespace.Type, Assembly" text with Type.GetType. It splits the
' third column on spaces, and CrearFormulario replaces each word with its value (conexion, disco,
' proc, procAzure, tamaño, idioma, bd, utilidades). It then picks the first constructor with that
' many parameters.
Namespace Inicio

    ''' <summary>
    ''' Las partes que el programa abre por su nombre: nombre, tipo del formulario principal
    ''' ("Espacio.Tipo, Ensamblado") y los argumentos de su constructor, en orden.
    ''' </summary>
    Friend Module Partes

        ''' <summary>
        ''' Each argument word must be a key of CrearFormulario's dictionary, or the lookup throws.
        ''' Only the count of parameters chooses the constructor, so the words must follow its
        ''' parameter order. An empty third column means the constructor with no parameters. Because
        ''' AbrirParte returns the first match, a repeated name would never reach its later row. For
        ''' example, CambioEquipo loads msCounter.frmCambioEquipo from the Inicio assembly with five
        ''' arguments. A type that is not a Form gets Comprobar called on it, and the part opened is
        ''' the last open form.
        ''' </summary>
        Friend ReadOnly Lista As String(,) = {
            {"AcercaDe", "AcercaDe.frm_Principal, AcercaDe", "conexion disco proc procAzure tamaño idioma"},
            {"CondicionesUso", "CondicionesUso.frmPrincipal, CondicionesUso", "conexion disco proc tamaño idioma"},
            {"CondicionesUsoTPV", "CondicionesUso.frmPrincipalTPV, CondicionesUso", "conexion disco proc tamaño idioma"},
            {"ConfRegional", "ConfRegional.frm_Principal, ConfRegional", "conexion disco proc tamaño idioma"},
            {"CopiaSeguridad", "CopiaSeguridad.frm_copiaSeguridad, CopiaSeguridad", "conexion disco proc tamaño idioma"},
            {"ListasPrecios", "ListasPrecios.frmPrincipal, ListasPrecios", "conexion disco proc tamaño idioma"},
            {"CambioIdiomas", "CambioIdiomas.frm_Idiomas, CambioIdiomas", "conexion disco proc tamaño idioma"},
            {"FormasPago", "FormasPago.frm_Principal, FormasPago", "conexion disco proc tamaño idioma"},
            {"ConteoCierreCaja", "ConteoCierreCaja.frmPrincipal, ConteoCierreCaja", "conexion disco proc tamaño idioma"},
            {"Precios", "Precios.frm_Precios, Precios", "conexion disco proc tamaño idioma"},
            {"Retiradas", "Retiradas.frm_Retiradas, Retiradas", "conexion disco proc tamaño idioma"},
            {"Secciones", "Secciones.frm_Principal, Secciones", "conexion disco proc tamaño idioma"},
            {"Servicios", "Servicios.frm_Principal, Servicios", "conexion disco proc tamaño idioma"},
            {"Clientes", "Clientes.frm_Principal, Clientes", "conexion disco proc tamaño idioma"},
            {"Emails", "Emails.frmPrincipal, Emails", "conexion disco proc tamaño idioma"},
            {"Visor", "Visor.frmPrincipal, Visor", "conexion disco proc tamaño idioma"},
            {"Productos", "Productos.frm_Principal, Productos", "conexion disco proc tamaño idioma"},
            {"Asistencia", "Asistencia.frmPrincipal, Asistencia", "conexion disco proc tamaño idioma"},
            {"Testimonio", "Asistencia.frmTestimonio, Asistencia", "conexion disco proc tamaño idioma"},
            {"Stock", "Stock.frmPrincipal, Stock", "conexion disco proc tamaño idioma"},
            {"Empleados", "Empleados.frm_Principal, Empleados", "conexion disco proc tamaño idioma"},
            {"Otros", "Otros.Form1, Otros", ""},
            {"ControlGastos", "ControlGastos.frmPrincipal, ControlGastos", ""},
            {"Etiquetas", "Etiquetas.FrmMenu, Etiquetas", "conexion disco proc tamaño idioma"},
            {"EnvioMensajes", "EnvioMensajes.frmPrincipal, EnvioMensajes", "conexion disco proc tamaño idioma"},
            {"Listados", "Listados_Principal.frmPrincipal, ListadosPrincipal", "conexion disco proc tamaño idioma"},
            {"Configuracion", "Configuracion.frm_Principal, Configuracion", "conexion disco proc tamaño idioma"},
            {"Comprobaciones", "ComprobacionesCaja.ComprobacionesCaja, ComprobacionesCaja", "conexion disco proc tamaño idioma"},
            {"Caja", "Caja.frm_Caja, Caja", "conexion disco proc tamaño idioma"},
            {"Bonos", "Bonos.frm_Principal, Bonos", "conexion disco proc tamaño idioma"},
            {"BonosTPV", "Bonos.frm_PrincipalTPV, Bonos", "conexion disco proc tamaño idioma"},
            {"CambioEquipo", "msCounter.frmCambioEquipo, Inicio", "utilidades bd disco proc tamaño"}
        }

    End Module

End Namespace

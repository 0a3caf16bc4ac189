// Los valores que el formulario de proveedores pide por número o por un nombre que no está en este
// repositorio (textos y SQL de StringResources, números de ConfigFlags, las consultas de modGeneral1, los
// nombres de Constantes): cada uno da el valor vacío de su tipo. ImageHolder y MainFormHolder están en
// lugar de Nothing.
using System.Drawing;

namespace SharedState
{
    internal static class StringResources
    {
        internal static string Get(int numero) { return string.Empty; }
    }

    internal static class ConfigFlags
    {
        internal static int Get(int numero) { return 0; }
    }

    internal static class modGeneral1
    {
        internal static readonly string sSQLIndexSelect = string.Empty;
        internal static readonly string sSIndexSelect = string.Empty;
    }

    internal static class Constantes
    {
        internal const string CNombreCtrlCmdGuardar = "";
        internal const string CNombreCtrlCmdNuevo = "";
        internal const string CMensajeAgenteInactivo = "";
    }

    internal static class ImageHolder
    {
        internal static readonly Image Picture = null;
    }

    internal static class MainFormHolder
    {
        internal static readonly Proveedores.frm_Principal MainForm = null;
    }
}

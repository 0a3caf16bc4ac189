/*
 * Manages supplier records in a Windows Forms window: it proposes the next free supplier code,
 * clears the entry fields, colours controls as they take and lose focus, and switches the form
 * into edit mode when a field changes. Change handlers call ModoCambios only when both canModify
 * and isEditEnabled are true. ModoCambios shows the button panel and makes sure lastMessage holds
 * a mode. OnSaveClick then acts on that mode, so whatever sets lastMessage decides what the save
 * button does. ReadCodeValue is the shared lookup used both to find a free code and to check a
 * code before saving.
 */
using System;
using SharedState;
using Microsoft.VisualBasic.CompilerServices;
using System.Drawing;
using System.Windows.Forms;
using System.Data.OleDb;
using Microsoft.VisualBasic;
using System.Data;

namespace Proveedores
{
    public partial class frm_Principal : Form
    {
        private void LoadSupplier()
        {
            // The first query only sets nextCode, which ReadCodeValue later puts into its own
            // query; a null value counts as 0, so a stored 41 gives 42 and a null gives 1.
            string sConsulta = modGeneral1.sSQLIndexSelect;
            string sSQLCadena;
            sSQLCadena = sConsulta;
            DataTableReader dtrConsulta = database.ConsultaBD_DataTableReader(sSQLCadena);
            if (dtrConsulta.Read())
            {
                nextCode = long.Parse(Conversions.ToString(Interaction.IIf(Information.IsDBNull(dtrConsulta[modGeneral1.sSIndexSelect]), "0", dtrConsulta[modGeneral1.sSIndexSelect]))) + 1;
            }
            else
            {
                nextCode = 1;
            }
            sSQLCadena = "select * from " + database.sTabla1 + ".dbo.Proveedores";
            // The lower-cased connection string is checked for either of two names; if either
            // matches, the table is read without the database prefix from sTabla1.
            if (connection.ConnectionString.ToLower().Contains("privemex") | connection.ConnectionString.ToLower().Contains("norrolia"))
            {
                sSQLCadena = "select * from dbo.Proveedores";
            }

            dtrConsulta = database.ConsultaBD_DataTableReader(sSQLCadena);
            if (dtrConsulta.Read())
            {
                // Only the first row's Codigo is used. A numeric value is incremented, so 12 gives
                // "13". A non-numeric value blanks the box, and the check after this block turns
                // that blank into "1".
                if (!Microsoft.VisualBasic.Information.IsNumeric(dtrConsulta["Codigo"]))
                {
                    txtcodigo.Text = "";
                }
                else
                {
                    txtcodigo.Text = Conversions.ToString(Operators.AddObject(dtrConsulta["Codigo"], 1));
                }
            }
            else
            {
                txtcodigo.Text = "1";
            }

            if (Operators.CompareString(txtcodigo.Text, "", false) == 0)
            {
                txtcodigo.Text = "1";
            }

            // The value returned by the lookup becomes the code. If that value is also found, the
            // code goes up by one until the lookup returns 0. For example, "5" returning 7 gives
            // "7"; if "7" is found too, the code tries 8, then 9, and so on.
            long NextCode = ReadCodeValue(txtcodigo.Text);
            if ((NextCode > 0))
            {
                txtcodigo.Text = Conversions.ToString(NextCode);
                if (ReadCodeValue(txtcodigo.Text) > 0)
                {
                    long iCodigoJunto = NextCode + 1;
                    txtcodigo.Text = Conversions.ToString(iCodigoJunto);
                    while (ReadCodeValue(txtcodigo.Text) > 0)
                    {
                        iCodigoJunto = iCodigoJunto + 1;
                        txtcodigo.Text = Conversions.ToString(iCodigoJunto);
                    }
                }
            }
        }
        private long ReadCodeValue(string codigo)
        {
            // Single quotes are doubled so the code can sit inside a quoted SQL literal in the
            // concatenated query.
            string codigoSeguro = codigo == null ? null : codigo.Replace("'", "''");
            string[] partes = new string[5];
            partes[0] = StringResources.Get(2135);
            partes[1] = codigoSeguro;
            partes[2] = StringResources.Get(2244);
            partes[3] = Conversions.ToString(nextCode);
            partes[4] = StringResources.Get(2277);
            // The query text joins three resource strings with the escaped code and nextCode, in
            // that order.
            DataTableReader dtrConsulta = database.ConsultaBD_DataTableReader(string.Concat(partes));
            long resultado = 0;
            // The result is 0 when no row comes back, and callers treat 0 as "code not found".
            if (dtrConsulta.Read())
                resultado = Conversions.ToLong(dtrConsulta[StringResources.Get(1331)]);
            dtrConsulta.Close();
            return resultado;
        }
        private void ClearFields()
        {
            txtcodigo.Text = "";
            txtnombre.Text = "";
            txtDireccion.Text = "";
            txtCP.Text = "";
            txtTlfFijo.Text = "";
            txtFax.Text = "";
            txtContacto.Text = "";
            txtNIF.Text = "";
            txtPoblacion.Text = "";
            txtProvincia.Text = "";
            txtPais.Text = "";
            txtEmail.Text = "";
            txtFPago.Text = "";
            txtImpuesto.Text = "";
            txtRecEquiv.Text = "";
            txtPago.Text = "";
            txtVencimiento1.Text = "";
            txtVencimiento2.Text = "";
            txtVencimiento3.Text = "";
            txtBanco.Text = "";
            txtCuenta1.Text = "";
            txtCuenta2.Text = "";
            txtCuenta3.Text = "";
            txtCuenta4.Text = "";
            txtCuentaBancaria.Text = "";
            txtTransporte.Text = "";
            txtObservaciones.Text = "";
            txtURL.Text = "";
            cbDescuento.Text = "";
            // Setting SelectedIndex to 0 needs cb_portes to hold at least one item; otherwise it
            // throws.
            cb_portes.SelectedIndex = 0;
            lblEjemploColor.Visible = false;
            picColor.BackColor = Color.Transparent;
            picColor.Tag = "";
            lblEjemploColor.BackColor = picColor.BackColor;
            picFoto.Image = ImageHolder.Picture;
            picFoto.Tag = "";
            lblPos.Text = "";
            txtObservaciones.Text = "";
            // Restoring lastState to initialState is part of the reset, alongside blanking the
            // fields.
            lastState = initialState;
            txtTelefono2.Text = "";
        }
        private void ApplyFocusColor(object sender, EventArgs e)
        {
            // The colour is set late-bound, so one handler can serve any control type that has a
            // BackColor property; a sender without one throws a MissingMemberException at run
            // time.
            NewLateBinding.LateSet(sender, null, "BackColor", new object[] { colorizer.ObtenerColor_Foco }, null, null);
        }
        private void ApplyTextBoxColor(object sender, EventArgs e)
        {
            NewLateBinding.LateSet(sender, null, "BackColor", new object[] { colorizer.ObtenercolorTextBox }, null, null);
        }
        private void OnEditingChanged(object sender, EventArgs e)
        {
            // Permisos de modificación
            if (canModify)
            {
                // Both the permission flag and the edit flag must be true; either one being false
                // keeps the form out of edit mode.
                if (isEditEnabled)
                {
                    ModoCambios();
                }
            }
        }

        public void ModoCambios()
        {
            lblMensajeEliminar.Visible = false;
            // The button panel is moved to a fixed top of 530 and lined up with cmdPrimero before
            // it is shown.
            fm_boton.Top = 530;
            fm_boton.Left = cmdPrimero.Left;
            fm_boton.Visible = true;
            // The default mode is set only when lastMessage is empty, so a mode set earlier, such
            // as the new-record mode, is kept.
            if (Operators.CompareString(lastMessage, string.Empty, false) == 0)
                lastMessage = "ByMododatos";
        }
        private void OnFormLoad2(object sender, EventArgs e)
        {
            ResetView();
            // The permission is read after ResetView and is keyed by the form's Name.
            canModify = colorizer.ObtenerRestriccionModificar(Name);
        }
        private void ResetView()
        {
            fm_boton.Visible = false;
            MostrarEmpleado();
        }
        private void OnComboChanged(object sender, EventArgs e)
        {
            // Permisos de modificación
            if (canModify)
            {
                if (isEditEnabled)
                {
                    ModoCambios();
                }
            }
        }
        private void OnNumericChanged(object sender, EventArgs e)
        {
            // Permisos de modificación
            if (canModify)
            {
                if (isEditEnabled)
                {
                    ModoCambios();
                }
            }
        }
        private void OnFieldChanged(object sender, EventArgs e)
        {
            // Permisos de modificación
            if (canModify)
            {
                if (isEditEnabled)
                {
                    ModoCambios();
                }
            }
        }
        private void OnSaveClick(object sender, EventArgs e)
        {
            long ixCodigo = ReadCodeValue(txtcodigo.Text);
            string combo = lastMessage;
            // In save mode, guardar_datos runs only when the lookup returns 0. After a successful
            // save the view is reset and the permission is read again. A non-zero result shows a
            // message that ends with the value found.
            if (Operators.CompareString(combo, Constantes.CNombreCtrlCmdGuardar, false) == 0)
            {
                if (ixCodigo == 0)
                {
                    if (guardar_datos())
                    {
                        ResetView();
                        canModify = colorizer.ObtenerRestriccionModificar(Name);
                    }
                }
                else
                {
                    Interaction.MsgBox("El código de Suplemento no puede" + Environment.NewLine + "estar vacío." + FormatearValor(Conversion.Str(ixCodigo)), MsgBoxStyle.Critical, "¡ATENCIÓN!");
                }
                return;
            }
            else if (Operators.CompareString(combo, "ByMododatos", false) == 0)
            {
                // Edit-data mode follows the same rule as save mode but does not reread the
                // permission after saving.
                if (ixCodigo == 0)
                {
                    if (guardar_datos())
                    {
                        ResetView();
                    }
                }
                else
                {
                    MsgBoxResult msgResult = Interaction.MsgBox("El código de Suplemento no puede" + Environment.NewLine + "estar vacío." + FormatearValor(Conversion.Str(ixCodigo)), MsgBoxStyle.Critical, "¡ATENCIÓN!");
                }
                return;
            }
            else if (Operators.CompareString(combo, Constantes.CNombreCtrlCmdNuevo, false) == 0)
            {
                // In new-record mode the new-record routine runs and the view is reset. Any other
                // lastMessage value does nothing.
                cmdNuevo_Click_1();
                ResetView();
            }
        }
        private void CheckLicenseAndInit(object sender, EventArgs e)
        {
            string sAgentActive = Conversions.ToString(licenseManager.ObtenerTipoLic());
            // When the license type equals the inactive-agent constant, only the modal
            // expired-license dialog is shown.
            if (Operators.CompareString(sAgentActive, Constantes.CMensajeAgenteInactivo, false) == 0)
            {
                Avisos.frmModCaducado frmCaducado = new Avisos.frmModCaducado(connection, diskName, expiryDetail, resizer, expiryLink);
                frmCaducado.ShowDialog();
            }
            else
            {
                // ModoCambios runs first and may set the default mode. The new-record mode then
                // overwrites it, so the next save click takes the new-record path.
                ModoCambios();
                lastMessage = Constantes.CNombreCtrlCmdNuevo;
                lblMensajeEliminar.Visible = false;
            }
        }
    }
}

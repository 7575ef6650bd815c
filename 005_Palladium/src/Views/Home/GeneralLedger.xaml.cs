/*
 * Embeds one borderless Windows Forms form, created from the type that
 * CommonFunction.GetPalladiumWinForm returns for a fixed name. It has no mode choice, and any
 * failure is reported in a dialog rather than thrown from the constructor.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using UserControl = System.Windows.Controls.UserControl;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for GeneralLedger.xaml
    /// </summary>
    public partial class GeneralLedger : UserControl
    {
        public GeneralLedger()
        {
            InitializeComponent();
            LoadTheForm();
        }
        private void LoadTheForm()
        {
            try
            {
                Type o = CommonFunction.GetPalladiumWinForm("frmMain_Ledger");
                // A null type leaves vbGLFormHost without a child.
                if (o != null)
                {
                    Form frmLedger = (Form)Activator.CreateInstance(o);
                    // TopLevel must be false for the form to be placed inside the host, and Fill
                    // docking stretches it over the host.
                    frmLedger.TopLevel = false;
                    frmLedger.FormBorderStyle = FormBorderStyle.None;
                    frmLedger.Dock = DockStyle.Fill;
                    vbGLFormHost.Child = frmLedger;
                }
            }
            catch (Exception ex)
            {
                // Creation, cast or hosting failures are shown to the user, and the control is
                // still constructed.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}

/*
 * Embeds the Windows Forms screen found under the name frmMain_Control in this WPF control during
 * construction. The form is made non-top-level, borderless and docked to fill, then set as the
 * Child of vbCPFormHost. If no type is found, nothing is hosted, and any exception is shown
 * through ErrorDialog.
 */
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Windows.Controls;
using System.Windows.Forms;
using UserControl = System.Windows.Controls.UserControl;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for ControlPanel.xaml
    /// </summary>
    public partial class ControlPanel : UserControl
    {
        #region Constructor
        public ControlPanel()
        {
            InitializeComponent();
            LoadTheForm();
        }
        #endregion

        #region Functions
        private void LoadTheForm()
        {
            try
            {
                Type classType = CommonFunction.GetPalladiumWinForm("frmMain_Control");

                if (classType != null)
                {
                    Form winForm = (Form)Activator.CreateInstance(classType);
                    // A form that is still top-level cannot be placed inside another control.
                    winForm.TopLevel = false;
                    winForm.FormBorderStyle = FormBorderStyle.None;
                    winForm.Dock = DockStyle.Fill;
                    this.vbCPFormHost.Child = winForm;
                }
            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}

/*
 * Builds a view that embeds one of two kinds of content, chosen by the IsMainForm value passed to
 * the constructor. The constructor collapses both grids before LoadTheForm runs. LoadTheForm makes
 * one grid visible and fills it from a type that CommonFunction.GetPalladiumWinForm returns for a
 * fixed name. That content is either a borderless Windows Forms form placed in vbARFormHost or a
 * WPF UserControl added to grdDashborad.
 */
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using UserControl = System.Windows.Controls.UserControl;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for AccountsReceivable.xaml
    /// </summary>
    public partial class AccountsReceivable : UserControl
    {
        public AccountsReceivable(IsMainForm isMainForm)
        {
            InitializeComponent();
            // Collapsing both grids first means a mode outside the two handled cases shows
            // nothing.
            grdForm.Visibility = Visibility.Collapsed;
            grdDashborad.Visibility = Visibility.Collapsed;
            LoadTheForm(isMainForm);
        }
        private void LoadTheForm(IsMainForm isMainForm)
        {
            try
            {
                switch (isMainForm)
                {
                    case IsMainForm.IsMainForm:
                        grdForm.Visibility = Visibility.Visible;
                        grdDashborad.Visibility = Visibility.Collapsed;

                        // When no type comes back, the form grid is still shown, just empty.
                        Type o2 = CommonFunction.GetPalladiumWinForm("frmMain_AR");
                        if (o2 != null)
                        {
                            Form frmAR = (Form)Activator.CreateInstance(o2);
                            // Setting TopLevel to false lets the form be a child of the host, and
                            // DockStyle.Fill sizes it to the host.
                            frmAR.TopLevel = false;
                            frmAR.FormBorderStyle = FormBorderStyle.None;
                            frmAR.Dock = DockStyle.Fill;
                            vbARFormHost.Child = frmAR;
                        }

                        break;
                    case IsMainForm.IsDashboard:
                        grdForm.Visibility = Visibility.Collapsed;
                        grdDashborad.Visibility = Visibility.Visible;

                        Type o = CommonFunction.GetPalladiumWinForm("ucDash_AR");
                        if (o != null)
                        {
                            // The created type must derive from the WPF UserControl, or the cast
                            // throws and the catch below reports it.
                            UserControl ucAR = (UserControl)Activator.CreateInstance(o);
                            grdDashborad.Children.Add(ucAR);
                        }

                        break;
                }
            }
            catch (Exception ex)
            {
                // Errors from the lookup, the creation or the cast are shown in a dialog, so
                // construction still completes.
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }
}

/*
 * Fills the Business page with a screen whose type is looked up by name, and the IsMainForm value
 * decides which one. UserControl shows grdForm and hosts a borderless, fill-docked Windows Forms
 * Form in vbBusinessFormHost. Form shows grdDashborad and adds a WPF dashboard control to it. The
 * constructor hides both grids first, so a value that matches neither case leaves the page blank.
 * Any exception raised while loading is reported through ErrorDialog, not thrown to the caller.
 */
using Palladium.Common.Enums;
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Windows;
using System.Windows.Controls;
using System.Windows.Forms;
using UserControl = System.Windows.Controls.UserControl;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for Business.xaml
    /// </summary>
    public partial class Business : UserControl
    {
        #region Constructor
        public Business(IsMainForm isMainForm)
        {
            InitializeComponent();
            this.grdForm.Visibility = Visibility.Hidden;
            this.grdDashborad.Visibility = Visibility.Hidden;
            LoadTheForm(isMainForm);
        }
        #endregion

        #region Functions
        private void LoadTheForm(IsMainForm isMainForm)
        {
            try
            {
                switch (isMainForm)
                {
                    case IsMainForm.UserControl:
                        this.grdForm.Visibility = Visibility.Visible;
                        this.grdDashborad.Visibility = Visibility.Hidden;
                        // When the lookup gives null, the grid is still made visible but stays
                        // empty.
                        Type classType = CommonFunction.GetPalladiumWinForm("frmMain_Business");

                        if (classType != null)
                        {
                            Form winForm = (Form)Activator.CreateInstance(classType);
                            // A Form must stop being top-level before it can become the child of
                            // another control.
                            winForm.TopLevel = false;
                            winForm.FormBorderStyle = FormBorderStyle.None;
                            winForm.Dock = DockStyle.Fill;
                            this.vbBusinessFormHost.Child = winForm;
                        }
                        break;

                    case IsMainForm.Form:
                        this.grdForm.Visibility = Visibility.Hidden;
                        this.grdDashborad.Visibility = Visibility.Visible;
                        Type dashboardType = CommonFunction.GetPalladiumWinForm("ucDash_Business");

                        if (dashboardType != null)
                        {
                            // The cast uses the WPF UserControl alias, so a Windows Forms control
                            // type fails here and reaches the catch.
                            var dashform = (UserControl)Activator.CreateInstance(dashboardType);
                            this.grdDashborad.Children.Add(dashform);
                        }
                        break;
                }
            }
            catch (Exception ex)
            {
                // A failed lookup, construction or cast ends up here, and the page keeps whatever
                // visibility changes were already made.
                ErrorDialog.ShowDialog(ex);
            }
        }
        #endregion
    }
}

/*
 * Builds a view that embeds content chosen by the IsMainForm value passed to the constructor. The
 * constructor first collapses both grids, then LoadTheForm shows one grid. It fills that grid with
 * an instance of the type that CommonFunction.GetPalladiumWinForm returns for a fixed name. The
 * content is a borderless docked Windows Forms form in vbWarehouseFormHost or a WPF UserControl in
 * grdDashborad. Failures are reported through ErrorDialog rather than thrown.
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
    /// Interaction logic for Warehouse.xaml
    /// </summary>
    public partial class Warehouse : UserControl
    {
        public Warehouse(IsMainForm isMainForm)
        {
            InitializeComponent();
            // Both grids are collapsed up front, so a mode matching neither case leaves the view
            // empty.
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

                        // A null result skips creation, and grdForm is then shown with an empty
                        // host.
                        Type o2 = CommonFunction.GetPalladiumWinForm("frmMain_Warehouse");
                        if (o2 != null)
                        {
                            Form frmWarehouse = (Form)Activator.CreateInstance(o2);
                            // Clearing TopLevel is what allows the form to live inside the host,
                            // and Fill docking stretches it to the host's size.
                            frmWarehouse.TopLevel = false;
                            frmWarehouse.FormBorderStyle = FormBorderStyle.None;
                            frmWarehouse.Dock = DockStyle.Fill;
                            vbWarehouseFormHost.Child = frmWarehouse;
                        }

                        break;
                    case IsMainForm.IsDashboard:
                        grdForm.Visibility = Visibility.Collapsed;
                        grdDashborad.Visibility = Visibility.Visible;

                        Type o = CommonFunction.GetPalladiumWinForm("ucDash_Warehouse");
                        if (o != null)
                        {
                            // The created object must be a WPF UserControl, otherwise the cast
                            // throws and the catch below reports it.
                            UserControl ucWarehouse = (UserControl)Activator.CreateInstance(o);
                            grdDashborad.Children.Add(ucWarehouse);
                        }

                        break;
                }
            }
            catch (Exception ex)
            {
                // Any exception from lookup, creation or casting is shown in a dialog, and the
                // constructor still returns.
                ErrorDialog.ShowDialog(ex, false);
            }
        }

    }
}

/*
 * Loads the home dashboard during construction: it resolves the type named ucDash_Home, creates an
 * instance, and adds it to the Home panel's children.
 */
using Palladium.CustomControls;
using Palladium.ViewModels.HelperClasses;
using System;
using System.Windows.Controls;

namespace Palladium.Views.Home
{
    /// <summary>
    /// Interaction logic for Dash_Home.xaml
    /// </summary>
    public partial class Dash_Home : UserControl
    {
        #region Constructor
        public Dash_Home()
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
                Type classType = CommonFunction.GetPalladiumWinForm("ucDash_Home");

                if (classType != null)
                {
                    // A type that is not a WPF UserControl fails this cast, and the catch below
                    // shows the error.
                    var userControl = (UserControl)Activator.CreateInstance(classType);
                    this.Home.Children.Add(userControl);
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

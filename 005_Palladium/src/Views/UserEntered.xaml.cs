/*
 * Small window showing who entered a record and on which date, with a button that closes it. One
 * constructor takes a date, the other a nullable date that leaves the date box empty when missing;
 * dates are shown as the current culture's short date.
 */
using System;
using System.Windows;
using System.Windows.Controls;

namespace Palladium.Views
{
    /// <summary>
    /// Interaction logic for UserEntered.xaml
    /// </summary>
    public partial class UserEntered : ViewBase
    {
        public UserEntered(string user, DateTime entryDate)
        {
            this.InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            txtUser.Text = user;
            txtEntryDate.Text = entryDate.ToShortDateString();
        }

        public UserEntered(string user, DateTime? entryDate)
        {
            this.InitializeComponent();
            this.MaxHeight = SystemParameters.MaximizedPrimaryScreenHeight;

            txtUser.Text = user;
            // With no value the box is cleared, since a missing date has no text to show.
            if(!entryDate.HasValue)
            {
                txtEntryDate.Text = "";
            }
            else
            {
                txtEntryDate.Text = Convert.ToDateTime(entryDate).ToShortDateString();
            }
            
        }

        private void CloseButton_Click(object sender, RoutedEventArgs e)
        {
            this.Close();
        }
    }
}

/*
 * Holds an SMS credit balance for display. The text starts as a placeholder, and CheckNowCommand
 * asks a new SMSGateway for the balance. The result is written to AvailableCredits, whose setter
 * raises the change notification the view listens to.
 */
using System;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.Entities;
using Palladium.DataAccess.Repository.SMS;
using Palladium.ViewModels.HelperClasses;

namespace Palladium.ViewModels.SMS
{
    public class CreditsCheckViewModel : BaseViewModel
    {
        public RelayCommand CheckNowCommand { get; set; }


        private string _availableCredits {
            get; set; }
        public string AvailableCredits
        {
            get { return _availableCredits; }
            set { _availableCredits = value;
                RaisePropertyChanged(() => AvailableCredits);
            }
        }

      

        public CreditsCheckViewModel()
        {
            AvailableCredits = "---";
            CheckNowCommand = new RelayCommand(CheckNowForSMSCredits);
        }

        private async void CheckNowForSMSCredits()
        {
            try
            {
                 SMSGateway ss= new SMSGateway();

                // Convert.ToString turns the awaited balance into display text. If the gateway
                // call throws, the old text stays (initially "---") and the error dialog is shown
                // instead.
                AvailableCredits = Convert.ToString(await ss.CheckCredits());

            }
            catch (Exception ex)
            {
                ErrorDialog.ShowDialog(ex, false);
            }
        }
    }





}

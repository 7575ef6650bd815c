namespace Palladium.CustomControls
{
    /// <summary>
    /// The one "please wait" window long jobs open, update and close from anywhere: progressDialog is
    /// the open window, null when none is open.
    /// </summary>
    public static class ProgressBarHelper
    {
        public static ProgressDialog progressDialog;

        /// <summary>Opens the window with the title and status text (a window already open is reused).</summary>
        public static void ShowProgressBar(string title, string status)
        {
            if (progressDialog == null)
                progressDialog = new ProgressDialog();
            progressDialog.Title = title;
            progressDialog.Show();
            progressDialog.SetStaus(status);
        }

        /// <summary>Puts the current step in the open window's text; without a window nothing happens.</summary>
        public static void SetProgressStatus(string status)
        {
            progressDialog?.SetStaus(status);
        }

        public static void CloseProgressBar()
        {
            progressDialog?.Close();
            progressDialog = null;
        }
    }
}

using System;
using System.Windows;
using GalaSoft.MvvmLight.Command;
using GalaSoft.MvvmLight.Messaging;
using Palladium.Common.Shared;
using Palladium.CustomControls;
using Palladium.DataAccess.Repository.ControlPanel;
using NorreLio.Palladium.Common.Settings;

namespace Palladium.ViewModels.ControlPanel
{
  /// <summary>
  /// Represents the View Model for password
  /// </summary>
  public class ServerPasswordViewModel : BaseViewModel
  {
    #region Private members

    private ServerPasswordDB _serverPassworddb;

    #endregion //Private members

    #region Public members

    // Relay commands
    public RelayCommand ShowPasswordCommand { get; set; }
    public RelayCommand PasswordTextChangedCommand { get; set; }
    public RelayCommand PasswordAgainTextChangedCommand { get; set; }
    public RelayCommand SaveCommand { get; set; }
    public RelayCommand CloseFormCommand { get; set; }

    /// <summary>
    /// Raised by CloseForm so the view can close its window without this class knowing about the
    /// window.
    /// </summary>
    public delegate void dlgtCloseForm();
    public event dlgtCloseForm eventCloseForm;

    /// Properties
    /// <summary>
    /// (string) Currently logged in user
    /// </summary>
    private string _user { get; set; }
    public string User
    {
      get => _user;
      set
      {
        _user = value;
        RaisePropertyChanged(() => User);
      }
    }

    /// <summary>
    /// (string) Password entered by user
    /// </summary>
    private string _password { get; set; }
    public string Password
    {
      get => _password;
      set
      {
        _password = value;
        RaisePropertyChanged(() => Password);
      }
    }

    /// <summary>
    /// (string) Password entered by user again
    /// This makes sure he knows what he entered the first time
    /// </summary>
    private string _passwordAgain { get; set; }
    public string PasswordAgain
    {
      get => _passwordAgain;
      set
      {
        _passwordAgain = value;
        RaisePropertyChanged(() => PasswordAgain);
      }
    }

    /// <summary>
    /// (bool) Shall the password be shown in plain text in a box?
    /// </summary>
    private bool _showPasswordChar { get; set; }
    public bool ShowPasswordChar
    {
      get => _showPasswordChar;
      set
      {
        _showPasswordChar = value;
        RaisePropertyChanged(() => ShowPasswordChar);
      }
    }

    /// <summary>
    /// (string) Visibility of the password box (standard for obscuring password)
    /// </summary>
    private string _passwordBoxVisibility { get; set; }
    public string PasswordBoxVisibility
    {
      get => _passwordBoxVisibility;
      set
      {
        _passwordBoxVisibility = value;
        RaisePropertyChanged(() => PasswordBoxVisibility);
      }
    }

    /// <summary>
    /// (string) Visibility of the password as plain text (to show what was entered)
    /// </summary>
    private string _textBoxVisibility { get; set; }
    public string TextBoxVisibility
    {
      get => _textBoxVisibility;
      set
      {
        _textBoxVisibility = value;
        RaisePropertyChanged(() => TextBoxVisibility);
      }  
    }

    /// <summary>
    /// (string) Text explaining password strength
    /// </summary>
    private string _passwordStrengthText { get; set; }
    public string PasswordStrengthText
    {
      get => _passwordStrengthText;
      set
      {
        _passwordStrengthText = value;
        RaisePropertyChanged(() => PasswordStrengthText);
      }
    }

    /// <summary>
    /// (string) color for password explanation text: green for enough characters, red if not
    /// </summary>
    private string _passwordStrengthForeground { get; set; }
    public string PasswordStrengthForeground
    {
      get => _passwordStrengthForeground;
      set
      {
        _passwordStrengthForeground = value;
        RaisePropertyChanged(() => PasswordStrengthForeground);
      }
    }

    /// <summary>
    /// (string) Text next to field for password entered also, similar to above
    /// </summary>
    private string _passwordAgainStrengthText { get; set; }
    public string PasswordAgainStrengthText
    {
      get => _passwordAgainStrengthText;
      set
      {
        _passwordAgainStrengthText = value;
        RaisePropertyChanged(() => PasswordAgainStrengthText);
      }
    }

    /// <summary>
    /// (string) Color of text showing password extra strength is ok or not
    /// </summary>
    private string _passwordAgainStrengthForeground { get; set; }
    public string PasswordAgainStrengthForeground
    {
      get => _passwordAgainStrengthForeground;
      set
      {
        _passwordAgainStrengthForeground = value;
        RaisePropertyChanged(() => PasswordAgainStrengthForeground);
      }
    }

    /// <summary>
    /// (bool) Is password strong enough
    /// </summary>
    private bool _isPasswordOK { get; set; }
    public bool IsPasswordOK
    {
      get => _isPasswordOK;
      set
      {
        _isPasswordOK = value;
        // IsOKButtonEnabled has no setter or notification of its own, so both flags must raise it
        // whenever they change.
        RaisePropertyChanged(() => IsPasswordOK);
        RaisePropertyChanged(() => IsOKButtonEnabled);
      }
    }

    /// <summary>
    /// (bool) Is password entered extra strong enough
    /// </summary>
    private bool _isPasswordAgainOK { get; set; }
    public bool IsPasswordAgainOK
    {
      get => _isPasswordAgainOK;
      set
      {
        _isPasswordAgainOK = value;
        RaisePropertyChanged(() => IsPasswordAgainOK);
        RaisePropertyChanged(() => IsOKButtonEnabled);
      }
    }

    /// <summary>
    /// True only when both checks pass. This is the only gate before Save; the single quote rule is
    /// checked in Save itself.
    /// </summary>
    public bool IsOKButtonEnabled
    {
      get
      {
        if (IsPasswordOK && IsPasswordAgainOK)
        {
          return true;
        }

        return false;
      }
    }

    #endregion //Public members

    /// <summary>
    /// Constructor for password view model
    /// Sets default values, e.g passwords will be obscured since box is hidden byt default so
    /// user can't see them while thinking no one else can
    /// </summary>
    public ServerPasswordViewModel()
    {
      // Initialize classes used
      _serverPassworddb = new ServerPasswordDB();

      // Set relaycommands
      ShowPasswordCommand = new RelayCommand(ShowPassword);
      PasswordTextChangedCommand = new RelayCommand(PasswordTextChanged);
      PasswordAgainTextChangedCommand = new RelayCommand(PasswordAgainTextChanged);
      CloseFormCommand = new RelayCommand(CloseForm);
      SaveCommand = new RelayCommand(Save);

      // Set initial values for things
      PasswordBoxVisibility = "Visible";
      // The plain text box starts hidden so the password is obscured until the user asks to show
      // it.
      TextBoxVisibility = "Hidden";

      // Runs the length and match checks once at startup. Both flags then start as false, so the
      // OK button begins disabled while both fields are still null.
      PasswordTextChanged();

      // Get current user
      clServerSet serverset = new clServerSet(clServerSet.PalladiumApplication.ControlPanel);
      // Read only once, here. The length and match checks treat an empty user name as a failure.
      User = serverset.ActiveServer.UserName;

    }

    /// <summary>
    /// Toggle between showing password in a box or in plain text
    /// </summary>
    public void ShowPassword()
    {
      // The two visibility strings are always set as a pair, so exactly one of the two boxes is
      // shown at a time.
      if (ShowPasswordChar == true)
      {
        // Should be visible as plain text
        PasswordBoxVisibility = "Hidden";
        TextBoxVisibility = "Visible";
      }
      else
      {
        // Should be obscured
        PasswordBoxVisibility = "Visible";
        TextBoxVisibility = "Hidden";
      }
    }

    /// <summary>
    /// Check some rules to show if entered password is strong enough
    /// </summary>
    public void PasswordTextChanged()
    {
      // The password is accepted only when it has at least 8 characters and a user name is known.
      // For example, "abcdefgh" passes, "abcdefg" does not, and any password fails while User is
      // empty.
      if (string.IsNullOrEmpty(Password) == false && Password.Length >= 8 && string.IsNullOrEmpty(User) == false)
      {
        PasswordStrengthText = "OK";
        PasswordStrengthForeground = "Green";
        IsPasswordOK = true;
      }
      else
      {
        PasswordStrengthText = "NO";
        PasswordStrengthForeground = "Red";
        IsPasswordOK = false;
      }

      // If the something was entered first and matched where entered after I should guess password is entered again is OK
      PasswordAgainTextChanged();
    }

    /// <summary>
    /// Similar rules for checking extra strength of password entered twice as those above for the first input
    /// </summary>
    public void PasswordAgainTextChanged()
    {
      // The match is an exact, case-sensitive comparison, and the same length and user rules are
      // applied again. Because of that, IsPasswordAgainOK alone implies the first field also
      // passes.
      if (string.Compare(Password, PasswordAgain) == 0 
        && string.IsNullOrEmpty(Password) == false && Password.Length >= 8 && string.IsNullOrEmpty(User) == false)
      {
        PasswordAgainStrengthText = "OK";
        PasswordAgainStrengthForeground = "Green";
        IsPasswordAgainOK = true;
      }
      else
      {
        PasswordAgainStrengthText = "NO";
        PasswordAgainStrengthForeground = "Red";
        IsPasswordAgainOK = false;
      }
    }

    /// <summary>
    /// Close form from ViewModel
    /// </summary>
    public void CloseForm()
    {
      // Closing is left to whoever subscribes to this event. With no subscriber, this does
      // nothing.
      if (eventCloseForm != null)
      {
        eventCloseForm();
      }
    }

    /// <summary>
    /// Save new password
    /// Change server password through ServerPasswordDB class
    /// Change server password in server configuration file Server.Set
    /// </summary>
    public async void Save()
    {
      try
      {
        // Both fields are checked for a single quote before anything is written, so the server and
        // the local settings are left unchanged when either one holds a quote.
        if (Password.Contains("'") == true)
        {
          MessageBox.Show("Single quote characters are not allowed in passwords.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
          return;
        }

        if(PasswordAgain.Contains("'") == true)
        {
          MessageBox.Show("Single quote characters are not allowed in passwords.", SystemVariables.ApplicationProductName, MessageBoxButton.OK, MessageBoxImage.Information);
          return;
        }

        // Change MSSQL password
        await _serverPassworddb.ChangeServerPassword(User, Password);

        // Change also in server.set
        clServerSet serverset = new clServerSet(clServerSet.PalladiumApplication.ControlPanel);
        // Written only after the server accepted the change, so the stored password matches the
        // server.
        serverset.ActiveServer.Password = Password;
        serverset.SaveSettings();

        // Close this form and control panel
        // Restarting control panel seemed hard
        CloseForm();
        // The process ends right after saving, so settings that were already loaded elsewhere in
        // the control panel are never used again with the old password. Nothing after this line
        // runs.
        Environment.Exit(0);
      }
      catch (Exception ex)
      {
        // The exception is passed to ErrorDialog.ShowDialog with false. The form stays open, so
        // the user can try again.
        ErrorDialog.ShowDialog(ex, false);
      }

    }

  }
}

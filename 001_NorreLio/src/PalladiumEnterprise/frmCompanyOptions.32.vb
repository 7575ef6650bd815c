Imports System.ComponentModel
Imports Palladium.Entities
Imports Palladium.Common
Imports Palladium.DAL
Imports Palladium.BusinessService
Imports Palladium.ViewModels
Imports Palladium.Controls


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCompanyOptions
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    ''' <summary>
    ''' Every control here is a Friend WithEvents field, so other code in the same assembly can read
    ''' and replace it. Any Handles clause naming a field binds to whatever object the field holds
    ''' at that moment. Assigning a new object moves those handlers to it and detaches them from the
    ''' old one.
    ''' </summary>
    ''' <summary>
    ''' TabControl.SelectedIndex follows the order of pages in the TabPages collection, not the
    ''' number in a page's name. Selecting a page by its field keeps working after pages are
    ''' reordered, but selecting by index does not.
    ''' </summary>
    ''' <summary>
    ''' A radio button with AutoCheck clears only the siblings in its own parent container. Each
    ''' option set therefore depends on its group box for exclusivity. Nothing forces one button in
    ''' a set to be checked, so code that reads a set has to handle the case where every Checked is
    ''' False.
    ''' </summary>
    ''' <summary>
    ''' PasswordChar and UseSystemPasswordChar change only what is drawn, and Text still returns the
    ''' characters entered. The same is true of every password and key text box on this form.
    ''' </summary>
    ''' <summary>
    ''' NumericUpDown.Value is a Decimal kept between Minimum and Maximum. Assigning a stored number
    ''' outside that range throws ArgumentOutOfRangeException instead of clamping it, so each
    ''' numbering control's bounds must cover every value that can be loaded into it. Converting
    ''' Value with CInt or CLng rounds half to even, so 2.5 becomes 2 and 3.5 becomes 4.
    ''' </summary>
    ''' <summary>
    ''' Numbered slots pair by suffix, so txtInv1 to txtInv6 match chkInv1 to chkInv6. Fields are
    ''' not declared in numeric order, so the suffix identifies a slot, not the field's position.
    ''' </summary>
    ''' <summary>
    ''' Receivables slots run 1 to 18 across three declaration blocks: 1 to 6 here, then 7 to 12 and
    ''' 13 to 18 further down. Each text box has a chkRec check box with the same number.
    ''' </summary>
    ''' <summary>
    ''' Payables slots run 1 to 12 in two blocks, 1 to 6 here and 7 to 12 further down. Each has a
    ''' chkPay check box with the same number.
    ''' </summary>
    ''' <summary>
    ''' GL slots run 1 to 6 and match chkGL1 to chkGL6.
    ''' </summary>
    ''' <summary>
    ''' Each Start and End pair, for bar, price and quantity, is two independent controls.
    ''' NumericUpDown does not keep one value at or below the other, so the controls themselves do
    ''' not stop a Start above its End.
    ''' </summary>
    ''' <summary>
    ''' Document payables slots run 1 to 12, each with a chkDocPay box of the same number.
    ''' </summary>
    ''' <summary>
    ''' Document receivables slots run 1 to 14, with 13 and 14 declared separately further down.
    ''' Each has a chkDocRec box of the same number.
    ''' </summary>
    ''' <summary>
    ''' ListView sub-items hold text. A denomination read back from the list has to be parsed, and
    ''' parsing follows the current culture's decimal separator.
    ''' </summary>
    ''' <summary>
    ''' Project slots run 1 to 12 and match chkProj1 to chkProj12.
    ''' </summary>
    ''' <summary>
    ''' Route, driver and vehicle slots each run 1 to 6. The delivery method slots declared further
    ''' down use the same 1 to 6 pattern, each with its own check box.
    ''' </summary>
    ''' <summary>
    ''' An Error, Warning, Allow setting is held as three separate buttons, not one value. Reading
    ''' it means testing each button in turn. Setting one to Checked clears the other two only when
    ''' all three share a parent.
    ''' </summary>
    ''' <summary>
    ''' SelectedIndex is -1 while no item is chosen. With the default DropDown style, Text can also
    ''' hold a value that matches no item. Both cases need handling when this choice and the other
    ''' combo boxes are read.
    ''' </summary>
    ''' <summary>
    ''' Images are addressed by index or by key. Inserting or reordering images shifts every index
    ''' that refers to them.
    ''' </summary>
    ''' <summary>
    ''' C1FlexGrid counts its fixed header rows in Rows.Count and numbers data rows from Rows.Fixed.
    ''' A grid with one fixed row and three data rows reports a count of 4, and its first data row
    ''' is row 1.
    ''' </summary>
    ''' <summary>
    ''' This New, Edit, Delete, Save and Cancel set appears six times: payables fields and list,
    ''' receivables fields and list, and project check fields and list. Each button is its own
    ''' WithEvents field, so a change to one set's behaviour is not picked up by the others.
    ''' </summary>
    ''' <summary>
    ''' TCP ports run from 1 to 65535. Value is a Decimal and has to be converted to an integer
    ''' before it can serve as a port number.
    ''' </summary>
    ''' <summary>
    ''' These slots run 1 to 12 and match chkFA1 to chkFA12.
    ''' </summary>
    ''' <summary>
    ''' SelectedPath is meaningful only when ShowDialog returns OK. On Cancel it keeps whatever
    ''' value it held before.
    ''' </summary>
    ''' <summary>
    ''' These limits, and the numIR limits further down, are NumericUpDown controls despite the num
    ''' prefix. The same Decimal range rules therefore apply to them.
    ''' </summary>
    ''' <summary>
    ''' Whether MaskedTextBox.Text includes mask literals depends on TextMaskFormat. With the
    ''' default, a mask of 000-00 holding 12345 returns 123-45, not 12345.
    ''' </summary>
    Friend WithEvents gbPalladiumFTP As System.Windows.Forms.GroupBox
    Friend WithEvents txtPalladiumFTPPath As System.Windows.Forms.TextBox
    Friend WithEvents lblPalladiumFTPPath As System.Windows.Forms.Label

    ''' <summary>
    ''' A Long field starts at 0, so 0 cannot be told apart from a value that was never assigned.
    ''' </summary>
    ''' <summary>
    ''' This field is separate from chkAutoApplyCreditNotes. Changing one does not update the other.
    ''' </summary>
    'for crediting invoices simultaneously toggle

    'Easy Roster Database authentication was successful

    'User defined finacial ratio is entered 

    ''' <summary>
    ''' Like blnItemNumConv above, this field does not follow chkItemNumConv on its own. It starts
    ''' at 0.
    ''' </summary>
    ''' <summary>
    ''' Setting Checked, Value, Text or SelectedIndex from code raises the same change events as
    ''' user input. Handlers on the fields above therefore also run while values are being filled
    ''' in. A Boolean field starts False until code sets it.
    ''' </summary>


    ' encryption object

    ' public flag to tell compoption to exit once this is loaded for the linked accounts

    'data access layer

    ''' <summary>
    ''' DateTime is a value type and cannot be Nothing. Until it is assigned it equals
    ''' DateTime.MinValue, so a check for a value that was never set compares against MinValue.
    ''' </summary>
    Private dteLastUpdatedSynchTime As DateTime

    ''' <summary>
    ''' This list is Nothing until a New list is assigned. Calling Add or reading Count before then
    ''' throws NullReferenceException.
    ''' </summary>


End Class
End Namespace

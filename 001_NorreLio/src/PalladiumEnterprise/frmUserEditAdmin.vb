' Declares the controls of a Windows Forms dialog as fields of frmUserEditAdmin, a Partial class
' that inherits Form. Because the class is Partial, these declarations merge with any other
' Partial declaration of the same class in this namespace into one form type. Every control field
' is Friend WithEvents, so event handlers bind to it through Handles clauses. The controls sit in
' nested tab controls, group boxes and panels, and include labels, text boxes, combo boxes, list
' views, an image list, a picture box and a tooltip. The last two fields hold private state: a
' string and a data-access object.
Imports NorreLio.PalladiumLibrary
Imports Palladium.Controls
Imports System.Security.Cryptography
Imports RennoLia
Imports PalladiumCommon
Imports Palladium.DAL
Imports Palladium.Entities
Imports System.ComponentModel


Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserEditAdmin
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets any method with a Handles clause naming one of these fields receive that
    ''' control's events. Assigning a different control to the field moves those handlers to the new
    ''' control and detaches them from the old one. Friend access lets any code in the same assembly
    ''' reach these controls directly.
    ''' </summary>
    Friend WithEvents TableLayoutPanel1 As System.Windows.Forms.TableLayoutPanel
    ''' <summary>
    ''' Handles clauses bind by field name when the code compiles, so renaming this field breaks any
    ''' handler that names Cancel_Button until that clause is renamed too.
    ''' </summary>
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    ''' <summary>
    ''' The numbered labels are told apart only by name, and nothing in these declarations ties a
    ''' label to the text box or list it sits beside.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    ''' <summary>
    ''' TextBox.Text returns an empty string, not Nothing, when the box is blank, so code that reads
    ''' this address gets a String it can test with Length.
    ''' </summary>
    Friend WithEvents txtEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    ''' <summary>
    ''' A TabControl shows its pages in the order they were added to its TabPages collection, not in
    ''' the order these fields are declared.
    ''' </summary>
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' The ColumnHeader fields that follow appear in this ListView only once they are added to its
    ''' Columns collection, and SubItems(0) holds the item's own text under the first column.
    ''' </summary>
    Friend WithEvents lvwGLSecurity As System.Windows.Forms.ListView
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' This Button only reaches code through a Click handler that names it in a Handles clause.
    ''' </summary>
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents Label60 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its two columns come from ColumnHeader3 and ColumnHeader4; each item's SubItems index lines
    ''' up with the column at the same position.
    ''' </summary>
    Friend WithEvents lvwAccessRights As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' Its headers are named 29, 30, 31 and 33, and these numbers are only names: the column order
    ''' comes from the Columns collection.
    ''' </summary>
    Friend WithEvents lvwCoHist As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage5 As System.Windows.Forms.TabPage
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblStatsHeader As System.Windows.Forms.Label
    Friend WithEvents TabPage6 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Disabling or hiding a GroupBox also disables or hides every control placed inside it, so the
    ''' labels below follow the state of their box.
    ''' </summary>
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label115 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label74 As System.Windows.Forms.Label
    Friend WithEvents Label71 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents GroupBox16 As System.Windows.Forms.GroupBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' Every field in this run is a TextBox, so any value read from it arrives as a String, and
    ''' numeric use needs a parse that can fail on blank or non-numeric text.
    ''' </summary>
    Friend WithEvents txtDP As System.Windows.Forms.TextBox
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents txtJE As System.Windows.Forms.TextBox
    Friend WithEvents txtDN As System.Windows.Forms.TextBox
    Friend WithEvents txtRQ As System.Windows.Forms.TextBox
    Friend WithEvents txtPO As System.Windows.Forms.TextBox
    Friend WithEvents txtPI As System.Windows.Forms.TextBox
    Friend WithEvents txtQU As System.Windows.Forms.TextBox
    Friend WithEvents txtSO As System.Windows.Forms.TextBox
    Friend WithEvents txtIN As System.Windows.Forms.TextBox
    Friend WithEvents txtCN As System.Windows.Forms.TextBox
    Friend WithEvents txtRC As System.Windows.Forms.TextBox
    Friend WithEvents txtQS As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    ''' <summary>
    ''' This second TabControl holds TabPage7 through TabPage10, and it works independently of
    ''' TabControl1: each control keeps its own SelectedIndex.
    ''' </summary>
    Friend WithEvents TabControl2 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage7 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage8 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage9 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage10 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtTK As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtMS As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtSH As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    ''' <summary>
    ''' Images in an ImageList are fetched by index or key. An index outside 0 through Images.Count
    ''' - 1 throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents imgStatus As System.Windows.Forms.ImageList
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCR As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    ''' <summary>
    ''' ListView1 is the only list view here without an lvw prefix; its columns are ColumnHeader5
    ''' and ColumnHeader6.
    ''' </summary>
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwBI As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' TabPage11 is declared after TabPage12 and TabPage13, but the page order shown comes from the
    ''' TabPages collection, not from this order.
    ''' </summary>
    Friend WithEvents TabControl3 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage12 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage13 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents txtCell As System.Windows.Forms.TextBox
    Friend WithEvents TabPage11 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' As with the other list views, rows are ListViewItem objects, and reading SubItems past the
    ''' number an item holds throws ArgumentOutOfRangeException.
    ''' </summary>
    Friend WithEvents lvwReports As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtRFQ As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents TabPage14 As System.Windows.Forms.TabPage
    Friend WithEvents lvwDashboards As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' When nothing is chosen in a ComboBox, its SelectedIndex is -1 and its SelectedItem is
    ''' Nothing, so code reading this box must handle both cases.
    ''' </summary>
    Friend WithEvents gbxARDefDept As System.Windows.Forms.GroupBox
    Friend WithEvents cboARDefDept As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' One ToolTip component serves many controls: each control gets its own text through
    ''' SetToolTip, and an empty string removes that control's tip.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' The same -1 and Nothing rule for an empty selection applies to this box and to the two combo
    ''' boxes that follow.
    ''' </summary>
    Friend WithEvents cboLocation As System.Windows.Forms.ComboBox
    Friend WithEvents gbxDefSP As System.Windows.Forms.GroupBox
    Friend WithEvents cboSalesPerson As System.Windows.Forms.ComboBox
    Friend WithEvents gbxAPDefDept As System.Windows.Forms.GroupBox
    Friend WithEvents cboAPDefDept As System.Windows.Forms.ComboBox
    Friend WithEvents txtDA As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtGRV As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    ''' <summary>
    ''' TabPage15 and TabPage16 each wrap their text boxes in a GroupBox, so enabling or disabling a
    ''' box affects all of the fields inside it at once.
    ''' </summary>
    Friend WithEvents TabPage15 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents txtWO As System.Windows.Forms.TextBox
    Friend WithEvents txtJB As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents txtWP As System.Windows.Forms.TextBox
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents TabPage16 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtIWO As System.Windows.Forms.TextBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents txtPS As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents TabPage17 As System.Windows.Forms.TabPage
    ''' <summary>
    ''' Visual Basic names are case-insensitive, so lvwMobiles and lvwmobiles both refer to this
    ''' field.
    ''' </summary>
    Friend WithEvents lvwmobiles As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Both combo boxes in GroupBox9 are declared side by side, but nothing in these declarations
    ''' links a choice in one to the items in the other.
    ''' </summary>
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cboGLSecuritySegmentCode As System.Windows.Forms.ComboBox
    Friend WithEvents cboGLSecuritySegment As System.Windows.Forms.ComboBox
    Friend WithEvents txtPY As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents txtCB As System.Windows.Forms.TextBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtPRO As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    ''' <summary>
    ''' Four columns come from ColumnHeader25 through ColumnHeader28, so each row here can show up
    ''' to three subitems after its own text.
    ''' </summary>
    Friend WithEvents lvwMyStats As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader25 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' TabPage18 is the last page declared. Like the other pages, it appears only after it is added
    ''' to a TabControl's TabPages collection.
    ''' </summary>
    Friend WithEvents TabPage18 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBM As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Label35 is the last control field. Unlike the fields below it, it is Friend WithEvents, not
    ''' Private.
    ''' </summary>
    Friend WithEvents Label35 As System.Windows.Forms.Label

    ''' <summary>
    ''' This stays Nothing until it is assigned, so calling an instance member such as Length on it
    ''' before then throws.
    ''' </summary>
    Private strPassMonitor As String
    ''' <summary>
    ''' Dim at class level makes this field Private. It stays Nothing until something assigns it, so
    ''' any member access on it before then throws a NullReferenceException.
    ''' </summary>
    Dim dal As Global.Palladium.DAL.DAL

End Class
End Namespace

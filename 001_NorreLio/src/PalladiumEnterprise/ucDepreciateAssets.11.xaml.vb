' Declares the depreciation user control's toolbar buttons, print menu, date picker, list-type
' combo box and tabbed grids as WithEvents fields. Because they are WithEvents, methods of this
' partial class can attach handlers to their events with Handles clauses. Five method tabs each
' pair a grid with a detail descriptor, while the GL tab holds one grid alone.
Imports Palladium.Controls
Imports Palladium.BusinessService
Imports Palladium.Common

Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucDepreciateAssets
    Inherits System.Windows.Controls.UserControl

    ''' <summary>
    ''' The main tray and toolbar hold the New, Clear and Reverse buttons.
    ''' </summary>
    Friend WithEvents tbtMain As System.Windows.Controls.ToolBarTray
    Friend WithEvents tbMain As System.Windows.Controls.ToolBar
    Friend WithEvents btnNew As System.Windows.Controls.Button
    Friend WithEvents btnClear As System.Windows.Controls.Button
    Friend WithEvents btnReverse As System.Windows.Controls.Button
    ''' <summary>
    ''' A second tray carries the record button and its text block.
    ''' </summary>
    Friend WithEvents tbtMainSub As System.Windows.Controls.ToolBarTray
    Friend WithEvents tbMainSub As System.Windows.Controls.ToolBar
    Friend WithEvents btnRecord As System.Windows.Controls.Button
    Friend WithEvents txtRecord As System.Windows.Controls.TextBlock
    ''' <summary>
    ''' The print menu sits inside a bordered menu with Print and Print Preview entries.
    ''' </summary>
    Friend WithEvents bmnuPrintMain1 As System.Windows.Controls.Menu
    Friend WithEvents brdMenuButton As System.Windows.Controls.Border
    Friend WithEvents mnuPrint As System.Windows.Controls.MenuItem
    Friend WithEvents mnuPrintPreview As System.Windows.Controls.MenuItem
    Friend WithEvents lblDate As System.Windows.Controls.Label
    ''' <summary>
    ''' The date picker uses the Palladium extended date editor rather than a standard WPF control.
    ''' </summary>
    Friend WithEvents dtpDepreciateDate As Palladium.Controls.DateEditExtended
    ''' <summary>
    ''' The tab control holds six tabs: five numbered calculation methods and GL.
    ''' </summary>
    Friend WithEvents tcRepairs As System.Windows.Controls.TabControl
    Friend WithEvents tiMethod1 As System.Windows.Controls.TabItem
    Friend WithEvents dgCalculationMethod1 As DevExpress.Xpf.Grid.GridControl
    ''' <summary>
    ''' Each numbered method grid has its own detail descriptor for nested rows.
    ''' </summary>
    Friend WithEvents dgCalculationMethod1Detail As DevExpress.Xpf.Grid.DataControlDetailDescriptor
    Friend WithEvents tiMethod2 As System.Windows.Controls.TabItem
    Friend WithEvents dgCalculationMethod2 As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents dgCalculationMethod2Detail As DevExpress.Xpf.Grid.DataControlDetailDescriptor
    Friend WithEvents tiMethod3 As System.Windows.Controls.TabItem
    Friend WithEvents dgCalculationMethod3 As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents dgCalculationMethod3Detail As DevExpress.Xpf.Grid.DataControlDetailDescriptor
    Friend WithEvents tiMethod4 As System.Windows.Controls.TabItem
    Friend WithEvents dgCalculationMethod4 As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents dgCalculationMethod4Detail As DevExpress.Xpf.Grid.DataControlDetailDescriptor
    Friend WithEvents tiMethod5 As System.Windows.Controls.TabItem
    Friend WithEvents dgCalculationMethod5 As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents dgCalculationMethod5Detail As DevExpress.Xpf.Grid.DataControlDetailDescriptor
    Friend WithEvents tiGL As System.Windows.Controls.TabItem
    ''' <summary>
    ''' Unlike the method grids, the GL grid has no detail descriptor.
    ''' </summary>
    Friend WithEvents dgCalculationGL As DevExpress.Xpf.Grid.GridControl
    Friend WithEvents lblOption As System.Windows.Controls.Label
    Friend WithEvents cboDepreciationListType As System.Windows.Controls.ComboBox

    ''' <summary>
    ''' The flag is kept per instance and starts as False.
    ''' </summary>
    Private _contentLoaded As Boolean

#Region "Depreciate Assets"

#End Region

End Class
End Namespace

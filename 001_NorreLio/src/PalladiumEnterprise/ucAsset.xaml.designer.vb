Namespace NorreLio.PalladiumEnterprise
Partial Public Class ucAsset
    Inherits System.Windows.Controls.UserControl
    Implements System.Windows.Markup.IComponentConnector
    
    Friend WithEvents txtField12 As System.Windows.Controls.TextBox
    
    Friend WithEvents tiFiles As System.Windows.Controls.TabItem
    
    Friend WithEvents mnuFiles As System.Windows.Controls.Menu
    
    Friend WithEvents mnuFAdd As System.Windows.Controls.MenuItem
    
    Friend WithEvents mnuFExtract As System.Windows.Controls.MenuItem
    
    Friend WithEvents mnuFEject As System.Windows.Controls.MenuItem
    
    Friend WithEvents mnuFDelete As System.Windows.Controls.MenuItem
    
    Friend WithEvents dgFiles As DevExpress.Xpf.Grid.GridControl
    
    Friend WithEvents strName As DevExpress.Xpf.Grid.GridColumn
    
    Friend WithEvents dteModified As DevExpress.Xpf.Grid.GridColumn
    
    Friend WithEvents strType As DevExpress.Xpf.Grid.GridColumn
    
    Friend WithEvents decSize As DevExpress.Xpf.Grid.GridColumn
    
    Friend WithEvents strUser As DevExpress.Xpf.Grid.GridColumn
    
    Friend WithEvents TableView1 As DevExpress.Xpf.Grid.TableView
    
    Friend WithEvents tiNotes As System.Windows.Controls.TabItem
    
    Friend WithEvents txtNotes As System.Windows.Controls.TextBox
    
    Friend WithEvents cmdPrevious As System.Windows.Controls.Button
    
    Friend WithEvents cmdNext As System.Windows.Controls.Button
    
    Friend WithEvents cmdAddAnother As System.Windows.Controls.Button
    
    Friend WithEvents chkInactive As System.Windows.Controls.CheckBox
    
    Friend WithEvents chkSubAsset As System.Windows.Controls.CheckBox
    
    Friend WithEvents OK_Button As System.Windows.Controls.Button
    
    Friend WithEvents Cancel_Button As System.Windows.Controls.Button
    
    Friend WithEvents lblRequired As System.Windows.Controls.Label
    
    Friend WithEvents lblNumReq As System.Windows.Controls.Label
    
    Friend WithEvents lblDescReq As System.Windows.Controls.Label
    
    Private _contentLoaded As Boolean
    
    '''<summary>
    '''InitializeComponent
    '''</summary>
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Public Sub InitializeComponent() Implements System.Windows.Markup.IComponentConnector.InitializeComponent
        If _contentLoaded Then
            Return
        End If
        _contentLoaded = true
        Dim resourceLocater As System.Uri = New System.Uri("/Palladium Enterprise;component/wpf%20controls/ucasset.xaml", System.UriKind.Relative)
        System.Windows.Application.LoadComponent(Me, resourceLocater)
    End Sub
    
    <System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     System.CodeDom.Compiler.GeneratedCodeAttribute("PresentationBuildTasks", "4.0.0.0")>  _
    Friend Function _CreateDelegate(ByVal delegateType As System.Type, ByVal handler As String) As System.Delegate
        Return System.Delegate.CreateDelegate(delegateType, Me, handler)
    End Function
End Class
End Namespace

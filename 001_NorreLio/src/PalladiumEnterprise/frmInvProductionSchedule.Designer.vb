Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmInvProductionSchedule
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim PrintStyle8 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmInvProductionSchedule))
        Dim PrintStyle9 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
        Dim PrintStyle10 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
        Dim PrintStyle11 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
        Dim PrintStyle12 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
        Me.C1Schedule1 = New C1.Win.C1Schedule.C1Schedule()
        Me.DsProductionScheduleCalendar1 = New NorreLio.PalladiumEnterprise.dsProductionScheduleCalendar()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.btnNew = New System.Windows.Forms.ToolStripButton()
        Me.btnHome = New System.Windows.Forms.ToolStripButton()
        Me.btnOpen = New System.Windows.Forms.ToolStripButton()
        Me.cboJobFilter = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.cboWorkCentreSelected = New System.Windows.Forms.ToolStripComboBox()
        Me.cboWorkCentre = New System.Windows.Forms.ToolStripComboBox()
        Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFilePrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFilePreview = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFileClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavigate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNavHome = New System.Windows.Forms.ToolStripMenuItem()
        CType(Me.C1Schedule1,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.AppointmentStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.CategoryStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.ContactStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.LabelStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.OwnerStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.ResourceStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.C1Schedule1.DataStorage.StatusStorage,System.ComponentModel.ISupportInitialize).BeginInit
        CType(Me.DsProductionScheduleCalendar1,System.ComponentModel.ISupportInitialize).BeginInit
        Me.ToolStrip1.SuspendLayout
        Me.MenuStrip1.SuspendLayout
        Me.SuspendLayout
        '
        'C1Schedule1
        '
        Me.C1Schedule1.CalendarInfo.CultureInfo = New System.Globalization.CultureInfo("en-ZA")
        Me.C1Schedule1.CalendarInfo.DateFormatString = "yyyy/MM/dd"
        Me.C1Schedule1.CalendarInfo.EndDayTime = System.TimeSpan.Parse("19:00:00")
        Me.C1Schedule1.CalendarInfo.StartDayTime = System.TimeSpan.Parse("07:00:00")
        Me.C1Schedule1.CalendarInfo.TimeScale = System.TimeSpan.Parse("00:30:00")
        Me.C1Schedule1.CalendarInfo.WeekStart = System.DayOfWeek.Sunday
        Me.C1Schedule1.CalendarInfo.WorkDays.AddRange(New System.DayOfWeek() {System.DayOfWeek.Monday, System.DayOfWeek.Tuesday, System.DayOfWeek.Wednesday, System.DayOfWeek.Thursday, System.DayOfWeek.Friday})
        Me.C1Schedule1.DataStorage.AppointmentStorage.DataMember = "tblProductionSchedule"
        Me.C1Schedule1.DataStorage.AppointmentStorage.DataSource = Me.DsProductionScheduleCalendar1
        Me.C1Schedule1.DataStorage.AppointmentStorage.Mappings.Body.MappingName = "strProdNumber"
        Me.C1Schedule1.DataStorage.AppointmentStorage.Mappings.End.MappingName = "dteEnd"
        Me.C1Schedule1.DataStorage.AppointmentStorage.Mappings.Location.MappingName = "strLocName"
        Me.C1Schedule1.DataStorage.AppointmentStorage.Mappings.Start.MappingName = "dteStart"
        Me.C1Schedule1.DataStorage.AppointmentStorage.Mappings.Subject.MappingName = "strPartNumber"
        Me.C1Schedule1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.C1Schedule1.EditOptions = CType(12, C1.Win.C1Schedule.EditOptions)
        Me.C1Schedule1.GroupPageSize = 2
        Me.C1Schedule1.Location = New System.Drawing.Point(0, 56)
        Me.C1Schedule1.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.C1Schedule1.Name = "C1Schedule1"
        PrintStyle8.Description = "Daily Style"
        PrintStyle8.PreviewImage = CType(resources.GetObject("PrintStyle1.PreviewImage"),System.Drawing.Image)
        PrintStyle8.StyleName = "Daily"
        PrintStyle8.StyleSource = "day.c1d"
        PrintStyle9.Description = "Weekly Style"
        PrintStyle9.PreviewImage = CType(resources.GetObject("PrintStyle2.PreviewImage"),System.Drawing.Image)
        PrintStyle9.StyleName = "Week"
        PrintStyle9.StyleSource = "week.c1d"
        PrintStyle10.Description = "Monthly Style"
        PrintStyle10.PreviewImage = CType(resources.GetObject("PrintStyle3.PreviewImage"),System.Drawing.Image)
        PrintStyle10.StyleName = "Month"
        PrintStyle10.StyleSource = "month.c1d"
        PrintStyle11.Description = "Details Style"
        PrintStyle11.PreviewImage = CType(resources.GetObject("PrintStyle4.PreviewImage"),System.Drawing.Image)
        PrintStyle11.StyleName = "Details"
        PrintStyle11.StyleSource = "details.c1d"
        PrintStyle12.Context = C1.C1Schedule.Printing.PrintContextType.Appointment
        PrintStyle12.Description = "Memo Style"
        PrintStyle12.PreviewImage = CType(resources.GetObject("PrintStyle5.PreviewImage"),System.Drawing.Image)
        PrintStyle12.StyleName = "Memo"
        PrintStyle12.StyleSource = "memo.c1d"
        Me.C1Schedule1.PrintInfo.PrintStyles.AddRange(New C1.C1Schedule.Printing.PrintStyle() {PrintStyle8, PrintStyle9, PrintStyle10, PrintStyle11, PrintStyle12})
        Me.C1Schedule1.Settings.AllowContactsEditing = false
        Me.C1Schedule1.Settings.AllowContactsMultiSelection = false
        Me.C1Schedule1.Settings.SetReminder = false
        Me.C1Schedule1.ShowReminderForm = false
        Me.C1Schedule1.Size = New System.Drawing.Size(1576, 774)
        Me.C1Schedule1.TabIndex = 0
        Me.C1Schedule1.Theme.XmlDefinition = resources.GetString("resource.XmlDefinition")
        Me.C1Schedule1.ViewType = C1.Win.C1Schedule.ScheduleViewEnum.MonthView
        Me.C1Schedule1.VisualStyle = C1.Win.C1Schedule.UI.VisualStyle.Custom
        '
        'DsProductionScheduleCalendar1
        '
        Me.DsProductionScheduleCalendar1.DataSetName = "dsProductionScheduleCalendar"
        Me.DsProductionScheduleCalendar1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(32, 19)
        Me.ToolStripMenuItem1.Text = "ToolStripMenuItem1"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.ToolStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnNew, Me.btnHome, Me.btnOpen, Me.cboJobFilter, Me.ToolStripLabel1, Me.ToolStripSeparator2, Me.cboWorkCentreSelected, Me.cboWorkCentre, Me.ToolStripLabel2})
        Me.ToolStrip1.Location = New System.Drawing.Point(0, 28)
        Me.ToolStrip1.Name = "ToolStrip1"
        Me.ToolStrip1.Size = New System.Drawing.Size(1576, 28)
        Me.ToolStrip1.TabIndex = 3
        Me.ToolStrip1.Text = "ToolStrip1"
        '
        'btnNew
        '
        Me.btnNew.Image = Global.My.Resources.Resources._New
        Me.btnNew.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnNew.Name = "btnNew"
        Me.btnNew.Size = New System.Drawing.Size(63, 25)
        Me.btnNew.Text = "New"
        '
        'btnHome
        '
        Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.btnHome.Image = Global.My.Resources.Resources.Home
        Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnHome.Name = "btnHome"
        Me.btnHome.Size = New System.Drawing.Size(24, 25)
        Me.btnHome.Text = "Bring Home Window to Front"
        '
        'btnOpen
        '
        Me.btnOpen.Image = Global.My.Resources.Resources.Find
        Me.btnOpen.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.btnOpen.Name = "btnOpen"
        Me.btnOpen.Size = New System.Drawing.Size(69, 25)
        Me.btnOpen.Text = "Open"
        Me.btnOpen.ToolTipText = "Open Document"
        '
        'cboJobFilter
        '
        Me.cboJobFilter.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cboJobFilter.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboJobFilter.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboJobFilter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboJobFilter.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboJobFilter.Items.AddRange(New Object() {"All Jobs", "Open Jobs", "Completed Jobs", "All Works Orders", "Open Works Orders"})
        Me.cboJobFilter.Name = "cboJobFilter"
        Me.cboJobFilter.Size = New System.Drawing.Size(224, 28)
        '
        'ToolStripLabel1
        '
        Me.ToolStripLabel1.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel1.Name = "ToolStripLabel1"
        Me.ToolStripLabel1.Size = New System.Drawing.Size(172, 25)
        Me.ToolStripLabel1.Text = "Job / Works Order Filter: "
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(6, 28)
        '
        'cboWorkCentreSelected
        '
        Me.cboWorkCentreSelected.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cboWorkCentreSelected.Name = "cboWorkCentreSelected"
        Me.cboWorkCentreSelected.Size = New System.Drawing.Size(93, 28)
        Me.cboWorkCentreSelected.Visible = false
        '
        'cboWorkCentre
        '
        Me.cboWorkCentre.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.cboWorkCentre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.cboWorkCentre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.cboWorkCentre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkCentre.DropDownWidth = 200
        Me.cboWorkCentre.FlatStyle = System.Windows.Forms.FlatStyle.Standard
        Me.cboWorkCentre.IntegralHeight = false
        Me.cboWorkCentre.Name = "cboWorkCentre"
        Me.cboWorkCentre.Size = New System.Drawing.Size(224, 28)
        '
        'ToolStripLabel2
        '
        Me.ToolStripLabel2.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripLabel2.Name = "ToolStripLabel2"
        Me.ToolStripLabel2.Size = New System.Drawing.Size(93, 25)
        Me.ToolStripLabel2.Text = "Work Centre:"
        '
        'MenuStrip1
        '
        Me.MenuStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.MenuStrip1.Font = New System.Drawing.Font("Segoe UI", 9!)
        Me.MenuStrip1.ImageScalingSize = New System.Drawing.Size(20, 20)
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFile, Me.mnuNavigate})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Padding = New System.Windows.Forms.Padding(8, 2, 0, 2)
        Me.MenuStrip1.Size = New System.Drawing.Size(1576, 28)
        Me.MenuStrip1.TabIndex = 5
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileNew, Me.mnuFileOpen, Me.ToolStripSeparator1, Me.mnuFilePrint, Me.mnuFilePreview, Me.ToolStripMenuItem5, Me.mnuFileClose})
        Me.mnuFile.Name = "mnuFile"
        Me.mnuFile.Size = New System.Drawing.Size(44, 24)
        Me.mnuFile.Text = "&File"
        '
        'mnuFileNew
        '
        Me.mnuFileNew.Image = Global.My.Resources.Resources._New
        Me.mnuFileNew.Name = "mnuFileNew"
        Me.mnuFileNew.ShortcutKeyDisplayString = ""
        Me.mnuFileNew.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.N),System.Windows.Forms.Keys)
        Me.mnuFileNew.Size = New System.Drawing.Size(246, 26)
        Me.mnuFileNew.Text = "&New Document"
        '
        'mnuFileOpen
        '
        Me.mnuFileOpen.Image = Global.My.Resources.Resources.Find
        Me.mnuFileOpen.Name = "mnuFileOpen"
        Me.mnuFileOpen.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.O),System.Windows.Forms.Keys)
        Me.mnuFileOpen.Size = New System.Drawing.Size(246, 26)
        Me.mnuFileOpen.Text = "&Open Document"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(243, 6)
        '
        'mnuFilePrint
        '
        Me.mnuFilePrint.Image = Global.My.Resources.Resources.Printer_Laser
        Me.mnuFilePrint.Name = "mnuFilePrint"
        Me.mnuFilePrint.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.P),System.Windows.Forms.Keys)
        Me.mnuFilePrint.Size = New System.Drawing.Size(246, 26)
        Me.mnuFilePrint.Text = "&Print"
        '
        'mnuFilePreview
        '
        Me.mnuFilePreview.Image = Global.My.Resources.Resources.Printer_Laser_Search
        Me.mnuFilePreview.Name = "mnuFilePreview"
        Me.mnuFilePreview.ShortcutKeys = CType(((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.Shift) _
            Or System.Windows.Forms.Keys.P),System.Windows.Forms.Keys)
        Me.mnuFilePreview.Size = New System.Drawing.Size(246, 26)
        Me.mnuFilePreview.Text = "Pre&view"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        Me.ToolStripMenuItem5.Size = New System.Drawing.Size(243, 6)
        '
        'mnuFileClose
        '
        Me.mnuFileClose.Name = "mnuFileClose"
        Me.mnuFileClose.Size = New System.Drawing.Size(246, 26)
        Me.mnuFileClose.Text = "C&lose"
        '
        'mnuNavigate
        '
        Me.mnuNavigate.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNavHome})
        Me.mnuNavigate.Name = "mnuNavigate"
        Me.mnuNavigate.Size = New System.Drawing.Size(81, 24)
        Me.mnuNavigate.Text = "&Navigate"
        '
        'mnuNavHome
        '
        Me.mnuNavHome.Image = Global.My.Resources.Resources.Home
        Me.mnuNavHome.Name = "mnuNavHome"
        Me.mnuNavHome.ShortcutKeys = System.Windows.Forms.Keys.F9
        Me.mnuNavHome.Size = New System.Drawing.Size(149, 26)
        Me.mnuNavHome.Text = "&Home"
        '
        'frmInvProductionSchedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(120!, 120!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer), CType(CType(235,Byte),Integer))
        Me.ClientSize = New System.Drawing.Size(1576, 830)
        Me.Controls.Add(Me.C1Schedule1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0,Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"),System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(4, 4, 4, 4)
        Me.Name = "frmInvProductionSchedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Production Schedule"
        CType(Me.C1Schedule1.DataStorage.AppointmentStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1.DataStorage.CategoryStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1.DataStorage.ContactStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1.DataStorage.LabelStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1.DataStorage.OwnerStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1.DataStorage.ResourceStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1.DataStorage.StatusStorage,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.C1Schedule1,System.ComponentModel.ISupportInitialize).EndInit
        CType(Me.DsProductionScheduleCalendar1,System.ComponentModel.ISupportInitialize).EndInit
        Me.ToolStrip1.ResumeLayout(false)
        Me.ToolStrip1.PerformLayout
        Me.MenuStrip1.ResumeLayout(false)
        Me.MenuStrip1.PerformLayout
        Me.ResumeLayout(false)
        Me.PerformLayout

End Sub

    Friend WithEvents C1Schedule1 As C1.Win.C1Schedule.C1Schedule
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents btnNew As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnHome As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnOpen As System.Windows.Forms.ToolStripButton
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents mnuFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFileOpen As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFilePrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuFilePreview As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents mnuFileClose As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavigate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents mnuNavHome As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DsProductionScheduleCalendar1 As NorreLio.PalladiumEnterprise.dsProductionScheduleCalendar
    Friend WithEvents cboJobFilter As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents cboWorkCentre As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents cboWorkCentreSelected As System.Windows.Forms.ToolStripComboBox
End Class
End Namespace

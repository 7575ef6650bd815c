Namespace NorreLio.PalladiumEnterprise
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmManufactureProductionSchedule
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
Dim PrintStyle1 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmManufactureProductionSchedule))
Dim PrintStyle2 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
Dim PrintStyle3 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
Dim PrintStyle4 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
Dim PrintStyle5 As C1.C1Schedule.Printing.PrintStyle = New C1.C1Schedule.Printing.PrintStyle()
Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
Me.ToolStripLabel1 = New System.Windows.Forms.ToolStripLabel()
Me.cboWorkCentre = New System.Windows.Forms.ToolStripComboBox()
Me.btnHome = New System.Windows.Forms.ToolStripButton()
Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
Me.ToolStripLabel2 = New System.Windows.Forms.ToolStripLabel()
Me.cboJobStatus = New System.Windows.Forms.ToolStripComboBox()
Me.schProductionSchedule = New C1.Win.C1Schedule.C1Schedule()
Me.DsProductionScheduleCalendar1 = New NorreLio.PalladiumEnterprise.dsProductionScheduleCalendar()
Me.ToolStrip1.SuspendLayout()
CType(Me.schProductionSchedule, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.AppointmentStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.CategoryStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.ContactStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.LabelStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.OwnerStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.ResourceStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.schProductionSchedule.DataStorage.StatusStorage, System.ComponentModel.ISupportInitialize).BeginInit()
CType(Me.DsProductionScheduleCalendar1, System.ComponentModel.ISupportInitialize).BeginInit()
Me.SuspendLayout()
'
'ToolStrip1
'
Me.ToolStrip1.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
Me.ToolStrip1.Font = New System.Drawing.Font("Segoe UI", 9.0!)
Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabel1, Me.cboWorkCentre, Me.btnHome, Me.ToolStripSeparator1, Me.ToolStripLabel2, Me.cboJobStatus})
Me.ToolStrip1.Location = New System.Drawing.Point(0, 0)
Me.ToolStrip1.Name = "ToolStrip1"
Me.ToolStrip1.Size = New System.Drawing.Size(984, 25)
Me.ToolStrip1.TabIndex = 1
Me.ToolStrip1.Text = "ToolStrip1"
'
'ToolStripLabel1
'
Me.ToolStripLabel1.Name = "ToolStripLabel1"
Me.ToolStripLabel1.Size = New System.Drawing.Size(76, 22)
Me.ToolStripLabel1.Text = "Work Centre:"
'
'cboWorkCentre
'
Me.cboWorkCentre.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
Me.cboWorkCentre.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
Me.cboWorkCentre.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboWorkCentre.FlatStyle = System.Windows.Forms.FlatStyle.Standard
Me.cboWorkCentre.Name = "cboWorkCentre"
Me.cboWorkCentre.Size = New System.Drawing.Size(150, 25)
'
'btnHome
'
Me.btnHome.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
Me.btnHome.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
Me.btnHome.Image = My.Resources.Resources.Home
Me.btnHome.ImageTransparentColor = System.Drawing.Color.Magenta
Me.btnHome.Name = "btnHome"
Me.btnHome.Size = New System.Drawing.Size(23, 22)
Me.btnHome.Text = "Home"
'
'ToolStripSeparator1
'
Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
Me.ToolStripSeparator1.Size = New System.Drawing.Size(6, 25)
'
'ToolStripLabel2
'
Me.ToolStripLabel2.Name = "ToolStripLabel2"
Me.ToolStripLabel2.Size = New System.Drawing.Size(63, 22)
Me.ToolStripLabel2.Text = "Job Status:"
'
'cboJobStatus
'
Me.cboJobStatus.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
Me.cboJobStatus.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
Me.cboJobStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
Me.cboJobStatus.FlatStyle = System.Windows.Forms.FlatStyle.Standard
Me.cboJobStatus.Items.AddRange(New Object() {"ALL", "OPEN", "WORK IN PROGRESS", "PARTIALLY CLOSED", "CLOSED", "REMOVED", "REVERSED"})
Me.cboJobStatus.Name = "cboJobStatus"
Me.cboJobStatus.Size = New System.Drawing.Size(150, 25)
'
'schProductionSchedule
'
Me.schProductionSchedule.CalendarInfo.CultureInfo = New System.Globalization.CultureInfo("en-ZA")
Me.schProductionSchedule.CalendarInfo.DateFormatString = "yyyy/MM/dd"
Me.schProductionSchedule.CalendarInfo.EndDayTime = System.TimeSpan.Parse("19:00:00")
Me.schProductionSchedule.CalendarInfo.StartDayTime = System.TimeSpan.Parse("07:00:00")
Me.schProductionSchedule.CalendarInfo.TimeScale = System.TimeSpan.Parse("00:30:00")
Me.schProductionSchedule.CalendarInfo.WeekStart = System.DayOfWeek.Sunday
Me.schProductionSchedule.CalendarInfo.WorkDays.AddRange(New System.DayOfWeek() {System.DayOfWeek.Monday, System.DayOfWeek.Tuesday, System.DayOfWeek.Wednesday, System.DayOfWeek.Thursday, System.DayOfWeek.Friday})
Me.schProductionSchedule.DataStorage.AppointmentStorage.DataMember = "tblProductionSchedule"
Me.schProductionSchedule.DataStorage.AppointmentStorage.DataSource = Me.DsProductionScheduleCalendar1
Me.schProductionSchedule.DataStorage.AppointmentStorage.Mappings.Body.MappingName = "strProdNumber"
Me.schProductionSchedule.DataStorage.AppointmentStorage.Mappings.End.MappingName = "dteEnd"
Me.schProductionSchedule.DataStorage.AppointmentStorage.Mappings.Location.MappingName = "strLocName"
Me.schProductionSchedule.DataStorage.AppointmentStorage.Mappings.Start.MappingName = "dteStart"
Me.schProductionSchedule.DataStorage.AppointmentStorage.Mappings.Subject.MappingName = "strPartNumber"
Me.schProductionSchedule.Dock = System.Windows.Forms.DockStyle.Fill
Me.schProductionSchedule.EditOptions = CType(12, C1.Win.C1Schedule.EditOptions)
Me.schProductionSchedule.GroupPageSize = 2
Me.schProductionSchedule.Location = New System.Drawing.Point(0, 25)
Me.schProductionSchedule.Name = "schProductionSchedule"
PrintStyle1.Description = "Daily Style"
PrintStyle1.PreviewImage = CType(resources.GetObject("PrintStyle1.PreviewImage"), System.Drawing.Image)
PrintStyle1.StyleName = "Daily"
PrintStyle1.StyleSource = "day.c1d"
PrintStyle2.Description = "Weekly Style"
PrintStyle2.PreviewImage = CType(resources.GetObject("PrintStyle2.PreviewImage"), System.Drawing.Image)
PrintStyle2.StyleName = "Week"
PrintStyle2.StyleSource = "week.c1d"
PrintStyle3.Description = "Monthly Style"
PrintStyle3.PreviewImage = CType(resources.GetObject("PrintStyle3.PreviewImage"), System.Drawing.Image)
PrintStyle3.StyleName = "Month"
PrintStyle3.StyleSource = "month.c1d"
PrintStyle4.Description = "Details Style"
PrintStyle4.PreviewImage = CType(resources.GetObject("PrintStyle4.PreviewImage"), System.Drawing.Image)
PrintStyle4.StyleName = "Details"
PrintStyle4.StyleSource = "details.c1d"
PrintStyle5.Context = CType(1, C1.C1Schedule.Printing.PrintContextType)
PrintStyle5.Description = "Memo Style"
PrintStyle5.PreviewImage = CType(resources.GetObject("PrintStyle5.PreviewImage"), System.Drawing.Image)
PrintStyle5.StyleName = "Memo"
PrintStyle5.StyleSource = "memo.c1d"
Me.schProductionSchedule.PrintInfo.PrintStyles.AddRange(New C1.C1Schedule.Printing.PrintStyle() {PrintStyle1, PrintStyle2, PrintStyle3, PrintStyle4, PrintStyle5})
Me.schProductionSchedule.Settings.AllowContactsEditing = False
Me.schProductionSchedule.Settings.AllowContactsMultiSelection = False
Me.schProductionSchedule.Settings.SetReminder = False
Me.schProductionSchedule.ShowAllDayArea = False
Me.schProductionSchedule.ShowContextMenu = False
Me.schProductionSchedule.ShowReminderForm = False
Me.schProductionSchedule.Size = New System.Drawing.Size(984, 636)
Me.schProductionSchedule.TabIndex = 2
Me.schProductionSchedule.Theme.XmlDefinition = resources.GetString("resource.XmlDefinition")
Me.schProductionSchedule.ViewType = CType(3, C1.Win.C1Schedule.ScheduleViewEnum)
Me.schProductionSchedule.VisualStyle = CType(0, C1.Win.C1Schedule.UI.VisualStyle)
'
'DsProductionScheduleCalendar1
'
Me.DsProductionScheduleCalendar1.DataSetName = "dsManufactureProdSched"
Me.DsProductionScheduleCalendar1.SchemaSerializationMode = System.Data.SchemaSerializationMode.IncludeSchema
'
'frmManufactureProductionSchedule
'
Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(235, Byte), Integer))
Me.ClientSize = New System.Drawing.Size(984, 661)
Me.Controls.Add(Me.schProductionSchedule)
Me.Controls.Add(Me.ToolStrip1)
Me.Font = New System.Drawing.Font("Segoe UI", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
Me.MinimumSize = New System.Drawing.Size(650, 500)
Me.Name = "frmManufactureProductionSchedule"
Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
Me.Text = "Production Schedule"
Me.ToolStrip1.ResumeLayout(False)
Me.ToolStrip1.PerformLayout()
CType(Me.schProductionSchedule.DataStorage.AppointmentStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule.DataStorage.CategoryStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule.DataStorage.ContactStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule.DataStorage.LabelStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule.DataStorage.OwnerStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule.DataStorage.ResourceStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule.DataStorage.StatusStorage, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.schProductionSchedule, System.ComponentModel.ISupportInitialize).EndInit()
CType(Me.DsProductionScheduleCalendar1, System.ComponentModel.ISupportInitialize).EndInit()
Me.ResumeLayout(False)
Me.PerformLayout()

End Sub
    Friend WithEvents ToolStrip1 As Windows.Forms.ToolStrip
    Friend WithEvents cboWorkCentre As Windows.Forms.ToolStripComboBox
    Friend WithEvents ToolStripLabel1 As Windows.Forms.ToolStripLabel
    Friend WithEvents schProductionSchedule As C1.Win.C1Schedule.C1Schedule
    Friend WithEvents DsProductionScheduleCalendar1 As dsProductionScheduleCalendar
    Friend WithEvents btnHome As Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator1 As Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel2 As Windows.Forms.ToolStripLabel
    Friend WithEvents cboJobStatus As Windows.Forms.ToolStripComboBox
End Class
End Namespace

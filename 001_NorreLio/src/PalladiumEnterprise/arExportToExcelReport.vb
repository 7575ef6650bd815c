Namespace NorreLio.PalladiumEnterprise
Public Class arExportToExcelReport
    Public dataTable As New DataTable
    Sub New(ByVal dt As DataTable)

        ' This call is required by the ActiveReports designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dataTable = dt
    End Sub

    ''' <summary>
    ''' Columns are built here from the table given to the constructor. Sections(1) is the page
    ''' header and Sections(2) the detail only because of the order the designer adds them, so
    ''' reordering sections moves these controls.
    ''' </summary>
    Private Sub arExportToExcelReport_ReportStart(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ReportStart
        Try
            ' With no table, no columns are added and only the company-name heading prints.
            If IsNothing(dataTable) = False Then
                Dim i As Integer = 0
                Dim x As Double = 0.0
                For Each dc As DataColumn In dataTable.Columns
                    Dim lbl As New GrapeCity.ActiveReports.SectionReportModel.Label
                    lbl.Name = "lbl" & dc.ColumnName & CStr(i)
                    lbl.Text = dc.ColumnName
                    lbl.Left = 0.0 + x 'we're working in inches
                    lbl.Top = 0.0
                    lbl.Alignment = GrapeCity.ActiveReports.Document.Section.TextAlignment.Left
                    lbl.Font = New Drawing.Font("Arial", 10, System.Drawing.FontStyle.Bold)

                    'add the label to the page header section
                    Me.Sections(1).Controls.Add(lbl)

                    'create a textbox for each column
                    Dim txt As New GrapeCity.ActiveReports.SectionReportModel.TextBox
                    'give it a meaningful name
                    txt.Name = "txt" & dc.ColumnName & CStr(i)

                    'datasource (ie: typed dataset) field
                    txt.DataField = dc.ColumnName

                    txt.Alignment = GrapeCity.ActiveReports.Document.Section.TextAlignment.Left
                    'locate it on the section
                    txt.Left = 0.0 + x
                    txt.Top = 0.0

                    'create growable fields by stipulation:
                    txt.WrapMode = GrapeCity.ActiveReports.Document.Section.WrapMode.WordWrap
                    'Than add it to the section 
                    Me.Sections(2).Controls.Add(txt)

                    i = i + 1
                    ' Columns sit one inch apart, so the third starts at x = 2.0 whatever its text
                    ' length.
                    x = x + 1.0
                Next
            End If
        Catch ex As Exception
            ' The report still runs with the columns added before the error.
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

End Class
End Namespace

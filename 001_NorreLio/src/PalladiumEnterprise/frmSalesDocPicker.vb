' A Windows Forms dialog whose constructor stores the search type, date range and option flags it
' is opened with. When the form closes, the handler writes the current location and department
' text back into the user settings, but only for the PickTicketsNew search type.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Partial Friend Class frmSalesDocPicker
    Inherits System.Windows.Forms.Form


    Dim blnBookmarks As Boolean = False
    Dim blnIsFreehandQuote As Boolean = False
    Dim blnIsConverting As Boolean = False
    Dim strFirstSelectedCustomer As String = ""
    Dim strFirstSelectedDepartment As String = ""
    Dim strFirstSelectedTerm As String = ""
    Dim strFirstSelectedSalesPerson As String = ""
    Dim strFirstSelectedDelMethod As String = ""
    Dim decFirstSelectedDiscPerc As Decimal = 0
    Dim decFirstSelectedDelCost As Decimal = 0
    Dim blnAllowMultiple As Boolean = False
    Dim blnCriteriaWorkflow As Boolean = False
    Dim strCustomerNumber As String = String.Empty
    Dim blnSPLineLevel As Boolean = False
    Dim strCurrency As String = ""
    Dim blnIsFirstLayBySelected As Object = False
    Dim blnFormLoading As Boolean = False
    Dim bitInvokeOrderVerification As Boolean = False
    Public blnMultipleSelection As Boolean = False
    Private blnIsFirstRun As Boolean = True

    ''' <summary>
    ''' Every optional argument defaults to False or an empty string, so a caller that passes only
    ''' the search type and two dates gets a dialog that is not converting and does not allow
    ''' multiple selection.
    ''' </summary>
    Public Sub New(ToFind As TypeToFind, dteStartDate As DateTime, dteEndDate As DateTime, Optional IsConverting As Boolean = False, Optional allowMultiple As Boolean = False, Optional criteriaWorkflow As Boolean = False, Optional customerNumber As String = "", Optional SPLineLevel As Boolean = False, Optional Currency As String = "")
        InitializeComponent()
        invToFind = ToFind
        dtePickerStartDate = dteStartDate
        dtePickerEndDate = dteEndDate
        blnIsConverting = IsConverting
        blnAllowMultiple = allowMultiple
        blnCriteriaWorkflow = criteriaWorkflow
        strCustomerNumber = customerNumber
        blnSPLineLevel = SPLineLevel
        strCurrency = Currency
    End Sub


#Region "Events"
    Private Sub frmSalesDocPicker_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        ' For any other search type, StockPickLoc and StockPickDept keep their earlier values. The
        ' combo text is stored exactly as shown, so an empty combo saves an empty string.
        If invToFind = TypeToFind.PickTicketsNew Then
            mSysVariables.PL_UserSettings.StockPickLoc = cboLocation.Text
            mSysVariables.PL_UserSettings.StockPickDept = cboDepartment.Text
        End If
    End Sub
#End Region

End Class
End Namespace

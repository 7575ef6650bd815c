' Defines column-index enums for the project grids and handles events for the checklist and stage
' budgeting grids. Entering a checklist cell picks the Answer column's editor from that row's
' answer type, with list options taken from the row's UserData. Ticking a question in the setup
' grid copies it into the checklist grid, and unticking removes it again by its Field value. Stage
' budgeting row validation adjusts the row's percentage cells so that they total exactly 100
' before the row may be left.
Imports NorreLio.Palladium.BusinessService.mBusOmModules
Imports NorreLio.Palladium.BusinessService.mBusPostingQueries
Imports NorreLio.Palladium.Common
Imports NorreLio.Palladium.Common.Settings
Imports NorreLio.Palladium.Entities
Imports NorreLio.Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProject
    Inherits System.Windows.Forms.Form

    'Constants for grids
#Region "Column enums"

    ''' <summary>
    ''' Each enum value is used directly as a grid column index, so Blank takes column 0 and the
    ''' members must stay in on-screen column order.
    ''' </summary>
    Enum RCol
        Blank
        Code
        Description
        Reference
        DateAssigned
        DateLeft
    End Enum

    Enum GCol
        Blank
        Name
        ContactNumber
        Email
        Value
        ExpiryDate
        Note
    End Enum

    Enum ICol
        Blank
        Value
        Policy
        Description
        ExpiryDate
        Note
    End Enum

    Enum SCol
        Blank
        Stage
        ParentStage
        DueDate
        ExpectedClose
        ActualClose
        PercentComplete
    End Enum

    Enum CCol
        Blank
        Question
        Answer
        Field
        Mandatory
        Type
    End Enum
    Enum SCCol
        Blank
        Question
        Use
        Field
        Mandatory
        Type
    End Enum
    Enum BCol
        Blank
        Stage
        Number
        Description
        Qty
        Cost
        Revenue
    End Enum

#End Region

    Private Sub flxChecklist_EnterCell(sender As Object, e As EventArgs) Handles flxChecklist.EnterCell
        Try
            Dim flxChecklist As C1.Win.C1FlexGrid.C1FlexGrid
            flxChecklist = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
            ' The Type column holds a PL_DocLineOptType stored as an integer by
            ' flxCheckListSetup_CellChecked. Any exception in this handler is caught and ignored.
            Dim nOptType As PL_DocLineOptType = CType(flxChecklist.Item(flxChecklist.Row, CCol.Type), PL_DocLineOptType)
            ' Logic to set the editor based on the answer type
            Select Case nOptType
                Case PL_DocLineOptType.None
                    Dim Editor As New TextBox()
                    CType(flxChecklist.Cols(CCol.Answer), C1.Win.C1FlexGrid.RowCol).Editor = Editor
                Case PL_DocLineOptType.List
                    Dim Editor As New ComboBox()
                    Editor.DropDownStyle = ComboBoxStyle.DropDownList
                    ' UserData holds the row's List(Of String) of answer options; with no UserData
                    ' the drop-down has no items.
                    If CType(flxChecklist.Rows(flxChecklist.Row), C1.Win.C1FlexGrid.RowCol).UserData IsNot Nothing Then
                        Dim sOptions As List(Of String) = CType(CType(flxChecklist.Rows(flxChecklist.Row), C1.Win.C1FlexGrid.RowCol).UserData, List(Of String))
                        For Each sOption In sOptions
                            Editor.Items.Add(sOption)
                        Next
                    End If
                    CType(flxChecklist.Cols(CCol.Answer), C1.Win.C1FlexGrid.RowCol).Editor = Editor
                Case PL_DocLineOptType.Tick
                    ' Clearing the editor drops any editor set by an earlier row, so tick answers
                    ' use the grid's own cell editing.
                    CType(flxChecklist.Cols(CCol.Answer), C1.Win.C1FlexGrid.RowCol).Editor = Nothing
                Case PL_DocLineOptType.Date
                    Dim Editor As New DateTimePicker()
                    CType(flxChecklist.Cols(CCol.Answer), C1.Win.C1FlexGrid.RowCol).Editor = Editor
            End Select
        Catch ex As Exception
        End Try
    End Sub

    Private Sub flxCheckListSetup_CellChecked(sender As Object, e As C1.Win.C1FlexGrid.RowColEventArgs) Handles flxCheckListSetup.CellChecked
        Dim flxCheckListSetup As C1.Win.C1FlexGrid.C1FlexGrid = CType(sender, C1.Win.C1FlexGrid.C1FlexGrid)
        ' A checked cell adds the question to the checklist grid, and an unchecked cell removes
        ' it.
        If CBool(flxCheckListSetup.Item(e.Row, e.Col)) = True Then
            Dim oRow As C1.Win.C1FlexGrid.Row = flxChecklist.Rows.Add()
            oRow.Item(CCol.Question) = CStr(flxCheckListSetup.Item(e.Row, SCCol.Question))
            oRow.Item(CCol.Answer) = ""
            oRow.Item(CCol.Field) = CStr(flxCheckListSetup.Item(e.Row, SCCol.Field))
            oRow.Item(CCol.Mandatory) = CBool(flxCheckListSetup.Item(e.Row, SCCol.Mandatory))
            oRow.Item(CCol.Type) = CInt(flxCheckListSetup.Item(e.Row, SCCol.Type))
            ' The setup row's UserData object is handed to the new row, so the list options read
            ' in flxChecklist_EnterCell follow the question.
            CType(oRow, C1.Win.C1FlexGrid.RowCol).UserData = CType(flxCheckListSetup.Rows(e.Row), C1.Win.C1FlexGrid.RowCol).UserData
        Else
            ' Runs backwards so that removing a row does not shift rows not yet checked, and stops
            ' at 1 so row 0 is never removed. Every row whose Field matches is removed.
            For I As Integer = (flxChecklist.Rows.Count - 1) To 1 Step -1
                If CStr(flxCheckListSetup.Item(e.Row, SCCol.Field)) = flxChecklist.Item(I, CCol.Field) Then
                    flxChecklist.Rows.Remove(I)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Walks every column after Stage and turns empty cells into "0". Example: 40, 50, 30 gives
    ''' running totals 40, 90, then 120, so the third cell becomes 100 + 30 - 120 = 10. Once the
    ''' total reaches 100, every later cell is set to "0".
    ''' </summary>
    Friend Function FlxRowLeaveStageBudgeting(ByVal Row As Integer) As Boolean
        Try
            Dim TotalCalc As Int32 = 0
            FlxRowLeaveStageBudgeting = False
            For Each oCol As C1.Win.C1FlexGrid.Column In flxStageBudgeting.Cols
                If oCol.Index > BCol.Stage Then
                    If flxStageBudgeting.Item(Row, oCol.Index) Is Nothing Then
                        flxStageBudgeting.Item(Row, oCol.Index) = "0"
                    End If
                    If TotalCalc >= 100 Then
                        flxStageBudgeting.Item(Row, oCol.Index) = "0"
                    Else
                        TotalCalc += flxStageBudgeting.Item(Row, oCol.Index)
                        If TotalCalc > 100 Then
                            flxStageBudgeting.Item(Row, oCol.Index) = (100 + flxStageBudgeting.Item(Row, oCol.Index)) - TotalCalc
                            TotalCalc = 100
                        End If
                    End If
                End If
            Next
            ' A row totalling less than 100 throws here, and the handler below shows the error and
            ' returns False. True means the row is valid and may be left.
            If TotalCalc <> 100 Then
                Throw New InvalidUserOperationException("Row totals do not add up to 100%")
            End If
            Return True
        Catch ex As Exception
            FlxRowLeaveStageBudgeting = False
            mSystemVariables.ErrorDialog.Show(ex, Me, False)
        End Try
    End Function

End Class
End Namespace

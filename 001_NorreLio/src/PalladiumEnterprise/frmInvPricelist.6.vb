' Saves a pricelist's markup-on-cost settings inside a connection and transaction supplied by the
' caller, and validates the form input behind them. SaveMarkupOnCostByItem finds or creates the
' master row for a price base id and pricelist name. It then replaces that master's item rows with
' the checked rows of the item grid and calls SetMarkupOnCostByCategory to zero or seed the
' category rows. The validation functions read grid flags and markup boxes, show a warning and
' return False; the save throws when its validation fails, leaving commit or rollback to the
' caller. GoodToGo toggles the toolbar and OK button, and FlxAfterEdit mirrors edits from the
' pricing grid into its copy grid.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelist
    Inherits System.Windows.Forms.Form

#Region " Save & Validate Data "
    ''' <summary>
    ''' Every command here runs on the passed connection and transaction, so the caller must have
    ''' both open and must commit or roll back after this returns or throws. The master row's id
    ''' links the item rows written below.
    ''' </summary>
    Private Sub SaveMarkupOnCostByItem(ByVal objPricelistMarkupOnCost As PriceListMarkupOnCost, ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try
            'To check if Markup on Cost already save
            Dim PricelistmasterId As Integer = 0
            ' Looks up an existing master row by price base id and pricelist name.
            ' PricelistmasterId stays 0 when none is found, and that 0 later selects the INSERT
            ' branch.
            Dim cmdCheckRecordExist As New SqlCommand("SELECT intPricelistMasterId FROM tblPricelistsItemsMaster WHERE uidPriceBasedID=@SqlUidPriceBaseId AND strPricelist=@SqlPricelist", connection, transaction)
            cmdCheckRecordExist.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
            cmdCheckRecordExist.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
            Using daRecord As New SqlDataAdapter(cmdCheckRecordExist)
                Using dtRecord As New DataTable
                    'Read the contents of the SqlDataAdapter into the DataTable
                    daRecord.Fill(dtRecord)

                    ' A nonzero row count converts to True. If several rows match, only the first
                    ' id is used.
                    If dtRecord.Rows.Count Then
                        PricelistmasterId = dtRecord.Rows(0)("intPricelistMasterId")
                    End If
                End Using
            End Using
            cmdCheckRecordExist.Dispose()

            Dim PricelistType As Integer = 0
            ' Maps the two option buttons and the level type to a type code: specific items with
            ' Per Item gives 1, specific with Fixed % gives 2, all items with Per Item gives 3,
            ' all items with Fixed % gives 4. Any other combination leaves 0.
            If optSpecificItems.Checked AndAlso cboPriceLevelType.SelectedItem = "Per Item" Then
                PricelistType = 1
            ElseIf optSpecificItems.Checked AndAlso cboPriceLevelType.SelectedItem = "Fixed %" Then
                PricelistType = 2
            ElseIf optAllItems.Checked AndAlso cboPriceLevelType.SelectedItem = "Per Item" Then
                PricelistType = 3
            ElseIf optAllItems.Checked AndAlso cboPriceLevelType.SelectedItem = "Fixed %" Then
                PricelistType = 4
            End If

            ' A price level is stored on the master only in Fixed % mode; otherwise priceLevel
            ' stays Nothing and is written as DBNull below. In Fixed % mode cboPriceLevel must
            ' have a selection, or ToString throws.
            Dim priceLevel As String = Nothing
            If cboPriceLevelType.SelectedItem = "Fixed %" Then
                priceLevel = cboPriceLevel.SelectedItem.ToString()
            End If
            Dim strSql As String = String.Empty
            Dim cmdSql As New SqlCommand
            ' Validation runs after the lookup but before any write, so a failed check changes
            ' nothing and ends in the exception thrown below.
            If ValidatePricelistByItemsData() Then
                If PricelistmasterId = 0 Then
                    ' OUTPUT Inserted returns the new identity, so ExecuteScalar can hand back the
                    ' id that the item rows need. The UPDATE leaves the base id and pricelist name
                    ' alone because they are what located the row.
                    strSql = "INSERT INTO tblPricelistsItemsMaster (uidPriceBasedID,strPricelist,intType,strPriceLevelType,strPriceLevel,decMarkupPrice,dteRowUpdated) OUTPUT Inserted.intPricelistMasterId VALUES (@SqlPriceBasedID,@SqlPricelist,@SqlType,@SqlPriceLevelType,@SqlPriceLevel,@SqlMarkupPrice,GETDATE())"
                    cmdSql.Parameters.AddWithValue("@SqlPriceBasedID", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
                    cmdSql.Parameters.AddWithValue("@SqlPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
                Else
                    strSql = "UPDATE tblPricelistsItemsMaster set intType=@SqlType, strPriceLevelType=@SqlPriceLevelType, strPriceLevel=@SqlPriceLevel, decMarkupPrice=@SqlMarkupPrice, dteRowUpdated=GETDATE() WHERE intPricelistMasterId=@SqlMasterId"
                    ' The UPDATE targets the row by the id found in the lookup, not by base id and
                    ' name.
                    cmdSql.Parameters.AddWithValue("@SqlMasterId", SqlDbType.Int).Value = PricelistmasterId
                End If

                cmdSql.CommandText = strSql
                cmdSql.Connection = connection
                cmdSql.Transaction = transaction
                ' These parameters are shared by both statements and are bound by name, so adding
                ' them after the branch is fine.
                cmdSql.Parameters.AddWithValue("@SqlType", SqlDbType.Int).Value = PricelistType
                cmdSql.Parameters.AddWithValue("@SqlPriceLevelType", SqlDbType.NVarChar).Value = cboPriceLevelType.SelectedItem
                If IsNothing(priceLevel) Then
                    cmdSql.Parameters.AddWithValue("@SqlPriceLevel", SqlDbType.NVarChar).Value = DBNull.Value
                Else
                    cmdSql.Parameters.AddWithValue("@SqlPriceLevel", SqlDbType.NVarChar).Value = priceLevel
                End If
                ' The numeric box's markup is stored on the master in every mode, including Per
                ' Item.
                cmdSql.Parameters.AddWithValue("@SqlMarkupPrice", SqlDbType.Money).Value = numMarkupPrice.Value
                If PricelistmasterId = 0 Then
                    ' ExecuteScalar returns the OUTPUT id as an Object; it is converted to Integer
                    ' here and replaces the 0 so the item rows get the real id.
                    PricelistmasterId = cmdSql.ExecuteScalar()
                Else
                    cmdSql.ExecuteNonQuery()
                End If
                cmdSql.Dispose()

                ' The item rows are cleared and then rebuilt, so after a save they match the grid
                ' exactly. Example: 5 old rows and 2 checked grid rows now gives 5 deleted and 2
                ' inserted.
                Dim cmdDeleltFromPricelistsItems As New SqlCommand("SELECT COUNT(1) AS RecordCount FROM tblPricelistsItems where intPricelistMasterId=@SqlMasterId", connection, transaction)
                cmdDeleltFromPricelistsItems.Parameters.AddWithValue("@SqlMasterId", SqlDbType.Int).Value = PricelistmasterId
                Using daSelectTot As New SqlDataAdapter(cmdDeleltFromPricelistsItems)
                    Using dtSelectTot As New DataTable
                        daSelectTot.Fill(dtSelectTot)
                        ' A COUNT query always returns one row, so Rows(0) exists; the DELETE runs
                        ' only when there is something to remove.
                        If CInt(dtSelectTot.Rows(0)("RecordCount")) <> 0 Then
                            Dim cmdDeltePricelistsItems As New SqlCommand("DELETE FROM tblPricelistsItems where intPricelistMasterId=@SqlMasterId", connection, transaction)
                            cmdDeltePricelistsItems.Parameters.AddWithValue("@SqlMasterId", SqlDbType.Int).Value = PricelistmasterId
                            cmdDeltePricelistsItems.ExecuteNonQuery()
                            cmdDeltePricelistsItems.Dispose()
                        End If
                    End Using
                End Using
                cmdDeleltFromPricelistsItems.Dispose()

                ' Type 4, all items at a fixed %, writes no item rows and leaves the master's
                ' markup to apply. Types 0 to 3 go through the loop.
                If Not PricelistType = 4 Then
                    ' Starts at row 1 to skip the grid's header row 0; only rows with blnIsMarkup
                    ' set are saved.
                    For rowCount = 1 To flxPriceListByItem.Rows.Count - 1
                        If flxPriceListByItem(rowCount, "blnIsMarkup") Then
                            Dim cmdInsertPricelistsItems As New SqlCommand("INSERT INTO tblPricelistsItems (intPricelistMasterId,strPartNumber,strPriceLevel,decMarkupPrice,dteRowUpdated) VALUES (@SqlPricelistMasterId,@SqlPartNumber,@SqlPriceLevel,@SqlMarkupPrice,GETDATE())", connection, transaction)
                            cmdInsertPricelistsItems.Parameters.AddWithValue("@SqlPricelistMasterId", SqlDbType.Int).Value = PricelistmasterId
                            cmdInsertPricelistsItems.Parameters.AddWithValue("@SqlPartNumber", SqlDbType.NVarChar).Value = flxPriceListByItem(rowCount, "strPartNumber").ToString
                            cmdInsertPricelistsItems.Parameters.AddWithValue("@SqlPriceLevel", SqlDbType.NVarChar).Value = flxPriceListByItem(rowCount, "strPriceLevel").ToString
                            ' IIf evaluates both arguments, so decMarkup is converted with CDec
                            ' even in Fixed % mode and must be numeric. Example: Per Item with a
                            ' cell value of 25 stores 25; Fixed % with the box at 10 stores 10 on
                            ' every checked row.
                            cmdInsertPricelistsItems.Parameters.AddWithValue("@SqlMarkupPrice", SqlDbType.Money).Value = IIf(cboPriceLevelType.SelectedItem = "Per Item", CDec(flxPriceListByItem(rowCount, "decMarkup")), numMarkupPrice.Value)
                            cmdInsertPricelistsItems.ExecuteNonQuery()
                            cmdInsertPricelistsItems.Dispose()
                        End If
                    Next
                End If

                'Insert Markup on Cost by Category
                SetMarkupOnCostByCategory(objPricelistMarkupOnCost, connection, transaction)
            Else
                Throw New Exception("Validation Exception")
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' If any category rows exist for this base id and pricelist, their markups are all reset to 0.
    ''' Otherwise one row per category grid row is inserted with a markup of 0.
    ''' </summary>
    Private Sub SetMarkupOnCostByCategory(ByVal objPricelistMarkupOnCost As PriceListMarkupOnCost, ByVal connection As SqlConnection, ByVal transaction As SqlTransaction)
        Try
            ' Despite its name, cmdInsert only counts the existing category rows.
            Dim cmdInsert As New SqlCommand("SELECT COUNT(1) AS recordCount FROM tblPricelistsCat WHERE uidPriceBasedID=@SqlUidPriceBaseId AND strPricelist=@SqlStrPricelist", connection, transaction)
            cmdInsert.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
            cmdInsert.Parameters.AddWithValue("@SqlStrPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
            Using daSelect As New SqlDataAdapter(cmdInsert)
                Using dtSelect As New DataTable
                    'Read the contents of the SqlDataAdapter into the DataTable
                    daSelect.Fill(dtSelect)

                    ' The count query returns exactly one row, so indexing Rows(0) does not fail.
                    If CInt(dtSelect.Rows(0)("recordCount")) <> 0 Then
                        Dim cmdUpdatePricelistCat As New SqlCommand("UPDATE tblPricelistsCat set decMarkup=0,dteRowUpdated=GETDATE() WHERE uidPriceBasedID=@SqlUidPriceBaseId AND strPricelist=@SqlStrPricelist", connection, transaction)
                        cmdUpdatePricelistCat.Parameters.AddWithValue("@SqlUidPriceBaseId", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
                        cmdUpdatePricelistCat.Parameters.AddWithValue("@SqlStrPricelist", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
                        cmdUpdatePricelistCat.ExecuteNonQuery()
                        cmdUpdatePricelistCat.Dispose()
                    Else
                        For i As Integer = 1 To Me.flxPricelistCategory.Rows.Count - 1
                            ' The INSERT lists no columns, so its five values must match the
                            ' table's column order.
                            Dim cmdInsertPricelistCat As New SqlCommand("INSERT INTO tblPricelistsCat VALUES (@SQuidPriceBasedID, @SQPriceList,@SQstrCategory, @SQdecMarkup,GetDate())", connection, transaction)
                            cmdInsertPricelistCat.Parameters.AddWithValue("@SQuidPriceBasedID", SqlDbType.UniqueIdentifier).Value = objPricelistMarkupOnCost.uidPriceBaseId
                            cmdInsertPricelistCat.Parameters.AddWithValue("@SQPriceList", SqlDbType.NVarChar).Value = objPricelistMarkupOnCost.strPriceList
                            ' Column 1 of the category grid supplies the category name; row 0 is
                            ' skipped as the header.
                            cmdInsertPricelistCat.Parameters.AddWithValue("@SQstrCategory", SqlDbType.NVarChar).Value = CStr(Me.flxPricelistCategory.Item(i, 1))
                            cmdInsertPricelistCat.Parameters.AddWithValue("@SQdecMarkup", SqlDbType.Money).Value = 0
                            cmdInsertPricelistCat.ExecuteNonQuery()
                        Next
                    End If
                End Using
            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' In Per Item mode, checks each checked row for a price level and a nonzero markup and stops
    ''' at the first row that fails either test. In any other mode, only the numeric markup box must
    ''' be nonzero. Returns False after showing one warning.
    ''' </summary>
    Private Function ValidatePricelistByItemsData() As Boolean
        Dim isValidate As Boolean = True
        Dim flag1 As Integer = 0
        Dim flag2 As Integer = 0

        If cboPriceLevelType.SelectedItem = "Per Item" Then
            For row As Integer = 1 To flxPriceListByItem.Rows.Count - 1
                If flxPriceListByItem(row, "blnIsMarkup") Then
                    ' IsNullOrEmpty lets a price level made only of spaces pass here, while the
                    ' two link validations use IsNullOrWhiteSpace.
                    If String.IsNullOrEmpty(flxPriceListByItem(row, "strPriceLevel")) Then
                        flag1 = 1
                        isValidate = False
                    End If

                    If CDec(flxPriceListByItem(row, "decMarkup")) = 0 Then
                        flag2 = 2
                        isValidate = False
                    End If

                    ' Flags are only set, never cleared, so the loop exits on the first failing
                    ' row. The message chosen below describes only that row. Example: a row with
                    ' no level and a markup of 0 sets both flags and gets the combined message.
                    If flag1 <> 0 Or flag2 <> 0 Then
                        Exit For
                    End If
                End If
            Next

            If flag1 <> 0 AndAlso flag2 <> 0 Then
                MessageBox.Show("Select Price Level and Enter Markup On Cost % for Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf flag1 <> 0 AndAlso flag2 = 0 Then
                MessageBox.Show("Select Price Level for the Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf flag1 = 0 AndAlso flag2 <> 0 Then
                MessageBox.Show("Enter Markup On Cost % for Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            If numMarkupPrice.Value = 0 Then
                isValidate = False
                MessageBox.Show("Enter Markup On Cost %.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If

        Return isValidate
    End Function
    ''' <summary>
    ''' Applies the same rules as ValidatePricelistByItemsData to the link-by-category grid, using
    ''' the link level type combo and the link markup box.
    ''' </summary>
    Private Function ValidateLinkByCategoryData() As Boolean
        Dim isValidate As Boolean = True
        Dim flag1 As Integer = 0
        Dim flag2 As Integer = 0

        If cboLinkPriceLevelType.SelectedItem = "Per Item" Then
            For row As Integer = 1 To flxLinkByCategory.Rows.Count - 1
                If flxLinkByCategory(row, "blnIsMarkup") Then
                    If String.IsNullOrWhiteSpace(flxLinkByCategory(row, "strPriceLevel")) Then
                        flag1 = 1
                        isValidate = False
                    End If

                    If CDec(flxLinkByCategory(row, "decMarkup")) = 0 Then
                        flag2 = 2
                        isValidate = False
                    End If

                    If flag1 <> 0 Or flag2 <> 0 Then
                        Exit For
                    End If
                End If
            Next

            If flag1 <> 0 AndAlso flag2 <> 0 Then
                MessageBox.Show("Select Price Level and Enter Markup On Cost % for Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf flag1 <> 0 AndAlso flag2 = 0 Then
                MessageBox.Show("Select Price Level for the Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ElseIf flag1 = 0 AndAlso flag2 <> 0 Then
                MessageBox.Show("Enter Markup On Cost % for Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        Else
            If numLinkMarkupPrice.Value = 0 Then
                isValidate = False
                MessageBox.Show("Enter Markup On Cost %.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            End If
        End If
        Return isValidate
    End Function
    ''' <summary>
    ''' Applies the same rules to the link-by-items grid. Any exception, such as CDec failing on a
    ''' non-numeric markup cell, is rethrown to the caller.
    ''' </summary>
    Private Function ValidateLinkByItemsData() As Boolean
        Try
            Dim isValidate As Boolean = True
            Dim flag1 As Integer = 0
            Dim flag2 As Integer = 0

            If cboLinkPriceLevelType.SelectedItem = "Per Item" Then
                For row As Integer = 1 To flxLinkByItems.Rows.Count - 1
                    If flxLinkByItems(row, "blnIsMarkup") Then
                        If String.IsNullOrWhiteSpace(flxLinkByItems(row, "strPriceLevel")) Then
                            isValidate = False
                            flag1 = 1
                        End If

                        If CDec(flxLinkByItems(row, "decMarkup")) = 0 Then
                            isValidate = False
                            flag2 = 2
                        End If

                        If flag1 <> 0 OrElse flag2 <> 0 Then
                            Exit For
                        End If
                    End If
                Next

                If flag1 <> 0 AndAlso flag2 <> 0 Then
                    MessageBox.Show("Select Price Level and Enter Markup On Cost % for Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf flag1 <> 0 AndAlso flag2 = 0 Then
                    MessageBox.Show("Select Price Level for the Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                ElseIf flag1 = 0 AndAlso flag2 <> 0 Then
                    MessageBox.Show("Enter Markup On Cost % for Selected Items.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            Else
                If numLinkMarkupPrice.Value = 0 Then
                    isValidate = False
                    MessageBox.Show("Enter Markup On Cost %.", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If

            Return isValidate

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#Region " Form & Grid Validations "
    Private Sub GoodToGo()
        ' Both the item and description text must be non-empty before details and OK are enabled;
        ' Len returns 0 for empty text, so clearing either field disables them again.
        If Len(txtItem.Text) > 0 And Len(txtDesc.Text) > 0 Then
            tsDetails.Enabled = True
            OK_Button.Enabled = True
        Else
            tsDetails.Enabled = False
            OK_Button.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Finds the first row in flxPricingCopy whose columns 0 and 7 equal those of the edited
    ''' flxPricing row. It copies columns 3 and 5 across, sets column 8 to 1, and copies source
    ''' columns 9 and 10 into copy columns 10 and 11. If no row matches, nothing changes.
    ''' </summary>
    Private Sub FlxAfterEdit(ByVal Col As Integer, ByVal Row As Integer)
        Dim Index As Integer
        For Index = 1 To flxPricingCopy.Rows.Count - 1
            ' The match uses string forms of both key columns, so the values only need to agree as
            ' text; each CDec below throws if its source cell is not numeric.
            If CStr(flxPricingCopy(Index, 0)) = CStr(flxPricing(Row, 0)) And CStr(flxPricingCopy(Index, 7)) = CStr(flxPricing(Row, 7)) Then
                flxPricingCopy(Index, 3) = CDec(flxPricing(Row, 3))
                flxPricingCopy(Index, 5) = CDec(flxPricing(Row, 5))
                flxPricingCopy(Index, 8) = 1
                flxPricingCopy(Index, 10) = CDec(flxPricing(Row, 9))
                flxPricingCopy(Index, 11) = CDec(flxPricing(Row, 10))
                Exit For
            End If

        Next Index
    End Sub
#End Region

End Class
End Namespace

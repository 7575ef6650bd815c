' Loads the newest active, non-revision manufacturing bill of materials for the part number typed
' in txtNumber, showing its header in the description, location, date and quantity controls and
' its components in four grids: inventory, labour, machinery and overheads. Everything runs in one
' sequence on the form's shared connection cn, which is opened if needed and closed in the Finally
' block. The header query produces a BOM ID that becomes the parameter of all four component
' queries; if no header row is found, the ID stays 0 and the component queries still run with 0.
' Each grid is filled by copying query rows into a new DataTable with display column names, then
' setting alignment and number format on those columns by name. Any exception goes to ErrorDialog.
Imports System.Data.SqlClient
Imports C1.Win.C1FlexGrid

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmBrowserInv
	Inherits System.Windows.Forms.Form

#Region " Manufacturing "

	' Refresh Manufacturing
	Private Sub RefreshManufacturing()
		' ** Purpose: retrieve latest manufacturing details

		Try
			' Open Connection
			If cn.State <> ConnectionState.Open Then
				' Opened only when not already open, but the Finally block closes it whatever its
				' state was on entry, so a caller that held cn open will find it closed
				' afterwards.
				cn.Open()
			End If

			' Retrieve latest manufacturing setup
			Dim mManBOMID As Long = 0
			' TOP 1 with dteRevDate DESC picks the latest revision date; if two BOMs share that
			' date, the lower lngManBOMID wins. Inactive rows and rows flagged as revisions are
			' excluded, and the part number is trimmed before matching.
			Dim sqlManBOM As String = "SELECT TOP 1 lngManBOMID, strDesc, strLocation, dteRevDate, decQty FROM tblManBOM WHERE strPartNumber = @SQPartNumber AND bitInactive = 0 AND bitRevision = 0 ORDER BY dteRevDate DESC, lngManBOMID"
			Dim sqlManBOMCmd As New SqlCommand(sqlManBOM, cn)
			sqlManBOMCmd.Parameters.AddWithValue("@SQPartNumber", txtNumber.Text.Trim)
			' The header controls are reset before the read so that a part with no BOM shows blank
			' values rather than those of the previously viewed part.
			txtManDesc.Text = ""
			txtManLoc.Text = ""
			dtpManRevDate.Value = Date.Today
			nudManQty.Value = nudManQty.Minimum
			Using mReader As SqlDataReader = sqlManBOMCmd.ExecuteReader
				' TOP 1 means this loop runs at most once. If no BOM matches, the header controls
				' stay cleared and mManBOMID stays 0.
				While mReader.Read
					mManBOMID = CLng(mReader.Item(0))
					txtManDesc.Text = CStr(mReader.Item(1))
					txtManLoc.Text = CStr(mReader.Item(2))
					' Converting to a short date string and back strips the time of day, so the
					' picker is given only the date part of the stored revision date.
					dtpManRevDate.Value = CDate(Format(CDate(mReader.Item(3)), "SHORT DATE"))
					' The quantity is rounded to four places before it reaches the control, e.g.
					' 2.123456 becomes 2.1235. A value outside the control's Minimum to Maximum
					' range, or a null in any header column, raises an exception that the Catch
					' below reports, and the grids are then not reloaded.
					nudManQty.Value = CDec(FormatNumber(mReader.Item(4), 4))
				End While
				' The reader has to be released before the adapters below execute further commands
				' on the same connection.
				mReader.Close()
			End Using

			' Load Inventory
			' Develop command to populate the grid
			Dim sql As String = "SELECT tblManBOMCompInv.strWCCode, tblManWorkCentre.strDesc AS strWCDesc, tblManBOMCompInv.strPartNumber, tblInv.strDesc AS strPartDesc, tblManBOMCompInv.strLocation, tblManBOMCompInv.decQty, tblInv.strStockUnit AS strUnit " & _
								"FROM tblManBOMCompInv INNER JOIN tblManWorkCentre ON tblManBOMCompInv.strWCCode = tblManWorkCentre.strWCCode " & _
								"INNER JOIN tblInv ON tblManBOMCompInv.strPartNumber = tblInv.strPartNumber " & _
								"WHERE tblManBOMCompInv.lngManBOMID = @SQlngManBOMID ORDER BY tblManBOMCompInv.strWCCode, tblManBOMCompInv.intLineNo"
			Dim cmd As New SqlCommand()
			cmd.CommandText = sql
			cmd.Connection = cn
			' All four component queries take this same BOM ID, so they always describe the header
			' shown above.
			cmd.Parameters.AddWithValue("@SQlngManBOMID", mManBOMID)
			Dim da As New SqlDataAdapter(cmd)
			Dim dt As New DataTable
			' Rows arrive grouped by work centre code and, within each centre, in line-number
			' order; the grid keeps that order.
			da.Fill(dt)
			da.Dispose()

			' Load Grid
			Dim gDT As New DataTable
			' These display names are looked up again by name when the grid columns are formatted
			' below, so renaming one here needs the matching change there. Only Quantity is typed
			' Decimal; the others are string columns.
			gDT.Columns.Add("Work Centre")
			gDT.Columns.Add("Work Centre Description")
			gDT.Columns.Add("Item Code")
			gDT.Columns.Add("Item Description")
			gDT.Columns.Add("Location")
			gDT.Columns.Add("Unit")
			gDT.Columns.Add("Quantity", Type.GetType("System.Decimal"))
			For i As Integer = 0 To dt.Rows.Count - 1
				Dim dr As DataRow = gDT.NewRow()
				dr("Work Centre") = dt.Rows(i)("strWCCode").ToString()
				dr("Work Centre Description") = dt.Rows(i)("strWCDesc").ToString()
				dr("Item Code") = dt.Rows(i)("strPartNumber").ToString()
				dr("Item Description") = dt.Rows(i)("strPartDesc").ToString()
				dr("Location") = dt.Rows(i)("strLocation").ToString()
				dr("Unit") = dt.Rows(i)("strUnit").ToString()
				' FormatNumber rounds to four decimals before the value is stored in the Decimal
				' column, e.g. 3.14159 is stored as 3.1416.
				dr("Quantity") = FormatNumber(dt.Rows(i)("decQty"), 4)
				gDT.Rows.Add(dr)
				gDT.AcceptChanges()
			Next
			' Binding a new table replaces whatever the grid showed for the previous part; the
			' column settings that follow must come after this line because the named columns only
			' exist once it is bound.
			fgManInventory.DataSource = gDT
			' TextAlignFixed right-aligns the header cell and TextAlign the data cells, and the
			' format shows four decimals with thousands grouping, e.g. 1234.5 displays as
			' 1,234.5000.
			fgManInventory.Cols("Quantity").TextAlignFixed = TextAlignEnum.RightCenter
			fgManInventory.Cols("Quantity").TextAlign = TextAlignEnum.RightCenter
			fgManInventory.Cols("Quantity").Format = "#,##0.0000"

			' Load Labour
			' Develop command to populate the grid
			sql = "SELECT tblManBOMCompLab.strWCCode, tblManWorkCentre.strDesc AS strWCDesc, tblManBOMCompLab.strLabCode, tblManLabour.strDesc AS strLabDesc, tblManBOMCompLab.decVariableHours, tblManBOMCompLab.decVariableRate, tblManBOMCompLab.decSetupHours, tblManBOMCompLab.decSetupRate, tblManBOMCompLab.decBreakdownHours, tblManBOMCompLab.decBreakdownRate " & _
				  "FROM tblManBOMCompLab INNER JOIN tblManWorkCentre ON tblManBOMCompLab.strWCCode = tblManWorkCentre.strWCCode " & _
				  "INNER JOIN tblManLabour ON tblManBOMCompLab.strLabCode = tblManLabour.strLabCode " & _
				  "WHERE tblManBOMCompLab.lngManBOMID = @SQlngManBOMID ORDER BY tblManBOMCompLab.strWCCode, tblManBOMCompLab.intLineNo"
			' Labour lines follow the same pattern as inventory: inner joins to work centre and
			' labour code, so a line whose code has no match in either table is left out of the
			' grid.
			Dim cmdLab As New SqlCommand()
			cmdLab.CommandText = sql
			cmdLab.Connection = cn
			cmdLab.Parameters.AddWithValue("@SQlngManBOMID", mManBOMID)
			Dim daLab As New SqlDataAdapter(cmdLab)
			Dim dtLab As New DataTable
			daLab.Fill(dtLab)
			daLab.Dispose()

			' Load Grid
			Dim gDTLab As New DataTable
			gDTLab.Columns.Add("Work Centre")
			gDTLab.Columns.Add("Work Centre Description")
			gDTLab.Columns.Add("Labour Code")
			gDTLab.Columns.Add("Labour Description")
			' The six hour and rate columns are Decimal so the grid sorts and formats them as
			' numbers.
			gDTLab.Columns.Add("Variable Hours", Type.GetType("System.Decimal"))
			gDTLab.Columns.Add("Variable Rate", Type.GetType("System.Decimal"))
			gDTLab.Columns.Add("Setup Hours", Type.GetType("System.Decimal"))
			gDTLab.Columns.Add("Setup Rate", Type.GetType("System.Decimal"))
			gDTLab.Columns.Add("Breakdown Hours", Type.GetType("System.Decimal"))
			gDTLab.Columns.Add("Breakdown Rate", Type.GetType("System.Decimal"))
			For i As Integer = 0 To dtLab.Rows.Count - 1
				Dim dr As DataRow = gDTLab.NewRow()
				dr("Work Centre") = dtLab.Rows(i)("strWCCode").ToString()
				dr("Work Centre Description") = dtLab.Rows(i)("strWCDesc").ToString()
				dr("Labour Code") = dtLab.Rows(i)("strLabCode").ToString()
				dr("Labour Description") = dtLab.Rows(i)("strLabDesc").ToString()
				' Hours and rates are rounded to two decimals, e.g. 7.5 is stored as 7.50.
				dr("Variable Hours") = FormatNumber(dtLab.Rows(i)("decVariableHours"), 2)
				dr("Variable Rate") = FormatNumber(dtLab.Rows(i)("decVariableRate"), 2)
				dr("Setup Hours") = FormatNumber(dtLab.Rows(i)("decSetupHours"), 2)
				dr("Setup Rate") = FormatNumber(dtLab.Rows(i)("decSetupRate"), 2)
				dr("Breakdown Hours") = FormatNumber(dtLab.Rows(i)("decBreakdownHours"), 2)
				dr("Breakdown Rate") = FormatNumber(dtLab.Rows(i)("decBreakdownRate"), 2)
				gDTLab.Rows.Add(dr)
				gDTLab.AcceptChanges()
			Next
			fgManLabour.DataSource = gDTLab
			fgManLabour.Cols("Variable Hours").TextAlignFixed = TextAlignEnum.RightCenter
			fgManLabour.Cols("Variable Rate").TextAlignFixed = TextAlignEnum.RightCenter
			fgManLabour.Cols("Setup Hours").TextAlignFixed = TextAlignEnum.RightCenter
			fgManLabour.Cols("Setup Rate").TextAlignFixed = TextAlignEnum.RightCenter
			fgManLabour.Cols("Breakdown Hours").TextAlignFixed = TextAlignEnum.RightCenter
			fgManLabour.Cols("Breakdown Rate").TextAlignFixed = TextAlignEnum.RightCenter
			fgManLabour.Cols("Variable Hours").TextAlign = TextAlignEnum.RightCenter
			fgManLabour.Cols("Variable Rate").TextAlign = TextAlignEnum.RightCenter
			fgManLabour.Cols("Setup Hours").TextAlign = TextAlignEnum.RightCenter
			fgManLabour.Cols("Setup Rate").TextAlign = TextAlignEnum.RightCenter
			fgManLabour.Cols("Breakdown Hours").TextAlign = TextAlignEnum.RightCenter
			fgManLabour.Cols("Breakdown Rate").TextAlign = TextAlignEnum.RightCenter
			' Two decimals with thousands grouping, e.g. 1500 shows as 1,500.00.
			fgManLabour.Cols("Variable Hours").Format = "#,##0.00"
			fgManLabour.Cols("Variable Rate").Format = "#,##0.00"
			fgManLabour.Cols("Setup Hours").Format = "#,##0.00"
			fgManLabour.Cols("Setup Rate").Format = "#,##0.00"
			fgManLabour.Cols("Breakdown Hours").Format = "#,##0.00"
			fgManLabour.Cols("Breakdown Rate").Format = "#,##0.00"

			' Load Machinery
			' Develop command to populate the grid
			sql = "SELECT tblManBOMCompMach.strWCCode, tblManWorkCentre.strDesc AS strWCDesc, tblManBOMCompMach.strMachCode, tblManMachinery.strDesc AS strMachDesc, tblManBOMCompMach.decVariableHours, tblManBOMCompMach.decVariableRate, tblManBOMCompMach.decSetupHours, tblManBOMCompMach.decSetupRate, tblManBOMCompMach.decBreakdownHours, tblManBOMCompMach.decBreakdownRate " & _
				  "FROM tblManBOMCompMach INNER JOIN tblManWorkCentre ON tblManBOMCompMach.strWCCode = tblManWorkCentre.strWCCode " & _
				  "INNER JOIN tblManMachinery ON tblManBOMCompMach.strMachCode = tblManMachinery.strMachCode " & _
				  "WHERE tblManBOMCompMach.lngManBOMID = @SQlngManBOMID ORDER BY tblManBOMCompMach.strWCCode, tblManBOMCompMach.intLineNo"
			' Machinery lines mirror the labour lines, joined to the machinery table instead of
			' the labour table.
			Dim cmdMach As New SqlCommand()
			cmdMach.CommandText = sql
			cmdMach.Connection = cn
			cmdMach.Parameters.AddWithValue("@SQlngManBOMID", mManBOMID)
			Dim daMach As New SqlDataAdapter(cmdMach)
			Dim dtMach As New DataTable
			daMach.Fill(dtMach)
			daMach.Dispose()

			' Load Grid
			Dim gDTMach As New DataTable
			gDTMach.Columns.Add("Work Centre")
			gDTMach.Columns.Add("Work Centre Description")
			gDTMach.Columns.Add("Machinery Code")
			gDTMach.Columns.Add("Machinery Description")
			gDTMach.Columns.Add("Variable Hours", Type.GetType("System.Decimal"))
			gDTMach.Columns.Add("Variable Rate", Type.GetType("System.Decimal"))
			gDTMach.Columns.Add("Setup Hours", Type.GetType("System.Decimal"))
			gDTMach.Columns.Add("Setup Rate", Type.GetType("System.Decimal"))
			gDTMach.Columns.Add("Breakdown Hours", Type.GetType("System.Decimal"))
			gDTMach.Columns.Add("Breakdown Rate", Type.GetType("System.Decimal"))
			For i As Integer = 0 To dtMach.Rows.Count - 1
				Dim dr As DataRow = gDTMach.NewRow()
				dr("Work Centre") = dtMach.Rows(i)("strWCCode").ToString()
				dr("Work Centre Description") = dtMach.Rows(i)("strWCDesc").ToString()
				dr("Machinery Code") = dtMach.Rows(i)("strMachCode").ToString()
				dr("Machinery Description") = dtMach.Rows(i)("strMachDesc").ToString()
				dr("Variable Hours") = FormatNumber(dtMach.Rows(i)("decVariableHours"), 2)
				dr("Variable Rate") = FormatNumber(dtMach.Rows(i)("decVariableRate"), 2)
				dr("Setup Hours") = FormatNumber(dtMach.Rows(i)("decSetupHours"), 2)
				dr("Setup Rate") = FormatNumber(dtMach.Rows(i)("decSetupRate"), 2)
				dr("Breakdown Hours") = FormatNumber(dtMach.Rows(i)("decBreakdownHours"), 2)
				dr("Breakdown Rate") = FormatNumber(dtMach.Rows(i)("decBreakdownRate"), 2)
				gDTMach.Rows.Add(dr)
				gDTMach.AcceptChanges()
			Next
			' Column names here must match those added above for the alignment and format settings
			' to find them.
			fgManMachinery.DataSource = gDTMach
			fgManMachinery.Cols("Variable Hours").TextAlignFixed = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Variable Rate").TextAlignFixed = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Setup Hours").TextAlignFixed = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Setup Rate").TextAlignFixed = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Breakdown Hours").TextAlignFixed = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Breakdown Rate").TextAlignFixed = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Variable Hours").TextAlign = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Variable Rate").TextAlign = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Setup Hours").TextAlign = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Setup Rate").TextAlign = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Breakdown Hours").TextAlign = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Breakdown Rate").TextAlign = TextAlignEnum.RightCenter
			fgManMachinery.Cols("Variable Hours").Format = "#,##0.00"
			fgManMachinery.Cols("Variable Rate").Format = "#,##0.00"
			fgManMachinery.Cols("Setup Hours").Format = "#,##0.00"
			fgManMachinery.Cols("Setup Rate").Format = "#,##0.00"
			fgManMachinery.Cols("Breakdown Hours").Format = "#,##0.00"
			fgManMachinery.Cols("Breakdown Rate").Format = "#,##0.00"

			' Load Overheads
			' Develop command to populate the grid
			sql = "SELECT tblManBOMCompOverhead.strWCCode, tblManWorkCentre.strDesc AS strWCDesc, tblManBOMCompOverhead.intGLNumber, tblAccounts.strDesc AS strAccDesc, tblManBOMCompOverhead.intDept, tblManBOMCompOverhead.uidCenterID, tblManBOMCompOverhead.decAmount, tblCenters.strLvl1, tblCenters.strLvl2, tblCenters.strLvl3, tblCenters.strLvl4, tblCenters.strLvl5 " & _
				  "FROM tblManBOMCompOverhead INNER JOIN tblManWorkCentre ON tblManBOMCompOverhead.strWCCode = tblManWorkCentre.strWCCode " & _
				  "INNER JOIN tblAccounts ON tblManBOMCompOverhead.intGLNumber = tblAccounts.intGLNumber " & _
				  "LEFT JOIN tblCenters ON tblManBOMCompOverhead.uidCenterID = tblCenters.uidCenterID " & _
				  "WHERE tblManBOMCompOverhead.lngManBOMID = @SQlngManBOMID ORDER BY tblManBOMCompOverhead.strWCCode, tblManBOMCompOverhead.intLineNo"
			' The LEFT JOIN keeps overhead lines that have no center, while the inner joins drop
			' lines whose work centre or GL number has no match.
			Dim cmdOverhead As New SqlCommand()
			cmdOverhead.CommandText = sql
			cmdOverhead.Connection = cn
			cmdOverhead.Parameters.AddWithValue("@SQlngManBOMID", mManBOMID)
			Dim daOverhead As New SqlDataAdapter(cmdOverhead)
			Dim dtOverhead As New DataTable
			daOverhead.Fill(dtOverhead)
			daOverhead.Dispose()

			' Load Grid
			Dim gDTOverhead As New DataTable
			gDTOverhead.Columns.Add("Work Centre")
			gDTOverhead.Columns.Add("Work Centre Description")
			gDTOverhead.Columns.Add("Account Number")
			gDTOverhead.Columns.Add("Account Description")
			gDTOverhead.Columns.Add("Center")
			gDTOverhead.Columns.Add("Amount", Type.GetType("System.Decimal"))
			For i As Integer = 0 To dtOverhead.Rows.Count - 1
				Dim dr As DataRow = gDTOverhead.NewRow()
				dr("Work Centre") = dtOverhead.Rows(i)("strWCCode").ToString()
				dr("Work Centre Description") = dtOverhead.Rows(i)("strWCDesc").ToString()
				' Without a department the raw GL number is shown; with one, the shared settings
				' function builds the displayed account number from the GL number and department.
				If IsDBNull(dtOverhead.Rows(i)("intDept")) Then
					dr("Account Number") = CStr(dtOverhead.Rows(i)("intGLNumber"))
				Else
					dr("Account Number") = NorreLio.Palladium.Common.Settings.mSysFunctions.GetAccountNumberForDisplay(CStr(dtOverhead.Rows(i)("intGLNumber")), CInt(dtOverhead.Rows(i)("intDept"))).ToString()
				End If
				dr("Account Description") = dtOverhead.Rows(i)("strAccDesc").ToString()
				Dim mCenter As String = ""
				' The center path is built only when the overhead line has a center ID, joining
				' the levels with a backslash and skipping null levels; e.g. strLvl1 "A", strLvl2
				' "B" and the rest null give "A\B". If the ID has no matching center row, every
				' level is null and the path ends up empty.
				If Not IsDBNull(dtOverhead.Rows(i)("uidCenterID")) Then
					mCenter = dtOverhead.Rows(i)("strLvl1").ToString()
					If Not IsDBNull(dtOverhead.Rows(i)("strLvl2")) Then mCenter += "\" & dtOverhead.Rows(i)("strLvl2").ToString()
					If Not IsDBNull(dtOverhead.Rows(i)("strLvl3")) Then mCenter += "\" & dtOverhead.Rows(i)("strLvl3").ToString()
					If Not IsDBNull(dtOverhead.Rows(i)("strLvl4")) Then mCenter += "\" & dtOverhead.Rows(i)("strLvl4").ToString()
					If Not IsDBNull(dtOverhead.Rows(i)("strLvl5")) Then mCenter += "\" & dtOverhead.Rows(i)("strLvl5").ToString()
				End If
				' Lines without a center get an empty string, not a null.
				dr("Center") = mCenter
				' The overhead amount is rounded to two decimals like the labour and machinery
				' figures.
				dr("Amount") = FormatNumber(dtOverhead.Rows(i)("decAmount"), 2)
				gDTOverhead.Rows.Add(dr)
				gDTOverhead.AcceptChanges()
			Next
			fgManOverhead.DataSource = gDTOverhead
			fgManOverhead.Cols("Amount").TextAlignFixed = TextAlignEnum.RightCenter
			fgManOverhead.Cols("Amount").TextAlign = TextAlignEnum.RightCenter
			fgManOverhead.Cols("Amount").Format = "#,##0.00"
		Catch ex As Exception
			' Grids already rebound before the failure keep their new data; controls not yet
			' reached keep what they showed before.
			ErrorDialog.Show(ex, Me, False)
		Finally
			' Errors from closing are swallowed so that they cannot replace the exception already
			' reported or raise a second dialog.
			Try
				If cn.State <> ConnectionState.Closed Then
					cn.Close()
				End If
			Catch
			End Try
		End Try
	End Sub

#End Region

End Class
End Namespace

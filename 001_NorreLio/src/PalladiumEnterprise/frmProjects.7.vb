' Turns a list of objects into a DataTable by reflection, with one column per public property of T
' and one row per list item, in list order.
#Region "References"
Imports C1.Win.C1Ribbon
Imports C1.Win.C1FlexGrid
Imports System.Data.SqlClient
Imports System.Net.Mail
Imports Microsoft.Office.Interop
Imports System.Web
Imports System.net
Imports C1.Win.C1Command
Imports ActiveReports.Document
Imports C1.C1Pdf
Imports GrapeCity.ActiveReports.Extensibility
Imports GrapeCity.ActiveReports.Export.Pdf
Imports GrapeCity.ActiveReports.Windows.Document
Imports C1.Win.C1Report
Imports System.Collections.Generic
Imports Palladium.Entities

#End Region

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmProjects
	Inherits System.Windows.Forms.Form


#Region "Methods"

	''' <summary>
	''' Columns come from T's declared type, not from each item's runtime type; an empty list still
	''' yields all columns with no rows.
	''' </summary>
	Public Shared Function ConvertToDataTable(Of T)(list As IList(Of T)) As DataTable
		Dim table = New DataTable()
		Dim fields = GetType(T).GetProperties()
		For Each field In fields
			' DataTable rejects Nullable property types, so their underlying type is used.
			table.Columns.Add(field.Name, If(Nullable.GetUnderlyingType(field.PropertyType), field.PropertyType))
		Next
		For Each item In list
			Dim row = table.NewRow()
			For Each field In fields
				' A property that returns Nothing is stored as DBNull.Value, the DataTable's
				' marker for a missing cell.
				row(field.Name) = If(field.GetValue(item, Nothing), DBNull.Value)
			Next
			' The row joins the table only after every column is filled.
			table.Rows.Add(row)
		Next
		Return table
	End Function


#End Region

End Class

End Namespace

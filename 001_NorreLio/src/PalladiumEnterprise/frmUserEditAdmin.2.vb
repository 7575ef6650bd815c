' Declares part of a Windows form: seven Boolean flags that all start False, a constructor that
' builds the designer controls, and a Dispose override that frees the designer components.
Imports System.Math
Imports System.Data.SqlClient
Imports DevComponents.DotNetBar
Imports C1.Win.C1FlexGrid
Imports PalLogin
Imports pdfDocumentControls
Imports C1.C1Excel
Imports C1.Win.C1Command
Imports DevExpress.Utils
Imports Palladium.DAL
Imports Palladium.Views
Imports Palladium.BusinessService
Imports Palladium.Entities
Imports Palladium_Integras

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmUserEditAdmin
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer

    Dim blnFirstBICheck As Boolean = False
    Dim blnFirstReportsCheck As Boolean = False
    Dim blnReportsCheck As Boolean = False
    ''' <summary>
    ''' Unlike the other flags, which Dim makes private, this one is Public, so code outside the
    ''' form can read or set it.
    ''' </summary>
    Public blnBusyLoading As Boolean = False
    Dim blnFirstRun As Boolean = False
    Dim blnFirstAccesssCheck As Boolean = False
    Dim blnAccesssCheck As Boolean = False

    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is disposed only on an explicit Dispose call, and only if it exists.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs in every case, after the components.
        MyBase.Dispose(disposing)
    End Sub

End Class
End Namespace

' Holds part of the customer form's state and its constructor. The state includes loading and
' new-record flags, lists of COD term names and account tender types, customer name segment
' settings, ESD and Zambia VAT settings, and helper objects. The constructor builds the designer
' controls, records the new-record flag and calls RefreshProvince. It then labels the address and
' contact fields with configurable names from mSystemVariables.
Imports System
Imports DevExpress.XtraEditors
Imports DevExpress.XtraSplashScreen
Imports DevExpress.XtraReports.UI
Imports DevExpress.XtraPrinting
Imports C1.Win.C1FlexGrid
Imports Palladium.Constants
Imports Palladium.Common
Imports Palladium.DataAccess.Repository
Imports Palladium.BusinessService
Imports DevExpress.Office.Utils
Imports Palladium.BusinessService.HelperService
Imports Palladium.BusinessService.API
Imports Palladium.ViewModels
Imports Palladium.Entities
Imports HtmlAgilityPack

Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmCustomer
    Inherits System.Windows.Forms.Form

    Private crmWinDBCallViewModel As CRMWinDBCallViewModel = New CRMWinDBCallViewModel()
    Friend blnLoadingForm As Boolean = False
    Friend lstCODTermNames As List(Of String) = New List(Of String)
    Friend lstAccountTenderTypes As List(Of String) = New List(Of String)
    Friend blnIsNew As Boolean = True

    Private strCustNameSeg1Type As String = "", intCustNameSeg1Count As Integer = 0
    Private strCustNameSeg2Type As String = "", intCustNameSeg2Count As Integer = 0
    Friend guidTempNumber As String = String.Empty

    Friend blnEnvironIntegrationEnabled As Boolean = False

    Dim bitESDEnabled As Boolean = False
    Dim strESDCountry As String = String.Empty
    Dim bitZambiaCustomerVATRequired As Boolean = False
    Dim intZambiaCustomerVATLength As Integer = 0
    Friend blnIsDataLoading As Boolean = False

    Public Sub New(Optional ByVal IsNew As Boolean = False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' This overwrites the field's initial True, so a form built with New() has blnIsNew False
        ' unless a caller passes True.
        blnIsNew = IsNew
        RefreshProvince()
        ' Each label is the configured name plus a colon, so a name of "Province" shows as
        ' "Province:".
        lblProv.Text = mSystemVariables.PL_NameStateProv & ":"
        lblPost.Text = mSystemVariables.PL_NamePostal & ":"
        lblContact.Text = mSystemVariables.PL_NameContact & ":"
        lblContact2.Text = mSystemVariables.PL_NameContact2 & ":"
        lblCity.Text = mSystemVariables.PL_NameCityProv & ":"

    End Sub
#Region "Declarations"

    Dim _cRMCount As Integer = 0
    Dim oldAddress As String = String.Empty
#End Region

#Region "Form Events"

    Public DefaultOptions As CoOptEntity = New CoOptEntity()
    Dim objKenyaTaxHelper As KenyaTaxHelper = New KenyaTaxHelper()

#End Region

End Class
End Namespace

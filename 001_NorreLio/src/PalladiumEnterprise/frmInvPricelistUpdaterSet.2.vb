Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmInvPricelistUpdaterSet
    Inherits System.Windows.Forms.Form

#Region "Variable Declaration"
    Private strMainPricelist As String = "" ' to store main Pricelist 
    Private strPricelist As String = "" ' to store the sub Pricelist
    Private struidPriceBasedID As String = "" ' to store uid price base id
    Private blnPLFlag As Boolean = False ' to see if the pricelist code in the selling grid is already been set
    Private blnIgnoreCall As Boolean = False ' to ignore the VALUE ENTER EVENT if the divisor value is changed inside its own code
    Private strPricelistSelected As String = "" ' Variable used to store the Pricelist selected from the previous form to be the one loaded
    ''' <summary>
    ''' Both lists are created with the form, so they start empty rather than Nothing and can be
    ''' added to without a null check.
    ''' </summary>
    Private lstPricelist As New List(Of PriceListInfo) ' Variable used to declare List of Pricelists that will be used in loading
    Private bIsFromLoad As Boolean = False
    Private listPriceListDetail As New List(Of PriceListInfo)
    ''' <summary>
    ''' Starts at 1, not 0.
    ''' </summary>
    Private iCountPLSellingCopy As Integer = 1
#End Region

#Region "Form Operations"
    ''' <summary>
    ''' InitializeComponent has to run first because it creates every control declared above. The
    ''' selected pricelist code is only stored here, before the form is shown.
    ''' </summary>
    Public Sub New(ByVal PricelistSelected As String)

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        strPricelistSelected = PricelistSelected
    End Sub

#End Region

End Class
End Namespace

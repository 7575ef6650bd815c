' Fills in the display text for GL segment setups and reads two facts from the database: how many
' segment names are configured, and every account's GL number. The first method turns numeric
' account types, classes and group codes into text taken from lookup lists held on the form. The
' two database methods share the form-wide connection. Each opens it if needed and closes it when
' done, even if it was already open before the call.
Imports System.IO.StringReader
Imports System.Xml.XPath
Imports System.Xml.Serialization
Imports System.Data.SqlClient
Imports System.Data
Imports NorreLio.PalladiumEnterprise.Sorting
Imports BasicCommandLibraryVB2013.Components
Imports BasicCommandLibraryVB2013.Command
Imports System.Security.Cryptography
Imports Palladium.DAL
Imports Palladium.ViewModels
Imports Palladium.BusinessService
Imports System.ComponentModel
Imports System.Windows.Forms
Imports NorreLio.PalladiumEnterprise.Base
Namespace NorreLio.PalladiumEnterprise
Partial Public Class frmAccount
    Inherits System.Windows.Forms.Form

#Region "Get the class/group/header"
    Private Sub GetGLSegmentSetup(ByVal lstGLSegmentSetups As BindingList(Of GLSegmentSetup))
        'Get account class and group and assign them to the segment setups
        For Each gsSetup As GLSegmentSetup In lstGLSegmentSetups
            ' Account class numbers form one numbering across all types, so each type subtracts
            ' its own starting offset to index its own list. For example, a Revenue setup with
            ' class 30 reads lstRev(1).
            Select Case gsSetup.intAccType
                Case GLSegmentSetupEnum.AccountType.Asset
                    gsSetup.strAccountClass = lstAssets(gsSetup.intAccClass)
                Case GLSegmentSetupEnum.AccountType.LAE
                    gsSetup.strAccountClass = lstLiab(gsSetup.intAccClass - 10)
                Case GLSegmentSetupEnum.AccountType.Equity
                    gsSetup.strAccountClass = lstEquit(gsSetup.intAccClass - 21)
                Case GLSegmentSetupEnum.AccountType.Revenue
                    gsSetup.strAccountClass = lstRev(gsSetup.intAccClass - 29)
                Case GLSegmentSetupEnum.AccountType.Expense
                    gsSetup.strAccountClass = lstExp(gsSetup.intAccClass - 34)
                Case Else
                    ' Throwing leaves the setups handled earlier in the list already updated.
                    Throw New ArgumentException("Account type is invalid or can't be changed. Type: " & gsSetup.intAccType)
            End Select

            'Get group code
            Select Case gsSetup.intGroupCode
                ' Group codes map to lstAccountGroup at code minus one. Any code other than BS or
                ' PL leaves strAccountGroup unchanged.
                Case GLSegmentSetupEnum.GroupCode.BS
                    gsSetup.strAccountGroup = lstAccountGroup(gsSetup.intGroupCode - 1)
                Case GLSegmentSetupEnum.GroupCode.PL
                    gsSetup.strAccountGroup = lstAccountGroup(gsSetup.intGroupCode - 1)
            End Select
        Next
    End Sub

    Private Function GetMaxSegmentNumber() As Integer
        'Get max segment number (e.g., 4)
        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
        ' Each of the ten segment-name columns adds 1 when it is neither null nor zero-length.
        ' Names in Seg1 to Seg4 only give 4. Only the first row returned is read.
        Dim cmdMax As New SqlCommand("select (case when strSeg1Name is null or (DATALENGTH(strSeg1Name) = 0) then 0 else 1 end) + (case when strSeg2Name is null or (DATALENGTH(strSeg2Name) = 0) then 0 else 1 end) + (case when strSeg3Name is null or (DATALENGTH(strSeg3Name) = 0) then 0 else 1 end) + (case when strSeg4Name is null or (DATALENGTH(strSeg4Name) = 0) then 0 else 1 end) + (case when strSeg5Name is null or (DATALENGTH(strSeg5Name) = 0) then 0 else 1 end) + (case when strSeg6Name is null or (DATALENGTH(strSeg6Name) = 0) then 0 else 1 end) + (case when strSeg7Name is null or (DATALENGTH(strSeg7Name) = 0) then 0 else 1 end) + (case when strSeg8Name is null or (DATALENGTH(strSeg8Name) = 0) then 0 else 1 end) + (case when strSeg9Name is null or (DATALENGTH(strSeg9Name) = 0) then 0 else 1 end) + (case when strSeg10Name is null or (DATALENGTH(strSeg10Name) = 0) then 0 else 1 end) FROM tblGLSegmentFormatSetup", mSystemVariables.cn)
        Using readerMax As SqlDataReader = cmdMax.ExecuteReader
            readerMax.Read()
            ' Read is called before HasRows. With no rows, the function returns the Integer
            ' default of 0.
            If readerMax.HasRows = True Then
                GetMaxSegmentNumber = CType(readerMax(0), Integer)
            End If
            readerMax.Close()
        End Using
        mSystemVariables.cn.Close()
    End Function

    Private Sub AllAccountIntGLNumber()
        If mSystemVariables.cn.State <> ConnectionState.Open Then mSystemVariables.cn.Open()
        Dim cmd As New SqlCommand("select intGLNumber from tblAccounts", mSystemVariables.cn)
        Using reader As SqlDataReader = cmd.ExecuteReader
            While (reader.Read())
                ' The list is never cleared here, so calling this again appends duplicate GL
                ' numbers.
                lstAllAccountIntGLNumber.Add(reader(0))
            End While
            reader.Close()
        End Using
        mSystemVariables.cn.Close()
    End Sub
#End Region

End Class
End Namespace

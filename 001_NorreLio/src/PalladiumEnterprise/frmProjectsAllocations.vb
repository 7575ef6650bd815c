Imports System.Windows.Interop
Imports Palladium.ViewModels

Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' The project allocations of one document (tblProjectAllocations by intDocType and strDocNumber),
''' shown in the ProjectsAllocations window over ProjectsAllocationsViewModel, owned by the calling
''' form. ProjAllocationType gives the intDocType a document's allocations are kept under: the
''' numbers of Palladium.Common.Enums.ProjectAllocationType where that enum has the document, the
''' numbers after it for the documents it lacks.
''' </summary>
Public Class frmProjectsAllocations

    Public Enum ProjAllocationType
        SalesInvoice = 1
        CreditNote = 2
        SalesQuote = 4
        SalesOrder = 5
        DeliveryAdvice = 10
        Repackaging = 11
        CreditRequest = 17
        Adjustment = 18
        InternalRequisition = 19
        IssueRequisition = 20
        IssueWorkInProgress = 21
        ProcessJob = 22
        CloseJob = 23
        JournalEntry = 24
        BankManager = 25
    End Enum

    Private ReadOnly _documentNumber As String
    Private ReadOnly _allocationType As ProjAllocationType

    Public Sub New(documentNumber As String, allocationType As ProjAllocationType)
        _documentNumber = documentNumber
        _allocationType = allocationType
    End Sub

    Public Function ShowDialog(owner As System.Windows.Forms.IWin32Window) As Boolean?
        Dim window As New Global.Palladium.Common.ProjectsAllocations(New ProjectsAllocationsViewModel(_documentNumber, CType(_allocationType, Global.Palladium.Common.Enums.ProjectAllocationType)))
        If owner IsNot Nothing Then
            Dim wih As New WindowInteropHelper(window)
            wih.Owner = owner.Handle
        End If
        Return window.ShowDialog()
    End Function
End Class
End Namespace

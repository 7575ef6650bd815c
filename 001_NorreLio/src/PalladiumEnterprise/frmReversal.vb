Namespace NorreLio.PalladiumEnterprise
''' <summary>
''' Asks for the date of the journal that reverses a recorded receipt or payment. It offers the
''' document's own date, within the dates the company allows; Cancel leaves the document as it is.
''' </summary>
Public Class frmReversal

    Public Enum ReversalType
        Receipt
        Payment
    End Enum

    Public Sub New(ByVal Type As ReversalType, ByVal DocumentDate As Date)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Text = If(Type = ReversalType.Receipt, "Reverse Receipt", "Reverse Payment")
        dtpDocDate.MinDate = mSysVariables.dteEarliestAllowed
        dtpDocDate.MaxDate = mSysVariables.dteMaximumAllowed
        If DocumentDate < dtpDocDate.MinDate Then
            dtpDocDate.Value = dtpDocDate.MinDate
        ElseIf DocumentDate > dtpDocDate.MaxDate Then
            dtpDocDate.Value = dtpDocDate.MaxDate
        Else
            dtpDocDate.Value = DocumentDate
        End If
        CenterToParent()
    End Sub

End Class
End Namespace

' Keeps SMS reminders and received replies in typed lists. A reminder works out its next send date
' by moving NextSendDate forward by Frequency months. The reply list records the largest SendID
' passed through Add, so callers can read it without scanning the list.
Imports System.Data.SqlClient
Namespace NorreLio.PalladiumEnterprise

Public Class clSMSReminders : Inherits CollectionBase

    Public Sub Add(ByVal MessageObject As clSMSReminder)
        InnerList.Add(MessageObject)
    End Sub

    Default Public ReadOnly Property Messages(ByVal Index As Integer) As clSMSReminder
        Get
            Return CType(InnerList.Item(Index), clSMSReminder)
        End Get
    End Property

End Class

Public Class clSMSReminder

    Public CellNumber As String
    Public Message As String
    Public NextSendDate As Date
    Public Frequency As Integer
    Public DatabaseID As Int64

    ''' <summary>
    ''' DateAdd with a month interval clamps to the end of the target month, so 31 January plus one
    ''' month lands on the last day of February.
    ''' </summary>
    Public Function NewSendDate() As Date
        Return DateAdd(DateInterval.Month, Frequency, NextSendDate)
    End Function

End Class


Public Class clSMSReplies : Inherits CollectionBase

    ''' <summary>
    ''' Starts at 0 and only Add raises it, so when every reply has a SendID of 0 or less,
    ''' GetLargestReplyID returns 0.
    ''' </summary>
    Private m_LargestID As Int64

    Public Sub New()
        m_LargestID = 0
    End Sub

    ''' <summary>
    ''' Returns the object it was given, so a caller can build and add a reply in one expression.
    ''' </summary>
    Public Function Add(ByVal ReplyObj As clSMSReply) As clSMSReply
        InnerList.Add(ReplyObj)
        If ReplyObj.SendID > m_LargestID Then
            m_LargestID = ReplyObj.SendID
        End If
        Return ReplyObj
    End Function

    Default Public ReadOnly Property Item(ByVal Index As Integer) As clSMSReply
        Get
            Return CType(InnerList.Item(Index), clSMSReply)
        End Get
    End Property

    Public Function GetLargestReplyID() As Int64
        Return m_LargestID
    End Function

End Class

Public Class clSMSReply

    Public CellNumber As String

    Public Message As String

    Public RecdDate As Date

    Public SendID As Int32 = 0

    Public CustID As String

End Class

End Namespace

Imports System.Data.SqlClient
Imports Palladium.Entities
Imports Palladium.Entities.CommonEntity
Imports Palladium.BusinessService
Imports Palladium.BusinessService.ControlPanel

' Clients of the outside services the sales screens call: the card (Fortified EFT) server and the
' Uganda EFRIS service. Each posts JSON to the address the company's data holds for it (the tender
' type's server, tblEFRISRegisterConfigUganda);
' a failed call reports False / an unsuccessful result and the caller's own handling takes over.
Namespace Palladium.BusinessService.HelperService

    Public Enum DocumentSourceModules
        None
    End Enum

    Public Enum UgandaEFRISTransactionType
        Sales
        CreditNote
        CreditRequest
    End Enum

    Friend Module FiscalServicePost
        Friend Function PostJson(ByVal url As String, ByVal body As Object) As String
            Using client As New System.Net.WebClient()
                client.Headers("Content-Type") = "application/json"
                Return client.UploadString(url, Newtonsoft.Json.JsonConvert.SerializeObject(body))
            End Using
        End Function
    End Module

    Public Class FEFTPaymentHelperService
        Public Property PaymentMethod As String = ""
        Public Property ExceptionDetails As String = ""

        ' Sends each card payment to its tender type's server; False on the first that fails.
        Public Function ProcessFEFTTransaction(ByVal payments As List(Of FEFTPaymentEntity), ByVal source As DocumentSourceModules) As Boolean
            If payments Is Nothing Then Return True
            For Each payment As FEFTPaymentEntity In payments
                PaymentMethod = payment.TenderName
                Try
                    Dim tender As TenderTypesEntity = New TenderTypesService().GetTenderTypeByNameAndType(payment.TenderName, "")
                    If tender Is Nothing OrElse String.IsNullOrEmpty(tender.ServerUrl) Then Throw New Exception("No FEFT server is set for tender " & payment.TenderName & ".")
                    PostJson(tender.ServerUrl, payment)
                Catch ex As Exception
                    ExceptionDetails = ex.Message
                    Return False
                End Try
            Next
            Return True
        End Function
    End Class

    Public Class UgandaEFRISTaxHelper
        Public Sub New()
        End Sub

        Public Sub New(ByVal cn As SqlConnection, ByVal transaction As SqlTransaction, ByVal isPOS As Boolean)
        End Sub

        ' Sends the document to the EFRIS service at the company's configured address.
        Public Function ProcessUgandaEFRISTransactions(ByVal type As UgandaEFRISTransactionType, ByVal documentNumber As String, Optional ByVal originalDocumentNumber As String = "") As UgandaEFRISReturnEntity
            Try
                Dim config As UgandaEFRISTransactionHelperEntity = New UgandaEFRISRegisterConfigService().GetEFRISRegisterUgandaSettings()
                If config Is Nothing OrElse String.IsNullOrEmpty(config.ipAddress) Then Return New UgandaEFRISReturnEntity With {.ErrorMessage = "No EFRIS address is set."}
                Dim answer As String = PostJson("http://" & config.ipAddress & "/" & type.ToString(), New With {.DocumentNumber = documentNumber, .OriginalDocumentNumber = originalDocumentNumber, config.tin})
                Return If(Newtonsoft.Json.JsonConvert.DeserializeObject(Of UgandaEFRISReturnEntity)(answer), New UgandaEFRISReturnEntity With {.IsSuccess = True})
            Catch ex As Exception
                Return New UgandaEFRISReturnEntity With {.ErrorMessage = ex.Message}
            End Try
        End Function
    End Class

End Namespace

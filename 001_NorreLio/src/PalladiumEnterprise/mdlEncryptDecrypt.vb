' Wraps EncryptionHelper string encryption with two application keys, one for general data and one
' for email passwords. Each function returns an empty string for blank input. After passing an
' exception to mdlErrorHandling.HandleError, each also returns an empty string, so a caller cannot
' tell a failure from empty data.
Imports System.Security.Cryptography
Imports Palladium.Common.Helpers

Namespace NorreLio.PalladiumEnterprise
Module mdlEncryptDecrypt


    ''' <summary>
    ''' Decrypt Data Using Palladium Encryption Key
    ''' </summary>
    Public Function DecryptData(strEncryptedData As String) As String

        Dim result As String = String.Empty

        Try

            If String.IsNullOrWhiteSpace(strEncryptedData) Then
                Return result
            End If

            ' Uses the same PL_EncryptKey as EncryptData, so values round-trip only between this
            ' pair.
            result = EncryptionHelper.DecryptString(strEncryptedData, Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKey)

        Catch ex As System.Exception
            mdlErrorHandling.HandleError(ex)
        End Try

        Return result
    End Function

    ''' <summary>
    ''' Encrypt Data using Palladium Encryption Key
    ''' </summary>
    Public Function EncryptData(strDataToEncrypt As String) As String

        Try
            If String.IsNullOrWhiteSpace(strDataToEncrypt) Then
                Return String.Empty
            End If

            ' A blank or whitespace-only input yields an empty string, never an encrypted blank.
            Return EncryptionHelper.EncryptString(strDataToEncrypt, Global.Palladium.Common.Shared.SystemVariables.PL_EncryptKey)

        Catch ex As System.Exception
            mdlErrorHandling.HandleError(ex)
            Return String.Empty
        End Try
    End Function

    ''' <summary>
    ''' Uses EmailPassword_EncryptKey, so it pairs with EncryptPasword rather than with DecryptData.
    ''' </summary>
    Public Function DecryptPasword(strEncryptedData As String) As String

        Dim result As String = String.Empty

        Try

            If String.IsNullOrWhiteSpace(strEncryptedData) Then
                Return result
            End If

            result = EncryptionHelper.DecryptString(strEncryptedData, Global.Palladium.Common.Shared.SystemVariables.EmailPassword_EncryptKey)

        Catch ex As System.Exception
            mdlErrorHandling.HandleError(ex)
        End Try

        Return result

    End Function

    ''' <summary>
    ''' Encrypts with EmailPassword_EncryptKey, so its output is meant for DecryptPasword.
    ''' </summary>
    Public Function EncryptPasword(strDataToEncrypt As String) As String

        Dim result As String = String.Empty

        Try
            If String.IsNullOrWhiteSpace(strDataToEncrypt) Then
                Return result
            End If

            result = EncryptionHelper.EncryptString(strDataToEncrypt, Global.Palladium.Common.Shared.SystemVariables.EmailPassword_EncryptKey)

        Catch ex As System.Exception
            mdlErrorHandling.HandleError(ex)
            Return result
        End Try

        Return result
    End Function


End Module
End Namespace

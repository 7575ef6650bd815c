' Sets the shared flag mSysVariables.blnInvAdjDisallowed from the country and its ESD settings,
' instead of returning a value.
Imports NorreLio.Palladium.Common.Settings

Namespace NorreLio.PalladiumEnterprise
Public Class clCountryValidation
    Public Sub GetInvAdjDisallowed(ByVal strCountry As String, Optional ByVal blnESDEnabled As Boolean = False, Optional ByVal strESDCountry As String = "")
        ' Zambia and Iceland always disallow; Kenya disallows only when ESD is enabled and the ESD
        ' country is also Kenya.
        If StrComp(strCountry, "Zambia", vbTextCompare) = 0 Or StrComp(strCountry, "Iceland", vbTextCompare) = 0 _
            Or (StrComp(strCountry, "Kenya", vbTextCompare) = 0 And blnESDEnabled = True And strESDCountry = "Kenya") Then

            mSysVariables.blnInvAdjDisallowed = True
        Else
            mSysVariables.blnInvAdjDisallowed = False
        End If
    End Sub

End Class
End Namespace

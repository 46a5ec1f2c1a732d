''' <summary>
''' Holds application-wide license state: paths and open streams for two license files beside the
''' executable, version strings, user-facing messages, and structures describing a license and an
''' application profile. VerifyLicenseKey builds a string from a fixed prefix, the entered series ID
''' and the shared strUniqueKey, then asks clsEncryption.SimpleHash to verify the joined key parts
''' as its MD5 hash. strUniqueKey must be set before verification. Module fields initialize on first
''' access, so both license files must exist by then.
''' </summary>
Module clsSecurityModule

    Structure LicenseStructure
        Dim CompanyName As String
        Dim CompanyRegister As String
        Dim RegisterUser As String
        Dim RegisterUnique As String
        Dim RegisterKey As String
        Dim ProductID As String
        Dim TrialVersion As Boolean
        Dim ActivationKey As String
    End Structure

    ' ========================================================================================================
    ' Application Security
    Public ExportPath As String = Application.StartupPath & "\LanleTor.lic"
    Public sProductInfo As String = Application.StartupPath & "\FMerge_Info.lic"
    Public gclsRegsiterUser As New clsRegisterUser
    Public strUniqueKey As String
    Public strActivationKey As String
    ''' <summary>
    ''' FileMode.Open throws if the file is absent, which makes the module's initialization fail on
    ''' first use.
    ''' </summary>
    Public fs As New IO.FileStream(ExportPath, IO.FileMode.Open)
    Public cInfo As New IO.FileStream(sProductInfo, IO.FileMode.Open)
    Public dtblSecurity As DataTable

    ' -------------------------------------------------------------------------------------------------------
    ' Mimetia - Script
    Public strEPSVer As String = "2.1.0"
    Public strPatchVer As String = "2.1.0"
    ' -------------------------------------------------------------------------------------------------------

    Public myLicenseStructure As LicenseStructure
    Public myApplicationProfile As ApplicationProfile
    Public strMsgBoxTitle As String = "Mimetia EPS"
    Public strErrSeriesID As String = "Please enter series ID."
    Public strErrVerifySeriesID As String = "Please verify series ID."
    Public strErrActivationCode As String = "Please enter activation code."
    Public strErrInvalid As String = "The activation code is invalid" _
                                     & vbCrLf & "Please contact your application vendor for confirmation."

    Function strErrorSelect(ByVal strText1 As String, ByVal strText2 As String, ByVal strText3 As String) As String
        ' strErrorSelect("A", "B", "C") gives "Please select either A, " followed by a line break,
        ' then "B", another line break, and "C before continue this action."
        Return "Please select either " & strText1 & ", " & vbCrLf & strText2 & vbCrLf & strText3 & " before continue this action."
    End Function


    Function VerifyLicenseKey(ByVal strSeriesID As String, _
                              ByVal strKey1 As String, _
                              ByVal strKey2 As String, _
                              ByVal strKey3 As String, _
                              ByVal strKey4 As String) As Boolean
        ' With series ID 123 and unique key ABC, the checked text is EPS123ABC; an unset
        ' strUniqueKey concatenates as empty.
        Dim strUser As String = "EPS" & strSeriesID & strUniqueKey
        Dim blnCheck As Boolean
        ' The four key parts are joined with no separator, so only the combined text matters: AB
        ' plus CD verifies the same as A plus BCD.
        blnCheck = clsEncryption.SimpleHash.VerifyHash(strUser, "MD5", strKey1 & strKey2 & strKey3 & strKey4)
        If blnCheck = True Then Return True
        Return False
    End Function

    Structure ApplicationProfile
        Dim CompanyName As String
        Dim CompanyReg As String
        Dim CompanyWeb As String
        Dim CompanyEmail As String
        Dim WebService As String
        Dim ApplicationCode As String
        Dim ApplicationEdition As String
    End Structure

End Module

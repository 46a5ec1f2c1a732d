Imports System.Security.Cryptography


Public Class clsRegisterUser

    ''' <summary>
    ''' Returns a five-element array: element 0 is "true" or "false" in lower case, and elements 1
    ''' to 4 are consecutive eight-character pieces of the key string from gf_LoadWebService, or
    ''' empty strings when no key came back.
    ''' </summary>
    Public Function gf_RetrieveInternetKey(ByRef strSeriesID As String) As String()
        '///**********************************************************************////
        '///* Project      : Fmerge Suite 2009 Financial Systems                 *////
        '///* Module       : Secruity Information                                *////
        '///* Description  : To Retrieve the serial number from the web          *////
        '///* Date         : 19 Oct 2007                                         *////
        '///*                                                                    *////
        '///* ********************************************************************////

        Dim mystrInternetKey(4) As String

        Try

            'instantiate a new class webservice for this application
            Dim strServiceResult As String

            strServiceResult = gf_LoadWebService(strSeriesID)


            ' gf_LoadWebService gives Nothing for an "INVALID:" reply and "" after an exception;
            ' Len of either is 0, so both end in the "false" branch.
            If Len(strServiceResult) > 0 Then
                mystrInternetKey(0) = "true"
                ' Mid clips rather than failing: a 20-character reply gives pieces of 8, 8 and 4
                ' characters and an empty fourth piece, and characters past position 32 are
                ' dropped.
                mystrInternetKey(1) = Mid(strServiceResult, 1, 8)
                mystrInternetKey(2) = Mid(strServiceResult, 9, 8)
                mystrInternetKey(3) = Mid(strServiceResult, 17, 8)
                mystrInternetKey(4) = Mid(strServiceResult, 25, 8)
            Else
                mystrInternetKey(0) = "false"
                mystrInternetKey(1) = ""
                mystrInternetKey(2) = ""
                mystrInternetKey(3) = ""
                mystrInternetKey(4) = ""
            End If

            Return mystrInternetKey

        Catch ex As Exception
            ' The same all-false array as the empty-result branch is returned after the message,
            ' so callers never see the exception itself.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strMsgBoxTitle)
            mystrInternetKey(0) = "false"
            mystrInternetKey(1) = ""
            mystrInternetKey(2) = ""
            mystrInternetKey(3) = ""
            mystrInternetKey(4) = ""
            Return mystrInternetKey
        End Try

    End Function

    Private Function gf_LoadWebService(ByRef strSeriesID As String) As String

        '///**********************************************************************////
        '///* Project      : Fmerge Suite 2009 Financial Systems                 *////
        '///* Module       : Secruity Information                                *////
        '///* Description  : To Retrieve the serial number from the web          *////
        '///* Date         : 19 Oct 2007                                         *////
        '///*                                                                    *////
        '///* ********************************************************************////
        Dim objWebService As New LanleTor.MimetiaWebServices.finWebService
        Dim strKeyReturn As String
        Dim strWebService As String

        ' The URL, application code and strUniqueKey come from shared state that pf_LoadProfile
        ' and gf_LoadSecurity in clsSecurity fill, so those run first to supply real values.
        strWebService = myApplicationProfile.WebService

        Try

            objWebService.Url = strWebService
            strKeyReturn = objWebService.gf_OnlineLicense(myApplicationProfile.ApplicationCode, strSeriesID, _
                                                          strUniqueKey, 0)

            ' Any reply containing "INVALID:" anywhere counts as a rejection: the server text is
            ' shown to the user unchanged and Nothing is returned instead of a key.
            If InStr(strKeyReturn, "INVALID:") > 0 Then

                MsgBox(strKeyReturn, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strMsgBoxTitle)
                Return Nothing
            End If

            Return strKeyReturn

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strMsgBoxTitle)
            Return ""
        End Try
    End Function
End Class

Imports LanleTor.MimetiaWebServices.finWebService
Imports System.IO
Imports System
Imports System.IO.IsolatedStorage
Imports System.Security.Cryptography
Imports System.Management

Public Class clsSecurity

    ''' <summary>
    ''' Returns four strings: element 0 "True" or "False", element 1 a formatted trial end date,
    ''' element 2 "First" when this machine has no stored registration, and element 3 the
    ''' application edition from pf_LoadProfile.
    ''' </summary>
    Public Function gf_LoadSecurity() As String()

        '///**********************************************************************////
        '///* Project      : Fmerge Suite 2009 Financial Systems                 *////
        '///* Module       : Secruity Information                                *////
        '///* Description  : To Retrieve serial number from text file            *////
        '///*                serial number will have been encrypted to guard     *////
        '///*                from being tampered with                            *////
        '///*                                                                    *////
        '///* Date         : 19 Oct 2007                                         *////
        '///*                                                                    *////
        '///* ********************************************************************////
        Dim strResult(3) As String
        Dim strResultAbout(1) As String
        Dim sRow As System.Data.DataRow
        Dim dsSecurity As DataSet = New DataSet
        dtblSecurity = New DataTable

        Try

            'load profile first - to determine versions
            strResultAbout = pf_LoadProfile()

            ' pf_LoadProfile answers "false" only when reading the profile threw; the security
            ' file is then not read at all, and only the edition is passed back.
            If strResultAbout(0) = "false" Then

                strResult(0) = "False"
                strResult(1) = ""
                strResult(2) = ""
                strResult(3) = strResultAbout(1)
                Return strResult

            End If


            strResult(3) = strResultAbout(1)

            ' The board serial number stored in strUniqueKey is both the lookup key below and the
            ' key that gf_LoadWebService in clsRegisterUser sends.
            strUniqueKey = gf_LoadUniqueKey()

            ' fs is read in full into the data set, then closed and disposed here, so it cannot be
            ' read again through this reference.
            dsSecurity.ReadXml(fs)
            fs.Close()
            fs.Dispose()

            ' IndexOf returns -1 when there is no M_SecurityInformation table, and Tables.Item(-1)
            ' then throws into the Catch.
            dtblSecurity = dsSecurity.Tables.Item(dsSecurity.Tables.IndexOf("M_SecurityInformation"))

            With dtblSecurity
                ' Making RegisterUnique the primary key lets Rows.Find look up this machine's row;
                ' duplicate or null values in that column throw here and end in the Catch.
                Dim colVal() As DataColumn = {.Columns("RegisterUnique")}
                .PrimaryKey = colVal
            End With

            ' A file registered on another machine has no row matching this board serial, so Find
            ' returns Nothing and the result is reported like a first run.
            sRow = dtblSecurity.Rows.Find(strUniqueKey)

            If Not IsNothing(sRow) Then

                If dtblSecurity.Rows.Count > 0 Then
                    With sRow
                        myLicenseStructure.CompanyName = .Item("CompanyName")
                        myLicenseStructure.CompanyRegister = .Item("CompanyRegister")
                        myLicenseStructure.RegisterUser = .Item("RegisterUser")
                        myLicenseStructure.RegisterUnique = .Item("RegisterUnique")
                        myLicenseStructure.RegisterKey = .Item("RegisterKey")

                        myLicenseStructure.ProductID = .Item("ProductID")
                        myLicenseStructure.ActivationKey = .Item("ActivationKey")
                        ' An empty TrialVersion is read as a trial; a DBNull value cannot be
                        ' converted by CStr and throws into the Catch.
                        If CStr(.Item("TrialVersion")) = "" Then
                            myLicenseStructure.TrialVersion = True
                        Else
                            myLicenseStructure.TrialVersion = .Item("TrialVersion")
                        End If


                        If myLicenseStructure.TrialVersion = True Then
                            ' The ActivationKey column is parsed as a date, and the trial ends 30
                            ' days after it. An activation ten days back gives an end twenty days
                            ' ahead, so the Else branch runs and element 1 stays empty. An
                            ' activation forty days back gives an end ten days ago, which goes
                            ' into element 1 as "dd MMM yyyy".
                            If DateAdd(DateInterval.Day, 30, CDate(.Item("ActivationKey"))) <= Now Then

                                strResult(0) = "False"
                                strResult(1) = Format(DateAdd(DateInterval.Day, 30, CDate(.Item("ActivationKey"))), "dd MMM yyyy")
                                strResult(2) = ""
                            Else
                                strResult(0) = "False"
                                strResult(1) = ""
                                strResult(2) = ""
                            End If
                        Else
                            strResult(0) = "True"
                            strResult(1) = ""
                            strResult(2) = ""
                        End If


                    End With

                Else
                    strResult(0) = "False"
                    strResult(1) = ""
                    strResult(2) = "First"
                End If

            Else
                strResult(0) = "False"
                strResult(1) = ""
                strResult(2) = "First"
            End If

            Return strResult

        Catch ex As Exception

            ' Element 3 is not reset here, so after a failure past the profile step it still holds
            ' the edition.
            MessageBox.Show(ex.ToString)
            strResult(0) = "False"
            strResult(1) = ""
            strResult(2) = ""
            Return strResult

        End Try

    End Function

    ''' <summary>
    ''' Copies the first row of the first table in cInfo into myApplicationProfile and returns
    ''' "true" plus its ApplicationEdition; an empty table leaves the profile untouched and reports
    ''' "Standard".
    ''' </summary>
    Private Function pf_LoadProfile() As String()

        'Added for version 1.05,
        Dim strResult(1) As String
        Dim dsCompany As DataSet = New DataSet
        Try

            ' cInfo is closed and disposed right after the read, so this reference cannot be read
            ' again.
            dsCompany.ReadXml(cInfo)

            cInfo.Close()
            cInfo.Dispose()
            If dsCompany.Tables(0).Rows.Count > 0 Then

                With dsCompany.Tables(0).Rows(0)
                    myApplicationProfile.CompanyName = .Item("CompanyName")
                    myApplicationProfile.CompanyReg = .Item("CompanyReg")
                    myApplicationProfile.CompanyWeb = .Item("CompanyWeb")
                    myApplicationProfile.CompanyEmail = .Item("CompanyEmail")
                    myApplicationProfile.WebService = .Item("WebService")
                    myApplicationProfile.ApplicationCode = .Item("ApplicationCode")
                    myApplicationProfile.ApplicationEdition = .Item("ApplicationEdition")

                    strResult(0) = "true"
                    strResult(1) = .Item("ApplicationEdition")

                End With
            Else
                strResult(0) = "true"
                strResult(1) = "Standard"
            End If

            Return strResult

        Catch ex As Exception
            ' Only this path returns "false", which gf_LoadSecurity uses to stop before reading
            ' the security file.
            MsgBox(ex.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, strMsgBoxTitle)
            strResult(0) = "false"
            strResult(1) = "Standard"
            Return strResult

        End Try

    End Function

    ''' <summary>
    ''' Walks every Win32_BaseBoard instance through WMI and keeps the SerialNumber of the last one;
    ''' with no instances the result is an empty string.
    ''' </summary>
    Public Function gf_LoadUniqueKey() As String
        'Code to check the host machine
        Dim mcCollection As ManagementObjectCollection
        Dim moSerialNumber As ManagementObject
        Dim osWMISearcher As System.Management.ManagementClass
        Dim osEnumerator As ManagementObjectCollection.ManagementObjectEnumerator
        Dim strBiosID As String = ""

        '1.  Baseboard Serial Number 
        osWMISearcher = New System.Management.ManagementClass("Win32_BaseBoard")
        mcCollection = osWMISearcher.GetInstances()
        osEnumerator = mcCollection.GetEnumerator()

        While osEnumerator.MoveNext()
            moSerialNumber = osEnumerator.Current()
            strBiosID = moSerialNumber.Item("SerialNumber")
        End While


        Return strBiosID

    End Function

    Public Function pf_LoadAbout(ByRef frm As Form) As Boolean
        'This to Load the Diagram

        Dim myAbout As New frmAbout

        With myAbout
            ' The form given must be an MDI container, since setting MdiParent to any other form
            ' throws.
            .MdiParent = frm
            .frm = frm
            .Show()

        End With

    End Function

    ''' <summary>
    ''' Rewrites the company profile into sProductInfo as a one-table data set with schema, copying
    ''' each field from myApplicationProfile except the edition, which is always written as
    ''' "Professional".
    ''' </summary>
    Public Sub UpdateFMergeInfo()

        'Added in Version 1.01, 
        'Update only the company information

        Dim sRow As DataRow
        Dim dtblInfo As DataTable
        Dim dsCompany As DataSet

        Try

            dsCompany = New DataSet
            dtblInfo = New DataTable("M_CompanyInfo")

            With dtblInfo

                .Columns.Add("CompanyName", GetType(System.String))
                .Columns.Add("CompanyReg", GetType(System.String))
                .Columns.Add("CompanyWeb", GetType(System.String))
                .Columns.Add("CompanyEmail", GetType(System.String))
                .Columns.Add("WebService", GetType(System.String))
                .Columns.Add("ApplicationCode", GetType(System.String))
                .Columns.Add("ApplicationEdition", GetType(System.String))

                ' Each column accepts at most 100 characters; a longer profile value throws when
                ' assigned to the row, and the empty Catch then leaves the file unwritten.
                .Columns("CompanyName").MaxLength = 100
                .Columns("CompanyReg").MaxLength = 100
                .Columns("CompanyWeb").MaxLength = 100
                .Columns("CompanyEmail").MaxLength = 100
                .Columns("WebService").MaxLength = 100
                .Columns("ApplicationCode").MaxLength = 100
                .Columns("ApplicationEdition").MaxLength = 100

            End With

            sRow = dtblInfo.NewRow
            With sRow
                .Item("CompanyName") = myApplicationProfile.CompanyName
                .Item("CompanyReg") = myApplicationProfile.CompanyReg
                .Item("CompanyWeb") = myApplicationProfile.CompanyWeb
                .Item("CompanyEmail") = myApplicationProfile.CompanyEmail
                .Item("WebService") = myApplicationProfile.WebService
                .Item("ApplicationCode") = myApplicationProfile.ApplicationCode
                .Item("ApplicationEdition") = "Professional"
            End With

            dtblInfo.Rows.Add(sRow)
            dsCompany.Tables.Add(dtblInfo)
            ' WriteSchema stores the column definitions with the data, so a later ReadXml
            ' recreates the string columns and the M_CompanyInfo table that pf_LoadProfile reads
            ' as Tables(0).
            dsCompany.WriteXml(sProductInfo, XmlWriteMode.WriteSchema)

            Exit Sub

        Catch ex As Exception
        End Try
    End Sub

End Class

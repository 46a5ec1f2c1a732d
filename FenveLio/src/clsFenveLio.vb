Imports FenveLio.clsPatchLibrary
''' <summary>
''' The patch itself: compares the version the installed program records in LanleTor.lic
''' (table M_Version) with the version this patch brings, writes the payload files into the
''' install folder and records the new version there.
''' </summary>
Public Class clsFenveLio
    ' The version the payload carries: the same pair LanleTor writes into M_Version
    ' (clsSecurityModule.strEPSVer / strPatchVer).
    Private strEPSVer As String = "2.1.0"
    Private strPatchVer As String = "2.1.0"
    Public blnMoreLatestVersion As Boolean = False

    ''' <summary>
    ''' True when the install is older than this patch. False stops the patch: with
    ''' blnMoreLatestVersion set the install is already at this version or later, otherwise no
    ''' version could be read from the install.
    ''' </summary>
    Public Function CheckPrevousVersion(ByVal frm As frmPatch) As Boolean
        Dim dsSecurity As DataSet
        Dim intCompare As Integer

        Try
            dsSecurity = New DataSet()
            dsSecurity.ReadXml(frm.txtLocation.Text & "\LanleTor.lic")

            With dsSecurity.Tables("M_Version").Rows(0)
                intCompare = New Version(CStr(.Item("EPSVersion"))).CompareTo(New Version(strEPSVer))
                If intCompare = 0 Then
                    intCompare = New Version(CStr(.Item("PatchVersion"))).CompareTo(New Version(strPatchVer))
                End If
            End With
        Catch ex As Exception
            ' No licence file, no M_Version row or an unreadable version.
            Return False
        End Try

        If intCompare >= 0 Then
            blnMoreLatestVersion = True
            Return False
        End If
        Return True
    End Function

    Public Sub PatchApplication(ByVal frm As frmPatch)
        Dim strLocation As String = frm.txtLocation.Text

        Try
            With frm.ProgressBar
                .Minimum = 0
                .Maximum = 4
                .Step = 1
                .Value = 0
            End With

            'write the program files
            IO.File.WriteAllBytes(strLocation & "\FinEPS.exe", My.Resources.FinEPS)
            frm.ProgressBar.PerformStep()
            IO.File.WriteAllBytes(strLocation & "\LanleTor.dll", My.Resources.LanleTor)
            frm.ProgressBar.PerformStep()
            IO.File.WriteAllBytes(strLocation & "\LorviRix.dll", My.Resources.LorviRix)
            frm.ProgressBar.PerformStep()

            'record the new version
            Call UpdateVersion(strLocation)
            frm.ProgressBar.PerformStep()

            MsgBox(strSuccess, MsgBoxStyle.Information, strMsgBoxTitle)
        Catch ex As Exception
            MsgBox(strFail & vbCrLf & ex.Message, MsgBoxStyle.Critical, strMsgBoxTitle)
        End Try
    End Sub

    ''' <summary>
    ''' Rewrites LanleTor.lic with this patch's version in its M_Version row, the way LanleTor
    ''' writes the file (with its schema).
    ''' </summary>
    Private Sub UpdateVersion(ByVal strLocation As String)
        Dim dsSecurity As New DataSet()
        Dim strLicence As String = strLocation & "\LanleTor.lic"

        dsSecurity.ReadXml(strLicence)
        With dsSecurity.Tables("M_Version").Rows(0)
            .Item("EPSVersion") = strEPSVer
            .Item("PatchVersion") = strPatchVer
        End With
        dsSecurity.WriteXml(strLicence, XmlWriteMode.WriteSchema)
    End Sub
End Class

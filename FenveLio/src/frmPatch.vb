' Lets the user choose the folder of the installed main application, either the fixed default path
' or one picked with a folder browser, and then patch it. Pressing Patch first confirms the
' executable exists in the chosen folder, then refuses to continue while a process of that name is
' running. Next it asks pclsFenveLio to check the installed version, and only calls
' PatchApplication if that check passes. The text in txtLocation and the single pclsFenveLio
' instance are the state shared between these handlers.
Imports VB = Microsoft.VisualBasic
Imports System.Windows.Forms.Application
Imports FenveLio.clsPatchLibrary
Imports System.IO.File
Public Class frmPatch
    Private pclsFenveLio As New clsFenveLio()
    ''' <summary>
    ''' Default install folder; it is written back into txtLocation each time the default box is
    ''' rechecked.
    ''' </summary>
    Private strEPSLocation = "C:\Program Files\Mimetia Technologies\FinEPS"

    Private Sub frmPatch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'set default libary to the default installation
        chkDefault.Checked = True

        ' The box is disabled and read-only so the path changes only through the checkbox or the
        ' browse dialog; the white background keeps it looking like a normal field.
        With txtLocation
            .Enabled = False
            .ReadOnly = True
            .BackColor = System.Drawing.Color.White
            .Text = strEPSLocation

        End With

        btnBrowse.Enabled = False
    End Sub

    Private Sub chkDefault_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDefault.CheckedChanged
        If chkDefault.Checked Then
            txtLocation.Text = strEPSLocation
            btnBrowse.Enabled = False
        Else
            btnBrowse.Enabled = True
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        If FolderBrowserDialog.ShowDialog = DialogResult.OK Then
            txtLocation.Text = FolderBrowserDialog.SelectedPath
        Else
            Exit Sub
        End If


    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Close()
    End Sub

    Private Sub btnPatch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPatch.Click
        Try
            If IO.File.Exists(txtLocation.Text & "\FinEPS.exe") Then

                If CheckInstanceOfApp() = False Then
                    Exit Sub
                End If

                With pclsFenveLio
                    ' The flag is reset before each check so a previous click cannot choose the
                    ' wrong message; a True value after a failed check selects the latest-version
                    ' message.
                    .blnMoreLatestVersion = False
                    If .CheckPrevousVersion(Me) = False Then
                        If .blnMoreLatestVersion = False Then
                            Call gclsError.gf_ErrorHandler("CheckPreviousVersion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False)
                        Else
                            Call gclsError.gf_ErrorHandler("LatestVersion", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, False)
                        End If
                        Exit Sub
                    End If
                End With
                With pclsFenveLio
                    .PatchApplication(Me) ' call function to patch

                End With

            Else
                MsgBox(clsPatchLibrary.strInvalidLocation, MsgBoxStyle.Exclamation, clsPatchLibrary.strMsgBoxTitle) 'alert user
                Exit Sub
            End If

        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, clsPatchLibrary.strMsgBoxTitle)
        End Try
    End Sub

    Private Function CheckInstanceOfApp() As Boolean
        Dim strProcessName As String
        strProcessName = "FinEPS.exe"
        Dim aryProcessList() As Process
        ' GetProcessesByName expects a name without extension, so ".exe" is stripped first.
        aryProcessList = Process.GetProcessesByName(IO.Path.GetFileNameWithoutExtension(strProcessName))

        ' Any running process with that name blocks patching.
        If aryProcessList.Length > 0 Then
            MsgBox(clsPatchLibrary.strMainAppOpen, MsgBoxStyle.Exclamation, clsPatchLibrary.strMsgBoxTitle)
            Return False
        Else
            Return True

        End If

    End Function
End Class

' Restores the application's database file from a chosen .bak backup, using a two-panel form. The
' first panel (gboMain) shows the current company, database code and file location and asks
' whether to continue; Yes switches to the second panel (gboData), and Back switches back. Browse
' accepts a backup only when its file name, up to the first underscore, equals the current
' database code. Finish checks the password, overwrites the database file at strApplicationPath
' and restarts the application.
Imports System.IO

Public Class frmRestore

    Private Sub frmRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtName.Text = strCompanyName
        txtCode.Text = strDBName
        txtLocation.Text = strApplicationPath
        With gboMain
            .Dock = DockStyle.Fill
            .Visible = True
        End With
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' Trial mode blocks the restore before the confirmation prompt, and DefaultButton2 makes
        ' No the default answer.
        If blnTrialVersion Then
            MsgBox(clsErrorMsg.strClsErrorMsgTrailNotAvailable, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If MsgBox(clsYesNo.strClsYesNoRestore, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
            txtCompany.Text = strCompanyName
            txtAbbr.Text = strDBName
            txtPath.Text = strApplicationPath
            ' Both inputs are cleared each time the data panel opens, so an earlier backup choice
            ' or password is never carried over.
            txtBrowse.Text = ""
            txtPassword.Text = ""
            With gboData
                .Dock = DockStyle.Fill
                .Visible = True
            End With
            gboMain.Visible = False
        End If
    End Sub

    Private Sub btnNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNo.Click
        clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        txtName.Text = strCompanyName
        txtCode.Text = strDBName
        txtLocation.Text = strApplicationPath
        With gboMain
            .Dock = DockStyle.Fill
            .Visible = True
        End With
        gboData.Visible = False
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim strUpLoadFile As String
        Dim indx As Short
        Dim strArrArrayStr() As String
        Dim strArrArrayBackUp() As String
        Dim strBackUpFile As String
        OpenFileDialog.Filter = "Back up files (*.bak)|*.bak"
        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            strUpLoadFile = OpenFileDialog.FileName
            ' Only the name after the last directory separator is checked; for example,
            ' C:\Backups\FIN_01.bak gives FIN_01.bak, whose part before the first underscore, FIN,
            ' must equal strDBName.
            strArrArrayStr = Split(Trim(strUpLoadFile), Path.DirectorySeparatorChar)
            indx = strArrArrayStr.Length
            strBackUpFile = CStr(strArrArrayStr(indx - 1))
            strArrArrayBackUp = Split(Trim(strBackUpFile), "_")
            If strArrArrayBackUp(0) = strDBName Then
                txtBrowse.Text = OpenFileDialog.FileName
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgSNotFile, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ' On a mismatch or a cancelled dialog, the text box keeps its earlier value.
                txtBrowse.Text = txtBrowse.Text
            End If
        Else
            txtBrowse.Text = txtBrowse.Text
        End If
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        Dim strDbFile As String
        If txtBrowse.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSelectRestore, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If txtPassword.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        ' A False result from confirmUser ends the restore, with no message shown here.
        If Not confirmUser(txtPassword.Text, strUserLoginID) Then Exit Sub
        strDbFile = strApplicationPath
        ' If either the backup file or the current database file is missing, nothing is copied and
        ' no message is shown.
        If File.Exists(txtBrowse.Text) Then
            If File.Exists(strDbFile) Then
                ' Overwrite is True, so the backup replaces the live database file, and the
                ' restart makes the application reopen it.
                File.Copy(txtBrowse.Text, strDbFile, True)
                MsgBox(clsErrorMsg.strClsErrorMsgSRSSuccess, MsgBoxStyle.Information, strErrorMsgTitle)
                My.Forms.frmMDI.blnShowCloseApplicationMsg = True
                Application.Restart()
            End If
        End If
    End Sub
End Class

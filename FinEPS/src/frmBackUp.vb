' Copies the file at strApplicationPath into a user-chosen folder as a timestamped .bak backup.
' Browse fills the destination box, and Back Up checks the trial flag and destination before
' copying, asking first if that name already exists. Cancel and a successful backup both close the
' form through clsLibrary.closeForm.
Imports System.io
Public Class frmBackUp

#Region " Button - Click Event"


    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        ' On a cancelled dialog the Else branch leaves whatever path was already typed unchanged.
        If FolderBrowserDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtCopyTo.Text = FolderBrowserDialog.SelectedPath
        Else
            If txtCopyTo.Text = "" Then
                txtCopyTo.Text = ""
            Else
                txtCopyTo.Text = txtCopyTo.Text
            End If
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnBackUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBackUp.Click
        If blnTrialVersion Then
            MsgBox(clsErrorMsg.strClsErrorMsgTrailNotAvailable, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        If txtCopyTo.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSBackUp, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        Dim strCopyFrom As String = strApplicationPath
        ' A missing source file ends the backup silently, with no message shown.
        If Not File.Exists(strCopyFrom) Then
            Exit Sub
        End If
        ' The date is yyyyMMdd and the time is HHmm, so 09:05 gives "0905".
        ' Backups made within the same minute share one name.
        Dim strCopyTo As String = txtCopyTo.Text & "\" & strDBName & "_" & Format(Now.Date, "yyyyMMdd") & "_" & Format(Now, "HHmm") & ".bak"

        If File.Exists(strCopyTo) Then
            ' Answering No exits before the success message, so the form stays open for another
            ' attempt.
            If MsgBox(clsErrorMsg.strClsErrorMsgSOverwite, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                File.Copy(strCopyFrom, strCopyTo, True)
            Else
                Exit Sub
            End If
        Else
            File.Copy(strCopyFrom, strCopyTo)
        End If

        MsgBox(clsErrorMsg.strClsErrorMsgSBKSuccess, MsgBoxStyle.Information, strErrorMsgTitle)
        clsLibrary.closeForm(Me)

    End Sub

#End Region

End Class

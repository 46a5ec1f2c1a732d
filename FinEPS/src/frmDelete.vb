Imports System.Data.OleDb
Imports System.IO

''' <summary>
''' Two-step wizard, as frmRestore: gboMain confirms the company, and gboData takes the password.
''' Finish removes the company's tblMain row in EPSsys.mdb and its database file, then restarts
''' the program.
''' </summary>
Public Class frmDelete
    Dim dbSys_conn As New EpsSysConstr
    ''' <summary>
    ''' Rights of the logged-in user on this form; deleting the company takes index 2, the delete
    ''' right.
    ''' </summary>
    Dim strSecurities() As Object = LoginAction("DeleteComp")

    Private Sub frmDelete_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtName.Text = strCompanyName
        txtCode.Text = strDBName
        txtLocation.Text = strApplicationPath
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            btnYes.Enabled = True
        Else
            btnYes.Enabled = False
        End If
        With gboMain
            .Dock = DockStyle.Fill
            .Visible = True
        End With
    End Sub

    Private Sub btnYes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnYes.Click
        ' DefaultButton2 makes No the default answer.
        If MsgBox(clsYesNo.strClsYesNoDeleteComp, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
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
        With gboMain
            .Dock = DockStyle.Fill
            .Visible = True
        End With
        gboData.Visible = False
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        If txtPassword.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If
        If Not confirmUser(txtPassword.Text, strUserLoginID) Then Exit Sub

        ' The abbreviation names one company in tblMain: new, network and restored companies are
        ' refused when theirs is already listed.
        Dim command As New OleDbCommand("DELETE FROM tblMain WHERE Abbr = ?", New OleDbConnection(dbSys_conn.ConnectEPSSysDB))
        command.Parameters.AddWithValue("@Abbr", strDBName)
        Try
            command.Connection.Open()
            command.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            Throw
        Finally
            command.Connection.Close()
        End Try

        ' strApplicationPath is the company file itself.
        If File.Exists(strApplicationPath) Then
            File.Delete(strApplicationPath)
        End If
        MsgBox(clsErrorMsg.strClsErrorMsgSDeleteSuccess, MsgBoxStyle.Information, strErrorMsgTitle)
        My.Forms.frmMDI.blnShowCloseApplicationMsg = True
        ' The company is gone, so the session ends and the program starts again at its first window.
        Application.Restart()
    End Sub
End Class

Imports System.Data.OleDb

''' <summary>
''' User Setup, in the pattern of frmUserGroup: the Browse tab lists the company's users and the
''' Detail tab enters a new one or edits the double-clicked one. The password is stored through
''' Encrypt with the key the login decrypts it with.
''' </summary>
Partial Public Class frmUser
    ''' <summary>
    ''' 0 means a new user is being entered and 1 means an existing user is being edited; btnSave
    ''' branches on it.
    ''' </summary>
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    Public ITransaction As IDbTransaction                       'Transaction
    'Constr Class
    Private db_conn As New constr
    ''' <summary>
    ''' Rights of the logged-in user on this form: 0 save a new user, 1 save changes, 2 delete.
    ''' </summary>
    Dim strSecurities() As Object = LoginAction("UserSetup")

#Region "Form Area"

    Private Sub frmUser_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        cboMain(cboGroup, "SELECT ID, GroupName FROM UserGroup", "GroupName", "ID")
        RefreshDG()
    End Sub

    ''' <summary>
    ''' Reloads the user list. The Delete button follows the delete right and whether any user is
    ''' listed.
    ''' </summary>
    Private Sub RefreshDG()
        Dim strSQL As String

        strSQL = "SELECT UserSetup.ID, UserSetup.UserID, UserSetup.UserName, UserGroup.GroupName, " & _
                 "UserSetup.GroupID, UserSetup.UserPassword " & _
                 "FROM UserSetup LEFT JOIN UserGroup ON UserSetup.GroupID = UserGroup.ID ORDER BY UserSetup.ID"
        dgvUser.DataSource = dtblMain(strSQL)

        'Not allow datagrid sorting
        NotAllowDGvSort(dgvUser)

        'If got delete right or not
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvUser.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Resets the Detail page for a new user; saving it needs the insert right, index 0.
    ''' </summary>
    Private Sub ClearObject()
        txtID.Text = ""
        txtName.Text = ""
        txtPassword.Text = ""
        txtConfirm.Text = ""
        txtID.Enabled = True
        cboGroup.Enabled = True
        If cboGroup.Items.Count > 0 Then cboGroup.SelectedIndex = 0
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
    End Sub

#End Region

#Region "Button Area"

    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        gintMode = EPSLibrary.FormMode.md_Insert
        ClearObject()
        tbcUser.SelectTab("Detail")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        closeForm(Me)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tbcUser.SelectTab("Browse")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' The admin user, whom frmNewCompany gives the company's password, stays.
        If dgvUser.CurrentRow.Cells("UserID").Value = "admin" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSDeleteAdminUser, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf MsgBox(clsYesNo.strClsYesNoDeleteUser, _
              MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
            Dim cnt As New OleDbConnection(db_conn.ConnectDB)
            Dim cmd As New OleDbCommand("DELETE FROM UserSetup WHERE ID = ?", cnt)
            cmd.Parameters.AddWithValue("@ID", dgvUser.CurrentRow.Cells("ID").Value)
            cnt.Open()
            ITransaction = cmd.Connection.BeginTransaction
            cmd.Transaction = ITransaction
            Try
                cmd.ExecuteNonQuery()
                ITransaction.Commit()
            Catch ex As OleDbException
                MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                ITransaction.Rollback()
                Throw
            Finally
                cmd.Dispose()
                cnt.Close()
            End Try

            RefreshDG()
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If btnSaveValidation() = False Then Exit Sub

        ' Both statements take the password, name and group first, and then the key of the row:
        ' the new UserID or the ID of the edited row.
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If checkDuplicate(txtID.Text) = False Then Exit Sub
            If MsgBox(clsYesNo.strClsYesNoUser, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + _
                        MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                saveUser("INSERT INTO UserSetup(UserPassword, UserName, GroupID, UserID) VALUES(?, ?, ?, ?)", txtID.Text)
            End If
        ElseIf gintMode = EPSLibrary.FormMode.md_Update Then
            If MsgBox(clsYesNo.strClsYesNoChanges, _
            MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' The ID is taken from the browse row that is current at save time, as the double-click
                ' left it.
                saveUser("UPDATE UserSetup SET UserPassword = ?, UserName = ?, GroupID = ? WHERE ID = ?", _
                         dgvUser.CurrentRow.Cells("ID").Value)
            End If
        End If
    End Sub

    Private Sub saveUser(ByVal strSQL As String, ByVal objKey As Object)
        Dim cnt As New OleDbConnection(db_conn.ConnectDB)
        Dim cmd As New OleDbCommand(strSQL, cnt)
        cmd.Parameters.AddWithValue("@UserPassword", Encrypt(txtPassword.Text, strPasswordKey))
        cmd.Parameters.AddWithValue("@UserName", txtName.Text)
        cmd.Parameters.AddWithValue("@GroupID", cboGroup.SelectedValue)
        cmd.Parameters.AddWithValue("@Key", objKey)
        cnt.Open()
        ITransaction = cmd.Connection.BeginTransaction
        cmd.Transaction = ITransaction
        Try
            cmd.ExecuteNonQuery()
            tbcUser.SelectTab("Browse")
            ITransaction.Commit()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            cmd.Dispose()
            cnt.Close()
        End Try

        RefreshDG()
    End Sub

    Private Sub tbcUser_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcUser.Click
        ' Clicking a tab header while the Detail page is selected starts a new user, as on the user
        ' group screen; editing is reached only through a double-click on the browse grid.
        If tbcUser.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.md_Insert
            ClearObject()
        End If
    End Sub

#End Region

#Region "Datagrid Area"

    Private Sub dgvUser_CellDoubleClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUser.CellDoubleClick
        ' A double-click on the column header row gives RowIndex -1.
        If e.RowIndex = -1 Then Exit Sub

        gintMode = EPSLibrary.FormMode.md_Update
        With dgvUser.CurrentRow
            txtID.Text = .Cells("UserID").Value
            txtName.Text = .Cells("UserName").Value
            txtPassword.Text = Decrypt(.Cells("UserPassword").Value, strPasswordKey)
            txtConfirm.Text = txtPassword.Text
            cboGroup.SelectedValue = .Cells("GroupID").Value
            ' The user ID is the login name and stays as it is; the admin user also keeps the
            ' System Administrator group.
            txtID.Enabled = False
            cboGroup.Enabled = (.Cells("UserID").Value <> "admin")
        End With

        ' Saving changes needs the update right, index 1.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If
        tbcUser.SelectTab("Detail")
    End Sub

    Private Sub dgvUser_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvUser.DataBindingComplete
        ' ID, GroupID and the stored password stay bound though hidden; delete, edit and save read
        ' them from the row.
        With dgvUser
            .Columns("ID").Visible = False
            .Columns("GroupID").Visible = False
            .Columns("UserPassword").Visible = False
            .Columns("UserID").HeaderText = "User ID"
            .Columns("UserName").HeaderText = "User Name"
            .Columns("UserName").Width = 200
            .Columns("GroupName").HeaderText = "User Group"
            .Columns("GroupName").Width = 200
        End With
    End Sub

#End Region

#Region "Validation"

    Private Function btnSaveValidation() As Boolean
        If txtID.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSUserID, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        If txtName.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSUserName, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        If txtPassword.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgNPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        If txtConfirm.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSRecomfirm, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        If txtPassword.Text <> txtConfirm.Text Then
            MsgBox(clsErrorMsg.strClsErrorMsgSNerifyPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' Shows a message and returns False when a user already has this user ID, which the login
    ''' looks the user up by.
    ''' </summary>
    Private Function checkDuplicate(ByVal strUserID As String) As Boolean
        Dim intReturn As Integer
        Dim cnt As New OleDbConnection(db_conn.ConnectDB)
        Dim cmd As New OleDbCommand("SELECT COUNT(ID) FROM UserSetup WHERE UserID = ?", cnt)
        cmd.Parameters.AddWithValue("@UserID", strUserID)
        cnt.Open()
        Try
            intReturn = cmd.ExecuteScalar
        Finally
            cnt.Close()
        End Try

        If intReturn > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSameUserID, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function

#End Region

End Class

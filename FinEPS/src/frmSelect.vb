' Lists the company entries stored in tblMain and lets the user choose one, then sets the shared
' strDBName, strCompanyName and strApplicationPath values and opens frmSplashLogin. A single click
' on a row checks whether that row's stored path exists. If it does not, the click reveals
' controls to browse for a replacement .mdb or .bak file, or to delete the entry. The OK and
' double-click handlers read the grid's CurrentRow, so they rely on a row having been clicked
' first. Two flags tell FormClosing whether the form closed by going on to login or by Cancel.
Option Explicit On

Imports System.Data.OleDb
Imports LorviRix
Imports System.IO
Public Class frmSelect
    ''' <summary>
    ''' Rows bound to the grid, replaced on every refreshDG call.
    ''' </summary>
    Dim dtblEpsSys As DataTable
    ''' <summary>
    ''' Set only by Cancel, which shows frmEPSmain itself, so FormClosing must not show it again.
    ''' </summary>
    Dim blnCont As Boolean = False
    ''' <summary>
    ''' Set whenever the form closes to go on to frmSplashLogin.
    ''' </summary>
    Dim blnOkCont As Boolean = False
    Dim dbSys_conn As New EpsSysConstr

    Private Sub frmSelect_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only a close through the window's own close box leaves both flags false and returns to
        ' the main form.
        If blnCont = False And blnOkCont = False Then
            frmEPSmain.Show()
        End If
    End Sub
    Private Sub frmSelect_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        refreshDG()
    End Sub
    ''' <summary>
    ''' Rebinding raises DataBindingComplete, which hides the ID and path columns that later
    ''' handlers still read from the row.
    ''' </summary>
    Private Sub refreshDG()
        Dim strSelect As String = "SELECT ID, CompanyName, Abbr, path FROM tblMain ORDER BY ID"
        dtblEpsSys = clsLibrary.dtblSysMain(strSelect)
        dgvSelect.DataSource = dtblEpsSys
    End Sub
    Private Sub dgvSelect_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellClick
        Dim strFileName As String

        strFileName = dgvSelect.CurrentRow.Cells("path").Value

        ' An existing file fills txtPath for FoundDB and hides the recovery controls; a missing
        ' one clears txtPath, disables OK and shows browse and remove.
        If File.Exists(strFileName) Then
            txtPath.Text = dgvSelect.CurrentRow.Cells("path").Value
            btnOk.Enabled = True
            lblPath2.Visible = False
            txtPath2.Visible = False
            btnBrowse.Visible = False
            btnRemove.Visible = False
        Else
            btnOk.Enabled = False
            btnRemove.Visible = True
            txtPath.Text = ""
            MsgBox(clsErrorMsg.strClsErrorMsgOriNotFound, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            lblPath2.Visible = True
            ' Keeps the hint from being appended again each time a row with a missing file is
            ' clicked.
            If lblPath2.Text.Contains(" specify where is your current system is locate.") = False Then
                lblPath2.Text = lblPath2.Text + " specify where is your current system is locate."
            End If
            txtPath2.Visible = True
            txtPath2.Text = ""
            btnBrowse.Visible = True
        End If
    End Sub
    Private Sub dgvSelect_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSelect.CellDoubleClick

        ' Header clicks have row index -1; while the recovery controls are visible, txtPath is
        ' empty and there is nothing valid to open.
        If e.RowIndex = -1 Then
            Exit Sub
        ElseIf txtPath2.Visible = True Then
            Exit Sub
        End If

        With dgvSelect
            strDBName = .CurrentRow.Cells("abbr").Value
            strCompanyName = .CurrentRow.Cells("CompanyName").Value
        End With

        FoundDB()
    End Sub
    Private Sub dgvSelect_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSelect.DataBindingComplete
        With dgvSelect
            .Columns("ID").Visible = False
            .Columns("path").Visible = False
            .Columns("CompanyName").HeaderText = "Company Name"
            .Columns("CompanyName").Width = 350
            .Columns("abbr").HeaderText = "Abbreviation code"
            .Columns("abbr").Width = 150
        End With
    End Sub
    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOk.Click
        With dgvSelect
            strDBName = .CurrentRow.Cells("abbr").Value
            strCompanyName = .CurrentRow.Cells("CompanyName").Value
        End With

        ' A hidden txtPath2 means the clicked row's stored file exists and txtPath holds it.
        If txtPath2.Visible = False Then
            FoundDB()
        Else
            strApplicationPath = txtPath2.Text

            ' Takes the text after the last backslash and its last dot-separated piece as the
            ' extension, e.g. "C:\data\ABC.mdb" gives "ABC.mdb", then "mdb"; the comparison is
            ' case-sensitive, so "MDB" takes neither branch and the form stays open.
            Dim strPath() As String = Split(Trim(txtPath2.Text), "\")
            Dim sindex As Short = strPath.Length
            Dim str As String = strPath(sindex - 1)
            Dim strfile() As String = Split(Trim(str), ".")
            Dim length As Short = strfile.Length
            Dim strEx As String = ""

            If strfile(length - 1) = "mdb" Then
                ' Stores the chosen .mdb as this row's path in tblMain so later selections find it
                ' directly.
                updateEPSsysPath(txtPath2.Text)
                With frmSplashLogin
                    .lblComp.Text = strCompanyName
                    .Show()
                End With
                blnOkCont = True
                Me.Close()
            ElseIf strfile(length - 1) = "bak" Then
                ' The backup is copied over the row's original stored path, overwriting any file
                ' there, and that original path becomes the application path; tblMain is left
                ' unchanged.
                Dim sNewFile As String = dgvSelect.CurrentRow.Cells("path").Value
                strApplicationPath = sNewFile

                If File.Exists(txtPath2.Text) Then
                    File.Copy(txtPath2.Text, sNewFile, True)
                End If

                With frmSplashLogin
                    .lblComp.Text = strCompanyName
                    .Show()
                End With

                blnOkCont = True
                Me.Close()
            End If
        End If
    End Sub
    Private Sub FoundDB()
        ' txtPath holds a path only when CellClick found the stored file.
        strApplicationPath = txtPath.Text
        With frmSplashLogin
            .lblComp.Text = strCompanyName
            .Show()
        End With
        blnOkCont = True
        Me.Close()
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Set before Close so FormClosing does not also show the main form.
        blnCont = True
        Me.Close()
        frmEPSmain.Show()
    End Sub
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim strEx As String = ""
        Dim strOrFile As String = ""

        OpenFileDialog.Filter = "Access file and Back up file(*.mdb; *.bak)|*.mdb; *.bak"


        If OpenFileDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            Dim str As String = OpenFileDialog.FileName
            Dim strPath() As String = Split(Trim(str), "\")
            Dim sindex As Short = strPath.Length
            Dim strstr As String = strPath(sindex - 1)
            Dim strfile() As String = Split(Trim(strstr), ".")
            Dim length As Short = strfile.Length

            ' A chosen file is accepted only when its base name matches the row's abbreviation,
            ' e.g. "ABC.mdb" gives "ABC".
            If strfile(length - 1) = "mdb" Then

                strOrFile = strfile(0)

                If strOrFile = dgvSelect.CurrentRow.Cells("abbr").Value Then

                    txtPath2.Text = str
                    btnOk.Enabled = True
                Else
                    MsgBox(clsErrorMsg.strClsErrorMsgWrong, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    txtPath2.Text = txtPath2.Text
                End If

            ElseIf strfile(length - 1) = "bak" Then
                ' For backups the abbreviation is the part before the first underscore, e.g.
                ' "ABC_1.bak" gives "ABC".
                Dim strBakFile() As String = Split(Trim(strfile(0)), "_")

                strOrFile = strBakFile(0)

                If strOrFile = dgvSelect.CurrentRow.Cells("abbr").Value Then

                    txtPath2.Text = str
                    btnOk.Enabled = True
                Else
                    MsgBox(clsErrorMsg.strClsErrorMsgWrong, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    txtPath2.Text = txtPath2.Text
                End If
            End If
        Else
            txtPath2.Text = txtPath2.Text
        End If
    End Sub
    Private Sub updateEPSsysPath(ByVal strPath As String)
        ' OleDb binds the "?" markers by position, so the path parameter must be added before the
        ' ID parameter.
        Dim strQuery As String = "UPDATE tblMain SET path = ?"
        strQuery = strQuery & " WHERE ID = ?"
        Dim command As New OleDbCommand(strQuery, New OleDbConnection(dbSys_conn.ConnectEPSSysDB))
        command.Parameters.AddWithValue("@path", strPath)
        command.Parameters.AddWithValue("@ID", dgvSelect.CurrentRow.Cells("ID").Value)

        Try
            command.Connection.Open()
            command.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ' The error is shown and then rethrown, so btnOk_Click stops before it opens the login
            ' form; Finally still closes the connection.
            Throw
        Finally
            command.Connection.Close()
        End Try
    End Sub
    Private Sub btnRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRemove.Click
        ' DefaultButton2 makes No the default answer to the delete prompt.
        If MsgBox(clsYesNo.strClsYesNoRemoveCompany, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question Or MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = vbYes Then
            Dim strQuery As String = "DELETE FROM tblMain WHERE ID = ?"
            Dim command As New OleDbCommand(strQuery, New OleDbConnection(dbSys_conn.ConnectEPSSysDB))
            command.Parameters.AddWithValue("@ID", dgvSelect.CurrentRow.Cells("ID").Value)

            Try
                command.Connection.Open()
                command.ExecuteNonQuery()
                lblPath2.Visible = False
                txtPath2.Visible = False
                btnBrowse.Visible = False
                btnOk.Enabled = False
                btnRemove.Visible = False
            Catch ex As Exception
                MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                Throw
            Finally
                command.Connection.Close()
                ' Runs even when the delete fails, so the grid is reloaded from tblMain before the
                ' exception is rethrown.
                refreshDG()
            End Try
        End If
    End Sub
End Class

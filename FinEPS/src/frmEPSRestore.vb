' Restores a company from a .bak backup and registers it in tblMain. Load reads the registered
' companies once. Browse copies the chosen backup as a temporary .mdb into a fixed subfolder
' beside it and points EPSLibrary.strApplicationPath at that copy. It then reads the copy's
' Systems row, deletes the copy and rejects the backup unless it is marked "EPS" and neither its
' name prefix nor its company name is registered yet. OK copies the backup into the chosen folder,
' inserts a tblMain row and restarts the application, reusing strChecking from the last browse.
Imports System.Data.OleDb
Imports System.IO
Public Class frmEPSRestore
    ''' <summary>
    ''' Snapshot of tblMain that getFileExists searches for duplicates.
    ''' </summary>
    Dim dtblEPSSys As DataTable
    Dim strFileName As String = ""
    ''' <summary>
    ''' Two entries from checkEPSRestore: index 0 is the EPS marker and index 1 is the company name,
    ''' which btnOK_Click later stores in tblMain.
    ''' </summary>
    Dim strChecking As String()
    ''' <summary>
    ''' Set to True when the form leaves through Cancel or a restart, so FormClosing does not show
    ''' the main form a second time.
    ''' </summary>
    Dim blnCont As Boolean = False
    Dim db_conn As New EpsSysConstr

    Private Sub frmEPSRestore_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blnCont = False Then
            frmEPSmain.Show()
        End If
    End Sub

    Private Sub frmEPSRestore_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strFindSys As String = "SELECT * FROM tblMain"
        ' Registered companies are read once at load, so entries added later are not seen by
        ' getFileExists.
        dtblEPSSys = clsLibrary.dtblSysMain(strFindSys)
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        'clear
        strFileName = ""
        txtLocation.Text = ""
        btnSelectBrowse.Visible = False
        txtSelectLocation.Visible = False
        txtSelectLocation.Text = ""
        lblSelect.Visible = False
        btnOK.Enabled = False
        Me.OpenFileDialog.Filter = "Back up file (*.bak)|*.bak"

        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            Dim strBranches As String = OpenFileDialog.FileName
            Dim strChildPath As String = ""
            ' The text before the first underscore of the file name is the prefix. For example,
            ' C:\Backups\ABC_01.bak gives ABC_01.bak and then ABC. A name without an underscore
            ' keeps its extension, so ABC.bak gives ABC.bak.
            Dim SourceArray As String() = Split(Trim(strBranches), Path.DirectorySeparatorChar)
            Dim intIndex As Int16 = SourceArray.Length
            Dim intCount As Int16
            Dim strCut As String = SourceArray(intIndex - 1)
            Dim strCutFileArray As String() = Split(Trim(strCut), "_")
            Dim strCutFile As String = strCutFileArray(0)

            strFileName = strCutFile
            Dim strOrg As String = ""
            ' Rebuilds the backup's folder with a trailing backslash (C:\Backups\) and adds a
            ' fixed subfolder name for the temporary copy.
            For intCount = 0 To SourceArray.Length - 2 Step 1
                strOrg += SourceArray(intCount) + "\"
            Next
            strOrg += "EPS Checking EPS Columns New Folder 100"

            strChildPath = strOrg
            System.IO.Directory.CreateDirectory(strOrg)
            strOrg = strOrg + "\" + strCutFile + ".mdb"
            Try
                ' Copying under an .mdb name lets the backup be opened as a database. An existing
                ' temporary copy is overwritten.
                System.IO.File.Copy(strBranches, strOrg, True)
                EPSLibrary.strApplicationPath = strOrg
                strChecking = checkEPSRestore()
            Catch ex As Exception
                MsgBox(clsErrorMsg.strClsErrorMsgInvalid, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            Finally
                ' Finally also runs after the Exit Sub in the Catch, so the temporary copy and its
                ' folder are removed on every path.
                System.IO.File.Delete(strOrg)
                System.IO.Directory.Delete(strChildPath)
            End Try
            ' strChecking(0) stays "" when Systems has no rows, so an empty backup is also
            ' rejected here.
            If strChecking(0) <> "EPS" Then
                MsgBox(clsErrorMsg.strClsErrorMsgInvalid, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub

            End If
            ' The prefix serves as the abbreviation. A match on either the abbreviation or the
            ' company name blocks the restore.
            If getFileExists(strCutFile, strChecking(1)) = True Then
                MsgBox(clsErrorMsg.strClsErrorMsgNotAllow, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
            ' Only a backup that passed every check reveals the target selection. btnOK is enabled
            ' later by btnSelectBrowse_Click.
            txtSelectLocation.Visible = True
            btnSelectBrowse.Visible = True
            lblSelect.Visible = True
            txtLocation.Text = strBranches
        End If
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' A visible target box shows that the last browse passed all checks.
        If txtSelectLocation.Visible = False Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSelectRestore, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Else
            If txtSelectLocation.Visible = True Then
                If txtSelectLocation.Text = "" Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSelect, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
            End If

            Dim strBranchPath As String = txtLocation.Text
            Dim TargetPath As String = txtSelectLocation.Text
            ' Derives the same prefix from txtLocation as btnBrowse_Click did, so the target
            ' becomes <folder>\<prefix>.mdb.
            Dim SourceArray As String() = Split(Trim(strBranchPath), Path.DirectorySeparatorChar)
            Dim intIndex As Int16 = SourceArray.Length
            Dim strCut As String = SourceArray(intIndex - 1)
            Dim strCutFileArray As String() = Split(Trim(strCut), "_")
            Dim strCutFile As String = strCutFileArray(0)

            If System.IO.File.Exists(strBranchPath) Then
                If System.IO.File.Exists(TargetPath + "\" + strCutFile + ".mdb") Then
                    If MsgBox(clsErrorMsg.strClsErrorMsgOverwite, MsgBoxStyle.Critical + MsgBoxStyle.YesNo + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                        System.IO.File.Copy(strBranchPath, TargetPath + "\" + strCutFile + ".mdb", True)
                        EPSLibrary.strApplicationPath = TargetPath + "\" + strCutFile + ".mdb"

                        ' InsertToEpsSys has already shown the error. Leaving here keeps the
                        ' copied file in place, unregistered, and does not restart.
                        Try
                            InsertToEpsSys(strChecking(1), strCutFile, TargetPath + "\" + strCutFile + ".mdb")
                        Catch ex As OleDbException
                            Exit Sub
                        End Try
                        ' Set before the restart so that closing this form does not also show
                        ' frmEPSmain.
                        blnCont = True
                        Application.Restart()
                    Else
                        Exit Sub
                    End If
                Else
                    ' This copy has no overwrite flag, because this branch runs only when the
                    ' target file is absent.
                    System.IO.File.Copy(strBranchPath, TargetPath + "\" + strCutFile + ".mdb")
                    EPSLibrary.strApplicationPath = TargetPath + "\" + strCutFile + ".mdb"
                    Try
                        InsertToEpsSys(strChecking(1), strCutFile, TargetPath + "\" + strCutFile + ".mdb")
                    Catch ex As OleDbException
                        Exit Sub
                    End Try
                    blnCont = True
                    Application.Restart()
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Returns True when any tblMain row matches the abbreviation or the company name. Single
    ''' quotes are doubled for the Select filter literal, so O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Function getFileExists(ByVal strAbbr As String, ByVal strName As String) As Boolean
        If strName.Contains("'") = True Then
            strName = strName.Replace("'", "''")
        End If
        strAbbr = strAbbr.Replace("'", "''")

        Dim Find As DataRow() = dtblEPSSys.Select("Abbr = '" + strAbbr + "' OR CompanyName = '" + strName + "'")
        If Find.Length > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    Private Sub btnSelectBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectBrowse.Click
        If FolderBrowserDialog.ShowDialog = Windows.Forms.DialogResult.OK Then
            txtSelectLocation.Text = FolderBrowserDialog.SelectedPath
            btnOK.Enabled = True
        Else
            ' Cancelling the folder dialog leaves the previous folder and the state of btnOK
            ' unchanged.
            txtSelectLocation.Text = txtSelectLocation.Text
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' blnCont is set before Close so that FormClosing does not show the main form. It is then
        ' shown once here.
        blnCont = True
        Close()
        frmEPSmain.Show()
    End Sub
  
    ''' <summary>
    ''' OleDb binds the question-mark parameters by position and ignores their names, so the three
    ''' AddWithValue calls must stay in column order. Errors are shown and rethrown for the caller,
    ''' and the connection is closed in Finally either way.
    ''' </summary>
    Private Sub InsertToEpsSys(ByVal strComp As String, ByVal strAbbr As String, ByVal strPath As String)
        Dim StrExec As String
        StrExec = "INSERT INTO tblMain(CompanyName, " & _
                "Abbr, " & _
                "Path)" & _
                "Values(?, ?, ?)"
        Dim db_Connection As New OleDbConnection(db_conn.ConnectEPSSysDB)
        Dim db_Command As New OleDbCommand(StrExec, db_Connection)
        db_Command.Parameters.AddWithValue("@CompanyName", strComp)
        db_Command.Parameters.AddWithValue("@Abbr", strAbbr)
        db_Command.Parameters.AddWithValue("@Path", strPath)
        Try
            db_Connection.Open()
            db_Command.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            Throw
        Finally
            db_Connection.Close()
        End Try
    End Sub
    Private Function checkEPSRestore() As String()
        Dim strFind As String
        Dim dtbl As DataTable
        ' New String(1) has upper bound 1, so the array holds two entries. Both start as "" so
        ' that callers get empty strings, not Nothing, when Systems has no rows.
        Dim strEPS As String() = New String(1) {}
        Dim count As Int16

        For count = 0 To strEPS.Length - 1 Step 1
            strEPS(count) = ""
        Next

        strFind = "SELECT EPS, CompanyName FROM Systems"
        dtbl = clsLibrary.dtblMain(strFind)
        With dtbl
            If .Rows.Count > 0 Then
                ' Only the first row of Systems is used.
                strEPS(0) = .Rows(0)("EPS")
                strEPS(1) = .Rows(0)("CompanyName")
            End If
        End With
        Return strEPS
    End Function
End Class

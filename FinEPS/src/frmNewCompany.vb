' Runs a two-panel wizard that creates a new company. Load reads tblMain, and the Next and Back
' buttons swap gboData1 and gboData2. Finish validates the inputs against that snapshot, inserts
' the company row into the system database and copies the template database to <path>\<Abbr>.mdb.
' It then sets the shared path and name globals and runs loginProcess followed by
' ResetSysAdminPasswordAndUpdateCompNameAndOpenfrmMDI. Each of those two steps opens its own
' connection and transaction, stores it in ITransaction, and shares blnBadDateFormat, which picks
' the window opened at the end.
Imports System.Globalization

Public Class frmNewCompany

#Region "Declaration"
    Private blnCont As Boolean = False
    ''' <summary>
    ''' Set by loginProcess when the short date pattern holds a day name, and read by the reset step
    ''' to open frmEPSmain instead of frmMDI.
    ''' </summary>
    Private blnBadDateFormat As Boolean = False
    ''' <summary>
    ''' Snapshot of tblMain taken once in Load, so a company added after the form opened is not seen
    ''' by the duplicate checks.
    ''' </summary>
    Private dtblEPSSysMaintbl As DataTable
    ''' <summary>
    ''' Holds the transaction most recently begun by loginProcess or the reset step, since each
    ''' assigns a new one.
    ''' </summary>
    Public ITransaction As IDbTransaction
    Dim dbSys_conn As New EpsSysConstr
    Dim db_conn As New constr
#End Region

#Region "Public Functions"
    ''' <summary>
    ''' Acts on whichever transaction ITransaction currently holds, and does nothing while it is
    ''' Nothing.
    ''' </summary>
    Public Sub Commit()
        If Not ITransaction Is Nothing Then ITransaction.Commit()
    End Sub

    Public Sub RollBack()
        If Not ITransaction Is Nothing Then ITransaction.Rollback()
    End Sub
#End Region

#Region "Events"
    Private Sub frmNewCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The tblMain snapshot is loaded before the first panel is shown, so the duplicate checks
        ' in Finish can rely on it.
        getDtblData()

        With gboData1
            .Dock = DockStyle.Fill
            .Visible = True
        End With
    End Sub

    Private Sub btnPn1Cancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPn1Cancel.Click
        blnCont = True
        Me.Close()
        frmEPSmain.Show()
    End Sub

    ''' <summary>
    ''' Next only swaps panels; no input is checked until Finish.
    ''' </summary>
    Private Sub btnPn1Next_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPn1Next.Click
        With gboData2
            .Dock = DockStyle.Fill
            .Visible = True
        End With
        gboData1.Visible = False

        'show the default installed path for the open file dialog's path
        txtPath.Text = Application.StartupPath
    End Sub

    Private Sub btnBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBack.Click
        gboData2.Visible = False

        With gboData1
            .Dock = DockStyle.Fill
            .Visible = True
        End With
    End Sub

    ''' <summary>
    ''' Cancelling the dialog leaves txtPath as it was.
    ''' </summary>
    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim strNewPath As String

        If FolderBrowserDialog.ShowDialog() = DialogResult.OK Then
            strNewPath = FolderBrowserDialog.SelectedPath
            txtPath.Text = strNewPath
        Else
            strNewPath = txtPath.Text
            txtPath.Text = strNewPath
        End If

    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click

        ' The checks run in order and stop at the first failure, so the user sees one message at a
        ' time.
        If txtName.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgNCompanyName, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If txtAbbr.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgNAbbr, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If txtPath.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgNPath, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If txtPassword.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgNPW, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        If txtRecomfirm.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSRecomfirm, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        ' This is an exact, case-sensitive comparison of the two password boxes.
        If txtPassword.Text <> txtRecomfirm.Text Then
            MsgBox(clsErrorMsg.strClsErrorMsgSNerifyPW, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        ' Names and abbreviations are compared after ToLower, so "Abc Ltd" clashes with a stored
        ' "ABC LTD"; an empty tblMain skips both loops.
        With dtblEPSSysMaintbl
            If .Rows.Count > 0 Then
                Dim i As Int16
                For i = 0 To .Rows.Count - 1
                    If txtName.Text.ToLower = .Rows(i).Item("CompanyName").ToLower Then
                        MsgBox(clsErrorMsg.strClsErrorMsgSSameName, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        Exit Sub
                    End If
                Next

                For i = 0 To .Rows.Count - 1
                    If txtAbbr.Text.ToLower = .Rows(i).Item("Abbr").ToLower Then
                        MsgBox(clsErrorMsg.strClsErrorMsgSSameAbbr, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        Exit Sub
                    End If
                Next
            End If
        End With


        Dim strEPSApplicationPath As String
        ' strCompanyName takes the new name before the file checks below, so it is already changed
        ' if one of them exits.
        strCompanyName = txtName.Text

        '---------------------------------------------------------------------
        'this coding is to insert a new row into the tblMain table
        '--------------------------------------------------------------------        
        strEPSApplicationPath = strOriginalEPS2ApplicationPath
        If Not System.IO.File.Exists(strEPSApplicationPath) Then
            MsgBox("The template database was not found: " & strEPSApplicationPath, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If
        ' The target is built by plain concatenation, for example path "C:\Data" and abbreviation
        ' "ABC" give "C:\Data\ABC.mdb"; the same expression is used for the copy, the stored Path
        ' and strApplicationPath.
        If System.IO.File.Exists(txtPath.Text & "\" & txtAbbr.Text & ".mdb") Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSameAbbr, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Exit Sub
        End If

        ' The tblMain row is inserted before the copy; if the insert throws, the exception leaves
        ' this handler and no file is copied.
        setFinalProcess()

        'copy the empty template database as the new company database
        ' File.Copy does not overwrite, so the template and the target <Abbr>.mdb are both
        ' checked before the tblMain row is inserted.
        If System.IO.File.Exists(strEPSApplicationPath) Then
            System.IO.File.Copy(strEPSApplicationPath, txtPath.Text & "\" & txtAbbr.Text & ".mdb")
        End If
        ' These globals are set after the copy and before loginProcess and the reset step, which
        ' open their connections through db_conn.
        strApplicationPath = txtPath.Text & "\" & txtAbbr.Text & ".mdb"
        strDBName = txtAbbr.Text

        '---------------------------------------------------------------------
        'this coding is to validate user login ID, Name, and password 
        'and to set up the user login value, group value and action value.
        '--------------------------------------------------------------------
        loginProcess()

        '---------------------------------------------------------------------
        'this coding is to reset System Admin's password by using newly input 
        'admin user password; and continue to open frmMDI.
        '--------------------------------------------------------------------
        ResetSysAdminPasswordAndUpdateCompNameAndOpenfrmMDI()

    End Sub
#End Region

#Region "Procedures And Functions"
    Private Sub getDtblData()
        Dim strSql As String
        strSql = "SELECT ID, CompanyName, Abbr, Path FROM tblMain"

        dtblEPSSysMaintbl = clsLibrary.dtblSysMain(strSql)
    End Sub

    Private Sub setFinalProcess()
        Dim DbSysConnection As OleDb.OleDbConnection
        Dim sysCmd As OleDb.OleDbCommand
        Dim strMPConnectionString As String
        Dim strSql As String

        ' OleDb binds "?" markers by position and ignores the parameter names, so the AddWithValue
        ' calls must stay in column order.
        strSql = "INSERT INTO tblMain(CompanyName, Abbr, Path)" & _
        "Values(?, ?, ?)"
        strMPConnectionString = dbSys_conn.ConnectEPSSysDB

        DbSysConnection = New OleDb.OleDbConnection(strMPConnectionString)
        sysCmd = New OleDb.OleDbCommand(strSql, DbSysConnection)
        sysCmd.Parameters.AddWithValue("@CompanyName", txtName.Text)
        sysCmd.Parameters.AddWithValue("@Abbr", txtAbbr.Text)
        sysCmd.Parameters.AddWithValue("@Path", txtPath.Text & "\" & txtAbbr.Text & ".mdb")
        Try
            DbSysConnection.Open()
            sysCmd.ExecuteNonQuery()

        Catch ex As OleDb.OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            ' The error is shown and then rethrown, so btnFinish stops before the copy; Finally
            ' still closes the connection.
            Throw
        Finally
            DbSysConnection.Close()
        End Try

    End Sub

    Private Sub loginProcess()
        Dim conn As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        ' Always reads the fixed 'admin' account of the database reached through db_conn.
        Dim strSql As String = "SELECT UserID, UserPassword, UserName, GroupID FROM UserSetup WHERE UserID = 'admin'"
        conn = New OleDb.OleDbConnection(db_conn.ConnectDB)
        cmd = New OleDb.OleDbCommand(strSql, conn)
        conn.Open()
        ITransaction = cmd.Connection.BeginTransaction
        cmd.Transaction = ITransaction
        Try
            cmd.ExecuteNonQuery()
            Dim da As New OleDb.OleDbDataAdapter(cmd)
            Dim dtblUser As New DataTable

            dtblUser.Rows.Clear()
            dtblUser.Columns.Clear()

            da.Fill(dtblUser)

            ' With no admin row the method exits; Exit Sub inside Try still runs Finally, and
            ' btnFinish then goes on to the reset step.
            If Not dtblUser.Rows.Count > 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgSVerifyIDandPW, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            Else
                With dtblUser
                    Dim datarowUserIDPWNM As DataRow = dtblUser.Rows(0)

                    'assign the login user's ID, name, and group value
                    Dim dbpassword As String
                    strUserLoginID = datarowUserIDPWNM.Item("UserID")
                    dbpassword = datarowUserIDPWNM.Item("UserPassword")
                    strUserName = datarowUserIDPWNM.Item("UserName")
                    ' The stored password is decrypted with strPasswordKey, the same key the reset
                    ' step encrypts with.
                    Dim strRealPassword As String = Decrypt(dbpassword, strPasswordKey)
                    intLoginGruopID = datarowUserIDPWNM.Item("GroupID")

                    'get the data from securitiesTrans table to determine which action is granted
                    strSql = "SELECT SecuritiesTrans.formCode, SecuritiesTrans.SaveAction, " & _
                                      "SecuritiesTrans.UpdateAction, SecuritiesTrans.DeleteAction, " & _
                                      "SecuritiesTrans.ViewAction, UserSetup.UserID FROM SecuritiesTrans INNER JOIN UserSetup " & _
                                      "ON SecuritiesTrans.GroupID = UserSetup.GroupID WHERE SecuritiesTrans.GroupID= " & intLoginGruopID _
                                       & " " & "and UserSetup.UserID = 'admin'"
                    ' The second query reuses the same command, connection and transaction; the
                    ' group ID is joined into the SQL text as a number.
                    cmd.CommandText = strSql
                    cmd.ExecuteNonQuery()

                    Dim da1 As New OleDb.OleDbDataAdapter(cmd)


                    ' dtLoginAction is shared outside this form; clearing both rows and columns
                    ' lets Fill rebuild its schema from this query's columns.
                    dtLoginAction.Rows.Clear()
                    dtLoginAction.Columns.Clear()
                    da1.Fill(dtLoginAction)

                    Dim culture As CultureInfo
                    Dim datetimeformat As DateTimeFormatInfo

                    ' The culture is rebuilt from the current culture's name, and its short date
                    ' pattern is what gets checked and stored.
                    culture = New CultureInfo(CultureInfo.CurrentCulture.ToString)
                    datetimeformat = culture.DateTimeFormat

                    Dim i As Int16
                    Dim strShortDateFormat As String
                    strShortDateFormat = Trim(datetimeformat.ShortDatePattern)

                    ' "dd/MM/yyyy" splits into "dd", "MM", "yyyy" and passes; "ddd dd/MM/yyyy"
                    ' gives "ddd dd" first, which contains "ddd", so the method warns, sets
                    ' blnBadDateFormat and exits without storing strDateFormat.
                    Dim arrDateFormat() As String = Split(strShortDateFormat, "/")
                    For i = 0 To arrDateFormat.Length - 1

                        'store date format which user input on win setting into application level DateFormat
                        If arrDateFormat(i).Contains("ddd") Then
                            Dim strNotProperDateFormatMsg As String
                            strNotProperDateFormatMsg = clsErrorMsg.strClsErrorMsgSShortDate(datetimeformat.ShortDatePattern)
                            MsgBox(strNotProperDateFormatMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                            blnBadDateFormat = True
                            Exit Sub
                        End If
                    Next
                    ' Only reached when no piece of the pattern contains "ddd".
                    strDateFormat = datetimeformat.ShortDatePattern
                End With
            End If

            ITransaction.Commit()

        Catch ex As OleDb.OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            cmd.Dispose()
            conn.Close()
        End Try
    End Sub

    Private Sub ResetSysAdminPasswordAndUpdateCompNameAndOpenfrmMDI()
        Dim conn As OleDb.OleDbConnection
        Dim cmd As OleDb.OleDbCommand
        ' The new admin password is encrypted with strPasswordKey so loginProcess-style decryption
        ' with the same key reads it back.
        Dim newPW As String = Encrypt(txtPassword.Text, strPasswordKey)
        Dim strSql As String
        strSql = "UPDATE UserSetup SET UserPassword = ? WHERE UserID = 'admin'"
        conn = New OleDb.OleDbConnection(db_conn.ConnectDB)
        cmd = New OleDb.OleDbCommand(strSql, conn)
        cmd.Parameters.AddWithValue("@UserPassword", newPW)
        conn.Open()
        ITransaction = cmd.Connection.BeginTransaction
        cmd.Transaction = ITransaction

        Try
            cmd.ExecuteNonQuery()
            ' Cleared because the SELECT that follows takes no parameters.
            cmd.Parameters.Clear()

            strSql = "SELECT * FROM Systems"
            cmd.CommandText = strSql

            Dim dtblEPSMainTbl As New DataTable
            Dim da As New OleDb.OleDbDataAdapter(cmd)

            da.Fill(dtblEPSMainTbl)

            Dim i As Short

            ' The UPDATE has no WHERE clause, so each pass sets CompanyName on every row of
            ' Systems; it runs once per row, and an empty Systems table means no update.
            For i = 0 To dtblEPSMainTbl.Rows.Count - 1
                strSql = "UPDATE Systems SET CompanyName = ?"
                cmd.CommandText = strSql
                cmd.Parameters.Clear()
                cmd.Parameters.AddWithValue("@CompanyName", txtName.Text)
                cmd.ExecuteNonQuery()
            Next

            ' The commit comes before any window opens; Me.Close runs after the next window is
            ' shown.
            ITransaction.Commit()
            ' Under a short date format with a day name the main window stays shut, as at login.
            If blnBadDateFormat Then
                frmEPSmain.Show()
            Else
                frmMDI.Show()
            End If
            Me.Close()
        Catch ex As OleDb.OleDbException
            ' As in loginProcess, an OleDb error is shown, rolled back and rethrown, and no window
            ' is opened.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            cmd.Dispose()
            conn.Close()
        End Try

    End Sub

#End Region

End Class

Imports FinEPS
Imports System.Data.OleDb
Imports System.Globalization
Namespace Global.SolleZo
''' <summary>
''' Splash login form: checks for a running copy, validates the typed ID and password against
''' UserSetup, loads the group's form permissions and the data-lock settings into shared globals,
''' and opens the main MDI form.
''' </summary>
Public Class frmSplashLogin
    Dim strCopy As String = ""
    ''' <summary>
    ''' Assigned anew on each login click; it covers the user lookup, the permission query and the
    ''' Systems query on one connection.
    ''' </summary>
    Dim ITransaction As System.Data.IDbTransaction

    Private Sub frmSplashLogin_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The edition label follows the shared edition flag, read once when the form loads.
        If blnProfessionalEdition = True Then
            lblEdition.Text = "Professional Edition"
        Else
            lblEdition.Text = "Standard Edition"
        End If
    End Sub

    Private Sub btnCancal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancal.Click
        Me.Close()
        ' Cancelling closes this form and returns to the selection form instead of ending the
        ' program.
        frmSelect.Show()
    End Sub

    Private Sub btnLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLogin.Click
        'FindInstanceOf this Application Running
        Dim blnOnlyInstanceOfApp As Boolean
        ' The instance check runs before any field validation, so a second running copy never
        ' reaches the database.
        blnOnlyInstanceOfApp = CheckInstanceOfApp()
        If blnOnlyInstanceOfApp = False Then
            Exit Sub
        End If

        Dim cmd As Data.OleDb.OleDbCommand
        Dim sqlstring As String

        Dim strPword1, strPword2 As String
        Dim objconstr As New constr
        Dim dtSystems As DataTable

        Dim adapter As OleDbDataAdapter
        Dim dt As DataTable
        Dim ad As OleDbDataAdapter
        '-------------------------------------------------
        '   Validating Login ID and Password
        '-------------------------------------------------
        ' check ID is filled or not
        If txtID.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSUserID, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf txtPassword.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSUserPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        Else
            sqlstring = "SELECT UserID, UserPassword, UserName, GroupID FROM UserSetup WHERE UserID = ?"
            Dim Connect As New OleDbConnection(objconstr.ConnectDB)
            cmd = New OleDbCommand(sqlstring, Connect)
            ' The ID travels as an OleDb positional parameter bound to the "?" placeholder; the
            ' "@UserID" name is only a label.
            cmd.Parameters.AddWithValue("@UserID", txtID.Text)
            Connect.Open()
            ITransaction = cmd.Connection.BeginTransaction
            cmd.Transaction = ITransaction
            Try
                cmd.ExecuteNonQuery()
                ' The adapter reuses the command, so the fill below runs the same query again to
                ' get the rows.
                adapter = New OleDbDataAdapter(cmd)
                dt = New DataTable
                adapter.Fill(dt)
                ' No matching row means an unknown ID, which gets the same message as a wrong
                ' password further down.
                If dt.Rows.Count > 0 Then
                    Dim dr As DataRow = dt.Rows(0)
                    strUserLoginID = dr.Item("UserID")
                    strPword2 = dr.Item("UserPassword")
                    strUserName = dr.Item("UserName")

                    ' The stored password is decrypted with the shared key and compared as plain
                    ' text with what was typed, case-sensitively.
                    strPword1 = Decrypt(strPword2, strPasswordKey)
                    intLoginGruopID = dr.Item("GroupID")
                    dr = Nothing
                    If strPword1 <> txtPassword.Text Then
                        With txtID
                            ' Doubled single quotes in the ID are collapsed before the error is
                            ' shown, so "O''Brien" becomes "O'Brien".
                            If .Text.Contains("''") Then
                                .Text = .Text.Replace("''", "'")
                            End If
                        End With
                        MsgBox(clsErrorMsg.strClsErrorMsgSVerifyIDandPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                        Exit Sub
                    End If
                    'Login Action from Security GroupSetup
                    sqlstring = "SELECT formCode, SaveAction, UpdateAction, DeleteAction, ViewAction, UserSetup.UserID " & _
                        "FROM SecuritiesTrans INNER JOIN UserSetup ON SecuritiesTrans.GroupID = UserSetup.GroupID " & _
                        "WHERE SecuritiesTrans.GroupID= " & intLoginGruopID & _
                        " and UserSetup.UserID = ?"
                    ' Permissions are filtered by the user's group, inserted as a number, and by
                    ' the same ID bound as a parameter.
                    cmd.CommandText = sqlstring
                    cmd.Parameters.Clear()
                    cmd.Parameters.AddWithValue("@UserID", txtID.Text)
                    cmd.ExecuteNonQuery()
                    ad = New OleDbDataAdapter(cmd)

                    ' Both rows and columns are cleared so the fill rebuilds the shared permission
                    ' table's schema from this query.
                    dtLoginAction.Rows.Clear()
                    dtLoginAction.Columns.Clear()
                    ad.Fill(dtLoginAction)

                    'check date format
                    Dim formatInfo As System.Globalization.DateTimeFormatInfo
                    Dim arrStr() As String
                    Dim i As Int16
                    formatInfo = (New CultureInfo(CultureInfo.CurrentCulture.ToString())).DateTimeFormat
                    ' The culture's short date pattern is split on "/", and login stops if any
                    ' part uses a day name. For example, "ddd/MM/yyyy" gives "ddd", "MM", "yyyy",
                    ' and the first part matches.
                    arrStr = Split(Trim(formatInfo.ShortDatePattern), "/")
                    For i = 0 To arrStr.Length - 1
                        If arrStr(i).Contains("ddd") Then
                            Dim s As String
                            s = clsErrorMsg.strClsErrorMsgSShortDate(formatInfo.ShortDatePattern)

                            MsgBox(s, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                            Exit Sub
                        End If
                    Next

                    ' Once the check passes, the application-wide display format is fixed to "dd
                    ' MMM yyyy", whatever the culture.
                    strDateFormat = "dd MMM yyyy"

                    ' form the SQL Command
                    sqlstring = "SELECT DataLock, LatestLockYearID, LatestNonLockYearDate FROM Systems"
                    cmd.CommandText = sqlstring
                    cmd.Parameters.Clear()
                    ad = New OleDbDataAdapter(cmd)
                    dtSystems = New DataTable
                    ad.Fill(dtSystems)

                    With dtSystems
                        ' Only the first Systems row is read, so the table is expected to hold at
                        ' least one row. A null or false DataLock turns locking off.
                        If .Rows(0).Item("DataLock") Is System.DBNull.Value OrElse _
                            .Rows(0).Item("DataLock") = False Then
                            blnDataLock = False
                            intDataLockYearID = 0
                            ' With no lock, the year ID is 0 and the lock date is set far in the
                            ' past.
                            strDataLockYear = "01 Jan 1888"
                        Else
                            blnDataLock = True
                            intDataLockYearID = CInt(.Rows(0).Item("LatestLockYearID"))
                            strDataLockYear = formatDate(.Rows(0).Item("LatestNonLockYearDate"))
                        End If
                    End With

                    ' The main form is shown and this form only hidden, so its default instance
                    ' stays alive.
                    frmMDI.Show()
                    Me.Hide()
                Else
                    MsgBox(clsErrorMsg.strClsErrorMsgSVerifyIDandPW, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Exit Sub
                End If

                ' Only reads run inside the transaction, so the commit changes no data.
                ITransaction.Commit()
            Catch ex As OleDb.OleDbException
                MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                ' The rollback follows the message and the exception is rethrown. The Finally
                ' block disposes the command and closes the connection on every path, including
                ' the early Exit Sub returns.
                ITransaction.Rollback()
                Throw
            Finally
                cmd.Dispose()
                Connect.Close()
            End Try
        End If

    End Sub
    Private Function CheckInstanceOfApp() As Boolean
        Dim n As String
        n = System.Diagnostics.Process.GetCurrentProcess.MainModule.ModuleName
        Dim aName As String = System.IO.Path.GetFileNameWithoutExtension(n)
        Dim pList() As Process = _
          System.Diagnostics.Process.GetProcessesByName(aName)
        ' The process list includes this process itself, so a count above one means another copy
        ' is already running.
        If pList.Length > 1 Then
            MsgBox("There is an instance of this application running.", MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function
End Class
End Namespace

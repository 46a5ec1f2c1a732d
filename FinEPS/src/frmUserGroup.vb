' Maintains user groups and, for each group, a set of Insert, Update, Delete and View flags per
' form, stored as SecuritiesTrans rows. Groups are listed on a browse tab, and the flags sit on a
' detail tab in six category grids: Setup, Securities, Issuance, Conversion, Transaction and
' Report. A new group is named and checked by btnNext, which builds the six category tables from
' the Securities table with every flag unset; double-clicking a listed group loads its saved flags
' through strDoubleClickSelect instead. btnSave then writes inside one transaction. In insert mode
' it adds the UserGroup row and reads back its ID; in update mode it deletes the group's
' SecuritiesTrans rows; in both it inserts one row per grid line. gintMode, the six dt tables and
' the grids are shared state, so Save works only after Next or a double-click has filled them, and
' outside the professional edition checkStandardColumn folds the filtered Issuance and Conversion
' grids back into their full tables before saving.
Partial Public Class frmUserGroup
    ''' <summary>
    ''' Starts in insert mode, so a save without a prior double-click is treated as a new group;
    ''' btnNew, the detail tab click and the double-click handler are what change it.
    ''' </summary>
    Private gintMode As Integer = EPSLibrary.FormMode.md_Insert
    ''' <summary>
    ''' Holds whichever transaction the latest Delete, Save or Copy started; each of those opens its
    ''' own connection and sets this field just before running its first command.
    ''' </summary>
    Public ITransaction As IDbTransaction                       'Transaction
    ''' <summary>
    ''' These six tables are the full per-category permission tables, one per detail grid. ClearData
    ''' replaces them with empty tables, SelectSecuritiesSetup gives them columns and rows, and the
    ''' double-click handler replaces them with query results. Outside the professional edition
    ''' dtIssuance and dtConversion keep rows that their grids do not show.
    ''' </summary>
    Dim dtSetup As DataTable                                    'General Setup
    Dim dtIssuance As DataTable                                 'Issuance
    Dim dtConversion As DataTable                               'Conversion
    Dim dtReport As DataTable                               'Report
    Dim dtTransaction As DataTable                              'Transaction
    Dim dtSecurities As DataTable                               'Securities
    'Constr Class
    Private db_conn As New constr
    ''' <summary>
    ''' Evaluated once, when the form object is built; the handlers index it with
    ''' EPSLibrary.FormAccess members and compare the entry with True to decide whether Delete and
    ''' Save are enabled.
    ''' </summary>
    Dim strSecurities() As Object = LoginAction("UserGroup")
    ''' <summary>
    ''' These are gate flags for the six header checkbox handlers. While one is False, changing its
    ''' checkbox in code does not run checkChanged; the double-click handler relies on this when it
    ''' unticks the boxes before loading saved flags.
    ''' </summary>
    Dim blnChkConversion As Boolean = True
    Dim blnChkIssuance As Boolean = True
    Dim blnChkSecurities As Boolean = True
    Dim blnChkTransaction As Boolean = True
    Dim blnChkReport As Boolean = True
    Dim blnChkSetup As Boolean = True

#Region "Form Area"

    ''' <summary>
    ''' Only the group list is loaded at start; the detail grids stay empty until Next or a
    ''' double-click fills them.
    ''' </summary>
    Private Sub frmUserGroup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshDG()
    End Sub

    ''' <summary>
    ''' Reloads the browse grid from UserGroup and works out the Delete button state again, so every
    ''' write handler calls it after committing to show the current list.
    ''' </summary>
    Private Sub RefreshDG()
        Dim strSQL As String
        Dim dtblUserGroup As DataTable

        strSQL = "SELECT ID, GroupName FROM UserGroup"
        dtblUserGroup = dtblMain(strSQL)
        ' Columns arrive as ID then GroupName, which is why other handlers read the ID from
        ' Cells(0) and the name from Cells(1).
        dgvUserGroup.DataSource = dtblUserGroup

        'Not allow datagrid sorting
        NotAllowDGvSort(dgvUserGroup)

        'If got delete right or not
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            ' Delete is enabled only when the login grants delete access and the list has at least
            ' one row; with either missing it stays disabled.
            If dgvUserGroup.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Resets the detail tab for a new group: the name box is emptied and unlocked, and the
    ''' category tabs are disabled until btnNext has accepted a name. Only the Setup grid and its
    ''' checkbox are reset here; the other five grids are reset by ClearObjectSub when Next runs.
    ''' </summary>
    Private Sub ClearObject()
        'Summarize
        txtName.Text = ""

        'Detail
        gboDataEntry.Enabled = True
        tbcDetail.Enabled = False
        'Application Access - Setup  

        dgvSetup.Columns.Clear()

        chkSetup.Checked = False
        tbcDetail.SelectTab(0)

    End Sub

    ''' <summary>
    ''' Resets the other five category checkboxes and grids for a fresh entry; btnNext calls it
    ''' after ClearData and before SelectSecuritiesSetup rebinds the grids. The boxes are unticked
    ''' while the grids still hold their previous rows, and the gate flags are True at this point,
    ''' so any box that was ticked clears those old rows' flags through checkChanged before the
    ''' columns are removed.
    ''' </summary>
    Private Sub ClearObjectSub()

        chkConversion.Checked = False
        chkIssuance.Checked = False
        chkSecurities.Checked = False
        chkTransaction.Checked = False
        chkReport.Checked = False
        dgvSecurities.Columns.Clear()
        dgvIssuance.Columns.Clear()
        dgvConversion.Columns.Clear()
        dgvTransaction.Columns.Clear()
        dgvReport.Columns.Clear()

    End Sub

    ''' <summary>
    ''' Swaps all six category tables for new, empty tables with no columns. It must come before
    ''' SelectSecuritiesSetup, because BuildDataTableColumn adds the six columns unconditionally,
    ''' and DataColumnCollection.Add throws when a column name already exists. Grids still bound to
    ''' the old tables keep showing them until they are rebound.
    ''' </summary>
    Private Sub ClearData()

        dtSetup = Nothing
        dtIssuance = Nothing
        dtConversion = Nothing
        dtReport = Nothing
        dtTransaction = Nothing
        dtSecurities = Nothing
        dtSetup = New System.Data.DataTable("dtSetup")
        dtIssuance = New System.Data.DataTable("dtIssuance")
        dtConversion = New System.Data.DataTable("dtConversion")
        dtReport = New System.Data.DataTable("dtReport")
        dtTransaction = New System.Data.DataTable("dtTransaction")
        dtSecurities = New System.Data.DataTable("dtSecurities")

    End Sub

#End Region

#Region "Button Area"

    ''' <summary>
    ''' Deletes the group selected in the browse grid together with its permission rows. It refuses
    ''' the group named exactly "System Administrator", asks for confirmation with No as the default
    ''' button, and stops if checkDependency finds UserSetup rows that still reference the group.
    ''' </summary>
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim SQL As String
        Dim cmd As OleDb.OleDbCommand
        Dim cnt As OleDb.OleDbConnection

        ' The check compares the display text, so it depends on Cells(1) being GroupName as
        ' returned by RefreshDG's query.
        If dgvUserGroup.CurrentRow.Cells(1).Value = "System Administrator" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSDeleteAdmin, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        ElseIf MsgBox(clsYesNo.strClsYesNoDeleteUserGroup, _
              MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
            'To check whether user group got dependency before deleting
            If checkDependency(dgvUserGroup.CurrentRow.Cells(0).Value) = False Then Exit Sub

            ' Permission rows are removed first and the group row second, on one connection and
            ' one transaction, so either both deletes commit or, on an OleDbException, both are
            ' rolled back.
            SQL = "DELETE FROM SecuritiesTrans WHERE GroupID = " & dgvUserGroup.CurrentRow.Cells(0).Value
            cnt = New Data.OleDb.OleDbConnection(db_conn.ConnectDB)
            cmd = New Data.OleDb.OleDbCommand(SQL, cnt)
            cnt.Open()
            ' The transaction is begun on the command's own connection and attached to the
            ' command. The second statement reuses the same command by swapping CommandText, so it
            ' runs inside the same transaction.
            ITransaction = cmd.Connection.BeginTransaction
            cmd.Transaction = ITransaction
            Try
                cmd.ExecuteNonQuery()
                SQL = "DELETE FROM USerGroup WHERE ID = " & dgvUserGroup.CurrentRow.Cells(0).Value
                cmd.CommandText = SQL
                cmd.ExecuteNonQuery()
                ITransaction.Commit()
            Catch ex As System.Data.OleDb.OleDbException
                ' On a database error the message is shown, the work is rolled back and the
                ' exception is rethrown, so RefreshDG below is skipped; Finally still disposes the
                ' command and closes the connection.
                MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                ITransaction.Rollback()
                Throw
            Finally
                cmd.Dispose()
                cnt.Close()
            End Try

            ' Reached only after a commit; reloading also disables Delete again if the list has
            ' become empty.
            RefreshDG()
        End If

    End Sub

    ''' <summary>
    ''' Starts a new group: insert mode, a cleared detail tab, and a switch to the tab named Detail,
    ''' where btnNext must be pressed before flags can be edited.
    ''' </summary>
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        gintMode = EPSLibrary.FormMode.md_Insert
        ClearObject()
        tbcUserGroup.SelectTab("Detail")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        closeForm(Me)
    End Sub

    ''' <summary>
    ''' Writes the detail grids to SecuritiesTrans in one transaction, taking the branch that
    ''' gintMode selects. Both branches need the six grids and dt tables to have been filled by
    ''' btnNext or the double-click handler. In both, every grid row becomes one INSERT whose flag
    ''' values come from cells 2 to 5 in BuildDataTableColumn's order. A failure rolls everything
    ''' back, shows the error and rethrows, so the list is not refreshed.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The counter is Int16, so each loop can handle at most 32,767 rows before it overflows.
        Dim intCounter As Int16
        Dim strSQL As String
        Dim strName As String

        ' Insert mode: btnNext has already checked the name for duplicates, and it is not checked
        ' again here.
        If gintMode = EPSLibrary.FormMode.md_Insert Then
            If MsgBox(clsYesNo.strClsYesNoUserGroup, MsgBoxStyle.YesNo + MsgBoxStyle.Critical + _
                        MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                Dim intMaxID As Integer

                ' The name goes through checkStrSign, the same helper btnNext used for its
                ' duplicate check, so the stored text matches the text that was checked.
                strName = checkStrSign(txtName.Text)
                strSQL = "INSERT INTO UserGroup(GroupName)Values('" & strName & "')"
                Dim cnt As New Data.OleDb.OleDbConnection(db_conn.ConnectDB)
                Dim cmd As New Data.OleDb.OleDbCommand(strSQL, cnt)
                cnt.Open()
                ITransaction = cmd.Connection.BeginTransaction
                cmd.Transaction = ITransaction

                Try
                    ' The INSERT returns no rows; ExecuteScalar is used here only to run it.
                    cmd.ExecuteScalar()
                    ' @@IDENTITY is read on the same connection and transaction immediately after
                    ' the insert, so it returns the ID generated for this group. Every
                    ' SecuritiesTrans row below uses that ID as its GroupID.
                    strSQL = "SELECT @@IDENTITY"                    'Identity from others tables
                    cmd.CommandText = strSQL
                    intMaxID = cmd.ExecuteScalar()

                    'Setup - Security
                    checkTblColumn(dgvSetup)
                    ' checkTblColumn has just turned every DBNull flag cell into False, so each
                    ' flag concatenated below is the literal True or False. For example, with new
                    ' ID 7 and a row whose formCode is F1 and whose only ticked box is Insert, the
                    ' statement ends Values('F1', 7, True, False, False, False).
                    With dgvSetup
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intMaxID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    'Securities
                    checkTblColumn(dgvSecurities)
                    ' Same per-row insert for the Securities grid, with its cells normalised first
                    ' for the same reason.
                    With dgvSecurities
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intMaxID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    'Issuance
                    'If professional edition got ConPref and NonConPref
                    '*******************************************************************************
                    If blnProfessionalEdition = True Then
                        ' In the professional edition the Issuance grid is bound to dtIssuance
                        ' itself, so its rows are saved straight from the grid like the other
                        ' categories.
                        checkTblColumn(dgvIssuance)
                        With dgvIssuance
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Cells(0).Value & "', " & _
                                          intMaxID & ", " & _
                                          .Rows(intCounter).Cells(2).Value & ", " & _
                                          .Rows(intCounter).Cells(3).Value & ", " & _
                                          .Rows(intCounter).Cells(4).Value & ", " & _
                                          .Rows(intCounter).Cells(5).Value & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    Else
                        'It does not matter because there do not have edit column 
                        checkStandardColumn(dtIssuance, dgvIssuance, "Issuance")
                        ' Otherwise the grid shows a filtered copy. checkStandardColumn therefore
                        ' first copies the grid's flags into dtIssuance and sets the hidden
                        ' ConPrefShare, NonPrefShare, IssueLs and IssueWr rows to False. The loop
                        ' then saves every dtIssuance row, hidden ones included, reading flags by
                        ' column name.
                        With dtIssuance
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Item("formCode") & "', " & _
                                          intMaxID & ", " & _
                                          .Rows(intCounter).Item("SaveAction") & ", " & _
                                          .Rows(intCounter).Item("UpdateAction") & ", " & _
                                          .Rows(intCounter).Item("DeleteAction") & ", " & _
                                          .Rows(intCounter).Item("ViewAction") & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    End If
                    '*******************************************************************************

                    'Conversion
                    'If professional edition got Series Redemption
                    '*******************************************************************************
                    If blnProfessionalEdition = True Then
                        ' Professional edition: the Conversion grid is bound to dtConversion and
                        ' is saved row by row from the grid.
                        checkTblColumn(dgvConversion)
                        With dgvConversion
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Cells(0).Value & "', " & _
                                          intMaxID & ", " & _
                                          .Rows(intCounter).Cells(2).Value & ", " & _
                                          .Rows(intCounter).Cells(3).Value & ", " & _
                                          .Rows(intCounter).Cells(4).Value & ", " & _
                                          .Rows(intCounter).Cells(5).Value & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    Else
                        'It does not matter because there do not have edit column 
                        checkStandardColumn(dtConversion, dgvConversion, "Conversion")
                        ' Otherwise only OpConvert and OpRedemp are shown. checkStandardColumn
                        ' takes their flags from the grid and sets every other Conversion row to
                        ' False, and then all rows of dtConversion are inserted.
                        With dtConversion
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Item("formCode") & "', " & _
                                          intMaxID & ", " & _
                                          .Rows(intCounter).Item("SaveAction") & ", " & _
                                          .Rows(intCounter).Item("UpdateAction") & ", " & _
                                          .Rows(intCounter).Item("DeleteAction") & ", " & _
                                          .Rows(intCounter).Item("ViewAction") & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    End If
                    '*******************************************************************************

                    'Transaction
                    checkTblColumn(dgvTransaction)
                    ' Transaction and Report are never filtered, so they are always saved straight
                    ' from their grids.
                    With dgvTransaction
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intMaxID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    'Report
                    checkTblColumn(dgvReport)
                    ' For reports only SaveAction and ViewAction are visible, but UpdateAction and
                    ' DeleteAction are saved too. They are False after checkTblColumn unless
                    ' chkReport ticked them, because checkChanged sets all four cells.
                    With dgvReport
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intMaxID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    tbcUserGroup.SelectTab("Browse")
                    ITransaction.Commit()

                Catch ex As System.Data.OleDb.OleDbException
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    cmd.Dispose()
                    cnt.Close()
                End Try

                ' Reached only after the commit; the list is reloaded to show the new group.
                RefreshDG()
            End If
        ElseIf gintMode = EPSLibrary.FormMode.md_Update Then

            ' Update mode: the group name is not rewritten; only the group's permission rows are
            ' replaced.
            If MsgBox(clsYesNo.strClsYesNoChanges, _
            MsgBoxStyle.YesNo + MsgBoxStyle.Critical + MsgBoxStyle.Question, strErrorMsgTitle) = MsgBoxResult.Yes Then
                Dim intGroupID As Integer
                Dim strDeleteSQL As String
                ' The group ID is read from the browse grid's current row, so that row must still
                ' be the group that was double-clicked.
                intGroupID = dgvUserGroup.CurrentRow.Cells(0).Value
                ' Instead of updating rows in place, this branch deletes all of the group's
                ' SecuritiesTrans rows and inserts one per grid line in the same transaction, so a
                ' failure leaves the old rows as they were.
                strDeleteSQL = "DELETE FROM SecuritiesTrans WHERE GroupID = " & intGroupID
                Dim cnt As New Data.OleDb.OleDbConnection(db_conn.ConnectDB)
                Dim cmd As New Data.OleDb.OleDbCommand(strDeleteSQL, cnt)
                cnt.Open()
                ITransaction = cmd.Connection.BeginTransaction
                cmd.Transaction = ITransaction

                Try

                    ' After this delete, only formCodes present in the loaded grids and dt tables
                    ' come back; a Securities entry that the double-click join did not return is
                    ' not added for this group.
                    cmd.ExecuteNonQuery()

                    'Setup - Security
                    checkTblColumn(dgvSetup)

                    ' The inserts below mirror the insert branch, with intGroupID in place of the
                    ' new identity and the same edition handling for Issuance and Conversion.
                    With dgvSetup
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intGroupID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    'Securities
                    checkTblColumn(dgvSecurities)
                    With dgvSecurities
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intGroupID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    'Issuance
                    'If professional edition got ConPref and NonConPref
                    '*******************************************************************************  
                    If blnProfessionalEdition = True Then
                        checkTblColumn(dgvIssuance)
                        With dgvIssuance
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Cells(0).Value & "', " & _
                                          intGroupID & ", " & _
                                          .Rows(intCounter).Cells(2).Value & ", " & _
                                          .Rows(intCounter).Cells(3).Value & ", " & _
                                          .Rows(intCounter).Cells(4).Value & ", " & _
                                          .Rows(intCounter).Cells(5).Value & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    Else
                        'It does not matter because there do not have edit column 
                        checkStandardColumn(dtIssuance, dgvIssuance, "Issuance")
                        With dtIssuance
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Item("formCode") & "', " & _
                                         intGroupID & ", " & _
                                    .Rows(intCounter).Item("SaveAction") & ", " & _
                                    .Rows(intCounter).Item("UpdateAction") & ", " & _
                                    .Rows(intCounter).Item("DeleteAction") & ", " & _
                                    .Rows(intCounter).Item("ViewAction") & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    End If
                    '*******************************************************************************

                    'Conversion
                    'If professional edition got Series Redemption
                    '*******************************************************************************
                    If blnProfessionalEdition = True Then
                        checkTblColumn(dgvConversion)
                        With dgvConversion
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Cells(0).Value & "', " & _
                                          intGroupID & ", " & _
                                          .Rows(intCounter).Cells(2).Value & ", " & _
                                          .Rows(intCounter).Cells(3).Value & ", " & _
                                          .Rows(intCounter).Cells(4).Value & ", " & _
                                          .Rows(intCounter).Cells(5).Value & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    Else
                        'It does not matter because there do not have edit column 
                        checkStandardColumn(dtConversion, dgvConversion, "Conversion")
                        With dtConversion
                            For intCounter = 0 To (.Rows.Count - 1)
                                strSQL = "INSERT INTO SecuritiesTrans(" & _
                                         "formCode, " & _
                                         "GroupID, " & _
                                         "SaveAction, " & _
                                         "UpdateAction, " & _
                                         "DeleteAction, " & _
                                         "ViewAction)" & _
                                         "Values('" & _
                                          .Rows(intCounter).Item("formCode") & "', " & _
                                          intGroupID & ", " & _
                                          .Rows(intCounter).Item("SaveAction") & ", " & _
                                          .Rows(intCounter).Item("UpdateAction") & ", " & _
                                          .Rows(intCounter).Item("DeleteAction") & ", " & _
                                          .Rows(intCounter).Item("ViewAction") & ")"
                                cmd.CommandText = strSQL
                                cmd.ExecuteNonQuery()
                            Next
                        End With
                    End If
                    '*******************************************************************************

                    'Transaction
                    checkTblColumn(dgvTransaction)
                    With dgvTransaction
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intGroupID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    'Report
                    checkTblColumn(dgvReport)
                    With dgvReport
                        For intCounter = 0 To (.Rows.Count - 1)
                            strSQL = "INSERT INTO SecuritiesTrans(" & _
                                     "formCode, " & _
                                     "GroupID, " & _
                                     "SaveAction, " & _
                                     "UpdateAction, " & _
                                     "DeleteAction, " & _
                                     "ViewAction)" & _
                                     "Values('" & _
                                      .Rows(intCounter).Cells(0).Value & "', " & _
                                      intGroupID & ", " & _
                                      .Rows(intCounter).Cells(2).Value & ", " & _
                                      "" & _
                                      .Rows(intCounter).Cells(3).Value & ", " & _
                                      .Rows(intCounter).Cells(4).Value & ", " & _
                                      .Rows(intCounter).Cells(5).Value & ")"
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    End With

                    tbcUserGroup.SelectTab("Browse")
                    ITransaction.Commit()

                Catch ex As System.Data.OleDb.OleDbException
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    cmd.Dispose()
                    cnt.Close()
                End Try
                ' Reached only after the commit; the list is reloaded.
                RefreshDG()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Normalises flag cells 2 to 5 of every grid row to a Boolean in place: DBNull becomes False,
    ''' a value equal to False stays False, and any other value becomes True. Because the grid is
    ''' bound, the change also reaches the bound table. The save loops call it so the SQL text never
    ''' contains a null flag.
    ''' </summary>
    Private Sub checkTblColumn(ByVal objDataGrid As System.Windows.Forms.DataGridView)
        Dim intCounter As Int16

        With objDataGrid
            For intCounter = 0 To (.Rows.Count - 1)
                If .Rows(intCounter).Cells(2).Value Is System.DBNull.Value Then
                    .Rows(intCounter).Cells(2).Value = False
                ElseIf .Rows(intCounter).Cells(2).Value = False Then
                    .Rows(intCounter).Cells(2).Value = False
                Else
                    .Rows(intCounter).Cells(2).Value = True
                End If

                If .Rows(intCounter).Cells(3).Value Is System.DBNull.Value Then
                    .Rows(intCounter).Cells(3).Value = False
                ElseIf .Rows(intCounter).Cells(3).Value = False Then
                    .Rows(intCounter).Cells(3).Value = False
                Else
                    .Rows(intCounter).Cells(3).Value = True
                End If

                If .Rows(intCounter).Cells(4).Value Is System.DBNull.Value Then
                    .Rows(intCounter).Cells(4).Value = False
                ElseIf .Rows(intCounter).Cells(4).Value = False Then
                    .Rows(intCounter).Cells(4).Value = False
                Else
                    .Rows(intCounter).Cells(4).Value = True
                End If

                If .Rows(intCounter).Cells(5).Value Is System.DBNull.Value Then
                    .Rows(intCounter).Cells(5).Value = False
                ElseIf .Rows(intCounter).Cells(5).Value = False Then
                    .Rows(intCounter).Cells(5).Value = False
                Else
                    .Rows(intCounter).Cells(5).Value = True
                End If
            Next
        End With

    End Sub

    ''' <summary>
    ''' Copies the flags from a filtered grid back into the full table it was filtered from; this is
    ''' used for Issuance and Conversion outside the professional edition. Rows shown in the grid
    ''' take the grid's values through ReturnValue, and rows hidden by the filter are set to False.
    ''' Each strType uses two complementary filters, so every row with a formCode gets four Boolean
    ''' values. A strType other than Issuance or Conversion changes nothing.
    ''' </summary>
    Private Sub checkStandardColumn(ByVal objDataTable As DataTable, _
    ByVal objDataGrid As System.Windows.Forms.DataGridView, ByVal strType As String)
        Dim intCounter As Int16
        Dim intCounter2 As Int16
        Dim strChkString As String = ""
        Dim drow As DataRow() = Nothing

        Select Case strType
            Case "Issuance"
                strChkString = "formCode <> 'ConPrefShare' AND formCode <> 'NonPrefShare' " & _
                "AND formCode <> 'IssueLs' AND formCode <> 'IssueWr'"

                ' Rows outside the four excluded codes are the ones the grid shows; each is
                ' matched to its grid row by formCode through a nested scan over the grid.
                drow = objDataTable.Select(strChkString)

                For intCounter = 0 To (drow.Length - 1)
                    For intCounter2 = 0 To (objDataGrid.Rows.Count - 1)
                        ' Example: dtIssuance holds A, B and IssueLs, and the grid shows A and B
                        ' with only A's Insert ticked. A becomes True, False, False, False; B
                        ' becomes all False because its DBNull cells map to False; and IssueLs is
                        ' set to all False by the second pass.
                        If drow(intCounter).Item("formCode") = objDataGrid.Rows(intCounter2).Cells("formCode").Value Then
                            drow(intCounter).Item("SaveAction") = ReturnValue(objDataGrid, intCounter2, "SaveAction")
                            drow(intCounter).Item("UpdateAction") = ReturnValue(objDataGrid, intCounter2, "UpdateAction")
                            drow(intCounter).Item("DeleteAction") = ReturnValue(objDataGrid, intCounter2, "DeleteAction")
                            drow(intCounter).Item("ViewAction") = ReturnValue(objDataGrid, intCounter2, "ViewAction")
                        End If
                    Next
                Next

                ' This filter is the exact complement of the first, so every hidden row is set to
                ' False whatever it held before.
                strChkString = "formCode = 'ConPrefShare' OR formCode = 'NonPrefShare' " & _
                "OR formCode = 'IssueLs' OR formCode = 'IssueWr'"

                drow = objDataTable.Select(strChkString)

                For intCounter = 0 To (drow.Length - 1)
                    drow(intCounter).Item("SaveAction") = False
                    drow(intCounter).Item("UpdateAction") = False
                    drow(intCounter).Item("DeleteAction") = False
                    drow(intCounter).Item("ViewAction") = False
                Next

            Case "Conversion"
                ' Conversion uses the opposite filter: only OpConvert and OpRedemp are shown, and
                ' every other row is hidden.
                strChkString = "formCode = 'OpConvert' OR formCode = 'OpRedemp'"

                drow = objDataTable.Select(strChkString)

                For intCounter = 0 To (drow.Length - 1)
                    For intCounter2 = 0 To (objDataGrid.Rows.Count - 1)
                        If drow(intCounter).Item("formCode") = objDataGrid.Rows(intCounter2).Cells("formCode").Value Then
                            drow(intCounter).Item("SaveAction") = ReturnValue(objDataGrid, intCounter2, "SaveAction")
                            drow(intCounter).Item("UpdateAction") = ReturnValue(objDataGrid, intCounter2, "UpdateAction")
                            drow(intCounter).Item("DeleteAction") = ReturnValue(objDataGrid, intCounter2, "DeleteAction")
                            drow(intCounter).Item("ViewAction") = ReturnValue(objDataGrid, intCounter2, "ViewAction")
                        End If
                    Next
                Next

                ' Complement of the filter above: every hidden Conversion row is reset to False.
                strChkString = "formCode <> 'OpConvert' AND formCode <> 'OpRedemp'"

                drow = objDataTable.Select(strChkString)

                For intCounter = 0 To (drow.Length - 1)
                    drow(intCounter).Item("SaveAction") = False
                    drow(intCounter).Item("UpdateAction") = False
                    drow(intCounter).Item("DeleteAction") = False
                    drow(intCounter).Item("ViewAction") = False
                Next
        End Select
    End Sub

    ''' <summary>
    ''' Reads one flag cell by column name as a Boolean, using the same mapping as checkTblColumn:
    ''' DBNull and False give False, and any other value gives True. Unlike checkTblColumn it leaves
    ''' the grid unchanged.
    ''' </summary>
    Private Function ReturnValue(ByVal objDataGrid As System.Windows.Forms.DataGridView, _
    ByVal intRow As Int16, ByVal strColumn As String) As Boolean
        If objDataGrid.Rows(intRow).Cells(strColumn).Value Is System.DBNull.Value Then
            Return (False)
        ElseIf objDataGrid.Rows(intRow).Cells(strColumn).Value = False Then
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Only switches back to the list; gintMode and the detail grids are left as they are.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tbcUserGroup.SelectTab("Browse")
    End Sub

    ''' <summary>
    ''' Whenever a click on the tab control leaves the second page selected, the form goes back to
    ''' insert mode and is cleared. The handlers that load or create a group switch tabs with
    ''' SelectTab in code instead of a click.
    ''' </summary>
    Private Sub tbcUserGroup_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcUserGroup.Click
        If tbcUserGroup.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.md_Insert
            ClearObject()
        End If
    End Sub

#End Region

#Region "Datagrid Area"

    ''' <summary>
    ''' Loads a group for editing: its saved flags fill the six grids and the form enters update
    ''' mode. The group named "System Administrator" is refused with a message, though gintMode has
    ''' already been set to update by then. Save is enabled only when the login grants update
    ''' access.
    ''' </summary>
    Private Sub dgvUserGroup_CellDoubleClick(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvUserGroup.CellDoubleClick
        ' A RowIndex of -1 is the column header row.
        If e.RowIndex = -1 Then Exit Sub

        Dim intGroupID As Integer
        Dim strSQL As String

        gintMode = EPSLibrary.FormMode.md_Update
        Dim dg As DataGridViewRow

        'Main tab
        dg = dgvUserGroup.CurrentRow
        If dg.Cells("GroupName").Value = "System Administrator" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSNoPermission, MsgBoxStyle.Exclamation, strErrorMsgTitle)
        Else
            ' Cells(0) is the hidden ID column and Cells(1) is the name, which is shown in the
            ' name box that is locked below.
            intGroupID = dg.Cells(0).Value
            txtName.Text = dg.Cells(1).Value
            dg = Nothing

#Region "Checkbox"
            'Checkbox all
            blnChkSetup = False
            ' Each header checkbox is unticked while its gate flag is held False, so checkChanged
            ' does not run on grids that are about to be rebound. The flag is then set back to
            ' True so that later clicks by the user still work.
            chkSetup.Checked = False
            blnChkSetup = True
            blnChkConversion = False
            chkConversion.Checked = False
            blnChkConversion = True
            blnChkIssuance = False
            chkIssuance.Checked = False
            blnChkIssuance = True
            blnChkSecurities = False
            chkSecurities.Checked = False
            blnChkSecurities = True
            blnChkTransaction = False
            chkTransaction.Checked = False
            blnChkTransaction = True
            blnChkReport = False
            chkReport.Checked = False
            blnChkReport = True

#End Region

            ' The fresh tables from ClearData are replaced straight away by the query results
            ' below.
            ClearData()

            'Security Setup
            strSQL = strDoubleClickSelect("Setup", intGroupID)
            ' strDoubleClickSelect inner-joins Securities with this group's SecuritiesTrans rows,
            ' so only forms that already have a saved row appear, with their flags as stored.
            dtSetup = dtblMain(strSQL)
            dgvSetup.DataSource = Nothing
            dgvSetup.DataSource = dtSetup
            'Not allow datagrid sorting
            NotAllowDGvSort(dgvSetup)

            'Security Securities
            strSQL = strDoubleClickSelect("Securities", intGroupID)
            dtSecurities = dtblMain(strSQL)
            dgvSecurities.DataSource = Nothing
            dgvSecurities.DataSource = dtSecurities
            'Not allow datagrid sorting
            NotAllowDGvSort(dgvSecurities)

            'Security Issuance
            strSQL = strDoubleClickSelect("Issuance", intGroupID)
            dtIssuance = dtblMain(strSQL)
            dgvIssuance.DataSource = Nothing

            'If professional edition got Conprefshare and NonConPrefshare
            ''***************************************************************************************
            If blnProfessionalEdition = True Then
                dgvIssuance.DataSource = dtIssuance
            Else
                Dim drow As DataRow()
                Dim dtMain As DataTable

                drow = dtIssuance.Select("formCode <> 'ConPrefShare' AND formCode <> 'NonPrefShare' " & _
                "AND formCode <> 'IssueLs' AND formCode <> 'IssueWr'")
                dtMain = JoinDataRow(drow)
                dgvIssuance.DataSource = dtMain
            End If
            ''***************************************************************************************
            'Not allow datagrid sorting
            NotAllowDGvSort(dgvIssuance)

            'Security Conversion
            strSQL = strDoubleClickSelect("Conversion", intGroupID)
            dtConversion = dtblMain(strSQL)
            dgvConversion.DataSource = Nothing

            'If professional edition got Series Redemption
            '***************************************************************************************
            If blnProfessionalEdition = True Then
                dgvConversion.DataSource = dtConversion
            Else
                Dim drow As DataRow()
                Dim dtMain As DataTable

                ' Only OpConvert and OpRedemp are shown outside the professional edition; the
                ' other rows stay in dtConversion only.
                drow = dtConversion.Select("formCode = 'OpConvert' OR formCode = 'OpRedemp'")
                dtMain = JoinDataRow(drow)
                dgvConversion.DataSource = dtMain
            End If
            '***************************************************************************************
            'Not allow datagrid sorting
            NotAllowDGvSort(dgvConversion)

            'Security Transaction
            strSQL = strDoubleClickSelect("Transaction", intGroupID)
            dtTransaction = dtblMain(strSQL)
            dgvTransaction.DataSource = Nothing
            dgvTransaction.DataSource = dtTransaction
            'Not allow datagrid sorting
            NotAllowDGvSort(dgvTransaction)

            'Security Report
            strSQL = strDoubleClickSelect("Report", intGroupID)
            dtReport = dtblMain(strSQL)
            dgvReport.DataSource = Nothing
            dgvReport.DataSource = dtReport
            'Not allow datagrid sorting
            NotAllowDGvSort(dgvReport)

            ' The name box is locked because update mode saves only the flags.
            gboDataEntry.Enabled = False
            ' This enablement is overridden just below by the update-access check.
            btnSave.Enabled = True
            tbcDetail.Enabled = True
            tbcDetail.SelectTab(0)

            If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
            tbcUserGroup.SelectTab("Detail")
        End If
    End Sub

    ''' <summary>
    ''' Builds the query for one category's saved flags. Its columns come in the same order as
    ''' BuildDataTableColumn, so the index-based cell reads in the save loops work on grids from
    ''' either source. Example: ("Report", 3) gives a query ending WHERE Securities.GroupCode
    ''' ='Report' AND SecuritiesTrans.GroupID = 3.
    ''' </summary>
    Private Function strDoubleClickSelect(ByVal strType As String, ByVal intGroupID As Integer) As String
        Dim strSQL As String
        strSQL = "SELECT " & _
        "SecuritiesTrans.formCode, " & _
        "Securities.Description, " & _
        "SecuritiesTrans.SaveAction, " & _
        "SecuritiesTrans.UpdateAction, " & _
        "SecuritiesTrans.DeleteAction, " & _
        "SecuritiesTrans.ViewAction FROM Securities " & _
        "INNER JOIN SecuritiesTrans ON Securities.formCode = SecuritiesTrans.formCode " & _
        "WHERE Securities.GroupCode ='" & strType & _
        "' AND SecuritiesTrans.GroupID = " & intGroupID
        Return (strSQL)
    End Function

    ''' <summary>
    ''' Runs after each RefreshDG bind: the ID column stays at index 0 but is hidden, and the name
    ''' column gets its header text and width.
    ''' </summary>
    Private Sub dgvUserGroup_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvUserGroup.DataBindingComplete
        With dgvUserGroup
            .Columns("ID").Visible = False
            .Columns("GroupName").HeaderText = "Group Name"
            .Columns("GroupName").Width = 135
        End With
    End Sub

    ''' <summary>
    ''' Second step of creating a group: checks the name, then builds the six category grids from
    ''' the Securities table with every flag unset. An empty name or a duplicate stops here with a
    ''' message. Otherwise the name box is locked, so the name that was checked is the one Save
    ''' inserts, and Save is enabled only with save access.
    ''' </summary>
    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim strName As String

        If txtName.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgSGroupName, MsgBoxStyle.Exclamation, Me.Text)
            Exit Sub
        Else
            ' The duplicate check uses the checkStrSign result, which is the same text btnSave
            ' inserts.
            strName = checkStrSign(txtName.Text)
            If checkDuplicate(strName) = False Then Exit Sub

            gboDataEntry.Enabled = False
            ' Order matters: ClearData gives SelectSecuritiesSetup empty tables with no columns,
            ' and ClearObjectSub resets the checkboxes before the grids are rebound.
            ClearData()
            ClearObjectSub()

            SelectSecuritiesSetup()

            tbcDetail.Enabled = True
            If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Creates a new group with a copy of the permission rows of the group selected in the browse
    ''' grid. The new name comes from an InputBox: it must be non-empty and at most 25 characters,
    ''' single quotes are doubled for the SQL literal, and it must not already exist. The source
    ''' rows are read first; the group insert, the identity read and one INSERT per source row then
    ''' run in a single transaction.
    ''' </summary>
    Private Sub btnCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopy.Click
        Dim intIdentity As Integer
        Dim strSQL As String
        Dim strGroupName As String

        If MsgBox(clsYesNo.strClsYesNoCopyUserGroup, _
                        MsgBoxStyle.YesNo + MsgBoxStyle.Critical + _
                        MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.Yes Then
            Dim dtblCopy As DataTable
            Dim intCounter As Int16

            strGroupName = InputBox(clsErrorMsg.strClsErrorMsgSGroupName, strErrorMsgTitle)
            ' InputBox also returns an empty string when the user cancels, so Cancel lands here
            ' and shows the invalid-group message.
            If strGroupName = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgSInvalidGroup, _
                MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            ElseIf strGroupName.Length > 25 Then
                MsgBox(clsErrorMsg.strClsErrorMsgSSubMaxLength, _
                MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            ElseIf strGroupName.Contains("'") Then
                strGroupName = strGroupName.Replace("'", "''")
            End If

            ' The check uses the escaped name, which is the form the query text needs.
            If checkDuplicate(strGroupName) = False Then Exit Sub

            ' The source is the current browse row, which need not be the group last opened on the
            ' detail tab.
            strSQL = "SELECT formCode, " & _
                                      "SaveAction, " & _
                                      "UpdateAction, " & _
                                      "DeleteAction, " & _
                                      "ViewAction FROM SecuritiesTrans WHERE GroupID = " & _
                                      dgvUserGroup.CurrentRow.Cells(0).Value

            dtblCopy = dtblMain(strSQL)

            strSQL = "INSERT INTO UserGroup(GroupName)Values('" & strGroupName & "')"
            Dim cnt As New Data.OleDb.OleDbConnection(db_conn.ConnectDB)
            Dim cmd As New Data.OleDb.OleDbCommand(strSQL, cnt)

            cnt.Open()
            ITransaction = cmd.Connection.BeginTransaction
            cmd.Transaction = ITransaction

            Try
                cmd.ExecuteScalar()

                strSQL = "SELECT @@IDENTITY"                    'Identity from others tables
                cmd.CommandText = strSQL
                ' This is the ID of the UserGroup row just inserted on this connection; it becomes
                ' the GroupID of every copied row.
                intIdentity = cmd.ExecuteScalar()

                With dtblCopy
                    For intCounter = 0 To (.Rows.Count - 1)
                        ' Values are taken by position from the SELECT above: 0 is formCode, 1
                        ' SaveAction, 2 UpdateAction, 3 DeleteAction and 4 ViewAction. They are
                        ' written as read, without the DBNull mapping that the save loops apply.
                        strSQL = "INSERT INTO SecuritiesTrans(" & _
                                "formCode, " & _
                                "GroupID, " & _
                                "SaveAction, " & _
                                "UpdateAction, " & _
                                "DeleteAction, " & _
                                "ViewAction)" & _
                        "values('" & _
                        .Rows(intCounter)(0) & "', " & _
                        "" & intIdentity & ", " & _
                        .Rows(intCounter)(1) & ", " & _
                        "" & _
                        .Rows(intCounter)(2) & ", " & _
                        .Rows(intCounter)(3) & ", " & _
                        .Rows(intCounter)(4) & ")"
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()
                    Next
                End With

                ITransaction.Commit()

            Catch ex As System.Data.OleDb.OleDbException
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

    ''' <summary>
    ''' Returns False and shows a message when any UserGroup row already has exactly this GroupName.
    ''' Callers pass the name already prepared for the SQL literal. A count of 1 or more blocks the
    ''' name; a count of 0 lets the caller continue.
    ''' </summary>
    Private Function checkDuplicate(ByVal objName As String) As Boolean
        Dim intReturn As Integer = 0
        Dim strSQL As String

        strSQL = "Select COUNT(ID) FROM UserGroup WHERE " & _
                    " GroupName= '" & objName & "'"

        intReturn = SelectInt32FromDB(strSQL)

        If intReturn > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSSameGroupName, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return (False)
        Else
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Returns False with a message when any UserSetup row still has this GroupID, which makes
    ''' btnDelete stop before deleting anything; a count of 0 returns True.
    ''' </summary>
    Private Function checkDependency(ByVal intID As Integer) As Boolean
        Dim intReturn As Integer
        Dim strSQL As String

        strSQL = "SELECT Count(ID) FROM UserSetup Where GroupID = " & intID
        intReturn = SelectInt32FromDB(strSQL)

        If intReturn > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgSDeleteGroup, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return (False)
        End If
        Return (True)
    End Function

    ''' <summary>
    ''' Fills the six category tables and grids for a new group from the Securities table, one
    ''' GroupCode per category. Each table gets its six columns from BuildDataTableColumn and one
    ''' row per Securities entry, with formCode and Description set. The four flags stay DBNull
    ''' until ticked, and checkTblColumn and ReturnValue later read that as False. ClearData must
    ''' have run first.
    ''' </summary>
    Private Sub SelectSecuritiesSetup()
        Dim dtblSetup As DataTable
        Dim dtblIssuance As DataTable
        Dim dtblConversion As DataTable
        Dim dtblReport As DataTable
        Dim dtblTransaction As DataTable
        Dim dtblSecurities As DataTable
        Dim strSQL As String
        Dim intCounter As Int16


        ' General Setup
        strSQL = "SELECT formCode, " & _
                      "Description " & _
                      "FROM Securities WHERE GroupCode = 'Setup'"

        ' An empty result leaves the table with columns but no rows, so the grid is bound empty
        ' and nothing is saved for this category.
        dtblSetup = dtblMain(strSQL)

        '(Add) Setup 
        BuildDataTableColumn(dtSetup)

        If dtblSetup.Rows.Count > 0 Then
            For intCounter = 0 To (dtblSetup.Rows.Count - 1)
                Dim drowSetup As DataRow

                ' NewRow gives a row shaped by the columns just added; the row joins the table
                ' only when Rows.Add is called.
                drowSetup = dtSetup.NewRow
                drowSetup.Item("formCode") = dtblSetup.Rows(intCounter).Item("formCode")
                drowSetup.Item("Description") = dtblSetup.Rows(intCounter).Item("Description")

                dtSetup.Rows.Add(drowSetup)
            Next
        End If

        dgvSetup.DataSource = dtSetup
        'Not allow datagrid sorting
        NotAllowDGvSort(dgvSetup)

        'Issuance
        strSQL = "SELECT formCode, " & _
                       "Description " & _
                       "FROM Securities WHERE GroupCode = 'Issuance'"
        dtblIssuance = dtblMain(strSQL)

        '(Add) Issuance 
        BuildDataTableColumn(dtIssuance)

        If dtblIssuance.Rows.Count > 0 Then
            For intCounter = 0 To (dtblIssuance.Rows.Count - 1)
                Dim drowIssue As DataRow

                drowIssue = dtIssuance.NewRow
                drowIssue.Item("formCode") = dtblIssuance.Rows(intCounter).Item("formCode")
                drowIssue.Item("Description") = dtblIssuance.Rows(intCounter).Item("Description")

                dtIssuance.Rows.Add(drowIssue)
            Next
        End If
        'If professional edition got Conprefshare and NonConPrefshare
        '********************************************************************************************
        If blnProfessionalEdition = False Then
            Dim drow As DataRow()
            Dim dtMain As DataTable

            drow = dtIssuance.Select("formCode <> 'ConPrefShare' AND formCode <> 'NonPrefShare' " & _
            "AND formCode <> 'IssueLs' AND formCode <> 'IssueWr'")
            dtMain = JoinDataRow(drow)
            dgvIssuance.DataSource = dtMain
        Else
            dgvIssuance.DataSource = dtIssuance
        End If
        '********************************************************************************************
        'Not allow datagrid sorting
        NotAllowDGvSort(dgvIssuance)

        'Conversion
        strSQL = "SELECT formCode, " & _
                       "Description " & _
                       "FROM Securities WHERE GroupCode = 'Conversion'"

        dtblConversion = dtblMain(strSQL)

        '(Add) Conversion 
        BuildDataTableColumn(dtConversion)

        If dtblConversion.Rows.Count > 0 Then
            For intCounter = 0 To (dtblConversion.Rows.Count - 1)
                Dim drowConversion As DataRow

                drowConversion = dtConversion.NewRow
                drowConversion.Item("formCode") = dtblConversion.Rows(intCounter).Item("formCode")
                drowConversion.Item("Description") = dtblConversion.Rows(intCounter).Item("Description")

                dtConversion.Rows.Add(drowConversion)
            Next
        End If

        'If professional edition got Series Redemption
        '********************************************************************************************
        If blnProfessionalEdition = False Then
            Dim drow As DataRow()
            Dim dtMain As DataTable

            ' Here the filter keeps only OpConvert and OpRedemp; every other Conversion entry
            ' remains in dtConversion only.
            drow = dtConversion.Select("formCode = 'OpConvert' OR formCode = 'OpRedemp'")
            dtMain = JoinDataRow(drow)
            dgvConversion.DataSource = dtMain
        Else
            dgvConversion.DataSource = dtConversion
        End If
        '********************************************************************************************
        'Not allow datagrid sorting
        NotAllowDGvSort(dgvConversion)

        'Transaction
        strSQL = "SELECT formCode, " & _
                       "Description " & _
                       "FROM Securities WHERE GroupCode = 'Transaction'"
        dtblTransaction = dtblMain(strSQL)

        '(Add) Transaction 
        BuildDataTableColumn(dtTransaction)

        If dtblTransaction.Rows.Count > 0 Then
            For intCounter = 0 To (dtblTransaction.Rows.Count - 1)
                Dim drowTransaction As DataRow

                drowTransaction = dtTransaction.NewRow
                drowTransaction.Item("formCode") = dtblTransaction.Rows(intCounter).Item("formCode")
                drowTransaction.Item("Description") = dtblTransaction.Rows(intCounter).Item("Description")

                dtTransaction.Rows.Add(drowTransaction)
            Next
        End If

        dgvTransaction.DataSource = dtTransaction

        'Not allow datagrid sorting
        NotAllowDGvSort(dgvTransaction)

        ' Report
        strSQL = "SELECT formCode, " & _
                      "Description " & _
                      "FROM Securities WHERE GroupCode = 'Report'"

        dtblReport = dtblMain(strSQL)

        '(Add) General Report 
        BuildDataTableColumn(dtReport)

        If dtblReport.Rows.Count > 0 Then
            For intCounter = 0 To (dtblReport.Rows.Count - 1)
                Dim drowReport As DataRow

                drowReport = dtReport.NewRow
                drowReport.Item("formCode") = dtblReport.Rows(intCounter).Item("formCode")
                drowReport.Item("Description") = dtblReport.Rows(intCounter).Item("Description")

                dtReport.Rows.Add(drowReport)
            Next
        End If

        dgvReport.DataSource = dtReport
        'Not allow datagrid sorting
        NotAllowDGvSort(dgvReport)

        '********
        'Security
        strSQL = "SELECT formCode, " & _
                       "Description " & _
                       "FROM Securities WHERE GroupCode = 'Securities'"
        dtblSecurities = dtblMain(strSQL)

        '(Add) Securities 
        BuildDataTableColumn(dtSecurities)

        If dtblSecurities.Rows.Count > 0 Then
            For intCounter = 0 To (dtblSecurities.Rows.Count - 1)
                Dim drowSecurities As DataRow

                drowSecurities = dtSecurities.NewRow
                drowSecurities.Item("formCode") = dtblSecurities.Rows(intCounter).Item("formCode")
                drowSecurities.Item("Description") = dtblSecurities.Rows(intCounter).Item("Description")

                dtSecurities.Rows.Add(drowSecurities)
            Next
        End If
        dgvSecurities.DataSource = dtSecurities
        'Not allow datagrid sorting
        NotAllowDGvSort(dgvSecurities)
    End Sub

    ''' <summary>
    ''' Adds the six columns in a fixed order: formCode, Description, then the four Boolean flags.
    ''' Cell indices 0 to 5 used by checkTblColumn, checkChanged and the save loops assume this
    ''' order, and strDoubleClickSelect returns its columns in the same order. Calling it twice on
    ''' one table throws, because the names are already taken.
    ''' </summary>
    Private Sub BuildDataTableColumn(ByVal objDatatable As DataTable)
        With objDatatable.Columns
            .Add("formCode", GetType(System.String))
            .Add("Description", GetType(System.String))
            .Add("SaveAction", GetType(System.Boolean))
            .Add("UpdateAction", GetType(System.Boolean))
            .Add("DeleteAction", GetType(System.Boolean))
            .Add("ViewAction", GetType(System.Boolean))
        End With
    End Sub

    ''' <summary>
    ''' Ticking or unticking the Setup header box sets all four flags of every Setup row to match,
    ''' unless blnChkSetup is False while the box is being changed in code.
    ''' </summary>
    Private Sub chkSetup_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSetup.CheckedChanged
        If blnChkSetup = True Then
            If chkSetup.Checked = False Then
                checkChanged(dgvSetup, False)
            Else
                checkChanged(dgvSetup, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same header toggle for Issuance; outside the professional edition it affects only the rows
    ''' that the filtered grid shows.
    ''' </summary>
    Private Sub chkIssuance_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkIssuance.CheckedChanged
        If blnChkIssuance = True Then
            If chkIssuance.Checked = False Then
                checkChanged(dgvIssuance, False)
            Else
                checkChanged(dgvIssuance, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for Conversion; outside the professional edition only OpConvert and OpRedemp are
    ''' in the grid, so only they change.
    ''' </summary>
    Private Sub chkConversion_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkConversion.CheckedChanged
        If blnChkConversion = True Then
            If chkConversion.Checked = False Then
                checkChanged(dgvConversion, False)
            Else
                checkChanged(dgvConversion, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for the Securities grid, gated by blnChkSecurities.
    ''' </summary>
    Private Sub chkSecurities_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSecurities.CheckedChanged
        If blnChkSecurities = True Then
            If chkSecurities.Checked = False Then
                checkChanged(dgvSecurities, False)
            Else
                checkChanged(dgvSecurities, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same toggle for the Transaction grid, gated by blnChkTransaction.
    ''' </summary>
    Private Sub chkTransaction_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTransaction.CheckedChanged
        If blnChkTransaction = True Then
            If chkTransaction.Checked = False Then
                checkChanged(dgvTransaction, False)
            Else
                checkChanged(dgvTransaction, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' For Report rows the hidden UpdateAction and DeleteAction cells are set as well, so they are
    ''' saved with the same value as the visible ones.
    ''' </summary>
    Private Sub chkReport_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkReport.CheckedChanged
        If blnChkReport = True Then
            If chkReport.Checked = False Then
                checkChanged(dgvReport, False)
            Else
                checkChanged(dgvReport, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets cells 2 to 5 of every row in the given grid to bln. The grid is passed As Object, so
    ''' the member calls are late-bound and a wrong argument fails only at run time. On a bound grid
    ''' the values also reach the bound table.
    ''' </summary>
    Private Sub checkChanged(ByVal objDGV As Object, ByVal bln As Boolean)
        Dim intCounter As Int16
        Dim intRow As Int16

        If bln = False Then
            With objDGV
                ' For an empty grid intRow is -1, so the loop does nothing.
                intRow = .Rows.Count - 1
                For intCounter = 0 To intRow
                    .Rows(intCounter).Cells(2).Value = False
                    .Rows(intCounter).Cells(3).Value = False
                    .Rows(intCounter).Cells(4).Value = False
                    .Rows(intCounter).Cells(5).Value = False
                Next
            End With
        Else
            With objDGV
                intRow = .Rows.Count - 1
                For intCounter = 0 To intRow
                    .Rows(intCounter).Cells(2).Value = True
                    .Rows(intCounter).Cells(3).Value = True
                    .Rows(intCounter).Cells(4).Value = True
                    .Rows(intCounter).Cells(5).Value = True
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Copies the given rows, field by field, into a new unnamed table with the same six columns.
    ''' The grid bound to the result edits these copies, not the source table, which is why
    ''' checkStandardColumn has to copy the flags back before saving. An empty array gives an empty
    ''' table that still has the columns.
    ''' </summary>
    Private Function JoinDataRow(ByVal dr() As DataRow) As DataTable
        Dim dtblNew As New DataTable
        Dim intCounter As Int16

        With dtblNew.Columns
            .Add("formCode", GetType(System.String))
            .Add("Description", GetType(System.String))
            .Add("SaveAction", GetType(System.Boolean))
            .Add("UpdateAction", GetType(System.Boolean))
            .Add("DeleteAction", GetType(System.Boolean))
            .Add("ViewAction", GetType(System.Boolean))
        End With

        With dtblNew
            For intCounter = 0 To (dr.Length - 1)
                ' Rows.Add with no values appends a blank row; because the table starts empty,
                ' that row's index equals intCounter, and the assignments below fill it.
                .Rows.Add()
                .Rows(intCounter).Item("formCode") = dr(intCounter).Item("formCode")
                .Rows(intCounter).Item("Description") = dr(intCounter).Item("Description")
                .Rows(intCounter).Item("SaveAction") = dr(intCounter).Item("SaveAction")
                .Rows(intCounter).Item("UpdateAction") = dr(intCounter).Item("UpdateAction")
                .Rows(intCounter).Item("DeleteAction") = dr(intCounter).Item("DeleteAction")
                .Rows(intCounter).Item("ViewAction") = dr(intCounter).Item("ViewAction")
            Next
        End With

        Return (dtblNew)
    End Function

    ''' <summary>
    ''' Every detail grid uses DataBindingSub for its column layout after each rebind.
    ''' </summary>
    Private Sub dgvSetup_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSetup.DataBindingComplete
        DataBindingSub(dgvSetup, "Setup")
    End Sub

    Private Sub dgvSecurities_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvSecurities.DataBindingComplete
        DataBindingSub(dgvSecurities, "Securities")
    End Sub

    Private Sub dgvIssuance_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvIssuance.DataBindingComplete
        DataBindingSub(dgvIssuance, "Issuance")
    End Sub

    Private Sub dgvConversion_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvConversion.DataBindingComplete
        DataBindingSub(dgvConversion, "Conversion")
    End Sub

    Private Sub dgvTransaction_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvTransaction.DataBindingComplete
        DataBindingSub(dgvTransaction, "Transaction")
    End Sub

    Private Sub dgvReport_DataBindingComplete(ByVal sender As Object, _
    ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvReport.DataBindingComplete
        DataBindingSub(dgvReport, "Report")
    End Sub

    ''' <summary>
    ''' Lays out a category grid after binding. formCode is hidden but stays at index 0, Description
    ''' becomes a read-only Form Name column 300 wide, and the four flags become Insert, Update,
    ''' Delete and View. On the Report tab only SaveAction, shown as Display Report, and ViewAction
    ''' stay visible. Columns are found by name, so the bound table must carry the names used by
    ''' BuildDataTableColumn and strDoubleClickSelect.
    ''' </summary>
    Private Sub DataBindingSub(ByVal objDataGridview As DataGridView, ByVal strTab As String)
        With objDataGridview
            .Columns("formCode").Visible = False
            .Columns("Description").Width = 300
            .Columns("Description").ReadOnly = True
            .Columns("Description").HeaderText = "Form Name"
            If strTab = "Report" Then
                .Columns("SaveAction").Width = 120
                .Columns("SaveAction").HeaderText = "Display Report"
                .Columns("UpdateAction").Visible = False
                .Columns("DeleteAction").Visible = False
                .Columns("ViewAction").Width = 60
                .Columns("ViewAction").HeaderText = "View"
            Else
                .Columns("SaveAction").Width = 60
                .Columns("SaveAction").HeaderText = "Insert"
                .Columns("UpdateAction").Width = 60
                .Columns("UpdateAction").HeaderText = "Update"
                .Columns("DeleteAction").Width = 60
                .Columns("DeleteAction").HeaderText = "Delete"
                .Columns("ViewAction").Width = 60
                .Columns("ViewAction").HeaderText = "View"
            End If
        End With
    End Sub

#End Region

End Class

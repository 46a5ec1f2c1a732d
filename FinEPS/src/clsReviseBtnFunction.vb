' Writes, rewrites and removes the revision records for an ordinary-share corporate action in an
' OLE DB database, and checks a revision form before saving. saveRecord inserts a new OrdShare row
' and then its child rows. updateRecord deletes and reinserts the child rows of an existing
' OrdShare row. deleteRecord removes the child rows and then the OrdShare row itself. Each of
' these three runs all its statements on one command inside one transaction, held in the module
' field ITransaction, and moves the delete cut-off date kept both in the Systems table and in
' EPSLibrary; after committing, each may show a follow-up message built from
' clsRevise.SumForRevised and CountRevised, which it calls before touching any table.
' btnRevisedSaveValidation runs no SQL itself and only reads form controls and settings to decide
' whether a save may go ahead.
Option Explicit On

Imports System.Data
Imports System
Imports System.Data.OleDb
Imports System.Windows.Forms
Imports FinEPS.clsLibrary
Imports FinEPS.EPSLibrary

Module clsReviseBtnFunction
    ''' <summary>
    ''' Supplies the connection string through ConnectDB; each public method opens its own
    ''' OleDbConnection from it and closes that connection in its Finally block.
    ''' </summary>
    Private db_conn As New constr
    ''' <summary>
    ''' Shared by every method here: each public method stores the transaction it begins in this
    ''' field, so Commit and RollBack act on whichever transaction was begun last.
    ''' </summary>
    Private ITransaction As IDbTransaction

    ''' <summary>
    ''' Commits the transaction last stored in ITransaction; does nothing while no transaction has
    ''' been begun.
    ''' </summary>
    Private Sub Commit()
        If Not (ITransaction Is Nothing) Then
            ITransaction.Commit()
        End If
    End Sub

    ''' <summary>
    ''' Rolls back the transaction last stored in ITransaction; does nothing while the field is
    ''' still Nothing.
    ''' </summary>
    Private Sub RollBack()
        If Not (ITransaction Is Nothing) Then
            ITransaction.Rollback()
        End If
    End Sub

    ''' <summary>
    ''' Runs one statement on the shared command with positional values. OLE DB binds parameters by
    ''' position, not by the "?" name, so values must be passed in the exact order of the
    ''' placeholders in strSQL; a five-placeholder INSERT needs exactly five values. The command
    ''' keeps its connection and transaction, so the statement joins the open transaction.
    ''' </summary>
    Private Sub ExecuteParameterized(ByVal cmd As OleDbCommand, ByVal strSQL As String, ByVal ParamArray values As Object())
        cmd.CommandText = strSQL
        ' Drops parameters left by an earlier statement so that only the values given here are
        ' bound.
        cmd.Parameters.Clear()
        For Each value As Object In values
            cmd.Parameters.AddWithValue("?", value)
        Next
        cmd.ExecuteNonQuery()
        ' Leaves the command with no parameters, because the callers go on to reuse it for
        ' concatenated statements that have no placeholders.
        cmd.Parameters.Clear()
    End Sub

    ''' <summary>
    ''' Returns "1" for a blank or null value of a temp ratio row, as saveRecord stores it.
    ''' </summary>
    Private Function RatioOrOne(ByVal value As Object) As Object
        ' IsDBNull is tested first because CStr of DBNull throws, and OrElse keeps CStr from
        ' running on it. Example: DBNull or "" gives "1", while "3" comes back unchanged.
        ' updateRecord uses this to get saveRecord's defaults without writing them back into the
        ' caller's row.
        If IsDBNull(value) OrElse CStr(value) = "" Then Return "1"
        Return value
    End Function

    ''' <summary>
    ''' Returns the fallback when the value is null.
    ''' </summary>
    Private Function ValueOrFallback(ByVal value As Object, ByVal fallback As Object) As Object
        ' Unlike RatioOrOne, this replaces only DBNull; an empty string passes through unchanged.
        ' updateRecord uses it for ReviseFrom, ReviseTo and RevisePrice, falling back to the
        ' matching Convert column.
        If IsDBNull(value) Then Return fallback
        Return value
    End Function

    ''' <summary>
    ''' Deletes the ordinary-share record selected in the grid together with every revision row tied
    ''' to it, then recomputes the delete cut-off from the OrdShare rows that remain. The current
    ''' row must have an IssueDate cell and the OrdShare ID in column 0. strType is not read. An
    ''' OleDbException is shown, rolled back and rethrown.
    ''' </summary>
    Public Sub deleteRecord(ByVal objDataGrid As DataGridView, _
                            ByVal strType As String, _
                            ByVal intType As Int16)

        Dim cnnDeleteConnection As OleDbConnection
        Dim cmdDeleteCommand As OleDbCommand
        Dim strSQL As String
        Dim strMaxSQL As String
        Dim dtMaxDS As Object
        Dim intOID As Integer
        Dim dtCount As DataTable
        Dim strIssDate As String
        Dim strTypeID As Int16
        Dim insum As String()
        Dim errMsg As String()

        ' Read before the lock check, because the lock compares this date with
        ' EPSLibrary.strDataLockYear.
        strIssDate = formatDate(objDataGrid.CurrentRow.Cells("IssueDate").Value)

        ' With the data lock on, a record issued before the lock date cannot be deleted, and the
        ' method stops before any connection is opened.
        If EPSLibrary.blnDataLock = True Then
            If CDate(strIssDate) < CDate(EPSLibrary.strDataLockYear) Then
                Dim strDataLockMsg As String
                strDataLockMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date")
                MsgBox(strDataLockMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
        End If

        intOID = CInt(objDataGrid.CurrentRow.Cells(0).Value)
        ' Both lookups run before the deletes so they still see the rows about to go; their
        ' results are used only after the commit, to decide on the follow-up message.
        insum = clsRevise.SumForRevised(strIssDate, True, intOID)
        'Checking to see if revised data belongs to the record
        dtCount = CountRevised(True, True, strIssDate, True, intType, intOID)

        ' The deletes run child tables first and OrdShare last, all in one transaction, so a
        ' failure part-way leaves every table as it was.
        strSQL = "DELETE FROM BRSRevised WHERE OrdShareID = " & intOID

        cnnDeleteConnection = New OleDbConnection(db_conn.ConnectDB())
        cmdDeleteCommand = New OleDbCommand(strSQL, cnnDeleteConnection)

        'Open the connection
        cnnDeleteConnection.Open()

        ' The command is enlisted in the transaction once; every later statement reuses this
        ' command and so joins the same transaction.
        ITransaction = cmdDeleteCommand.Connection.BeginTransaction
        cmdDeleteCommand.Transaction = ITransaction

        ''The Try/Catch below describes what action to take, if the Catch is triggered
        Try
            cmdDeleteCommand.ExecuteNonQuery()

            ' For type 8, saveRecord also wrote BRSRevised rows under later shares' OrdShareID,
            ' with ShareID and TransID both set to this record's ID. The first delete, keyed on
            ' OrdShareID, does not reach those rows, so they are removed here.
            If intType = 8 Then
                strSQL = "DELETE FROM BRSRevised WHERE ShareID = " & intOID & " AND TransID = " & intOID
                cmdDeleteCommand.CommandText = strSQL
                cmdDeleteCommand.ExecuteNonQuery()
            End If

            ' The remaining tables are cleared by OrdShareID or OrdinaryShareID, covering the
            ' preference, loan stock, option and warrant revision rows that saveRecord and
            ' updateRecord write for this record.
            strSQL = "DELETE FROM ShareRevisionPref WHERE ShareRevisionPref.OrdShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM PrefrevisedRatio WHERE OrdinaryShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM ShareRevisonLS WHERE OrdShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM LoanStockRevisedRatio WHERE OrdinaryShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM ShareRevisionOption WHERE OrdShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM ShareRevisionWarrant WHERE OrdShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM OptionRatioRevised WHERE OrdinaryShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM OptionPriceRevised WHERE OrdinaryShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            strSQL = "DELETE FROM ShareRevisionOrd WHERE OrdShareID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            ' The parent row goes last, after every table that references it.
            strSQL = "DELETE FROM OrdShare WHERE ID = " & intOID
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            ' Finds the latest issue date left among share types 2, 4, 5 and 8, together with the
            ' type of that row. Grouping by date and type and then taking the top row by
            ' descending date yields that pair. The query runs on the same command, so it sees the
            ' deletes made inside the transaction.
            strMaxSQL = "SELECT TOP 1 Max(IssueDate) AS MAXDATE, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) GROUP BY IssueDate, TypeOfShareID ORDER BY issuedate DESC"
            cmdDeleteCommand.CommandText = strMaxSQL

            ' dtMaxDS and objAdapter are declared As Object, so Fill, rows and item are resolved
            ' at run time through late binding.
            dtMaxDS = New DataTable
            Dim objAdapter As Object = New OleDbDataAdapter(cmdDeleteCommand)

            objAdapter.Fill(dtMaxDS)

            ' When no rows remain, or MAXDATE is blank, the cut-off resets to 1/1/1753; strTypeID
            ' then keeps its default of 0, and 0 is the type written to Systems.
            If dtMaxDS.rows.count > 0 Then
                If dtMaxDS.rows(0).item("MAXDATE").ToString = "" Then
                    EPSLibrary.dtCutOffDate = CDate("1/1/1753")
                Else
                    EPSLibrary.dtCutOffDate = CDate(dtMaxDS.rows(0).item("MAXDATE").ToString)
                    strTypeID = CShort(dtMaxDS.rows(0).item("TypeOfShareID").ToString)

                    ' Maps the type to the label held in EPSLibrary.dtCutOffType: BonusIssueID, 4
                    ' and 5 each have their own label, and any other value is labelled "Right
                    ' Issue".
                    If strTypeID = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID Then
                        EPSLibrary.dtCutOffType = "Bonus Issue"
                    ElseIf strTypeID = 4 Then
                        EPSLibrary.dtCutOffType = "Share Split"
                    ElseIf strTypeID = 5 Then
                        EPSLibrary.dtCutOffType = "Reverse Share Split"
                    Else
                        EPSLibrary.dtCutOffType = "Right Issue"
                    End If
                End If
            Else
                EPSLibrary.dtCutOffDate = CDate("1/1/1753")
            End If


            ' There is no WHERE clause, so every row of Systems gets the new cut-off date and
            ' type. The date is written in its default string form between # delimiters.
            strSQL = "Update Systems SET DeleteCutOffDate = #" & EPSLibrary.dtCutOffDate & "#, TypeOfShareId = " & strTypeID & ""
            cmdDeleteCommand.CommandText = strSQL
            cmdDeleteCommand.ExecuteNonQuery()

            ' Committed before any message is shown, so the deletion stands even if building the
            ' follow-up message fails.
            ITransaction.Commit()

            ' The follow-up message is built only when the first element of insum, read as a
            ' number, is above zero; an errMsg(1) of "false" suppresses it.
            If CInt(insum(0)) > 0 Then
                errMsg = clsErrorMsg.errorMsgRevised(dtCount, strIssDate, intOID, CInt(insum(2)))

                If errMsg(1) <> "false" Then
                    MsgBox(errMsg(0), MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                End If
            End If

        Catch eOleDb As System.Data.OleDb.OleDbException
            ' Only an OleDbException leads to the explicit rollback here, and after the message
            ' the exception is rethrown to the caller.
            MsgBox(eOleDb.ToString, MsgBoxStyle.Critical, _
                   EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw

        Finally
            ' Runs whether the Try block completes or throws, so the command is disposed and the
            ' connection closed on both paths.
            cmdDeleteCommand.Dispose()
            cnnDeleteConnection.Close()

        End Try

    End Sub

    ''' <summary>
    ''' Inserts a new OrdShare row for a corporate action dated strDate, then the BRSRevised rows
    ''' from the grid and the revision rows for preference shares, loan stock, options and warrants,
    ''' all under the new ID in one transaction. Returns False for an invalid date or when a grid
    ''' row's source record no longer exists; an OleDbException is rethrown after rollback. Blank
    ''' ratio and revise values are defaulted by writing back into the caller's DataTables, so those
    ''' tables change even if the save stops later.
    ''' </summary>
    Public Function saveRecord(ByVal strDate As String,
                               ByVal intType As Int16,
                               ByVal intCboSubCategory As Int32,
                               ByVal intRatioFrom As Int32,
                               ByVal intRatioTo As Int32,
                               ByVal objOrdDataGrid As DataGridView,
                               ByVal PreferenceDataTable As DataTable,
                               ByVal PreferenceTempDataTable As DataTable,
                               ByVal loanStockDataTable As DataTable,
                               ByVal LoanStockTempDataTable As DataTable,
                               ByVal OptionDataTable As DataTable,
                               ByVal OptionTempRatioDataTable As DataTable,
                               ByVal OPtionEXDataTable As DataTable,
                               ByVal WarrantDataTable As DataTable,
                               ByVal warrantTempRatioDataTable As DataTable,
                               ByVal WarrantEXDataTable As DataTable,
                               Optional ByVal decCumRightPrice As Decimal = 0,
                               Optional ByVal decIssuePrice As Decimal = 0) As Boolean

        Dim cnnSaveConnection As OleDbConnection
        Dim cmdSaveCommand As OleDbCommand
        Dim strSQL As String
        Dim intMaxID As Integer
        Dim blnIsComplete As Long
        Dim i As Integer
        Dim m As Integer
        Dim dtCutOffDS As DataTable
        Dim strCutOffSharesSQL As String = ""
        Dim intRecordsForOrdFound As Integer
        Dim dtCount As DataTable
        Dim insum As String()
        Dim errMsg As String()

        ' Checked before any query, so that CDate(strDate) further down cannot fail on this value.
        If Not IsDate(strDate) Then
            Return False
        End If

        ' Called with False and 0 because no OrdShare ID exists yet; as in deleteRecord, the
        ' results are used only after the commit.
        insum = clsRevise.SumForRevised(strDate, False, 0)
        'Checking to see if revised data belongs to the record
        dtCount = CountRevised(True, False, strDate, True, 0, 0)

        ' Reads the shares of the cut-off types issued after the new date before the transaction
        ' starts; only type 8 uses this result, to link those later shares to the new record.
        strCutOffSharesSQL = "SELECT ID, TypeOfShareID FROM OrdShare " & _
                             "WHERE TypeOfShareID In (2,4,5,8) AND IssueDate > #" & strDate & "#"
        dtCutOffDS = dtblMain(strCutOffSharesSQL)

        ' Type 8 stores the two price arguments and has its type fixed as 8 in the SQL. Other
        ' types bind three values (date, subcategory, type), and type 8 binds four (date,
        ' cum-right price, issue price, subcategory), each in column order.
        If intType <> 8 Then
            strSQL = "INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID)" & _
                 "VALUES(?, ?, ?)"
        Else
            strSQL = "INSERT INTO OrdShare(IssueDate, CumRightPrice, IssuePrice, SubCategoryID, TypeOfShareID)" & _
                 "VALUES(?, ?, ?, ?, 8)"
        End If

        cnnSaveConnection = New OleDbConnection(db_conn.ConnectDB())
        cmdSaveCommand = New OleDbCommand(strSQL, cnnSaveConnection)
        cmdSaveCommand.Parameters.AddWithValue("?", CDate(strDate))
        If intType <> 8 Then
            cmdSaveCommand.Parameters.AddWithValue("?", intCboSubCategory)
            cmdSaveCommand.Parameters.AddWithValue("?", intType)
        Else
            cmdSaveCommand.Parameters.AddWithValue("?", decCumRightPrice)
            cmdSaveCommand.Parameters.AddWithValue("?", decIssuePrice)
            cmdSaveCommand.Parameters.AddWithValue("?", intCboSubCategory)
        End If

        'Open the connection
        cnnSaveConnection.Open()

        ' As in deleteRecord, the single command carries the transaction for every statement that
        ' follows.
        ITransaction = cmdSaveCommand.Connection.BeginTransaction
        cmdSaveCommand.Transaction = ITransaction

        ''The Try/Catch below describes what action to take, if the Catch is triggered
        Try
            ' The INSERT returns no result, and ExecuteScalar only runs it. The parameters are
            ' then cleared so the identity query runs without them.
            cmdSaveCommand.ExecuteScalar()
            cmdSaveCommand.Parameters.Clear()

            'Find the record just created with IDENTITY, and assign to intMaxID
            strSQL = "SELECT @@IDENTITY"
            cmdSaveCommand.CommandText = strSQL
            ' @@IDENTITY is read on the same connection and transaction, so it returns the ID
            ' generated by the OrdShare insert above; every child row below is keyed on intMaxID.
            intMaxID = cmdSaveCommand.ExecuteScalar

            ' Values are concatenated as numbers; the ratio from and to become this record's
            ' ordinary-share revision ratio.
            strSQL = "INSERT INTO ShareRevisionOrd(OrdShareID, OrdShareFrom, OrdShareTo, RevisionType)" & _
                     "Values(" & intMaxID & ", " & intRatioFrom & ", " & intRatioTo & ", " & intType & ")"

            cmdSaveCommand.CommandText = strSQL
            cmdSaveCommand.ExecuteNonQuery()

            'BRSRevised table 
            With objOrdDataGrid
                ' Each grid row is checked against its source record, chosen by type: TID 1, 3, 7
                ' and 8 look in OrdShare by the ID cell, 10 in PrefTrans, 12 in LoanStockTrans,
                ' and 13 or 14 in OptionTrans by the Trans cell.
                If .Rows.Count > 0 Then
                    For m = 0 To .Rows.Count - 1
                        If .Rows.Item(m).Cells("TID").Value = 1 _
                           Or .Rows.Item(m).Cells("TID").Value = 3 _
                           Or .Rows.Item(m).Cells("TID").Value = 7 _
                           Or .Rows.Item(m).Cells("TID").Value = 8 Then
                            strCutOffSharesSQL = "SELECT COUNT(ID) FROM OrdShare WHERE ID = " & CInt(.Rows.Item(m).Cells("ID").Value)
                        ElseIf .Rows.Item(m).Cells("TID").Value = 10 Then
                            strCutOffSharesSQL = "SELECT COUNT(ID) FROM PrefTrans WHERE ID = " & CInt(.Rows.Item(m).Cells("Trans").Value)
                        ElseIf .Rows.Item(m).Cells("TID").Value = 12 Then
                            strCutOffSharesSQL = "SELECT COUNT(ID) FROM LoanStockTrans WHERE ID = " & CInt(.Rows.Item(m).Cells("Trans").Value)
                        ElseIf .Rows.Item(m).Cells("TID").Value = 13 _
                               Or .Rows.Item(m).Cells("TID").Value = 14 Then
                            strCutOffSharesSQL = "SELECT COUNT(ID) FROM OptionTrans WHERE ID = " & CInt(.Rows.Item(m).Cells("Trans").Value)
                        End If

                        ' SelectInt32FromDB returns the count as an Int32; this lookup goes
                        ' through that helper, not through cmdSaveCommand.
                        intRecordsForOrdFound = SelectInt32FromDB(strCutOffSharesSQL)

                        'This checks if record still exists in Transaction, if not show error msg and quit save process
                        If intRecordsForOrdFound = 0 Then
                            ' Column 2 holds the type code, the same cell written as ShareType
                            ' below; it and the two dates only feed the error message.
                            Dim strCount As String = .Rows.Item(m).Cells(2).Value
                            Dim strType As String = .Rows.Item(m).Cells("TypeName").Value
                            Dim strIssDate As String = formatDate(.Rows.Item(m).Cells("IssueDate").Value)
                            Dim strOIssDate As String = formatDate(.Rows.Item(m).Cells("OriIssueDate").Value)

                            Dim strOriMsg As String
                            strOriMsg = clsErrorMsg.strClsErrorMsgOrdAvailable(strCount, strType, strIssDate, strOIssDate, "save")
                            MsgBox(strOriMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

                            ' Returns without committing, so the OrdShare row and the child rows
                            ' inserted so far in this transaction are not committed; the Finally
                            ' block still runs after this Return.
                            cnnSaveConnection.Close()
                            Return False
                        Else
                            'Credit if record is found!
                            strSQL = "INSERT INTO BRSRevised(OrdShareID, ShareType, ShareID, TransID, ShareAvailableAmt, RevisedAmt, RevisionType)" & _
                                     "Values(?, ?, ?, ?, ?, ?, ?)"

                            ' Binds in column order: new ID, type code (column 2), ShareID (column
                            ' 0), TransID (column 1), available amount (column 6) and revised
                            ' amount (column 7).
                            ExecuteParameterized(cmdSaveCommand, strSQL, intMaxID, .Rows.Item(m).Cells(2).Value, .Rows.Item(m).Cells(0).Value, .Rows.Item(m).Cells(1).Value, CDbl(.Rows.Item(m).Cells(6).Value), CDbl(.Rows.Item(m).Cells(7).Value), intType)

                            ' blnIsComplete is a Long, so each addition of the Double revised
                            ' amount is rounded back to a whole number. Example: amounts of 100.4
                            ' and then 200.6 give 100 after the first row and 301 after the
                            ' second. The total becomes NoOfShares and, for type 8, the
                            ' ShareAvailableAmt of the linking rows.
                            blnIsComplete += CDbl(.Rows.Item(m).Cells(7).Value)
                        End If
                    Next
                End If
            End With

            ' For type 8, each later cut-off share found before the transaction gets a BRSRevised
            ' row under its own ID. That row has ShareType 8, ShareID and TransID set to the new
            ' record, the grid total as available amount, zero revised amount and the later
            ' share's type as RevisionType. deleteRecord removes these rows through its ShareID
            ' and TransID delete.
            If intType = 8 Then
                With dtCutOffDS
                    'BRSRevised table 
                    For m = 0 To .Rows.Count - 1
                        strSQL = "INSERT INTO BRSRevised(OrdShareID, ShareType, ShareID, TransID, ShareAvailableAmt, RevisedAmt, RevisionType)" & _
                                 "VALUES(" & .Rows(m)("ID") & ", 8, " & intMaxID & ", " & intMaxID & ", " & blnIsComplete & ", 0, " & .Rows(m)("TypeOfShareID") & ")"

                        cmdSaveCommand.CommandText = strSQL
                        cmdSaveCommand.ExecuteNonQuery()
                    Next
                End With
            End If

            ' Stores the rounded total of the grid's revised amounts as the new record's share
            ' count; with an empty grid this is 0.
            strSQL = "UPDATE OrdShare SET NoOfShares = " & blnIsComplete & " WHERE ID = " & intMaxID

            cmdSaveCommand.CommandText = strSQL
            cmdSaveCommand.ExecuteNonQuery()

            ' The cut-off only moves forward: a date on or after the current
            ' EPSLibrary.dtCutOffDate replaces it in both Systems and memory, and an earlier date
            ' leaves both unchanged. The in-memory value is set before the commit, so it stays
            ' changed even if a later statement fails and the transaction is rolled back.
            If CDate(strDate) >= EPSLibrary.dtCutOffDate Then
                strSQL = "UPDATE Systems SET DeleteCutOffDate = ?, TypeOfShareId = " & intType

                ExecuteParameterized(cmdSaveCommand, strSQL, CDate(strDate))

                EPSLibrary.dtCutOffDate = CDate(strDate)

                ' Same type-to-label mapping as in deleteRecord, driven here by intType.
                If intType = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID Then
                    EPSLibrary.dtCutOffType = "Bonus Issue"
                ElseIf intType = 4 Then
                    EPSLibrary.dtCutOffType = "Share Split"
                ElseIf intType = 5 Then
                    EPSLibrary.dtCutOffType = "Reverse Share Split"
                Else
                    EPSLibrary.dtCutOffType = "Right Issue"
                End If

            End If

            'Save ShareRevisionPref for each revision
            If PreferenceDataTable.Rows.Count > 0 Then
                ' Preference ratio rows are written only when the main preference table has rows;
                ' the temp table supplies the ratio for each subcategory.
                With PreferenceTempDataTable
                    'Check Format of Data 
                    'Exists and has no value
                    If .Rows.Count > 0 Then
                        For i = 0 To .Rows.Count - 1
                            With .Rows(i)
                                ' DBNull is tested before the comparison with "" because comparing
                                ' DBNull with a string throws. A blank or missing ratio becomes
                                ' "1" and is written back into the row, so CInt below reads 1.
                                If .Item("Rfrom") Is DBNull.Value Then
                                    .Item("Rfrom") = "1"
                                ElseIf .Item("Rfrom") = "" Then
                                    .Item("Rfrom") = "1"
                                End If

                                If .Item("Rto") Is DBNull.Value Then
                                    .Item("Rto") = "1"
                                ElseIf .Item("Rto") = "" Then
                                    .Item("Rto") = "1"
                                End If
                            End With

                            strSQL = "INSERT INTO ShareRevisionPref(OrdShareID, PrefSubCatID, PrefShareFrom, PrefShareTo, RevisionType)" & _
                                        "Values(?, ?, ?, ?, ?)"
                            ' Binds new ID, subcategory, ratio from, ratio to and revision type,
                            ' in column order.
                            ExecuteParameterized(cmdSaveCommand, strSQL, intMaxID, .Rows(i)("SubID"), CInt(.Rows(i)("Rfrom")), CInt(.Rows(i)("Rto")), intType)
                        Next
                    End If
                End With
            End If

            'Save PrefRevisedRatio for each revision
            With PreferenceDataTable
                ' Each preference conversion ratio row gets a revised ratio. A missing ReviseFrom
                ' or ReviseTo takes the current ConvertFrom or ConvertTo, written back into the
                ' row, so an unrevised ratio is stored unchanged.
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        With .Rows(i)
                            If .Item("ReviseFrom") Is DBNull.Value Then
                                .Item("ReviseFrom") = .Item("ConvertFrom")
                            End If

                            If .Item("ReviseTo") Is DBNull.Value Then
                                .Item("ReviseTo") = .Item("ConvertTo")
                            End If
                        End With

                        strSQL = "INSERT INTO PrefRevisedRatio(PrefShareID, PrefShareratioID, OrdinaryShareID, RevisedFrom, RevisedTo, RevisionType, PreviousConvTo)" & _
                                    "Values(?, ?, ?, ?, ?, ?, ?)"

                        ' RevisedFrom goes through CInt and RevisedTo through CDec, and the
                        ' current ConvertTo is kept last as PreviousConvTo. Example: a ReviseFrom
                        ' of 2.5 is stored as 2, because CInt rounds halves to the even number.
                        ExecuteParameterized(cmdSaveCommand, strSQL, .Rows(i)("PrefShareID"), .Rows(i)("ID"), intMaxID, CInt(.Rows(i)("ReviseFrom")), CDec(.Rows(i)("ReviseTo")), intType, CDec(.Rows(i)("ConvertTo")))
                    Next
                End If
            End With

            'Save ShareRevisionLS for each revision
            If loanStockDataTable.Rows.Count > 0 Then
                ' Same defaulting as the preference temp rows: a blank or null Rfrom or Rto
                ' becomes "1" in the caller's table.
                With LoanStockTempDataTable
                    'Check Format of Data 
                    'Exists and has no value
                    If .Rows.Count > 0 Then
                        For i = 0 To .Rows.Count - 1
                            With .Rows(i)
                                If .Item("Rfrom") Is DBNull.Value Then
                                    .Item("Rfrom") = "1"
                                ElseIf .Item("Rfrom") = "" Then
                                    .Item("Rfrom") = "1"
                                End If

                                If .Item("Rto") Is DBNull.Value Then
                                    .Item("Rto") = "1"
                                ElseIf .Item("Rto") = "" Then
                                    .Item("Rto") = "1"
                                End If
                            End With

                            strSQL = "INSERT INTO ShareRevisonLS(OrdShareID, LSSubCatID, LSFrom, LSTo, RevisionType)" & _
                                        "Values(?, ?, ?, ?, ?)"
                            ' Same value order as the preference ratio insert: new ID,
                            ' subcategory, from, to, type.
                            ExecuteParameterized(cmdSaveCommand, strSQL, intMaxID, .Rows(i)("SubID"), CInt(.Rows(i)("Rfrom")), CInt(.Rows(i)("Rto")), intType)
                        Next
                    End If
                End With
            End If

            'Save LoanStockRevisedRatio for each revision
            With loanStockDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        With .Rows(i)
                            If .Item("ReviseFrom") Is DBNull.Value Then
                                .Item("ReviseFrom") = .Item("ConvertFrom")
                            End If

                            If .Item("ReviseTo") Is DBNull.Value Then
                                .Item("ReviseTo") = .Item("ConvertTo")
                            End If
                        End With

                        strSQL = "INSERT INTO LoanStockRevisedRatio(LoanStockID, LoanStockRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                "Values(?, ?, ?, ?, ?, ?, ?)"
                        ' Unlike the preference insert, PreviousConvTo comes before RevisedFrom
                        ' here, and RevisedFrom goes through CDec, so a fractional value is kept.
                        ExecuteParameterized(cmdSaveCommand, strSQL, .Rows(i)("LoanStockID"), .Rows(i)("ID"), intMaxID, CDec(.Rows(i)("ConvertTo")), CDec(.Rows(i)("ReviseFrom")), CDec(.Rows(i)("ReviseTo")), intType)
                    Next
                End If
            End With

            'Save ShareRevisionOption 
            If OptionDataTable.Rows.Count > 0 Then
                ' Option temp rows default four fields to "1": Rfrom, Rto, RatioExcercise and
                ' RatioMP.
                With OptionTempRatioDataTable
                    'Check Format of Data 
                    'Exists and has no value
                    If .Rows.Count > 0 Then
                        For i = 0 To .Rows.Count - 1
                            With .Rows(i)
                                If .Item("Rfrom") Is DBNull.Value Then
                                    .Item("Rfrom") = "1"
                                ElseIf .Item("Rfrom") = "" Then
                                    .Item("Rfrom") = "1"
                                End If

                                If .Item("Rto") Is DBNull.Value Then
                                    .Item("Rto") = "1"
                                ElseIf .Item("Rto") = "" Then
                                    .Item("Rto") = "1"
                                End If

                                If .Item("RatioExcercise") Is DBNull.Value Then
                                    .Item("RatioExcercise") = "1"
                                ElseIf .Item("RatioExcercise") = "" Then
                                    .Item("RatioExcercise") = "1"
                                End If

                                If .Item("RatioMP") Is DBNull.Value Then
                                    .Item("RatioMP") = "1"
                                ElseIf .Item("RatioMP") = "" Then
                                    .Item("RatioMP") = "1"
                                End If
                            End With

                            strSQL = "INSERT INTO ShareRevisionOption(OrdShareID, OptionID, OptionsSubCatID, OptionsIssueDate, OptionsFrom, OptionsTo, OptionsMktPrice, OptionsExecPrice, RevisionType)" & _
                                "Values(?, ?, ?, ?, ?, ?, ?, ?, ?)"

                            ' IssueDate passes through formatDate and then CDate; RatioMP is
                            ' stored as OptionsMktPrice and RatioExcercise as OptionsExecPrice.
                            ExecuteParameterized(cmdSaveCommand, strSQL, intMaxID, .Rows(i)("OptionID"), .Rows(i)("SubID"), CDate(formatDate(.Rows(i)("IssueDate"))), CInt(.Rows(i)("Rfrom")), CInt(.Rows(i)("Rto")), CDec(.Rows(i)("RatioMP")), CDec(.Rows(i)("RatioExcercise")), intType)
                        Next

                    End If
                End With
            End If

            'Save OptionRatioRevised for each revision
            With OptionDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        With .Rows(i)
                            If .Item("ReviseFrom") Is DBNull.Value Then
                                .Item("ReviseFrom") = .Item("ConvertFrom")
                            End If

                            If .Item("ReviseTo") Is DBNull.Value Then
                                .Item("ReviseTo") = .Item("ConvertTo")
                            End If
                        End With

                        strSQL = "INSERT INTO OptionRatioRevised(OptionID, OptionRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                    "Values(?, ?, ?, ?, ?, ?, ?)"
                        ' Same revised-ratio logic as for preferences, written to
                        ' OptionRatioRevised and keyed by OptionID and the ratio row's ID.
                        ExecuteParameterized(cmdSaveCommand, strSQL, .Rows(i)("OptionID"), .Rows(i)("ID"), intMaxID, CDec(.Rows(i)("ConvertTo")), CInt(.Rows(i)("ReviseFrom")), CDec(.Rows(i)("ReviseTo")), intType)

                    Next
                End If
            End With

            'Save OptionPriceRevised 
            With OPtionEXDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        With .Rows(i)
                            ' A missing RevisePrice takes ConvertPrice, so an unrevised price is
                            ' saved equal to the previous one.
                            If .Item("RevisePrice") Is DBNull.Value Then
                                .Item("RevisePrice") = .Item("ConvertPrice")
                            End If
                        End With

                        strSQL = "INSERT INTO OptionPriceRevised(OptionID, OptionExercisePriceID, OrdinaryShareID, RevisedPrice, RevisionType, PreviousConvPrice)" & _
                                 "Values(?, ?, ?, ?, ?, ?)"
                        ' Both prices are rounded to four decimals by formatting them with N4 and
                        ' parsing the result back. Example: 1.234567 becomes "1.2346" and then
                        ' 1.2346.
                        ExecuteParameterized(cmdSaveCommand, strSQL, .Rows(i)("EOID"), .Rows(i)("EID"), intMaxID, CDec(CDbl(.Rows(i)("RevisePrice")).ToString("N4")), intType, CDec(CDbl(.Rows(i)("ConvertPrice")).ToString("N4")))
                    Next
                End If
            End With

            'Save ShareRevisionWarrant
            If WarrantDataTable.Rows.Count > 0 Then
                ' Warrant temp rows get the same four defaults as option temp rows and are written
                ' to ShareRevisionWarrant.
                With warrantTempRatioDataTable
                    'Check Format of Data 
                    'Exists and has no value
                    If .Rows.Count > 0 Then
                        For i = 0 To .Rows.Count - 1
                            With .Rows(i)
                                If .Item("Rfrom") Is DBNull.Value Then
                                    .Item("Rfrom") = "1"
                                ElseIf .Item("Rfrom") = "" Then
                                    .Item("Rfrom") = "1"
                                End If

                                If .Item("Rto") Is DBNull.Value Then
                                    .Item("Rto") = "1"
                                ElseIf .Item("Rto") = "" Then
                                    .Item("Rto") = "1"
                                End If

                                If .Item("RatioExcercise") Is DBNull.Value Then
                                    .Item("RatioExcercise") = "1"
                                ElseIf .Item("RatioExcercise") = "" Then
                                    .Item("RatioExcercise") = "1"
                                End If

                                If .Item("RatioMP") Is DBNull.Value Then
                                    .Item("RatioMP") = "1"
                                ElseIf .Item("RatioMP") = "" Then
                                    .Item("RatioMP") = "1"
                                End If
                            End With

                            strSQL = "INSERT INTO ShareRevisionWarrant(OrdShareID, WarrantSubCatID, WarrantFrom, WarrantTo, WarrantMktPrice, WarrantExecPrice, RevisionType)" & _
                               "Values(?, ?, ?, ?, ?, ?, ?)"

                            ExecuteParameterized(cmdSaveCommand, strSQL, intMaxID, .Rows(i)("SubID"), CInt(.Rows(i)("Rfrom")), CInt(.Rows(i)("Rto")), CDec(.Rows(i)("RatioMP")), CDec(.Rows(i)("RatioExcercise")), intType)
                        Next
                    End If
                End With
            End If

            'Save OptionRatioRevised for each revision
            With WarrantDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        With .Rows(i)
                            If .Item("ReviseFrom") Is DBNull.Value Then
                                .Item("ReviseFrom") = .Item("ConvertFrom")
                            End If

                            If .Item("ReviseTo") Is DBNull.Value Then
                                .Item("ReviseTo") = .Item("ConvertTo")
                            End If
                        End With

                        ' Warrant ratios go to OptionRatioRevised, the same table as option
                        ' ratios, using the OptionID column of the warrant table.
                        strSQL = "INSERT INTO OptionRatioRevised(OptionID, OptionRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                    "Values(?, ?, ?, ?, ?, ?, ?)"
                        ExecuteParameterized(cmdSaveCommand, strSQL, .Rows(i)("OptionID"), .Rows(i)("ID"), intMaxID, CDec(.Rows(i)("ConvertTo")), CInt(.Rows(i)("ReviseFrom")), CDec(.Rows(i)("ReviseTo")), intType)

                    Next
                End If
            End With

            'Save OptionPriceRevised 
            With WarrantEXDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        With .Rows(i)
                            If .Item("RevisePrice") Is DBNull.Value Then
                                .Item("RevisePrice") = .Item("ConvertPrice")
                            End If
                        End With

                        strSQL = "INSERT INTO OptionPriceRevised(OptionID, OptionExercisePriceID, OrdinaryShareID, RevisedPrice, RevisionType, PreviousConvPrice)" & _
                                 "Values(?, ?, ?, ?, ?, ?)"
                        ' Warrant prices go to OptionPriceRevised with the same four-decimal
                        ' rounding; because both sections share this table, updateRecord clears it
                        ' once, before either of them runs.
                        ExecuteParameterized(cmdSaveCommand, strSQL, .Rows(i)("EOID"), .Rows(i)("EID"), intMaxID, CDec(CDbl(.Rows(i)("RevisePrice")).ToString("N4")), intType, CDec(CDbl(.Rows(i)("ConvertPrice")).ToString("N4")))
                    Next
                End If
            End With

            ' One commit covers the OrdShare insert and every child row; the success message is
            ' shown only after it.
            ITransaction.Commit()
            MsgBox("Records save successfully.", MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)

            ' Same follow-up check as in deleteRecord, here with the new ID.
            If CInt(insum(0)) > 0 Then
                errMsg = clsErrorMsg.errorMsgRevised(dtCount, strDate, intMaxID, CInt(insum(2)))

                If errMsg(1) <> "false" Then
                    MsgBox(errMsg(0), MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                End If
            End If

        Catch eOleDb As System.Data.OleDb.OleDbException
            ' The error is rolled back and rethrown, so the caller receives the exception rather
            ' than a False result, unlike in updateRecord.
            MsgBox(eOleDb.ToString, MsgBoxStyle.Critical, _
                   EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw

        Finally
            cmdSaveCommand.Dispose()
            cnnSaveConnection.Close()

        End Try

        ' Reached only after a successful commit; the early exits return False, and an
        ' OleDbException leaves through the rethrow.
        Return True

    End Function

    ''' <summary>
    ''' Replaces the revision data of the existing OrdShare row intID: each child table is cleared
    ''' for that ID and refilled from the grid and the DataTables inside one transaction. The
    ''' OrdShare IssueDate is not changed; strDate only drives the cut-off and the messages. Blank
    ''' values are defaulted through RatioOrOne and ValueOrFallback, so the caller's tables are left
    ''' as they are. An OleDbException is rolled back and reported by returning False.
    ''' </summary>
    Public Function updateRecord(ByVal strDate As String,
                                 ByVal intType As Int16,
                                 ByVal intID As Integer,
                                 ByVal intRatioFrom As Int32,
                                 ByVal intRatioTo As Int32,
                                 ByVal objOrdDataGrid As DataGridView,
                                 ByVal PreferenceDataTable As DataTable,
                                 ByVal PreferenceTempDataTable As DataTable,
                                 ByVal loanStockDataTable As DataTable,
                                 ByVal LoanStockTempDataTable As DataTable,
                                 ByVal OptionDataTable As DataTable,
                                 ByVal OptionTempRatioDataTable As DataTable,
                                 ByVal OPtionEXDataTable As DataTable,
                                 ByVal WarrantDataTable As DataTable,
                                 ByVal warrantTempRatioDataTable As DataTable,
                                 ByVal WarrantEXDataTable As DataTable,
                                 Optional ByVal decCumRightPrice As Decimal = 0,
                                 Optional ByVal decIssuePrice As Decimal = 0) As Boolean

        Dim cnnUpdateConnection As OleDbConnection
        Dim cmdUpdateCommand As OleDbCommand
        Dim strSQL As String
        Dim strMaxSQL As String
        Dim blnIsComplete As Long
        Dim i As Integer
        Dim m As Integer
        Dim strTempSQL As String = ""
        Dim intRecordsForOrdFound As Integer
        Dim dtCount As DataTable
        Dim insum As String()
        Dim errMsg As String()

        ' Taken before the deletes, so both lookups see the stored revision as it was before this
        ' edit.
        insum = clsRevise.SumForRevised(strDate, True, intID)
        'Checking to see if revised data belongs to the record
        dtCount = CountRevised(True, True, strDate, True, intType, intID)

        ' ShareRevisionOrd is deleted and reinserted rather than updated, so the record ends with
        ' one ordinary ratio row carrying the new values.
        strSQL = "DELETE FROM ShareRevisionOrd WHERE OrdShareID = " & intID
        cnnUpdateConnection = New OleDbConnection(db_conn.ConnectDB())
        cmdUpdateCommand = New OleDbCommand(strSQL, cnnUpdateConnection)

        'Open the connection
        cnnUpdateConnection.Open()

        ITransaction = cmdUpdateCommand.Connection.BeginTransaction
        cmdUpdateCommand.Transaction = ITransaction

        ''The Try/Catch below describes what action to take, if the Catch is triggered
        Try
            cmdUpdateCommand.ExecuteNonQuery()

            strSQL = "INSERT INTO ShareRevisionOrd(OrdShareID, OrdShareFrom, OrdShareTo, RevisionType)" & _
                    "Values(" & intID & ", " & intRatioFrom & ", " & intRatioTo & ", " & intType & ")"

            cmdUpdateCommand.CommandText = strSQL
            cmdUpdateCommand.ExecuteNonQuery()

            ' Every BRSRevised row under this OrdShareID is cleared before the grid loop rebuilds
            ' them.
            strSQL = "DELETE FROM BRSRevised WHERE OrdShareID = " & intID

            cmdUpdateCommand.CommandText = strSQL
            cmdUpdateCommand.ExecuteNonQuery()

            'BRSRevised table 
            With objOrdDataGrid
                If .Rows.Count > 0 Then
                    For m = 0 To .Rows.Count - 1
                        ' Reads the type code from column 2 by index, whereas saveRecord reads the
                        ' TID column by name; the same code values select the same lookup tables.
                        If .Rows.Item(m).Cells(2).Value = 1 _
                           Or .Rows.Item(m).Cells(2).Value = 3 _
                           Or .Rows.Item(m).Cells(2).Value = 7 _
                           Or .Rows.Item(m).Cells(2).Value = 8 Then
                            strTempSQL = "SELECT COUNT(ID) FROM OrdShare WHERE ID = " & CInt(.Rows.Item(m).Cells("ID").Value)
                        ElseIf .Rows.Item(m).Cells(2).Value = 10 Then
                            strTempSQL = "SELECT COUNT(ID) FROM PrefTrans WHERE ID = " & CInt(.Rows.Item(m).Cells("Trans").Value)
                        ElseIf .Rows.Item(m).Cells(2).Value = 12 Then
                            strTempSQL = "SELECT COUNT(ID) FROM LoanStockTrans WHERE ID = " & CInt(.Rows.Item(m).Cells("Trans").Value)
                        ElseIf .Rows.Item(m).Cells(2).Value = 13 _
                               Or .Rows.Item(m).Cells(2).Value = 14 Then
                            strTempSQL = "SELECT COUNT(ID) FROM OptionTrans WHERE ID = " & CInt(.Rows.Item(m).Cells("Trans").Value)
                        End If

                        intRecordsForOrdFound = SelectInt32FromDB(strTempSQL)

                        'This checks if record still exists in Transaction, if not show error msg and quit save process
                        If intRecordsForOrdFound = 0 Then
                            Dim strCount As String = .Rows.Item(m).Cells(2).Value
                            Dim strType As String = .Rows.Item(m).Cells("TypeName").Value
                            Dim strIssDate As String = formatDate(.Rows.Item(m).Cells("IssueDate").Value)
                            Dim strOIssDate As String = formatDate(.Rows.Item(m).Cells("OriIssueDate").Value)

                            Dim strOriMsg As String
                            strOriMsg = clsErrorMsg.strClsErrorMsgOrdAvailable(strCount, strType, strIssDate, strOIssDate, "edit")
                            MsgBox(strOriMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

                            ' Returns without committing, so the deletes and inserts already run
                            ' in this transaction are not committed; the Finally block still runs.
                            cnnUpdateConnection.Close()
                            Return False
                        Else
                            'Credit if record is found!
                            strSQL = "INSERT INTO BRSRevised(OrdShareID, ShareType, ShareID, TransID, ShareAvailableAmt, RevisedAmt, RevisionType)" & _
                                     "Values(?, ?, ?, ?, ?, ?, ?)"

                            ExecuteParameterized(cmdUpdateCommand, strSQL, intID, .Rows.Item(m).Cells(2).Value, .Rows.Item(m).Cells(0).Value, .Rows.Item(m).Cells(1).Value, CDbl(.Rows.Item(m).Cells(6).Value), CDbl(.Rows.Item(m).Cells(7).Value), intType)

                            blnIsComplete += CDbl(.Rows.Item(m).Cells(7).Value)
                        End If
                    Next
                End If
            End With

            ' For type 8 the cum-right and issue prices are also rewritten, concatenated into the
            ' SQL as numbers.
            If intType <> 8 Then
                strMaxSQL = "UPDATE OrdShare SET NoOfShares = " & blnIsComplete & " WHERE ID = " & intID
            Else
                strMaxSQL = "UPDATE OrdShare SET NoOfShares = " & blnIsComplete & ", CumRightPrice = " & decCumRightPrice & ", IssuePrice = " & decIssuePrice & " WHERE ID = " & intID
            End If

            cmdUpdateCommand.CommandText = strMaxSQL
            cmdUpdateCommand.ExecuteNonQuery()

            ' Same forward-only cut-off rule as in saveRecord: only a date on or after the current
            ' cut-off replaces it.
            If CDate(strDate) >= EPSLibrary.dtCutOffDate Then
                strSQL = "UPDATE Systems SET DeleteCutOffDate = ?, TypeOfShareId = " & intType

                ExecuteParameterized(cmdUpdateCommand, strSQL, CDate(strDate))

                EPSLibrary.dtCutOffDate = CDate(strDate)

                If intType = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID Then
                    EPSLibrary.dtCutOffType = "Bonus Issue"
                ElseIf intType = 4 Then
                    EPSLibrary.dtCutOffType = "Share Split"
                ElseIf intType = 5 Then
                    EPSLibrary.dtCutOffType = "Reverse Share Split"
                Else
                    EPSLibrary.dtCutOffType = "Right Issue"
                End If

            End If

            'Save ShareRevisionPref for each revision
            If PreferenceDataTable.Rows.Count > 0 Then
                ' Old preference ratio rows are deleted only when both the main and the temp
                ' preference tables have rows; otherwise the stored rows stay as they are.
                With PreferenceTempDataTable
                    If .Rows.Count > 0 Then
                        strSQL = "DELETE FROM ShareRevisionPref WHERE OrdShareID = " & intID
                        cmdUpdateCommand.CommandText = strSQL
                        cmdUpdateCommand.ExecuteNonQuery()

                        For i = 0 To .Rows.Count - 1

                            strMaxSQL = "INSERT INTO ShareRevisionPref(OrdShareID, PrefSubCatID, PrefShareFrom, PrefShareTo, RevisionType)" & _
                                        "Values(?, ?, ?, ?, ?)"

                            ' RatioOrOne gives the same "1" default as saveRecord without changing
                            ' the caller's row.
                            ExecuteParameterized(cmdUpdateCommand, strMaxSQL, intID, .Rows(i)("SubID"), CInt(RatioOrOne(.Rows(i)("Rfrom"))), CInt(RatioOrOne(.Rows(i)("Rto"))), intType)
                        Next
                    End If
                End With
            End If

            'Save PrefRevisedRatio for each revision
            With PreferenceDataTable
                If .Rows.Count > 0 Then
                    ' Delete and reinsert happen only when the table has rows, so an empty table
                    ' keeps the earlier revised ratios.
                    strSQL = "DELETE FROM PrefRevisedRatio WHERE OrdinaryShareID = " & intID
                    cmdUpdateCommand.CommandText = strSQL
                    cmdUpdateCommand.ExecuteNonQuery()

                    For i = 0 To .Rows.Count - 1
                        strMaxSQL = "INSERT INTO PrefRevisedRatio(PrefShareID, PrefShareratioID, OrdinaryShareID, RevisedFrom, RevisedTo, RevisionType, PreviousConvTo)" & _
                                   "Values(?, ?, ?, ?, ?, ?, ?)"

                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, .Rows(i)("PrefShareID"), .Rows(i)("ID"), intID, CInt(ValueOrFallback(.Rows(i)("ReviseFrom"), .Rows(i)("ConvertFrom"))), CDec(ValueOrFallback(.Rows(i)("ReviseTo"), .Rows(i)("ConvertTo"))), intType, CDec(.Rows(i)("ConvertTo")))
                    Next
                End If
            End With

            'Save ShareRevisionLS for each revision
            If loanStockDataTable.Rows.Count > 0 Then
                ' Here the old loan stock ratio rows are deleted whenever the main loan stock
                ' table has rows, even when the temp table is empty; in that case none are
                ' reinserted.
                With LoanStockTempDataTable
                    strSQL = "DELETE FROM ShareRevisonLS WHERE OrdShareID = " & intID
                    cmdUpdateCommand.CommandText = strSQL
                    cmdUpdateCommand.ExecuteNonQuery()

                    For i = 0 To .Rows.Count - 1

                        strMaxSQL = "INSERT INTO ShareRevisonLS(OrdShareID, LSSubCatID, LSFrom, LSTo, RevisionType)" & _
                                    "Values(?, ?, ?, ?, ?)"

                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, intID, .Rows(i)("SubID"), CInt(RatioOrOne(.Rows(i)("Rfrom"))), CInt(RatioOrOne(.Rows(i)("Rto"))), intType)
                    Next

                End With
            End If

            'Save LoanStockRevisedRatio for each revision
            With loanStockDataTable
                If .Rows.Count > 0 Then
                    strSQL = "DELETE FROM LoanStockRevisedRatio WHERE OrdinaryShareID = " & intID
                    cmdUpdateCommand.CommandText = strSQL
                    cmdUpdateCommand.ExecuteNonQuery()

                    For i = 0 To .Rows.Count - 1

                        strMaxSQL = "INSERT INTO LoanStockRevisedRatio(LoanStockID, LoanStockRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                    "Values(?, ?, ?, ?, ?, ?, ?)"


                        ' Same column order as in saveRecord: PreviousConvTo from ConvertTo, then
                        ' revised from and to, each falling back to the Convert value when null.
                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, .Rows(i)("LoanStockID"), .Rows(i)("ID"), intID, CDec(.Rows(i)("ConvertTo")), CDec(ValueOrFallback(.Rows(i)("ReviseFrom"), .Rows(i)("ConvertFrom"))), CDec(ValueOrFallback(.Rows(i)("ReviseTo"), .Rows(i)("ConvertTo"))), intType)
                    Next
                End If
            End With

            ' The option and warrant sections both write to OptionRatioRevised and
            ' OptionPriceRevised, so both tables are cleared once here, unconditionally, before
            ' either section inserts; clearing inside each section would wipe the other section's
            ' rows.
            strSQL = "DELETE FROM OptionRatioRevised WHERE OrdinaryShareID = " & intID
            cmdUpdateCommand.CommandText = strSQL
            cmdUpdateCommand.ExecuteNonQuery()


            strSQL = "DELETE FROM OptionPriceRevised WHERE OrdinaryShareID = " & intID
            cmdUpdateCommand.CommandText = strSQL
            cmdUpdateCommand.ExecuteNonQuery()


            'Save ShareRevisionOption 
            If OptionDataTable.Rows.Count > 0 Then
                With OptionTempRatioDataTable
                    If .Rows.Count > 0 Then
                        ' ShareRevisionOption is cleared only when both option tables have rows.
                        strSQL = "DELETE FROM ShareRevisionOption WHERE OrdShareID = " & intID
                        cmdUpdateCommand.CommandText = strSQL
                        cmdUpdateCommand.ExecuteNonQuery()

                        For i = 0 To .Rows.Count - 1

                            strMaxSQL = "INSERT INTO ShareRevisionOption(OrdShareID, OptionID, OptionsSubCatID, OptionsIssueDate, OptionsFrom, OptionsTo, OptionsMktPrice, OptionsExecPrice, RevisionType)" & _
                            "Values(?, ?, ?, ?, ?, ?, ?, ?, ?)"

                            ExecuteParameterized(cmdUpdateCommand, strMaxSQL, intID, .Rows(i)("OptionID"), .Rows(i)("SubID"), CDate(formatDate(.Rows(i)("IssueDate"))), CInt(RatioOrOne(.Rows(i)("Rfrom"))), CInt(RatioOrOne(.Rows(i)("Rto"))), CDec(RatioOrOne(.Rows(i)("RatioMP"))), CDec(RatioOrOne(.Rows(i)("RatioExcercise"))), intType)
                        Next

                    End If
                End With
            End If

            'Save OptionRatioRevised for each revision
            With OptionDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1

                        strMaxSQL = "INSERT INTO OptionRatioRevised(OptionID, OptionRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                    "Values(?, ?, ?, ?, ?, ?, ?)"

                        ' Inserts go straight in, because this table was cleared above for this
                        ' ID.
                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, .Rows(i)("OptionID"), .Rows(i)("ID"), intID, CDec(.Rows(i)("ConvertTo")), CInt(ValueOrFallback(.Rows(i)("ReviseFrom"), .Rows(i)("ConvertFrom"))), CDec(ValueOrFallback(.Rows(i)("ReviseTo"), .Rows(i)("ConvertTo"))), intType)
                    Next
                End If
            End With

            'Save OptionPriceRevised 
            With OPtionEXDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1
                        strMaxSQL = "INSERT INTO OptionPriceRevised(OptionID, OptionExercisePriceID, OrdinaryShareID, RevisedPrice, RevisionType, PreviousConvPrice)" & _
                        "Values(?, ?, ?, ?, ?, ?)"

                        ' ValueOrFallback supplies ConvertPrice for a null RevisePrice before the
                        ' four-decimal rounding.
                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, .Rows(i)("EOID"), .Rows(i)("EID"), intID, CDec(CDbl(ValueOrFallback(.Rows(i)("RevisePrice"), .Rows(i)("ConvertPrice"))).ToString("N4")), intType, CDec(CDbl(.Rows(i)("ConvertPrice")).ToString("N4")))
                    Next
                End If
            End With

            'Save ShareRevisionWarrant
            If WarrantDataTable.Rows.Count > 0 Then
                With warrantTempRatioDataTable
                    If .Rows.Count > 0 Then
                        ' ShareRevisionWarrant is cleared only when both warrant tables have rows.
                        strSQL = "DELETE FROM ShareRevisionWarrant WHERE OrdShareID = " & intID
                        cmdUpdateCommand.CommandText = strSQL
                        cmdUpdateCommand.ExecuteNonQuery()

                        For i = 0 To .Rows.Count - 1

                            strMaxSQL = "INSERT INTO ShareRevisionWarrant(OrdShareID, WarrantSubCatID, WarrantFrom, WarrantTo, WarrantMktPrice, WarrantExecPrice, RevisionType)" & _
                                       "Values(?, ?, ?, ?, ?, ?, ?)"

                            ExecuteParameterized(cmdUpdateCommand, strMaxSQL, intID, .Rows(i)("SubID"), CInt(RatioOrOne(.Rows(i)("Rfrom"))), CInt(RatioOrOne(.Rows(i)("Rto"))), CDec(RatioOrOne(.Rows(i)("RatioMP"))), CDec(RatioOrOne(.Rows(i)("RatioExcercise"))), intType)
                        Next
                    End If
                End With
            End If

            'Save OptionRatioRevised for each revision
            With WarrantDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1

                        strMaxSQL = "INSERT INTO OptionRatioRevised(OptionID, OptionRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                    "Values(?, ?, ?, ?, ?, ?, ?)"

                        ' Warrant ratios share OptionRatioRevised with the option ratios inserted
                        ' above and rely on the same single clear.
                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, .Rows(i)("OptionID"), .Rows(i)("ID"), intID, CDec(.Rows(i)("ConvertTo")), CInt(ValueOrFallback(.Rows(i)("ReviseFrom"), .Rows(i)("ConvertFrom"))), CDec(ValueOrFallback(.Rows(i)("ReviseTo"), .Rows(i)("ConvertTo"))), intType)
                    Next
                End If
            End With

            'Save OptionPriceRevised 
            With WarrantEXDataTable
                If .Rows.Count > 0 Then
                    For i = 0 To .Rows.Count - 1

                        strMaxSQL = "INSERT INTO OptionPriceRevised(OptionID, OptionExercisePriceID, OrdinaryShareID, RevisedPrice, RevisionType, PreviousConvPrice)" & _
                        "Values(?, ?, ?, ?, ?, ?)"

                        ExecuteParameterized(cmdUpdateCommand, strMaxSQL, .Rows(i)("EOID"), .Rows(i)("EID"), intID, CDec(CDbl(ValueOrFallback(.Rows(i)("RevisePrice"), .Rows(i)("ConvertPrice"))).ToString("N4")), intType, CDec(CDbl(.Rows(i)("ConvertPrice")).ToString("N4")))
                    Next
                End If
            End With

            ' One commit covers all the deletes and inserts; the messages follow it.
            ITransaction.Commit()
            MsgBox("Records update successfully.", MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)

            If CInt(insum(0)) > 0 Then
                errMsg = clsErrorMsg.errorMsgRevised(dtCount, strDate, intID, CInt(insum(2)))

                If errMsg(1) <> "false" Then
                    MsgBox(errMsg(0), MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                End If
            End If

        Catch eOleDb As System.Data.OleDb.OleDbException
            MsgBox(eOleDb.ToString, MsgBoxStyle.Critical, _
                   EPSLibrary.strErrorMsgTitle)
            ' Rolled back and reported by returning False, not rethrown as in saveRecord and
            ' deleteRecord; other exception types are not caught here.
            ITransaction.Rollback()
            Return False

        Finally
            cmdUpdateCommand.Dispose()
            cnnUpdateConnection.Close()

        End Try

        Return True

    End Function

    ''' <summary>
    ''' Checks the revision form before a save or an edit and returns whether it may go ahead. The
    ''' data lock is checked first, then the grid must have rows, and finally any enabled
    ''' recalculate button leads to a Yes/No prompt. It runs no SQL itself.
    ''' </summary>
    Public Function btnRevisedSaveValidation(ByVal strDate As String,
                                             ByVal intMode As Int16,
                                             ByVal objDataGrid As DataGridView,
                                             ByVal strRatioFrom As String,
                                             ByVal strRatioTo As String,
                                             ByVal btnLoad As LorviRix.TSi_Button,
                                             ByVal btnPrefReCal As LorviRix.TSi_Button,
                                             ByVal btnLSRecal As LorviRix.TSi_Button,
                                             ByVal btnOPRecal As LorviRix.TSi_Button,
                                             ByVal btnWRRecal As LorviRix.TSi_Button,
                                             ByVal cboPrefSub As LorviRix.TSi_ComboBox,
                                             ByVal cboLSSub As LorviRix.TSi_ComboBox,
                                             ByVal cboSub As LorviRix.TSi_ComboBox,
                                             ByVal cboWRSub As LorviRix.TSi_ComboBox) As Boolean

        Dim strDeleteDateMsg As String
        Dim strLoadMsg As String
        Dim strvalidationMSg As String
        Dim strArray() As String

        ' Same lock rule as in deleteRecord; the message names the action, "save" in insert mode
        ' and "edit" otherwise.
        If EPSLibrary.blnDataLock = True Then
            If CDate(strDate) < CDate(EPSLibrary.strDataLockYear) Then
                strDeleteDateMsg = ""

                If intMode = EPSLibrary.FormMode.md_Insert Then 'save mode
                    strDeleteDateMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "issue date")
                Else 'edit mode
                    strDeleteDateMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "issue date")
                End If

                MsgBox(strDeleteDateMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        ' An empty grid is refused in both cases: with both ratio texts filled, the message refers
        ' to the load button, whose text is lowercased into it; otherwise the message asks for a
        ' ratio to be defined.
        If objDataGrid.Rows.Count = 0 Then
            If strRatioFrom <> "" And strRatioTo <> "" Then
                strLoadMsg = clsErrorMsg.strClsErrorMsgOrdAllocate(btnLoad.Text.ToLower)
                MsgBox(strLoadMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgDefineRatio, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        Else
            ' An enabled recalculate button is taken as a pending recalculation. Each enabled
            ' button adds its subcategory text to the prompt, one per line, between the two
            ' clsYesNo texts.
            If btnPrefReCal.Enabled = True Or btnLSRecal.Enabled = True Or btnOPRecal.Enabled = True Or btnWRRecal.Enabled = True Then
                strvalidationMSg = clsYesNo.strClsYesNoReCal

                If btnPrefReCal.Enabled = True Then
                    strvalidationMSg = strvalidationMSg & cboPrefSub.Text & vbNewLine
                End If

                If btnLSRecal.Enabled = True Then
                    strvalidationMSg = strvalidationMSg & cboLSSub.Text & vbNewLine
                End If

                If btnOPRecal.Enabled = True Then
                    ' The option combo text must hold a name and an issue date separated by "_":
                    ' the part before the first underscore is the name, and the next part is
                    ' reformatted with formatDate. Text without an underscore leaves strArray(1)
                    ' out of range, and the indexing throws.
                    strArray = Split(Trim(cboSub.Text), "_")

                    strvalidationMSg = strvalidationMSg & strArray(0) & " with issued date on " & clsLibrary.formatDate(strArray(1)) & vbNewLine
                End If

                If btnWRRecal.Enabled = True Then
                    strvalidationMSg = strvalidationMSg & cboWRSub.Text & vbNewLine
                End If

                strvalidationMSg = strvalidationMSg & clsYesNo.strClsYesNoReCalChanges

                ' Yes lets the save go ahead despite the pending recalculation; No returns False.
                If MsgBox(strvalidationMSg, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then
                    Return True
                Else
                    Return False
                End If
            Else
                ' A non-empty grid with no recalculation pending lets the save proceed.
                Return True
            End If
        End If

    End Function

End Module

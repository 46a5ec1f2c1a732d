' Saves an edited fiscal year that is the latest year. It rewrites the PeriodYear row, then brings
' the stored quarters and months of that year in line with the edited grid tables dtFiscalQuater
' and dtFiscalMonth. The stored quarters and months are read first, ordered by start date. The
' grid's quarter count, compared with the stored count, picks one of three paths: update in place,
' update and delete the surplus, or update and insert the extra quarters. Every write goes through
' one OleDbCommand bound to a single transaction, so an OleDbException rolls back all of it. Only
' the growing path also adds monthly DivPayment rows for each newly inserted month.
Imports System.Data.OleDb
Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form


#Region "Save data when Quarter is edited and when it is the Latest Year"
    ''' <summary>
    ''' Takes the fiscal year label, the description and the ID of the PeriodYear row to rewrite.
    ''' Dates, tax rate and report date are read straight from the form controls, and the quarter
    ''' and month layout comes from dtFiscalQuater and dtFiscalMonth. CDec on txtTaxRate runs while
    ''' the UPDATE text is built, before any connection is opened, so unconvertible tax rate text
    ''' throws before anything is written.
    ''' </summary>
    Private Sub btnSaveUpdateWhenEditQuarterAndIsLatestYear(ByVal strFiscalYear As String, ByVal strDesc As String, ByVal intUpdateYearID As Integer)
        '01. Declaration part
        Dim strSQL As String
        Dim intQtr, intMtn As Int16
        ' Inclusive day count of the year, stored in PeriodYear.NoOfDays. For example, 1 Jan 2023
        ' to 31 Dec 2023 gives DateDiff 364, plus 1, so 365.
        Dim intNoOfDays As Integer
        ' Receives the autonumber of each quarter inserted by the surplus loop at the end of the
        ' method. It is a PeriodQuarter Id, used as QuarterId for that quarter's months and
        ' DivPayment rows.
        Dim NewYearId As Object
        ' Comma-separated Id lists fed into the DELETE ... IN (...) statements of the shrinking
        ' path.
        Dim strDeleteQ, strDeleteM As String

        Dim cmdUpdateFiscalYear As OleDbCommand
        Dim dbsConnection As OleDbConnection
        ' Grid months of one quarter, picked from dtFiscalMonth and sorted by MStartDate.
        Dim rowMonth As DataRow()

        ' dtblQuarter and dtblMonth hold this year's rows as stored before the save. dtblSearch
        ' and dtblLSearch hold the IDs of preference shares and loan stock whose issue-to-expiry
        ' range covers the year end date.
        Dim dtblQuarter, dtblMonth, dtblSearch, dtblLSearch As DataTable
        ' Snapshots of the three monthly DivPayment tables, read before the transaction opens, so
        ' rows inserted during this save never appear in their Select results.
        Dim dtblDivPaymentPSMonthly, dtblDivPaymentLSMonthly, dtblDivPaymentDisLSMonthly As DataTable
        ' Snapshot rows matching one share or loan stock ID and this year, rebuilt for each ID in
        ' the loops below.
        Dim rowDivPaymentPSMonthly As DataRow()
        Dim rowDivPaymentLSMonthly As DataRow()
        Dim rowDivPaymentDisLSMonthly As DataRow()
        Dim strSQLSelect As String
        ' Index into dtblSearch or dtblLSearch inside the DivPayment loops.
        Dim intShareBook As Integer
        ' Autonumber of a quarter inserted in the loop over stored positions. The month loop below
        ' overwrites NewSearchId with each month's Id, so the quarter Id is kept here for the
        ' DivPayment rows.
        Dim NewSearId As Object

        '02. Initialization part
        '---select data from PeriodQuarter table---
        strSQL = "SELECT * FROM PeriodQuarter WHERE YearID = " & intUpdateYearID & " ORDER BY StartDate"
        ' The StartDate order matters: the shrinking path pairs grid rows with stored rows by
        ' position, so grid row n is matched with the n-th earliest stored quarter.
        dtblQuarter = clsLibrary.dtblMain(strSQL)
        '---select data from PeriodMonth table---
        strSQL = "SELECT * FROM PeriodMonth WHERE YearID = " & intUpdateYearID & " ORDER BY StartDate"
        ' Stored months of the year, also in StartDate order, paired by index with dtFiscalMonth
        ' rows when months are deleted.
        dtblMonth = clsLibrary.dtblMain(strSQL)
        '---select data from PreferenceShare table---
        'just to get the records
        strSQLSelect = "SELECT ID FROM PrefShare WHERE IssueDate <= #" & Me.cboEndDate.Text & "# AND ExpiryDate >= #" & Me.cboEndDate.Text & "#"
        ' A share counts as active when IssueDate <= year end <= ExpiryDate, inclusive at both
        ' ends. The end date text goes inside # delimiters as an Access date literal. This read
        ' and the others here run before the transaction.
        dtblSearch = clsLibrary.dtblMain(strSQLSelect)


        '---select data from LoanStock table---
        'just to get the records
        strSQLSelect = "SELECT ID FROM LoanStock WHERE IssueDate <= #" & Me.cboEndDate.Text & "# AND ExpiryDate >= #" & Me.cboEndDate.Text & "#"
        ' Same inclusive active-on-year-end test, applied to loan stock.
        dtblLSearch = clsLibrary.dtblMain(strSQLSelect)
        '---select data from DivPaymentPSMonthly table---
        strSQL = "SELECT * FROM DivPaymentPSMonthly"
        ' The whole table is loaded without a filter. The loops below narrow it in memory with
        ' DataTable.Select on the share ID and YearId.
        dtblDivPaymentPSMonthly = clsLibrary.dtblMain(strSQL)
        '---select data from DivPaymentLSMonthly table---
        strSQL = "SELECT * FROM DivPaymentLSMonthly"
        dtblDivPaymentLSMonthly = clsLibrary.dtblMain(strSQL)
        '---select data from DivPaymentDisLSMonthly table---
        strSQL = "SELECT * FROM DivPaymentDisLSMonthly"
        ' The three snapshots are consulted only on the growing path, where the last matching row
        ' supplies the values copied into each new month's row.
        dtblDivPaymentDisLSMonthly = clsLibrary.dtblMain(strSQL)
        '---count no of days---
        intNoOfDays = DateDiff(DateInterval.Day, Me.cboStartDate.Value, Me.cboEndDate.Value) + 1
        '03. Execution part
        '---update data in the PeriodYear table---
        strSQL = "UPDATE PeriodYear " & _
                    "SET FiscalYear = '" & Replace(strFiscalYear, "'", "''") & "', " & _
                    "TaxRate = " & CDec(Me.txtTaxRate.Text) & ", " & _
                    "ReportDate = #" & Me.cboReportDate.Text & "#, " & _
                    "Description = '" & Replace(strDesc, "'", "''") & "', " & _
                    "NoOfDays = " & intNoOfDays & ", " & _
                    "StartDate = #" & Me.cboStartDate.Text & "#, " & _
                  "EndDate = #" & Me.cboEndDate.Text & "# " & _
                  "WHERE ID = " & intUpdateYearID
        ' The UPDATE built above doubles quote characters in the label and description, so Owner's
        ' is sent as Owner''s inside the SQL literal. The tax rate and day count go in as bare
        ' numbers.
        dbsConnection = New OleDbConnection(db_conn.ConnectDB())
        cmdUpdateFiscalYear = New OleDbCommand(strSQL, dbsConnection)
        ' The connection is opened here and closed only in the Finally block.
        dbsConnection.Open()

        ' The transaction is kept in ITransaction, a member outside this method, and tied to the
        ' one command used for every statement. OleDb requires a command on a connection with a
        ' pending transaction to carry that transaction, so only CommandText changes from here on;
        ' no new commands are created.
        ITransaction = cmdUpdateFiscalYear.Connection.BeginTransaction
        cmdUpdateFiscalYear.Transaction = ITransaction

        ' Everything from the year update to Commit runs inside this Try. An OleDbException at any
        ' step therefore rolls back all earlier statements, including the PeriodYear update.
        Try
            ' Autonumber just read back with SELECT @@IDENTITY. On the shrinking path it is a new
            ' quarter's Id; on the growing path it is each new month's Id.
            Dim NewSearchId As Object

            '~~~~~-------- 1 Add or Update record ------------~~~~~~~~~~~~~~~~~~~~

            cmdUpdateFiscalYear.ExecuteNonQuery()

            ' Same count: every grid quarter is treated as already stored and is updated by
            ' QOriID. Nothing is inserted or deleted, and no DivPayment rows are touched on this
            ' path.
            If dtFiscalQuater.Rows.Count = dtblQuarter.Rows.Count Then 'update all in PeriodQuarter
                For intQtr = 0 To dtFiscalQuater.Rows.Count - 1
                    '~~~~~-------- 2 Save to PeriodQuarter table ------------~~~~~~~~~~~~~~~~~~~~
                    strSQL = "UPDATE PeriodQuarter SET Description = '" & Replace(dtFiscalQuater.Rows(intQtr).Item("QDesc").ToString, "'", "''") & "', " & _
                                                        "YearID = " & intUpdateYearID & ", " & _
                                                        "StartDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                                                        "EndDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                                                        "NoOfDays = " & dtFiscalQuater.Rows(intQtr).Item("QDays") & ", " & _
                                                        "ReportDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QReportDate")), "dd MMM yyyy") & "# " & _
                                                "WHERE Id = " & dtFiscalQuater.Rows(intQtr).Item("QOriID")
                    ' The WHERE uses QOriID, the stored Id the grid row came from. YearID is
                    ' rewritten as well, which keeps the quarter on this year.
                    cmdUpdateFiscalYear.CommandText = strSQL
                    cmdUpdateFiscalYear.ExecuteNonQuery()

                    '~~~~~-------- 3 Save to PeriodMonth ------------~~~~~~~~~~~~~~~~~~~~
                    rowMonth = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(intQtr).Item("QOriID"), "MStartDate")
                    ' Months are tied to their quarter through MQuarterID equal to the quarter's
                    ' stored Id, then updated one by one by MOriID. Stored months with no matching
                    ' grid row are left as they are on this path.
                    For intMtn = 0 To rowMonth.Length - 1
                        ' Dates are formatted as dd MMM yyyy, for example 05 Apr 2023. The month
                        ' name keeps the # literal from being read with day and month swapped.
                        strSQL = "UPDATE PeriodMonth SET Description = '" & Replace(rowMonth(intMtn).Item("MDesc").ToString, "'", "''") & "', " & _
                                                                "YearID = " & intUpdateYearID & ", " & _
                                                                "QuarterId = " & dtFiscalQuater.Rows(intQtr).Item("QOriID") & ", " & _
                                                                "StartDate = #" & Format(CDate(rowMonth(intMtn).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                                                                "EndDate = #" & Format(CDate(rowMonth(intMtn).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                                                                "NoOfDays = " & rowMonth(intMtn).Item("MDays") & " " & _
                                                        "WHERE Id = " & rowMonth(intMtn).Item("MOriID")
                        cmdUpdateFiscalYear.CommandText = strSQL
                        cmdUpdateFiscalYear.ExecuteNonQuery()
                    Next
                Next
            ElseIf dtFiscalQuater.Rows.Count < dtblQuarter.Rows.Count Then   'update some and delete some in PeriodQuarter
                ' Fewer grid quarters than stored ones. Rows with a stored Id are updated and rows
                ' without one are inserted. Afterwards, stored quarters are deleted by position.
                For intQtr = 0 To dtFiscalQuater.Rows.Count - 1
                    ' An empty QOriID marks a grid row that has no stored quarter yet.
                    If dtFiscalQuater.Rows(intQtr).Item("QOriID") <> "" Then
                        '~~~~~-------- 4 Save to PeriodQuarter table ------------~~~~~~~~~~~~~~~~~~~~
                        strSQL = "UPDATE PeriodQuarter SET Description = '" & Replace(dtFiscalQuater.Rows(intQtr).Item("QDesc").ToString, "'", "''") & "', " & _
                                                            "YearID = " & intUpdateYearID & ", " & _
                                                            "StartDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                                                            "EndDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                                                            "NoOfDays = " & dtFiscalQuater.Rows(intQtr).Item("QDays") & ", " & _
                                                            "ReportDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QReportDate")), "dd MMM yyyy") & "# " & _
                                                    "WHERE Id = " & dtFiscalQuater.Rows(intQtr).Item("QOriID")
                        ' Same quarter update as on the equal-count path.
                        cmdUpdateFiscalYear.CommandText = strSQL
                        cmdUpdateFiscalYear.ExecuteNonQuery()

                        '~~~~~-------- 5 Save to PeriodMonth ------------~~~~~~~~~~~~~~~~~~~~
                        rowMonth = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(intQtr).Item("QOriID"), "MStartDate")
                        ' Months of an existing quarter are matched by its stored Id and updated
                        ' by MOriID, as above.
                        For intMtn = 0 To rowMonth.Length - 1
                            strSQL = "UPDATE PeriodMonth SET Description = '" & Replace(rowMonth(intMtn).Item("MDesc").ToString, "'", "''") & "', " & _
                                                                    "YearID = " & intUpdateYearID & ", " & _
                                                                    "QuarterId = " & dtFiscalQuater.Rows(intQtr).Item("QOriID") & ", " & _
                                                                    "StartDate = #" & Format(CDate(rowMonth(intMtn).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                                                                    "EndDate = #" & Format(CDate(rowMonth(intMtn).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                                                                    "NoOfDays = " & rowMonth(intMtn).Item("MDays") & " " & _
                                                            "WHERE Id = " & rowMonth(intMtn).Item("MOriID")
                            cmdUpdateFiscalYear.CommandText = strSQL
                            cmdUpdateFiscalYear.ExecuteNonQuery()
                        Next
                    Else 'insert quarter
                        '~~~~~-------- 2 Add data to PeriodQuarter ------------~~~~~~~~~~~~~~~~~~~~
                        strSQL = "INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays, ReportDate)" & _
                              "Values('" & Replace(dtFiscalQuater.Rows(intQtr).Item("QDesc").ToString, "'", "''") & "', " & _
                              intUpdateYearID & ", " & _
                              "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                              "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                              "" & dtFiscalQuater.Rows(intQtr).Item("QDays") & ", " & _
                              "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QReportDate")), "dd MMM yyyy") & "#)"
                        ' ExecuteScalar on an INSERT only runs it. The new autonumber comes from
                        ' the next statement: SELECT @@IDENTITY returns the last identity
                        ' generated on this connection, so it must run right after the INSERT on
                        ' the same command.
                        cmdUpdateFiscalYear.CommandText = strSQL
                        cmdUpdateFiscalYear.ExecuteScalar()
                        strSQL = "SELECT @@IDENTITY"
                        cmdUpdateFiscalYear.CommandText = strSQL
                        ' NewSearchId now holds the new PeriodQuarter Id, which every month
                        ' inserted below takes as its QuarterId.
                        NewSearchId = cmdUpdateFiscalYear.ExecuteScalar

                        '~~~~~-------- 3.Save to PeriodMonth table------------~~~~~~~~~~~~~~~~~
                        rowMonth = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(intQtr).Item("QID"), "MStartDate")
                        ' A new quarter has no stored Id, so its months are found through QID, the
                        ' grid's own key. Each is inserted under the new quarter; this path adds
                        ' no DivPayment rows.
                        For intMtn = 0 To rowMonth.Length - 1
                            strSQL = "INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, EndDate, NoOfDays)" & _
                                  "Values('" & Replace(rowMonth(intMtn).Item("MDesc").ToString, "'", "''") & "', " & _
                                  intUpdateYearID & ", " & _
                                  "" & NewSearchId & ", " & _
                                  "#" & Format(CDate(rowMonth(intMtn).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                                  "#" & Format(CDate(rowMonth(intMtn).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                                  rowMonth(intMtn).Item("MDays") & ")"
                            cmdUpdateFiscalYear.CommandText = strSQL
                            cmdUpdateFiscalYear.ExecuteNonQuery()
                        Next
                    End If
                Next
                ' Builds the list of stored quarter Ids to delete. First, for each grid row
                ' without a stored Id, the stored quarter at the same position is dropped, since
                ' the new row was inserted in its place.
                strDeleteQ = ""
                For intQtr = 0 To dtFiscalQuater.Rows.Count - 1
                    If dtFiscalQuater.Rows(intQtr).Item("QOriID") = "" Then
                        strDeleteQ = strDeleteQ & dtblQuarter.Rows(intQtr).Item("Id") & ","
                    End If
                Next
                '~~~ delete quarter anf month ~~~~~~~~~~~~~~~~~
                For intQtr = dtFiscalQuater.Rows.Count To dtblQuarter.Rows.Count - 1
                    ' Next, every stored quarter beyond the last grid position is added. For
                    ' example, stored Ids 11, 12, 13, 14 and grid QOriIDs 11, empty, 13 collect 12
                    ' from position 1 and 14 from position 3, giving "12,14,".
                    strDeleteQ = strDeleteQ & dtblQuarter.Rows(intQtr).Item("Id") & ","
                Next
                ' Drops the trailing comma, so "12,14," becomes "12,14". This path runs only when
                ' stored quarters outnumber grid rows, so the loop above always adds at least one
                ' Id.
                strDeleteQ = strDeleteQ.Remove(strDeleteQ.Length - 1, 1)

                ' Runs after all updates and inserts of this path, inside the same transaction.
                strSQL = "DELETE FROM PeriodQuarter " & _
                            "WHERE Id In(" & strDeleteQ & ")"

                cmdUpdateFiscalYear.CommandText = strSQL
                cmdUpdateFiscalYear.ExecuteNonQuery()

                'because of delteing if quarter is deleted
                strSQL = "DELETE FROM DivPaymentPSMonthly " & _
                        "WHERE QuarterId IN (" & strDeleteQ & ")"

                ' Monthly dividend rows carry a QuarterId, so those of the deleted quarters are
                ' removed with the same Id list.
                cmdUpdateFiscalYear.CommandText = strSQL
                cmdUpdateFiscalYear.ExecuteNonQuery()

                ' The loan stock monthly table gets the same cleanup keyed on QuarterId.
                strSQL = "DELETE FROM DivPaymentLSMonthly " & _
                       "WHERE QuarterId IN (" & strDeleteQ & ")"
                cmdUpdateFiscalYear.CommandText = strSQL
                cmdUpdateFiscalYear.ExecuteNonQuery()

                ' And so does the DivPaymentDisLSMonthly table.
                strSQL = "DELETE FROM DivPaymentDisLSMonthly " & _
                       "WHERE QuarterId IN (" & strDeleteQ & ")"
                cmdUpdateFiscalYear.CommandText = strSQL
                cmdUpdateFiscalYear.ExecuteNonQuery()


                ' Month deletions follow the same position rule, comparing all grid months with
                ' all stored months of the year. A grid month with an empty MOriID drops the
                ' stored month at the same index, and stored months beyond the grid's month count
                ' are dropped too.
                strDeleteM = ""
                For intMtn = 0 To dtFiscalMonth.Rows.Count - 1
                    If dtFiscalMonth.Rows(intMtn).Item("MOriID") = "" Then
                        strDeleteM = strDeleteM & dtblMonth.Rows(intMtn).Item("Id") & ","
                    End If
                Next
                For intMtn = dtFiscalMonth.Rows.Count To dtblMonth.Rows.Count - 1
                    strDeleteM = strDeleteM & dtblMonth.Rows(intMtn).Item("Id") & ","
                Next
                ' Trims the trailing comma before the list goes into IN (...).
                strDeleteM = strDeleteM.Remove(strDeleteM.Length - 1, 1)
                strSQL = "DELETE FROM PeriodMonth " & _
                      "WHERE Id In (" & strDeleteM & ")"
                cmdUpdateFiscalYear.CommandText = strSQL
                cmdUpdateFiscalYear.ExecuteNonQuery()
            Else
                ' More grid quarters than stored ones. This loop walks only the stored positions,
                ' updating rows with a stored Id and inserting rows without one; the surplus grid
                ' rows are handled by the loop further down. Indexing dtFiscalQuater by stored
                ' position stays in range because the grid has more rows here.
                For intQtr = 0 To dtblQuarter.Rows.Count - 1
                    If dtFiscalQuater.Rows(intQtr).Item("QOriID") <> "" Then
                        '~~~~~-------- 10 Save to PeriodQuarter table ------------~~~~~~~~~~~~~~~~~~~~
                        strSQL = "UPDATE PeriodQuarter SET Description = '" & Replace(dtFiscalQuater.Rows(intQtr).Item("QDesc").ToString, "'", "''") & "', " & _
                                                            "YearID = " & intUpdateYearID & ", " & _
                                                            "StartDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                                                            "EndDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                                                            "NoOfDays = " & dtFiscalQuater.Rows(intQtr).Item("QDays") & ", " & _
                                                            "ReportDate = #" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QReportDate")), "dd MMM yyyy") & "# " & _
                                                    "WHERE Id = " & dtFiscalQuater.Rows(intQtr).Item("QOriID")
                        cmdUpdateFiscalYear.CommandText = strSQL
                        cmdUpdateFiscalYear.ExecuteNonQuery()

                        '~~~~~-------- 11 Save to PeriodMonth ------------~~~~~~~~~~~~~~~~~~~~
                        rowMonth = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(intQtr).Item("QOriID"), "MStartDate")
                        For intMtn = 0 To rowMonth.Length - 1
                            strSQL = "UPDATE PeriodMonth SET Description = '" & Replace(rowMonth(intMtn).Item("MDesc").ToString, "'", "''") & "', " & _
                                                                    "YearID = " & intUpdateYearID & ", " & _
                                                                    "QuarterId = " & dtFiscalQuater.Rows(intQtr).Item("QOriID") & ", " & _
                                                                    "StartDate = #" & Format(CDate(rowMonth(intMtn).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                                                                    "EndDate = #" & Format(CDate(rowMonth(intMtn).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                                                                    "NoOfDays = " & rowMonth(intMtn).Item("MDays") & " " & _
                                                            "WHERE Id = " & rowMonth(intMtn).Item("MOriID")
                            cmdUpdateFiscalYear.CommandText = strSQL
                            cmdUpdateFiscalYear.ExecuteNonQuery()
                        Next
                    Else 'insert quarter
                        '~~~~~-------- Start 12. Save to PeriodQuarter table------------~~~~~~~~~~~~~~~~~
                        strSQL = "INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays, ReportDate)" & _
                              "Values('" & Replace(dtFiscalQuater.Rows(intQtr).Item("QDesc").ToString, "'", "''") & "', " & _
                              intUpdateYearID & ", " & _
                              "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                              "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                              "" & dtFiscalQuater.Rows(intQtr).Item("QDays") & ", " & _
                              "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QReportDate")), "dd MMM yyyy") & "#)"
                        ' Inserts a quarter for a grid row without a stored Id. Its autonumber
                        ' goes into NewSearId and stays there while NewSearchId is reused for each
                        ' month.
                        cmdUpdateFiscalYear.CommandText = strSQL
                        cmdUpdateFiscalYear.ExecuteScalar()
                        strSQL = "SELECT @@IDENTITY"
                        cmdUpdateFiscalYear.CommandText = strSQL
                        NewSearId = cmdUpdateFiscalYear.ExecuteScalar

                        '~~~~~-------- End 12. Save to PeriodQuarter table ------------~~~~~~~~~~~~~~~~~~~~

                        '~~~~~-------- Start 13. Save to PeriodMonth table------------~~~~~~~~~~~~~~~~~
                        rowMonth = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(intQtr).Item("QID"), "MStartDate")
                        ' Each month of the new quarter is inserted and its Id read back at once,
                        ' because the DivPayment rows below need that Id as MonthId.
                        For intMtn = 0 To rowMonth.Length - 1
                            strSQL = "INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, EndDate, NoOfDays)" & _
                                  "Values('" & Replace(rowMonth(intMtn).Item("MDesc").ToString, "'", "''") & "', " & _
                                  intUpdateYearID & ", " & _
                                  "" & NewSearId & ", " & _
                                  "#" & Format(CDate(rowMonth(intMtn).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                                  "#" & Format(CDate(rowMonth(intMtn).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                                  rowMonth(intMtn).Item("MDays") & ")"
                            cmdUpdateFiscalYear.CommandText = strSQL
                            cmdUpdateFiscalYear.ExecuteScalar()
                            strSQL = "SELECT @@IDENTITY"
                            cmdUpdateFiscalYear.CommandText = strSQL
                            ' NewSearchId now holds this month's autonumber.
                            NewSearchId = cmdUpdateFiscalYear.ExecuteScalar()

                            'Check in PreferenceShare
                            If dtblSearch.Rows.Count > 0 Then

                                'Check in DivPaymentPSMonthly
                                If dtblDivPaymentPSMonthly.Rows.Count > 0 Then

                                    ' For each preference share active on the year end, looks in
                                    ' the pre-save snapshot for its rows already recorded for this
                                    ' year. A share with no such rows gets no row for the new
                                    ' month.
                                    For intShareBook = 0 To dtblSearch.Rows.Count - 1
                                        rowDivPaymentPSMonthly = dtblDivPaymentPSMonthly.Select("PrefShareId = " & dtblSearch.Rows(intShareBook).Item("ID") & " AND " & "YearId = " & intUpdateYearID)

                                        'Check if the record already exists in DivPaymentPSMonthly table
                                        If rowDivPaymentPSMonthly.Length > 0 Then
                                            'Insert record in DivPaymentPSMonthly
                                            strSQL = "INSERT INTO DivPaymentPSMonthly(DivPaymentMainID, PrefShareId, YearId, MonthId, PrefShareAmt, DividentAmt, QuarterId)" & _
                                                     "Values(" & rowDivPaymentPSMonthly(rowDivPaymentPSMonthly.Length - 1).Item("DivPaymentMainID") & ", " & _
                                                     "" & dtblSearch.Rows(intShareBook).Item("ID") & ", " & _
                                                     "" & intUpdateYearID & ", " & _
                                                     "" & NewSearchId & ", " & _
                                                     "" & rowDivPaymentPSMonthly(rowDivPaymentPSMonthly.Length - 1).Item("PrefShareAmt") & ", " & _
                                                     "0, " & NewSearId & ")"

                                            ' The new row copies DivPaymentMainID and PrefShareAmt
                                            ' from the last element of the matches, sets MonthId
                                            ' to the new month and QuarterId to the new quarter,
                                            ' and starts DividentAmt at 0. For example, if that
                                            ' last row carries PrefShareAmt 5000, each inserted
                                            ' month gets a row with 5000 and a dividend of 0.
                                            cmdUpdateFiscalYear.CommandText = strSQL
                                            cmdUpdateFiscalYear.ExecuteNonQuery()
                                        End If
                                    Next
                                End If
                            End If

                            'Check in LoanStock
                            If dtblLSearch.Rows.Count > 0 Then

                                'Check in DivPaymentLSMonthly
                                If dtblDivPaymentLSMonthly.Rows.Count > 0 Then

                                    ' Loan stock follows the same pattern against
                                    ' DivPaymentLSMonthly, copying LsAmt in place of PrefShareAmt.
                                    For intShareBook = 0 To dtblLSearch.Rows.Count - 1
                                        rowDivPaymentLSMonthly = dtblDivPaymentLSMonthly.Select("LSId = " & dtblLSearch.Rows(intShareBook).Item("ID") & " AND YearId = " & intUpdateYearID)

                                        'Check if the record already exists in DivPaymentLSMonthly table
                                        If rowDivPaymentLSMonthly.Length > 0 Then
                                            'Insert record in DivPaymentLSMonthly
                                            strSQL = "INSERT INTO DivPaymentLSMonthly(DivPaymentMainID, LSId, YearId, MonthId, LsAmt, DividentAmt, QuarterId)" & _
                                                     "Values(" & rowDivPaymentLSMonthly(rowDivPaymentLSMonthly.Length - 1).Item("DivPaymentMainID") & ", " & _
                                                     "" & dtblLSearch.Rows(intShareBook).Item("ID") & ", " & _
                                                     "" & intUpdateYearID & ", " & _
                                                     "" & NewSearchId & ", " & _
                                                     "" & rowDivPaymentLSMonthly(rowDivPaymentLSMonthly.Length - 1).Item("LsAmt") & ", " & _
                                                     "0, " & NewSearId & ")"
                                            cmdUpdateFiscalYear.CommandText = strSQL
                                            cmdUpdateFiscalYear.ExecuteNonQuery()
                                        End If
                                    Next
                                End If

                                'Check in DivPaymentDisLSMonthly
                                If dtblDivPaymentDisLSMonthly.Rows.Count > 0 Then

                                    ' DivPaymentDisLSMonthly is filled from the same active loan
                                    ' stock list, again copying DivPaymentMainID and LsAmt from
                                    ' the last match.
                                    For intShareBook = 0 To dtblLSearch.Rows.Count - 1
                                        rowDivPaymentDisLSMonthly = dtblDivPaymentDisLSMonthly.Select("LSId = " & dtblLSearch.Rows(intShareBook).Item("ID") & " AND YearId = " & intUpdateYearID)

                                        'Check if the record already exists in DivPaymentDisLSMonthly table
                                        If rowDivPaymentDisLSMonthly.Length > 0 Then
                                            'Insert record in DivPaymentDisLSMonthly
                                            strSQL = "INSERT INTO DivPaymentDisLSMonthly(DivPaymentMainID, LSId, YearId, MonthId, LsAmt, DividentAmt, QuarterId)" & _
                                                     "Values(" & rowDivPaymentDisLSMonthly(rowDivPaymentDisLSMonthly.Length - 1).Item("DivPaymentMainID") & ", " & _
                                                     "" & dtblLSearch.Rows(intShareBook).Item("ID") & ", " & _
                                                     "" & intUpdateYearID & ", " & _
                                                     "" & NewSearchId & ", " & _
                                                     "" & rowDivPaymentDisLSMonthly(rowDivPaymentDisLSMonthly.Length - 1).Item("LsAmt") & ", " & _
                                                     "0, " & NewSearId & ")"
                                            cmdUpdateFiscalYear.CommandText = strSQL
                                            cmdUpdateFiscalYear.ExecuteNonQuery()
                                        End If
                                    Next
                                End If

                            End If
                        Next
                    End If
                Next
                ' Grid rows past the stored count have no stored quarter to pair with, so each is
                ' inserted with its months and DivPayment rows. For example, with 4 stored and 5
                ' grid quarters, the loop above covers positions 0 to 3 and this one inserts
                ' position 4.
                For intQtr = dtblQuarter.Rows.Count To dtFiscalQuater.Rows.Count - 1
                    '~~~~~-------- Start 14. Save to PeriodQuarter table ------------~~~~~~~~~~~~~~~~~~~~
                    strSQL = "INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays, ReportDate)" & _
                                                  "Values('" & Replace(dtFiscalQuater.Rows(intQtr).Item("QDesc").ToString, "'", "''") & "', " & _
                                                  intUpdateYearID & ", " & _
                                                  "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QStartDate")), "dd MMM yyyy") & "#, " & _
                                                  "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QEndDate")), "dd MMM yyyy") & "#, " & _
                                                  "" & dtFiscalQuater.Rows(intQtr).Item("QDays") & ", " & _
                                                  "#" & Format(CDate(dtFiscalQuater.Rows(intQtr).Item("QReportDate")), "dd MMM yyyy") & "#)"
                    cmdUpdateFiscalYear.CommandText = strSQL
                    cmdUpdateFiscalYear.ExecuteScalar()
                    strSQL = "SELECT @@IDENTITY"
                    cmdUpdateFiscalYear.CommandText = strSQL
                    ' NewYearId takes the new quarter's autonumber and serves as QuarterId for its
                    ' months and DivPayment rows.
                    NewYearId = cmdUpdateFiscalYear.ExecuteScalar
                    '~~~~~-------- End 14. Save to PeriodQuarter table ------------~~~~~~~~~~~~~~~~~~~~

                    '~~~~~-------- Start 15. Save to PeriodMonth table------------~~~~~~~~~~~~~~~~~
                    rowMonth = dtFiscalMonth.Select("MQuarterID = " & dtFiscalQuater.Rows(intQtr).Item("QID"), "MStartDate")
                    ' Months are again found through the grid's QID, since the quarter was never
                    ' stored before.
                    For intMtn = 0 To rowMonth.Length - 1
                        strSQL = "INSERT INTO PeriodMonth(Description, YearID, QuarterId, StartDate, EndDate, NoOfDays)" & _
                              "Values('" & Replace(rowMonth(intMtn).Item("MDesc").ToString, "'", "''") & "', " & _
                              intUpdateYearID & ", " & _
                              "" & NewYearId & ", " & _
                              "#" & Format(CDate(rowMonth(intMtn).Item("MStartDate")), "dd MMM yyyy") & "#, " & _
                              "#" & Format(CDate(rowMonth(intMtn).Item("MEndDate")), "dd MMM yyyy") & "#, " & _
                              rowMonth(intMtn).Item("MDays") & ")"

                        cmdUpdateFiscalYear.CommandText = strSQL
                        cmdUpdateFiscalYear.ExecuteScalar()
                        strSQL = "SELECT @@IDENTITY"
                        cmdUpdateFiscalYear.CommandText = strSQL
                        ' Month Id used as MonthId in the DivPayment rows that follow.
                        NewSearchId = cmdUpdateFiscalYear.ExecuteScalar()
                        'Check in PreferenceShare
                        If dtblSearch.Rows.Count > 0 Then

                            'Check in DivPaymentPSMonthly
                            If dtblDivPaymentPSMonthly.Rows.Count > 0 Then

                                ' Same copy-forward of the last preference share row as in the
                                ' loop above, with NewYearId as the quarter.
                                For intShareBook = 0 To dtblSearch.Rows.Count - 1
                                    rowDivPaymentPSMonthly = dtblDivPaymentPSMonthly.Select("PrefShareId = " & dtblSearch.Rows(intShareBook).Item("ID") & " AND " & "YearId = " & intUpdateYearID)
                                    'Check if the record already exists in DivPaymentPSMonthly table
                                    If rowDivPaymentPSMonthly.Length > 0 Then
                                        'Insert record in DivPaymentPSMonthly
                                        strSQL = "INSERT INTO DivPaymentPSMonthly(DivPaymentMainID, PrefShareId, YearId, MonthId, PrefShareAmt, DividentAmt, QuarterId)" & _
                                                 "Values(" & rowDivPaymentPSMonthly(rowDivPaymentPSMonthly.Length - 1).Item("DivPaymentMainID") & ", " & _
                                                 "" & dtblSearch.Rows(intShareBook).Item("ID") & ", " & _
                                                 "" & intUpdateYearID & ", " & _
                                                 "" & NewSearchId & ", " & _
                                                 "" & rowDivPaymentPSMonthly(rowDivPaymentPSMonthly.Length - 1).Item("PrefShareAmt") & ", " & _
                                                 "0, " & NewYearId & ")"

                                        cmdUpdateFiscalYear.CommandText = strSQL
                                        cmdUpdateFiscalYear.ExecuteNonQuery()

                                    End If
                                Next
                            End If
                        End If

                        'Check in LoanStock
                        If dtblLSearch.Rows.Count > 0 Then

                            'Check in DivPaymentLSMonthly
                            If dtblDivPaymentLSMonthly.Rows.Count > 0 Then

                                ' Same copy-forward for loan stock, copying LsAmt.
                                For intShareBook = 0 To dtblLSearch.Rows.Count - 1
                                    rowDivPaymentLSMonthly = dtblDivPaymentLSMonthly.Select("LSId = " & dtblLSearch.Rows(intShareBook).Item("ID") & " AND YearId = " & intUpdateYearID)

                                    'Check if the record already exists in DivPaymentLSMonthly table
                                    If rowDivPaymentLSMonthly.Length > 0 Then
                                        'Insert record in DivPaymentLSMonthly
                                        strSQL = "INSERT INTO DivPaymentLSMonthly(DivPaymentMainID, LSId, YearId, MonthId, LsAmt, DividentAmt, QuarterId)" & _
                                                 "Values(" & rowDivPaymentLSMonthly(rowDivPaymentLSMonthly.Length - 1).Item("DivPaymentMainID") & ", " & _
                                                 "" & dtblLSearch.Rows(intShareBook).Item("ID") & ", " & _
                                                 "" & intUpdateYearID & ", " & _
                                                 "" & NewSearchId & ", " & _
                                                 "" & rowDivPaymentLSMonthly(rowDivPaymentLSMonthly.Length - 1).Item("LsAmt") & ", " & _
                                                 "0, " & NewYearId & ")"

                                        cmdUpdateFiscalYear.CommandText = strSQL
                                        cmdUpdateFiscalYear.ExecuteNonQuery()
                                    End If
                                Next
                            End If
                        End If

                        'Check in DivPaymentDisLSMonthly
                        If dtblDivPaymentDisLSMonthly.Rows.Count > 0 Then

                            ' This block is not nested in the loan stock count check. With an
                            ' empty dtblLSearch the loop simply runs zero times, so the outcome
                            ' matches the nested form above.
                            For intShareBook = 0 To dtblLSearch.Rows.Count - 1
                                rowDivPaymentDisLSMonthly = dtblDivPaymentDisLSMonthly.Select("LSId = " & dtblLSearch.Rows(intShareBook).Item("ID") & " AND YearId = " & intUpdateYearID)

                                'Check if the record already exists in DivPaymentDisLSMonthly table
                                If rowDivPaymentDisLSMonthly.Length > 0 Then
                                    'Insert record in DivPaymentDisLSMonthly
                                    strSQL = "INSERT INTO DivPaymentDisLSMonthly(DivPaymentMainID, LSId, YearId, MonthId, LsAmt, DividentAmt, QuarterId)" & _
                                             "Values(" & rowDivPaymentDisLSMonthly(rowDivPaymentDisLSMonthly.Length - 1).Item("DivPaymentMainID") & ", " & _
                                             "" & dtblLSearch.Rows(intShareBook).Item("ID") & ", " & _
                                             "" & intUpdateYearID & ", " & _
                                             "" & NewSearchId & ", " & _
                                             "" & rowDivPaymentDisLSMonthly(rowDivPaymentDisLSMonthly.Length - 1).Item("LsAmt") & ", " & _
                                             "0, " & NewYearId & ")"
                                    cmdUpdateFiscalYear.CommandText = strSQL
                                    cmdUpdateFiscalYear.ExecuteNonQuery()

                                End If
                            Next
                        End If
                    Next
                Next
            End If

            ' Commits only once every statement has succeeded. blnChange is reset and the Browse
            ' tab shown only after a successful commit.
            ITransaction.Commit()
            blnChange = False
            tbcFiscal.SelectTab("Browse")
        Catch myerror As OleDbException
            ' Shows the full exception text, rolls back every statement run so far, then rethrows.
            ' The caller sees the failure, and RefreshDG below is skipped.
            MsgBox(myerror.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            ' Runs on success and failure alike, including exceptions other than OleDbException
            ' that skip the Catch, so the connection is closed in every case.
            cmdUpdateFiscalYear.Dispose()
            dbsConnection.Close()
        End Try

        ' Reached only when the save committed, since the Catch rethrows. The grid is refreshed
        ' after the connection has been closed.
        Call RefreshDG()
    End Sub
#End Region

End Class

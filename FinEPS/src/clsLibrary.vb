' Shared helpers for the FinEPS forms. Query functions each open a fresh OleDb connection from the
' module-level connection-string objects, run one SQL string, close the connection and hand back a
' DataTable, a scalar or a bound combo box. Builders reshape security and conversion query results
' into display tables, and grid routines then hide key columns and set headers, widths and number
' formats, so a screen calls a builder, binds the result, then calls the matching layout routine
' whose column names must match. Dropdown loaders fill combo boxes with Subcat items, skipping
' adjacent repeats and entries named in a filter string. Data-lock flags decide whether builders
' drop rows dated before the lock year, and checkDataLock refuses saves and deletes in locked
' years.
Imports System.Data.OleDb
Imports FinEPS.mdlMenu
Module clsLibrary
    ''' <summary>
    ''' Supplies the main database connection string through ConnectDB; every main-database helper
    ''' below builds a new OleDbConnection from it per call, so no connection is held open between
    ''' calls.
    ''' </summary>
    Dim db_conn As New constr
    ''' <summary>
    ''' Supplies the separate system database connection string through ConnectEPSSysDB, used only
    ''' by dtblSysMain and SelectInt32FromSysDB.
    ''' </summary>
    Dim db_SYSConn As New EpsSysConstr
    ''' <summary>
    ''' Accepts anything CDate can convert (a Date or date text) and returns it as two-digit day,
    ''' abbreviated month name and four-digit year, with the month name taken from the current
    ''' culture; a value CDate cannot read raises InvalidCastException. SelectDateToStringFromDB
    ''' uses it for its result.
    ''' </summary>
    Public Function formatDate(ByRef theValue)
        formatDate = Format(CDate(theValue), "dd MMM yyyy")
    End Function

    ''' <summary>
    ''' Binds obj, any control exposing DisplayMember, ValueMember and DataSource (reached late
    ''' bound), to the rows of strSelectCmd; strDisplay and strValue must be column names returned
    ''' by that query. Errors are shown in a message box rather than thrown, so on failure the
    ''' caller gets the control unbound or unchanged.
    ''' </summary>
    Public Sub cboMain(ByVal obj As Object, ByVal strSelectCmd As String, ByVal strDisplay As String, ByVal strValue As String)
        'Description   : Combobox Main
        'Parameters    : obj as object, strSelectCmd,strDisplay,strValue as string
        'Returns       : 
        Dim db_command As OleDbCommand
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        Try
            db_connection.Open()
            ' The inner handler catches fill and binding errors so the Close below still runs; the
            ' outer handler catches a failure from Open itself, when there is no open connection
            ' to close.
            Try
                Dim DataAdapter = New OleDbDataAdapter(db_command)
                Dim dTable = New DataTable
                DataAdapter.Fill(dTable)
                ' The display and value members are set first, so they are already in place when
                ' the table is attached as the data source.
                obj.DisplayMember = strDisplay
                obj.ValueMember = strValue
                obj.DataSource = dTable
            Catch exp As Exception
                MsgBox(exp.ToString, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End Try
            db_connection.Close()
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        End Try
    End Sub
    ''' <summary>
    ''' Same binding as cboMain, but with an extra first row whose column 0 is 0 and column 1 is
    ''' strFirstRowWord, so the list opens on that word, or on a blank line when the word is empty.
    ''' If strValue names the first column, picking that row yields 0. Unlike cboMain, errors are
    ''' not shown; they propagate to the caller after the Finally closes the connection.
    ''' </summary>
    Public Sub cboMainWithAddWord(ByVal objCombo As Object, ByVal strSelectCmd As String, ByVal strDisplay As String, ByVal strValue As String, ByVal strFirstRowWord As String)
        'Description   : when open dropdown , there is blank line at top of the dropdown
        'Parameters    : objCombo as object, strSelectCmd,strDisplay,strValue as string
        'Returns       : 
        Dim db_command As OleDbCommand
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        ' Open sits outside the Try, so a failed open propagates with no connection to close.
        db_connection.Open()
        Try

        Dim DataAdapter = New OleDbDataAdapter(db_command)
        Dim dTable As New DataTable
        DataAdapter.Fill(dTable)

        ' NewRow takes the schema that Fill produced. Positions 0 and 1 are written, so the select
        ' must return the key first and the display text second for the placeholder to appear in
        ' the display column.
        Dim rw As DataRow = dTable.NewRow()
        rw(0) = 0
        rw(1) = strFirstRowWord
        ' InsertAt 0 puts the placeholder above all queried rows even though it was created after
        ' them.
        dTable.Rows.InsertAt(rw, 0)

        objCombo.DisplayMember = strDisplay
        objCombo.ValueMember = strValue
        objCombo.DataSource = dTable

        Finally
            db_connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Runs strSelectCmd on the main database and returns the filled table. An OleDbException
    ''' during Fill is shown as a critical message, and the method returns whatever rows were
    ''' loaded, usually none, instead of throwing; a failed Open is not caught. A call with only the
    ''' SQL string binds to this overload rather than the ParamArray one, because VB prefers the
    ''' candidate that needs no ParamArray expansion.
    ''' </summary>
    Public Function dtblMain(ByVal strSelectCmd As String) As DataTable
        'Description   : Build DataTable
        'Parameters    : strSelectCmd as string 
        'Returns       : dtblMain as DataTable
        Dim db_command As OleDbCommand
        ' The table is created before the connection, so the result is never Nothing, even when
        ' the fill fails.
        dtblMain = New DataTable
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            Dim oleData
            Try
                oleData = New OleDbDataAdapter(db_command)
                oleData.Fill(dtblMain)
            Catch exp As OleDb.OleDbException
                MsgBox(exp.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            End Try
        Finally
            db_connection.Close()
        End Try
        Return dtblMain
    End Function
    ''' <summary>
    ''' dtblMain for SQL with "?" placeholders: objValues fill them in order.
    ''' </summary>
    Public Function dtblMain(ByVal strSelectCmd As String, ByVal ParamArray objValues() As Object) As DataTable
        ' OleDb matches parameters by position, not by name, so every value is added under the
        ' same "?" name, and the count and order of objValues must match the markers in the SQL.
        ' Example: "WHERE ID = ? AND TypeOfShareID = ?" with (12, 3) sends 12 to the first marker
        ' and 3 to the second. Unlike the one-argument overload, errors are not caught; they
        ' propagate after the connection is closed.
        dtblMain = New DataTable
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        Dim db_command As New OleDbCommand(strSelectCmd, db_connection)
        For Each objValue As Object In objValues
            ' AddWithValue infers each parameter's OleDb type from the runtime type of the value
            ' passed in.
            db_command.Parameters.AddWithValue("?", objValue)
        Next
        db_connection.Open()
        Try
            ' Call New lets the adapter be created and used in one statement without a named
            ' variable.
            Call New OleDbDataAdapter(db_command).Fill(dtblMain)
        Finally
            db_connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' A year at or before the data-lock year may be neither saved nor deleted (the transaction screens' check).
    ''' </summary>
    Public Function checkDataLock(ByVal intYearID As Integer, ByVal strAction As String) As Boolean
        ' Both the lock flag and the year test must hold. With locking on and a lock year id of 5,
        ' ids 1 to 5 show a message naming strAction and return False, while id 6 returns True.
        ' With locking off, every year returns True.
        If blnDataLock And intYearID <= intDataLockYearID Then
            MsgBox(clsErrorMsg.strClsErrorMsgDataLockTransaction(strAction, "financial year"), MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Return True
    End Function
    ''' <summary>
    ''' Same as the one-argument dtblMain, including the message box on OleDbException, but the
    ''' returned table carries strTblName as its TableName.
    ''' </summary>
    Public Function dtblMainWithName(ByVal strSelectCmd As String, ByVal strTblName As String) As DataTable
        'Description   : Build DataTable
        'Parameters    : strSelectCmd as string 
        'Returns       : dtblMain as DataTable
        Dim db_command As OleDbCommand
        Dim dtblMain As New DataTable(strTblName)
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            Dim oleData
            Try
                oleData = New OleDbDataAdapter(db_command)
                oleData.Fill(dtblMain)
            Catch exp As OleDb.OleDbException
                MsgBox(exp.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            End Try
        Finally
            db_connection.Close()
        End Try
        Return dtblMain
    End Function
    ''' <summary>
    ''' Runs a query against the system database instead of the main one. There is no message box
    ''' here: any error propagates to the caller after the Finally closes the connection.
    ''' </summary>
    Public Function dtblSysMain(ByVal strSelectCmd As String) As DataTable
        'Description   : Build DataTable
        'Parameters    : strSelectCmd as string 
        'Returns       : dtblMain as DataTable
        Dim db_command As OleDbCommand
        Dim dtblMain As New DataTable
        Dim db_connection As New OleDbConnection(db_SYSConn.ConnectEPSSysDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            Dim oleData = New OleDbDataAdapter(db_command)
            oleData.Fill(dtblMain)
        Finally
            db_connection.Close()
        End Try
        Return dtblMain
    End Function
    ''' <summary>
    ''' Returns the first column of the first row of strSelectCmd as Int32. ExecuteScalar gives
    ''' Nothing when the query returns no rows, which converts to 0. A NULL value (DBNull), or a
    ''' value outside the Int32 range, raises an exception to the caller after the connection
    ''' closes.
    ''' </summary>
    Public Function SelectInt32FromDB(ByVal strSelectCmd As String) As Int32
        Dim db_command As OleDbCommand
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            ' The Object from ExecuteScalar is converted implicitly when it is assigned to the
            ' return value, which relies on Option Strict being off.
            SelectInt32FromDB = db_command.ExecuteScalar
        Finally
            db_connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same pattern as SelectInt32FromDB with an Int64 result, for values that may pass the Int32
    ''' range; no rows gives 0 and a NULL raises an exception.
    ''' </summary>
    Public Function SelectInt64FromDB(ByVal strSelectCmd As String) As Int64
        Dim db_command As OleDbCommand
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            SelectInt64FromDB = db_command.ExecuteScalar
        Finally
            db_connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Same pattern with a Decimal result: a fractional value keeps its decimals, no rows gives 0
    ''' and a NULL raises an exception.
    ''' </summary>
    Public Function SelectDecFromDB(ByVal strSelectCmd As String) As Decimal
        Dim db_command As OleDbCommand
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            SelectDecFromDB = db_command.ExecuteScalar
        Finally
            db_connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Int32 scalar read through the system database connection instead of the main one; the rules
    ''' for no rows and for NULL match SelectInt32FromDB.
    ''' </summary>
    Public Function SelectInt32FromSysDB(ByVal strSelectCmd As String) As Int32
        Dim db_command As OleDbCommand
        Dim db_connection As New OleDbConnection(db_SYSConn.ConnectEPSSysDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            SelectInt32FromSysDB = db_command.ExecuteScalar
        Finally
            db_connection.Close()
        End Try
    End Function
    ''' <summary>
    ''' Reads one date with ExecuteScalar and returns it as text through formatDate, which runs only
    ''' after the connection is closed. If the query returns no rows, dTemp keeps the default Date
    ''' value and that default is what gets formatted; a NULL raises an exception.
    ''' </summary>
    Public Function SelectDateToStringFromDB(ByVal strSelectCmd As String) As String
        Dim db_command As OleDbCommand
        Dim dTemp As Date
        Dim db_connection As New OleDbConnection(db_conn.ConnectDB())
        db_command = New OleDbCommand(strSelectCmd, db_connection)
        db_connection.Open()
        Try
            dTemp = db_command.ExecuteScalar
        Finally
            db_connection.Close()
        End Try
        SelectDateToStringFromDB = formatDate(dTemp)
    End Function
    ''' <summary>
    ''' Opens the subcategory form modally, preset to its detail tab with the main-category combo
    ''' limited to the single category intMain, then asks the calling form to refresh. objFrm must
    ''' be a form with a public Subcategory method, because that method is called late bound after
    ''' the dialog closes.
    ''' </summary>
    Public Sub ShowSubMain(ByVal objFrm As Object, ByVal intMain As Short)
        'Description   : send from sub Menu tree view click to subCategory form and run form.
        'Parameters    : objFrm as object , intMain as short
        'Returns       : 
        Dim frmSubCategory As New FinEPS.subCategoryFrm
        Dim blnCanAdd() As Object
        Dim sql As String
        ' LoginAction returns the access flags for the SubCategory screen as an array indexed by
        ' EPSLibrary.FormAccess values; only the save flag is read here.
        blnCanAdd = EPSLibrary.LoginAction("SubCategory")
        ' intMain is a Short, so the concatenated SQL can only ever contain a number at this
        ' point.
        sql = "Select ID, Name from MainCategory WHERE ID = " & intMain

        With frmSubCategory
            .tbcSub.SelectTab("tbcSubD")
            ' The combo is filled with just one entry, the chosen main category, so the dialog
            ' offers no other main category.
            cboMain(.cboMain, sql, "Name", "ID")
            .txtSub.Text = ""
            .txtDescription.Text = ""
            .Tag = objFrm 'Pass the Calling FORM pointer
            ' Save is enabled only when the save flag equals True; any other value disables it.
            If blnCanAdd(EPSLibrary.FormAccess.SaveAccess) = True Then
                .btnSave.Enabled = True
            Else
                .btnSave.Enabled = False
            End If
            ' ShowDialog blocks until the user closes the dialog, so Subcategory runs afterwards
            ' and sees any saved changes. Close and Dispose then release the form, which
            ' ShowDialog leaves undisposed.
            .ShowDialog(objFrm)
            objFrm.Subcategory()
            .Close()
            .Dispose()
        End With
    End Sub
    ''' <summary>
    ''' Adds up the given column across every row of objDGV and writes the total to objLbl with
    ''' digit grouping and no decimals. Each cell goes through CDbl, so a DBNull or non-numeric cell
    ''' raises an exception. The running total is a Long, so each partial sum is rounded to a whole
    ''' number on assignment: cells 1.4 and 2.4 give 1 and then 3.
    ''' </summary>
    Public Sub CalculateExisting(ByVal objDGV As Object, ByVal objLbl As Object, ByVal intColumn As Short)
        Dim lngTotal As Long = 0
        With objDGV
            For intCount As Integer = 0 To .Rows.Count - 1
                lngTotal = lngTotal + CDbl(.Rows(intCount).Cells(intColumn).Value)
            Next intCount
        End With
        ' With N0, a total of 1234567 shows as 1,234,567 where the culture groups digits with
        ' commas.
        objLbl.Text = CDbl(lngTotal).ToString("N0")
    End Sub
    ''' <summary>
    ''' Same computation as CalculateExisting: the column total, rounded into a Long at each step,
    ''' is shown in objLbl with N0 formatting.
    ''' </summary>
    Public Sub calculateBonus(ByVal objDGV As Object, ByVal objLbl As Object, ByVal intColumn As Short)
        Dim lngTotal As Long = 0
        With objDGV
            For intCount As Integer = 0 To .Rows.Count - 1
                lngTotal = lngTotal + CDbl(.Rows(intCount).Cells(intColumn).Value)
            Next intCount
        End With
        objLbl.Text = CDbl(lngTotal).ToString("N0")
    End Sub
    ''' <summary>
    ''' Fills objDropdown with Subcat items from objDataTable, one per run of identical labels.
    ''' Without strField2 the label is strField1; with it, the label is strField1, an underscore and
    ''' strField2 formatted with EPSLibrary.strDateFormat. Each label is compared only with the last
    ''' one added, so repeats are dropped only when they are adjacent: labels A, A, B, A give items
    ''' A, B, A. The first row of each run supplies the item's id.
    ''' </summary>
    Public Sub LoadDropdown(ByRef strFilter As String, ByRef objDropdown As ComboBox, ByRef objDataTable As DataTable, ByVal Index As String, ByVal strField1 As String, Optional ByVal strField2 As String = "")
        Dim strTemp As String
        Dim strTempRowValue2 As String
        Dim strCompareValue As String
        If strFilter <> "" Then 'If the rowFilter is being set then strFilter will not be empty
            Dim datRows() As DataRow
            Dim strFilterStr As String
            strFilterStr = ""
            ' A non-empty strFilter goes verbatim into a Not In list on SubName for plain lists or
            ' on OptionID for option lists, so it must hold values of that column's type: quoted
            ' text such as 'A','B' or bare ids such as 3,7.
            If strField2 = "" Then
                strFilterStr = "SubName Not In (" & strFilter & ")"
            Else
                strFilterStr = "OptionID Not In (" & strFilter & ")"
            End If
            ' Plain lists are sorted by the Index column and option lists by OptionID; this order
            ' decides which repeats end up adjacent and get merged.
            If strField2 = "" Then
                datRows = objDataTable.Select(strFilterStr, Index)
            Else
                datRows = objDataTable.Select(strFilterStr, "OptionID")
            End If
            ' An empty filtered result adds nothing. Items.Add appends, so existing entries stay,
            ' and a caller wanting a fresh list must clear the combo first.
            If datRows.Length > 0 Then
                ' strCompareValue holds the label of the last added item; the first filtered row
                ' is always added.
                strCompareValue = datRows(0)(strField1).ToString
                If strField2 <> "" Then
                    strCompareValue = strCompareValue & "_" & Format(CDate(datRows(0)(strField2)), EPSLibrary.strDateFormat)
                End If

                If strField2 = "" Then
                    objDropdown.Items.Add(New Subcat(CInt(datRows(0)(Index)), CStr(datRows(0)(strField1))))
                Else
                    objDropdown.Items.Add(New Subcat(CInt(datRows(0)(Index)), CStr(datRows(0)(strField1) + "_" + Format(CDate(datRows(0)(strField2)), EPSLibrary.strDateFormat))))
                End If
                ' Starts at 1 because row 0 was added above. A later row is added only when its
                ' label differs from the last added one, and that label then becomes the new
                ' comparison value.
                For intCount As Int16 = 1 To datRows.Length - 1
                    If strField2 = "" Then
                        strTemp = datRows(intCount)(Index).ToString
                        strTempRowValue2 = datRows(intCount)(strField1).ToString
                    Else
                        strTemp = datRows(intCount)(Index).ToString
                        strTempRowValue2 = datRows(intCount)(strField1).ToString & "_" & Format(CDate(datRows(intCount)(strField2)), EPSLibrary.strDateFormat)
                    End If
                    If strCompareValue <> strTempRowValue2 Then
                        If strField2 = "" Then
                            objDropdown.Items.Add(New Subcat(CInt(datRows(intCount)(Index)), CStr(datRows(intCount)(strField1))))
                        Else
                            objDropdown.Items.Add(New Subcat(CInt(datRows(intCount)(Index)), CStr(datRows(intCount)(strField1) + "_" + Format(CDate(datRows(intCount)(strField2)), EPSLibrary.strDateFormat))))
                        End If
                        strCompareValue = strTempRowValue2
                    End If
                Next
            End If
        Else
            ' With no filter, the table is read in its stored order without resorting. It must
            ' have at least one row, because Rows(0) is read unconditionally.
            With objDataTable
                strCompareValue = .Rows(0)(strField1).ToString
                If strField2 <> "" Then
                    strCompareValue = strCompareValue & "_" & Format(CDate(.Rows(0)(strField2)), EPSLibrary.strDateFormat)
                End If

                If strField2 = "" Then
                    objDropdown.Items.Add(New Subcat(CInt(.Rows(0)(Index)), CStr(.Rows(0)(strField1))))
                Else
                    objDropdown.Items.Add(New Subcat(CInt(.Rows(0)(Index)), CStr(.Rows(0)(strField1) + "_" + Format(CDate(.Rows(0)(strField2)), EPSLibrary.strDateFormat))))
                End If
                ' This loop starts again from row 0, but that row's label equals strCompareValue,
                ' so it is not added twice.
                For Each ddr As DataRow In .Rows
                    If strField2 = "" Then
                        strTemp = ddr(Index).ToString
                        strTempRowValue2 = ddr(strField1).ToString
                    Else
                        strTemp = ddr(Index).ToString
                        strTempRowValue2 = ddr(strField1).ToString & "_" & Format(CDate(ddr(strField2)), EPSLibrary.strDateFormat)
                    End If
                    If strCompareValue <> strTempRowValue2 Then
                        If strField2 = "" Then
                            objDropdown.Items.Add(New Subcat(CInt(ddr(Index)), CStr(ddr(strField1))))
                        Else
                            objDropdown.Items.Add(New Subcat(CInt(ddr(Index)), CStr(ddr(strField1) + "_" + Format(CDate(ddr(strField2)), EPSLibrary.strDateFormat))))
                        End If
                        strCompareValue = strTempRowValue2
                    End If
                Next
            End With
        End If
    End Sub

    ''' <summary>
    ''' Fills objDropdown from a plain, non-option list. The filter text comes from
    ''' EPSLibrary.getDropDownFilterStr for strFilterName. When it is empty, every row is added in
    ''' table order with no repeat check. Otherwise rows whose SubName appears in it are dropped,
    ''' the rest are sorted by Index and adjacent repeats of strField1 are merged. An empty table
    ''' adds nothing.
    ''' </summary>
    Public Sub CDCNonOPtionLoadDropDown(ByVal objDropdown As ComboBox, ByVal objDataTable As DataTable, ByVal Index As String, ByVal strField1 As String, ByVal strFilterName As String)
        Dim strCurrent As String
        If objDataTable.Rows.Count > 0 Then
            strCurrent = EPSLibrary.getDropDownFilterStr(strFilterName)
            If strCurrent = "" Then
                For x As Short = 0 To objDataTable.Rows.Count - 1
                    objDropdown.Items.Add(New Subcat(CInt(objDataTable.Rows(x)(Index)), CStr(objDataTable.Rows(x)(strField1))))
                Next
            Else
                Dim strFilter As String
                ' strCurrent is inserted verbatim, so it must already be a valid IN list of
                ' SubName values, such as quoted names separated by commas.
                strFilter = "SubName Not IN (" & strCurrent & ")"
                Dim datRows() As DataRow = objDataTable.Select(strFilter, Index)
                If datRows.Length > 0 Then
                    Dim strCompare As String
                    strCompare = datRows(0)(strField1).ToString
                    objDropdown.Items.Add(New Subcat(CInt(datRows(0)(Index)), CStr(datRows(0)(strField1))))
                    ' Same adjacent-repeat rule as LoadDropdown: labels A, A, B give two items,
                    ' and the A item keeps the first A row's id.
                    For intCount As Short = 1 To datRows.Length - 1
                        Dim strTempRow1 As String = datRows(intCount)(Index).ToString
                        Dim strTempValue2 As String = datRows(intCount)(strField1).ToString
                        If strCompare <> strTempValue2 Then
                            objDropdown.Items.Add(New Subcat(CInt(datRows(intCount)(Index)), CStr(datRows(intCount)(strField1))))
                            strCompare = strTempValue2
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Option counterpart of CDCNonOPtionLoadDropDown. Labels are strField1, an underscore and
    ''' strField2 as a date in EPSLibrary.strDateFormat; the filter excludes OptionID values, and
    ''' filtered rows are sorted by OptionID. Without a filter every row becomes an item, repeats
    ''' included, and CDate fails on a NULL or non-date strField2.
    ''' </summary>
    Public Sub CDCOptionLoadDropDown(ByVal objDropDown As ComboBox, ByVal objDatatable As DataTable, ByVal Index As String, ByVal strField1 As String, ByVal strField2 As String, ByVal strFilterName As String)
        If objDatatable.Rows.Count > 0 Then
            Dim str As String = EPSLibrary.getDropDownFilterStr(strFilterName)
            If str = "" Then
                For x As Short = 0 To objDatatable.Rows.Count - 1
                    objDropDown.Items.Add(New Subcat(CInt(objDatatable.Rows(x)(Index)), CStr(objDatatable.Rows(x)(strField1) + "_" + Format(CDate(objDatatable.Rows(x)(strField2)), EPSLibrary.strDateFormat))))
                Next
            Else
                Dim strFilter As String = "OptionID Not In (" & str & ")"
                Dim datRows() As DataRow = objDatatable.Select(strFilter, "OptionID")
                If datRows.Length > 0 Then
                    Dim strCompare As String
                    ' Two options with the same name and date produce the same label, so when they
                    ' are adjacent after the OptionID sort only the first is listed.
                    strCompare = CStr(datRows(0)(strField1) & "_" & Format(CDate(datRows(0)(strField2)), EPSLibrary.strDateFormat))
                    objDropDown.Items.Add(New Subcat(CInt(datRows(0)(Index)), CStr(datRows(0)(strField1) & "_" & Format(CDate(datRows(0)(strField2)), EPSLibrary.strDateFormat))))
                    For intCount As Short = 1 To datRows.Length - 1
                        Dim strTempRow1 As String = datRows(intCount)(Index).ToString
                        Dim strTempValue2 As String = CStr(datRows(intCount)(strField1) & "_" & Format(CDate(datRows(intCount)(strField2)), EPSLibrary.strDateFormat))
                        If strCompare <> strTempValue2 Then
                            objDropDown.Items.Add(New Subcat(CInt(datRows(intCount)(Index)), CStr(datRows(intCount)(strField1) & "_" & Format(CDate(datRows(intCount)(strField2)), EPSLibrary.strDateFormat))))
                            strCompare = strTempValue2
                        End If
                    Next
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs any non-query SQL on the main database, not only deletes. An OleDbException is shown as
    ''' a critical message and then rethrown, so the caller still sees the failure; other exceptions
    ''' propagate without a message. Once Open has succeeded, the connection is closed in every
    ''' case.
    ''' </summary>
    Public Sub dbDeleteOneRecord(ByVal strDeleteCmd As String)
        'Description   : For delete one record from database
        'Parameters    : strDeleteCmd as string
        'Returns       : 
        Dim cmdDel As OleDbCommand
        Dim db_connection As OleDbConnection = New OleDbConnection(db_conn.ConnectDB())
        cmdDel = New OleDbCommand(strDeleteCmd, db_connection)
        db_connection.Open()
        Try
            cmdDel.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ' Throw with no argument keeps the original stack trace.
            Throw
        Finally
            db_connection.Close()
        End Try
    End Sub
    ''' <summary>
    ''' Doubles every single quote so the text can sit inside a quoted SQL literal: O'Neil becomes
    ''' O''Neil. An empty string is returned unchanged, and so is Nothing, which VB compares as
    ''' equal to an empty string.
    ''' </summary>
    Public Function checkStrSign(ByVal strOriginal As String) As String
        Select Case strOriginal
            Case Is <> ""
                ' The Contains test only skips a needless Replace; the result would be the same
                ' either way.
                If strOriginal.Contains("'") Then
                    checkStrSign = strOriginal.Replace("'", "''")
                Else
                    checkStrSign = strOriginal
                End If
            Case Else
                checkStrSign = strOriginal
        End Select
    End Function
    ''' <summary>
    ''' Formats a DataGridView bound to an option table: hides the two key columns, renames and
    ''' sizes the rest, right-aligns the counts with N0 and centers the dates. Every named column
    ''' must exist, because a missing name makes Columns(...) return Nothing and the next member
    ''' access throw.
    ''' </summary>
    Public Sub OptionDataGridDataBindingComplete(ByVal objDataGrid As DataGridView)
        ' One style object is shared by all four count columns, so setting Alignment through any
        ' of them changes it for all; giving one column a different alignment needs its own style
        ' instance.
        Dim dgvDefaultCellStyle As New DataGridViewCellStyle
        dgvDefaultCellStyle.Format = "N0"
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 140
            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 110
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfOption").HeaderText = "Number Of Option"
            .Columns("NoOfOption").Width = 115
            .Columns("NoOfOption").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("NoOfOption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtConverted").HeaderText = "Converted Amount"
            .Columns("AmtConverted").Width = 115
            .Columns("AmtConverted").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("AmtConverted").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtRedemption").HeaderText = "Lapse Amount"
            .Columns("AmtRedemption").Width = 115
            .Columns("AmtRedemption").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("AmtRedemption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("OptionBalance").HeaderText = "Number of Option Balance"
            .Columns("OptionBalance").Width = 155
            .Columns("OptionBalance").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("OptionBalance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ExpiryDate").HeaderText = "Expiry Date"
            .Columns("ExpiryDate").Width = 110
            .Columns("ExpiryDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Same layout as OptionDataGridDataBindingComplete, including the shared N0 style. Only the
    ''' count and balance headers say Warrant instead of Option; warrants are read from the same
    ''' NoOfOption and OptionBalance columns.
    ''' </summary>
    Public Sub WarrantDataGridDataBindingComplete(ByVal objDataGrid As DataGridView)
        Dim dgvDefaultCellStyle As New DataGridViewCellStyle
        dgvDefaultCellStyle.Format = "N0"
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 140
            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 110
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfOption").HeaderText = "Number Of Warrant"
            .Columns("NoOfOption").Width = 115
            .Columns("NoOfOption").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("NoOfOption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtConverted").HeaderText = "Converted Amount"
            .Columns("AmtConverted").Width = 115
            .Columns("AmtConverted").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("AmtConverted").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtRedemption").HeaderText = "Lapse Amount"
            .Columns("AmtRedemption").Width = 115
            .Columns("AmtRedemption").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("AmtRedemption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("OptionBalance").HeaderText = "Number of Warrant Balance"
            .Columns("OptionBalance").Width = 155
            .Columns("OptionBalance").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("OptionBalance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ExpiryDate").HeaderText = "Expiry Date"
            .Columns("ExpiryDate").Width = 110
            .Columns("ExpiryDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Lays out the grid bound to optionWarrantConversionDataTable. Ids, ratio parts and
    ''' computation settings are hidden, leaving name, exercise date, converted count, ordinary
    ''' shares and the combined ConversionRatio text. strType completes the count header: "Warrant"
    ''' gives "No. of Warrant".
    ''' </summary>
    Public Sub OptionWarrantConvertDataGridBindingComplete(ByVal objDataGrid As DataGridView, ByVal strType As String)
        Dim dgvDefaultCellStyle As New DataGridViewCellStyle
        dgvDefaultCellStyle.Format = "N0"
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("OptionID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("OptionsRatioId").Visible = False
            .Columns("ConvertFrom").Visible = False
            .Columns("ConvertTo").Visible = False
            .Columns("AntiDilution").Visible = False
            .Columns("MethodOfComputation").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 135
            .Columns("TransDate").HeaderText = "Date of Exercise"
            .Columns("TransDate").Width = 130
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfCovOption").HeaderText = "No. of " & strType
            .Columns("NoOfCovOption").Width = 120
            .Columns("NoOfCovOption").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("NoOfCovOption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("NoOfOrdShares").HeaderText = "No. of Ordinary Shares"
            .Columns("NoOfOrdShares").Width = 140
            .Columns("NoOfOrdShares").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("NoOfOrdShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConversionRatio").HeaderText = "Exercise Ratio (x,y)"
            .Columns("ConversionRatio").Width = 158
        End With
    End Sub
    ''' <summary>
    ''' Lays out the preference-share grid; when blnConvert is False the converted-shares column is
    ''' hidden, though it is still given a header and format. Each column sets Format on its own
    ''' DefaultCellStyle, so no style is shared as in the option grids: IssuePrice gets two decimals
    ''' and the share counts none.
    ''' </summary>
    Public Sub PreferenceDataGridDataBindingComplete(ByVal objDataGrid As DataGridView, ByVal blnConvert As Boolean)
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("Redeemable").Visible = False
            If blnConvert = False Then
                .Columns("AmtConverted").Visible = False
            End If
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 110
            .Columns("IssueDate").HeaderText = "Date of Issue"
            .Columns("IssueDate").Width = 110
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("IssuePrice").HeaderText = "Issue Price"
            .Columns("IssuePrice").DefaultCellStyle.Format = "N2"
            .Columns("IssuePrice").Width = 85
            .Columns("IssuePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("NoOfShares").HeaderText = "No. of Pref. Shares"
            .Columns("NoOfShares").Width = 115
            .Columns("NoOfShares").DefaultCellStyle.Format = "N0"
            .Columns("NoOfShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtConverted").HeaderText = "No. of Shares Converted"
            .Columns("AmtConverted").Width = 115
            .Columns("AmtConverted").DefaultCellStyle.Format = "N0"
            .Columns("AmtConverted").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtRedemption").HeaderText = "No. of Shares Redeemed"
            .Columns("AmtRedemption").Width = 115
            .Columns("AmtRedemption").DefaultCellStyle.Format = "N0"
            .Columns("AmtRedemption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("PrefShareBalance").HeaderText = "Balance of Pref. Shares"
            .Columns("PrefShareBalance").Width = 115
            .Columns("PrefShareBalance").DefaultCellStyle.Format = "N0"
            .Columns("PrefShareBalance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ExpiryDate").HeaderText = "Date of Redemption"
            .Columns("ExpiryDate").Width = 110
            .Columns("ExpiryDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Lays out the loan-stock grid built by loanStockDataTable, sharing one N2 style across
    ''' FaceValue, AmtConverted, AmtRedemption and LoanStockBalance. AmtRedemption arrives as text
    ''' (a formatted number or N/A), and text cells are shown as they are, so the format only
    ''' affects the decimal columns.
    ''' </summary>
    Public Sub LoanStockDataGridDataBindingComplete(ByVal objDataGrid As DataGridView)
        Dim dgvDefaultCellStyle As New DataGridViewCellStyle
        dgvDefaultCellStyle.Format = "N2"
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("Redeemable").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 120
            .Columns("IssueDate").HeaderText = "Date of Issue"
            .Columns("IssueDate").Width = 110
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("FaceValue").HeaderText = "Face Value"
            .Columns("FaceValue").Width = 135
            .Columns("FaceValue").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("FaceValue").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtConverted").HeaderText = "No. of Shares Converted"
            .Columns("AmtConverted").Width = 135
            .Columns("AmtConverted").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("AmtConverted").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("AmtRedemption").HeaderText = "No. of Shares Redeemed"
            .Columns("AmtRedemption").Width = 135
            .Columns("AmtRedemption").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("AmtRedemption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("LoanStockBalance").HeaderText = "Balance of loan stock"
            .Columns("LoanStockBalance").Width = 140
            .Columns("LoanStockBalance").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("LoanStockBalance").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ExpiryDate").HeaderText = "Date of Redemption"
            .Columns("ExpiryDate").Width = 110
            .Columns("ExpiryDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub
    ''' <summary>
    ''' Builds the conversion table for one option or warrant: intID selects the option and intType
    ''' its TypeOfShareID. Rows join the option, its subcategory, its ratios and its transactions,
    ''' ordered by TransDate; with the data lock on, only transactions dated on or after
    ''' EPSLibrary.strDataLockYear are kept. Each row is copied into a typed table in which
    ''' ActualConvRatioFrom and ActualConvRatioTo become ConvertFrom and ConvertTo, plus a
    ''' ConversionRatio text, matching the names OptionWarrantConvertDataGridBindingComplete
    ''' expects.
    ''' </summary>
    Public Function optionWarrantConversionDataTable(ByVal intID As Integer, ByVal intType As Integer) As DataTable
        'Description:   Create datatabe and set datacolumn to it
        '                This datatable will popoulate to option and warrant conversion datagridview on option and warrant page
        'Parameters:    
        'Returns:       dtblConvert as datatable
        Dim strSelect As String
        Dim intCount As Integer
        Dim datRows As DataRow
        If EPSLibrary.blnDataLock = True Then
            ' The #...# form is a Jet/Access date literal, so strDataLockYear must be date text
            ' the database can parse.
            strSelect = "SELECT OptionTrans.ID, OptionTrans.OptionID, SubCategoryID, Name, TransDate, NoOfCovOption, " & _
                         "NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, OptionsRatioId, AntiDilution, " & _
                         "MethodOfComputation FROM ((Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) " & _
                         "INNER JOIN OptionRatio ON Options.ID = OptionRatio.OptionID) INNER JOIN OptionTrans ON " & _
                         "(OptionRatio.ID = OptionTrans.OptionsRatioId) AND (Options.ID = OptionTrans.OptionID) " & _
                         "WHERE OptionTrans.OptionID = " & intID & " AND Options.TypeOfShareID = " & intType & " AND TransDate >= #" & EPSLibrary.strDataLockYear & "# ORDER BY TransDate"

        Else
            strSelect = "SELECT OptionTrans.ID, OptionTrans.OptionID, SubCategoryID, Name, TransDate, NoOfCovOption, " & _
                        "NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, OptionsRatioId, AntiDilution, " & _
                        "MethodOfComputation FROM ((Options INNER JOIN SubCategory ON Options.SubCategoryID = SubCategory.ID) " & _
                        "INNER JOIN OptionRatio ON Options.ID = OptionRatio.OptionID) INNER JOIN OptionTrans ON " & _
                        "(OptionRatio.ID = OptionTrans.OptionsRatioId) AND (Options.ID = OptionTrans.OptionID) " & _
                        "WHERE OptionTrans.OptionID = " & intID & " AND Options.TypeOfShareID = " & intType & " ORDER BY TransDate"

        End If

        ' dtblMain shows a message and returns an empty table on an OleDb error, so a failed query
        ' yields an empty conversion table rather than an exception.
        Dim dtblSource As DataTable = dtblMain(strSelect)
        ' The target table fixes the column types, and values copied in are converted to them; a
        ' source value that cannot convert throws on assignment.
        Dim dtblConvert As DataTable = New DataTable("dtblConvert")
        With dtblConvert.Columns
            .Add("ID", GetType(Integer))
            .Add("OptionID", GetType(Integer))
            .Add("SubCategoryID", GetType(Integer))
            .Add("Name", GetType(String))
            .Add("TransDate", GetType(Date))
            .Add("NoOfCovOption", GetType(Long))
            .Add("ConvertFrom", GetType(Integer))
            .Add("ConvertTo", GetType(Decimal))
            .Add("ConversionRatio", GetType(String))
            .Add("NoOfOrdShares", GetType(Long))
            .Add("OptionsRatioId", GetType(Integer))
            .Add("AntiDilution", GetType(Integer))
            .Add("MethodOfComputation", GetType(Integer))
        End With
        With dtblSource
            If .Rows.Count > 0 Then
                For intCount = 0 To dtblSource.Rows.Count - 1
                    datRows = dtblConvert.NewRow
                    datRows("ID") = dtblSource.Rows(intCount)("ID")
                    datRows("OptionID") = dtblSource.Rows(intCount)("OptionID")
                    datRows("SubCategoryID") = dtblSource.Rows(intCount)("SubCategoryID")
                    datRows("Name") = dtblSource.Rows(intCount)("Name")
                    datRows("TransDate") = dtblSource.Rows(intCount)("TransDate")
                    datRows("NoOfCovOption") = dtblSource.Rows(intCount)("NoOfCovOption")
                    datRows("ConvertFrom") = dtblSource.Rows(intCount)("ActualConvRatioFrom")
                    datRows("ConvertTo") = dtblSource.Rows(intCount)("ActualConvRatioTo")
                    ' The ratio text joins the raw values with a colon, so 1 and 0.5 give "1 :
                    ' 0.5"; the numeric parts stay in ConvertFrom and ConvertTo.
                    datRows("ConversionRatio") = dtblSource.Rows(intCount)("ActualConvRatioFrom") & " : " & dtblSource.Rows(intCount)("ActualConvRatioTo")
                    datRows("NoOfOrdShares") = dtblSource.Rows(intCount)("NoOfOrdShares")
                    datRows("OptionsRatioId") = dtblSource.Rows(intCount)("OptionsRatioId")
                    datRows("AntiDilution") = dtblSource.Rows(intCount)("AntiDilution")
                    datRows("MethodOfComputation") = dtblSource.Rows(intCount)("MethodOfComputation")
                    dtblConvert.Rows.Add(datRows)
                Next intCount
            End If
        End With
        optionWarrantConversionDataTable = dtblConvert
    End Function
    ''' <summary>
    ''' Preference-share counterpart of optionWarrantConversionDataTable for the share with id
    ''' intID, with the same data-lock filter on TransDate and the same ordering. Unlike the option
    ''' version, counts are stored as preformatted text: NoOfPrefShares and NoOfOrdShares with N0,
    ''' and the ratio's second part with six decimals.
    ''' </summary>
    Public Function preferenceConversionDataTable(ByVal intID As Integer) As DataTable
        'Description   :   Create datatabe and set datacolumn to it
        '                  This datatable will popoulate to preference shares conversion datagridview on preference shares page
        'Parameters    :   
        'Returns       :   dtblConvert as datatable
        Dim strSelect As String
        Dim datRows As DataRow
        Dim intCount As Int16
        If EPSLibrary.blnDataLock = True Then
            strSelect = "SELECT PrefTrans.ID, PresShareID, SubCategoryID, Name, TransDate, NoOfPrefShares, " & _
                        "NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, PrefShareRatioId, MethodOfComputation " & _
                        "FROM (PrefTrans INNER JOIN PrefShare ON PrefTrans.PresShareID = PrefShare.ID) " & _
                        "INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID WHERE " & _
                        "PresShareID = " & intID & " AND TransDate >= #" & EPSLibrary.strDataLockYear & "# ORDER BY TransDate"
        Else
            strSelect = "SELECT PrefTrans.ID, PresShareID, SubCategoryID, Name, TransDate, NoOfPrefShares, " & _
                       "NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, PrefShareRatioId, MethodOfComputation " & _
                       "FROM (PrefTrans INNER JOIN PrefShare ON PrefTrans.PresShareID = PrefShare.ID) " & _
                       "INNER JOIN SubCategory ON PrefShare.SubCategoryID = SubCategory.ID WHERE " & _
                       "PresShareID = " & intID & " ORDER BY TransDate"
        End If
        Dim dtblSource As DataTable = dtblMain(strSelect)
        Dim dtblConvert As DataTable = New DataTable("PrefcellClickDataTable")
        With dtblConvert.Columns
            .Add("ID", GetType(Integer))
            .Add("PresShareID", GetType(Integer))
            .Add("SubCategoryID", GetType(Integer))
            .Add("Name", GetType(String))
            .Add("TransDate", GetType(Date))
            .Add("NoOfPrefShares", GetType(String))
            .Add("ConvertFrom", GetType(Long))
            .Add("ConvertTo", GetType(Decimal))
            .Add("ConversionRatio", GetType(String))
            .Add("NoOfOrdShares", GetType(String))
            .Add("PrefShareRatioId", GetType(Integer))
            .Add("MethodOfComputation", GetType(Short))
        End With
        With dtblSource
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    datRows = dtblConvert.NewRow
                    datRows("ID") = dtblSource.Rows(intCount)("ID")
                    datRows("PresShareID") = dtblSource.Rows(intCount)("PresShareID")
                    datRows("SubCategoryID") = dtblSource.Rows(intCount)("SubCategoryID")
                    datRows("Name") = dtblSource.Rows(intCount)("Name")
                    datRows("TransDate") = Format(CDate(dtblSource.Rows(intCount)("TransDate")), EPSLibrary.strDateFormat)
                    ' 1500 becomes "1,500" under a comma-grouping culture; this text is what the
                    ' grid shows, so the grid's N0 style has no further effect on it.
                    datRows("NoOfPrefShares") = CDbl(dtblSource.Rows(intCount)("NoOfPrefShares")).ToString("N0")
                    datRows("ConvertFrom") = dtblSource.Rows(intCount)("ActualConvRatioFrom")
                    ' ConvertTo is formatted to six decimals and then stored in a Decimal column,
                    ' which parses it back to a number, so 0.5 is kept as 0.5.
                    datRows("ConvertTo") = CDbl(dtblSource.Rows(intCount)("ActualConvRatioTo")).ToString("N6")
                    ' The ratio text uses the six-decimal form: 2 and 0.5 give "2 : 0.500000".
                    datRows("ConversionRatio") = dtblSource.Rows(intCount)("ActualConvRatioFrom") & " : " & CDbl(dtblSource.Rows(intCount)("ActualConvRatioTo")).ToString("N6")
                    datRows("NoOfOrdShares") = CDbl(dtblSource.Rows(intCount)("NoOfOrdShares")).ToString("N0")
                    datRows("PrefShareRatioId") = dtblSource.Rows(intCount)("PrefShareRatioId")
                    datRows("MethodOfComputation") = dtblSource.Rows(intCount)("MethodOfComputation")
                    dtblConvert.Rows.Add(datRows)
                Next intCount
            End If
        End With
        preferenceConversionDataTable = dtblConvert
    End Function
    ''' <summary>
    ''' Lays out the grid bound to preferenceConversionDataTable, hiding ids, ratio parts and the
    ''' computation method; when blnShowName is False the security name is hidden too.
    ''' </summary>
    Public Sub preferenceConversionDataGrid(ByVal objDataGrid As DataGridView, ByVal blnShowName As Boolean)

        ' NoOfPrefShares and NoOfOrdShares already hold N0 text from the builder, so this style's
        ' N0 does not change them; its right alignment does apply.
        Dim dgvDefaultCellStyle As New DataGridViewCellStyle
        dgvDefaultCellStyle.Format = "N0"

        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("PresShareID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("ConvertFrom").Visible = False
            .Columns("ConvertTo").Visible = False
            .Columns("PrefShareRatioId").Visible = False
            .Columns("MethodOfComputation").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 140
            If blnShowName = False Then
                .Columns("Name").Visible = False
            End If
            .Columns("TransDate").HeaderText = "Date of Conversion"
            .Columns("TransDate").Width = 120
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfPrefShares").HeaderText = "No. of Preference Shares"
            .Columns("NoOfPrefShares").Width = 135
            .Columns("NoOfPrefShares").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("NoOfPrefShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConversionRatio").HeaderText = "Conversion Ratio (x,y)"
            .Columns("ConversionRatio").Width = 135
            .Columns("NoOfOrdShares").HeaderText = "No. of Ordinary Shares"
            .Columns("NoOfOrdShares").Width = 135
            .Columns("NoOfOrdShares").DefaultCellStyle = dgvDefaultCellStyle
            .Columns("NoOfOrdShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Builds the loan-stock list. strType "Issuance" with the data lock on keeps only stocks whose
    ''' ExpiryDate is on or after strDataLockYear; any other strType, or the lock off, lists them
    ''' all. Rows are ordered by IssueDate and copied into a typed table in which AmtRedemption and
    ''' ExpiryDate are text, so they can hold N/A.
    ''' </summary>
    Public Function loanStockDataTable(ByVal strType As String) As DataTable
        Dim dtblLoanStockDataTable As DataTable
        Dim rwLoanStock As DataRow
        Dim strSelect As String
        Dim intCount As Integer
        Dim dtblSource As DataTable
        If strType = "Issuance" Then
            If EPSLibrary.blnDataLock = True Then
                strSelect = "SELECT LoanStock.ID, SubCategoryID, Name, IssueDate, FaceValue, AmtConverted, " & _
                            "AmtRedemption, LoanStockBalance, ExpiryDate, Redeemable FROM LoanStock " & _
                            "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                            "WHERE ExpiryDate >= #" & EPSLibrary.strDataLockYear & "# ORDER BY IssueDate"
            Else
                strSelect = "SELECT LoanStock.ID, SubCategoryID, Name, IssueDate, FaceValue, AmtConverted, " & _
                            "AmtRedemption, LoanStockBalance, ExpiryDate, Redeemable FROM LoanStock " & _
                            "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID ORDER BY IssueDate"
            End If
        Else
            strSelect = "SELECT LoanStock.ID, SubCategoryID, Name, IssueDate, FaceValue, AmtConverted, " & _
                         "AmtRedemption, LoanStockBalance, ExpiryDate, Redeemable FROM LoanStock " & _
                         "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID ORDER BY IssueDate"
        End If
        dtblSource = dtblMain(strSelect)
        dtblLoanStockDataTable = New DataTable("dtblLoanStock")
        With dtblLoanStockDataTable
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("SubCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("IssueDate", GetType(Date))
            .Columns.Add("FaceValue", GetType(Decimal))
            .Columns.Add("AmtConverted", GetType(Decimal))
            .Columns.Add("AmtRedemption", GetType(String))
            .Columns.Add("LoanStockBalance", GetType(Decimal))
            .Columns.Add("ExpiryDate", GetType(String))
            .Columns.Add("Redeemable", GetType(Boolean))
        End With

        With dtblSource
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rwLoanStock = dtblLoanStockDataTable.NewRow
                    rwLoanStock("ID") = .Rows(intCount)("ID")
                    rwLoanStock("SubCategoryID") = .Rows(intCount)("SubCategoryID")
                    rwLoanStock("Name") = .Rows(intCount)("Name")
                    rwLoanStock("IssueDate") = .Rows(intCount)("IssueDate")
                    rwLoanStock("FaceValue") = .Rows(intCount)("FaceValue")
                    rwLoanStock("AmtConverted") = .Rows(intCount)("AmtConverted")

                    ' Non-redeemable stock shows N/A instead of a redemption amount; redeemable
                    ' stock shows the amount with two decimals, so 2500 becomes "2,500.00".
                    If .Rows(intCount)("Redeemable") = True Then
                        rwLoanStock("AmtRedemption") = CDbl(.Rows(intCount)("AmtRedemption")).ToString("N2")
                    Else
                        rwLoanStock("AmtRedemption") = "N/A"
                    End If
                    rwLoanStock("LoanStockBalance") = .Rows(intCount)("LoanStockBalance")
                    ' An expiry equal to the sentinel date in this comparison shows as N/A, and
                    ' every other expiry is formatted with strDateFormat. CDate reads the literal
                    ' text using the current culture.
                    If .Rows(intCount)("ExpiryDate") = CDate("31 Dec 2999") Then
                        rwLoanStock("ExpiryDate") = "N/A"
                    Else
                        rwLoanStock("ExpiryDate") = Format(CDate(.Rows(intCount)("ExpiryDate")), EPSLibrary.strDateFormat)
                    End If
                    rwLoanStock("Redeemable") = .Rows(intCount)("Redeemable")
                    dtblLoanStockDataTable.Rows.Add(rwLoanStock)
                Next intCount
            End If
        End With
        loanStockDataTable = dtblLoanStockDataTable
    End Function
    ''' <summary>
    ''' Conversion transactions for the loan stock with id intID, filtered by the data lock like the
    ''' other conversion builders and ordered by TransDate. Loan-stock units are kept as two-decimal
    ''' text and ordinary shares as whole-number text. Unlike the preference builder, the ratio text
    ''' joins the raw from and to values without rounding.
    ''' </summary>
    Public Function loanStockConversionDataTable(ByVal intID As Integer) As DataTable
        Dim strSelect As String
        Dim rwLoanStock As DataRow
        Dim intCount As Int16
        If EPSLibrary.blnDataLock = True Then
            strSelect = "SELECT LoanStockTrans.ID, LoanStockID, SubCategoryID, Name, TransDate, NoOfLSShares, " & _
                        "NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, LSRatioID, MethodOfComputation " & _
                        "FROM (LoanStockTrans INNER JOIN LoanStock ON LoanStockTrans.LoanStockID = LoanStock.ID) " & _
                        "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                        "WHERE LoanStockID = " & intID & " AND TransDate >= #" & EPSLibrary.strDataLockYear & "# ORDER BY TransDate"
        Else
            strSelect = "SELECT LoanStockTrans.ID, LoanStockID, SubCategoryID, Name, TransDate, NoOfLSShares, " & _
                        "NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, LSRatioID, MethodOfComputation " & _
                        "FROM (LoanStockTrans INNER JOIN LoanStock ON LoanStockTrans.LoanStockID = LoanStock.ID) " & _
                        "INNER JOIN SubCategory ON LoanStock.SubCategoryID = SubCategory.ID " & _
                        "WHERE LoanStockID = " & intID & " ORDER BY TransDate"
        End If
        Dim dtblSource As DataTable = dtblMain(strSelect)
        Dim dtblConvert As DataTable = New DataTable
        With dtblConvert
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("LoanStockID", GetType(Integer))
            .Columns.Add("SubCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("TransDate", GetType(Date))
            .Columns.Add("NoOfLSShares", GetType(String))
            .Columns.Add("ConvertFrom", GetType(Decimal))
            .Columns.Add("ConvertTo", GetType(Decimal))
            .Columns.Add("ConversionRatio", GetType(String))
            .Columns.Add("NoOfOrdShares", GetType(String))
            .Columns.Add("LSRatioID", GetType(Integer))
            .Columns.Add("MethodOfComputation", GetType(Short))
        End With
        With dtblSource
            If .Rows.Count > 0 Then
                For intCount = 0 To .Rows.Count - 1
                    rwLoanStock = dtblConvert.NewRow
                    rwLoanStock("ID") = .Rows(intCount)("ID")
                    rwLoanStock("LoanStockID") = .Rows(intCount)("LoanStockID")
                    rwLoanStock("SubCategoryID") = .Rows(intCount)("SubCategoryID")
                    rwLoanStock("Name") = .Rows(intCount)("Name")
                    rwLoanStock("TransDate") = Format(CDate(.Rows(intCount)("TransDate")), EPSLibrary.strDateFormat)
                    ' Under a comma-grouping culture, 1234.5 units becomes "1,234.50" here and
                    ' 1000 ordinary shares becomes "1,000" below.
                    rwLoanStock("NoOfLSShares") = CDbl(.Rows(intCount)("NoOfLSShares")).ToString("N2")
                    rwLoanStock("ConvertFrom") = .Rows(intCount)("ActualConvRatioFrom")
                    rwLoanStock("ConvertTo") = .Rows(intCount)("ActualConvRatioTo")
                    rwLoanStock("ConversionRatio") = .Rows(intCount)("ActualConvRatioFrom") & " : " & .Rows(intCount)("ActualConvRatioTo")
                    rwLoanStock("NoOfOrdShares") = CDbl(.Rows(intCount)("NoOfOrdShares")).ToString("N0")

                    rwLoanStock("LSRatioID") = .Rows(intCount)("LSRatioID")
                    rwLoanStock("MethodOfComputation") = .Rows(intCount)("MethodOfComputation")
                    dtblConvert.Rows.Add(rwLoanStock)
                Next intCount
            End If
        End With
        loanStockConversionDataTable = dtblConvert
    End Function
    ''' <summary>
    ''' Lays out the grid bound to loanStockConversionDataTable. Name is hidden before its header
    ''' and width are set, which leaves it hidden. The N2 and N0 formats target columns that already
    ''' hold text, so they do not reformat them.
    ''' </summary>
    Public Sub loanStockConversionDataGridDataBindingComplete(ByVal objDataGrid As DataGridView, ByVal blnShowName As Boolean)
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("LoanStockID").Visible = False
            .Columns("SubCategoryID").Visible = False
            .Columns("ConvertFrom").Visible = False
            .Columns("ConvertTo").Visible = False
            .Columns("LSRatioID").Visible = False
            .Columns("MethodOfComputation").Visible = False
            If blnShowName = False Then
                .Columns("Name").Visible = False
            End If
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 140
            .Columns("TransDate").HeaderText = "Date of Conversion"
            .Columns("TransDate").Width = 120
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfLSShares").HeaderText = "No. of Loan Stock"
            .Columns("NoOfLSShares").Width = 135
            .Columns("NoOfLSShares").DefaultCellStyle.Format = "N2"
            .Columns("NoOfLSShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConversionRatio").HeaderText = "Conversion Ratio (x,y)"
            .Columns("ConversionRatio").Width = 125
            .Columns("NoOfOrdShares").HeaderText = "No. of Ordinary Shares"
            .Columns("NoOfOrdShares").Width = 130
            .Columns("NoOfOrdShares").DefaultCellStyle.Format = "N0"
            .Columns("NoOfOrdShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Turns off header-click sorting on every column, so rows keep the order they were bound in,
    ''' such as the ORDER BY of the builders above.
    ''' </summary>
    Public Sub NotAllowDGvSort(ByVal objDataGrid As DataGridView)
        Dim dgvCol As DataGridViewColumn
        For Each dgvCol In objDataGrid.Columns
            dgvCol.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub
    ''' <summary>
    ''' Closes an MDI child and tidies the main window. It disposes inForm and refreshes frmMDI. The
    ''' help keyword points at the welcome topic when one child or none remains, and at the last
    ''' child's title otherwise. The matching control is then removed from pnlMain. intCounter,
    ''' declared outside this module, drops by one each time a control is removed here.
    ''' </summary>
    Public Sub closeForm(ByVal inForm As Form)
        Dim pnlMenu As Panel

        inForm.Dispose()
        inForm.Close()
        frmMDI.Update()

        With frmMDI
            ' MdiChildren.Length - 1 indexes the last entry in the children array, and that
            ' child's Text becomes the help keyword.
            If .MdiChildren.Length <= 1 Then
                .finEPSHelp.SetHelpKeyword(frmMDI, "Welcome to FinEPS offline help")
            Else
                .finEPSHelp.SetHelpKeyword(frmMDI, .MdiChildren(frmMDI.MdiChildren.Length - 1).Text)
            End If
        End With

        pnlMenu = frmMDI.pnlMain
        With pnlMenu
            ' When the panel holds exactly one control it is left alone. Otherwise the control
            ' named like inForm is disposed; if no control has that name, Controls(...) returns
            ' Nothing and the Dispose call throws.
            If .Controls.Count <> 1 Then
                .Controls(inForm.Name).Dispose()
                .Refresh()
                intCounter = intCounter - 1
            End If
        End With
    End Sub
End Module

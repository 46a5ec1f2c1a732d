Imports System.Data.OleDb

''' <summary>
''' Dividend / Interest Expenses / Bond Discount Schedule: for a preference share, the dividend of
''' each fiscal month of a year (DivPaymentPSMonthly); for a loan stock, its interest
''' (DivPaymentLSMonthly) and bond discount (DivPaymentDisLSMonthly). The rows of one subcategory
''' and year hang on one DivPaymentMain row. Each month row carries the amount outstanding at the
''' month's start (getStartDateValue), as frmFiscalYear.LatestYearSave carries it into new months.
''' </summary>
Public Class frmDividend

    ''' <summary>
    ''' Shared by the save and delete handlers. Each of them opens its own connection and begins a
    ''' new transaction on it.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    ' (0) Save, (1) Update, (2) Delete.
    Dim strSecurities() As String = LoginAction("PayDiv")
    ' "prefShare" or "loanStock" (EPSLibrary's schedule type), and the share behind the subcategory.
    Dim strType As String = ""
    ''' <summary>
    ''' intSubID and intShareID are set by FillSchedule and read by btnSave_Click. They describe the
    ''' subcategory last filled in, so a save writes to that subcategory.
    ''' </summary>
    Dim intSubID, intShareID As Integer

    ''' <summary>
    ''' Years are bound before subcategories. When cboYear's binding fires FillSchedule, cboSub has
    ''' no selection yet, so FillSchedule returns early.
    ''' </summary>
    Private Sub frmDividend_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        With cboYear
            .DisplayMember = "FiscalYear"
            .ValueMember = "ID"
            .DataSource = clsReportLibrary.BindCbYear()
        End With
        Call cboSubFunction()
        Call RefreshDG()
        Call clearObject()
    End Sub

    ''' <summary>
    ''' The subcategories as frmOtherListingRpt lists them: "pref|ID" for main categories 2 and 6,
    ''' "ls|ID" for 3, behind "Please Select One".
    ''' </summary>
    Private Sub cboSubFunction()
        Dim dtblSub As DataTable
        Dim drowSub As DataRow

        ' The prefix carries the schedule type inside the combo value. ORDER BY sorts the combined
        ' text, so every "ls|" item comes before every "pref|" item.
        dtblSub = dtblMain("SELECT 'pref|' + str(ID) AS ID, Name FROM SubCategory WHERE MainCategoryID In (2,6) AND NewCategory = 0 " & _
                           "UNION SELECT 'ls|' + str(ID) AS ID, Name FROM SubCategory WHERE MainCategoryID = 3 AND NewCategory = 0 ORDER BY ID")
        ' The placeholder row gets value "0" and index 0. FillSchedule and the double-click loop
        ' skip index 0, so its value is never split.
        drowSub = dtblSub.NewRow()
        drowSub(0) = "0"
        drowSub(1) = "Please Select One"
        dtblSub.Rows.InsertAt(drowSub, 0)

        With cboSub
            .DisplayMember = "Name"
            .ValueMember = "ID"
            .DataSource = dtblSub
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub RefreshDG()
        ' With the data lock on, only years whose ID is above intDataLockYearID are listed.
        ' Without it, 0 lets through every year with an ID above 0.
        dgvDiv.DataSource = dtblMain("SELECT DivPaymentMain.ID, DivPaymentMain.SubCategoryID, DivPaymentMain.YearID, SubCategory.MainCategoryID, " & _
                                     "SubCategory.Name, PeriodYear.FiscalYear " & _
                                     "FROM (DivPaymentMain INNER JOIN SubCategory ON DivPaymentMain.SubCategoryID = SubCategory.ID) " & _
                                     "INNER JOIN PeriodYear ON DivPaymentMain.YearID = PeriodYear.ID " & _
                                     "WHERE DivPaymentMain.YearID > ? ORDER BY DivPaymentMain.ID", IIf(blnDataLock, intDataLockYearID, 0))
        NotAllowDGvSort(dgvDiv)
        ' These ID columns stay bound while hidden, because the double-click and delete handlers
        ' read them.
        For Each strCol As String In New String() {"ID", "SubCategoryID", "YearID", "MainCategoryID"}
            dgvDiv.Columns(strCol).Visible = False
        Next
        btnAdd.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        ' Delete needs the DeleteAccess right and at least one row, since btnDelete_Click reads
        ' the current row.
        btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True And dgvDiv.Rows.Count > 0)
    End Sub

    Private Sub clearObject()
        ' Me.Tag marks add (0) as against edit (1), which the double-click sets.
        Me.Tag = 0
        cboYear.Enabled = True
        cboSub.Enabled = True
        ' Index 0 is the placeholder, so the schedule below comes out empty until a subcategory is
        ' picked.
        cboSub.SelectedIndex = 0
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        Call FillSchedule()
    End Sub

    ''' <summary>
    ''' One row per month of the chosen year: the amount outstanding at its start and what the
    ''' schedule already holds for it.
    ''' </summary>
    Private Sub FillSchedule()
        Dim dtblShare As DataTable
        Dim blnSaved As Boolean
        Dim intAmount, intBond As Int64

        ' The grid and strType are cleared first, so any early exit below leaves an empty
        ' schedule, which btnValidation then refuses.
        dgvSchedule.Rows.Clear()
        strType = ""
        If cboYear.SelectedIndex < 0 Or cboSub.SelectedIndex <= 0 Then Exit Sub

        ' The number after the "|" is the SubCategory ID.
        intSubID = CInt(Split(cboSub.SelectedValue, "|")(1))
        If Split(cboSub.SelectedValue, "|")(0) = "pref" Then
            strType = "prefShare"
            ' Only the first matching share row is used (see intShareID below).
            dtblShare = dtblMain("SELECT ID FROM PrefShare WHERE SubCategoryID = ?", intSubID)
        Else
            strType = "loanStock"
            dtblShare = dtblMain("SELECT ID FROM LoanStock WHERE SubCategoryID = ?", intSubID)
        End If
        colAmount.HeaderText = IIf(strType = "prefShare", "Dividend", "Interest")
        colBond.Visible = (strType = "loanStock")
        ' A subcategory with no share row leaves the schedule empty, so it cannot be saved.
        If dtblShare.Rows.Count = 0 Then Exit Sub
        intShareID = dtblShare.Rows(0)("ID")

        ' Saved amounts are read back only when getPayDivSummary is above 0. Otherwise every month
        ' starts at 0.
        blnSaved = getPayDivSummary(strType, intSubID, cboYear.SelectedValue) > 0
        For Each drowMonth As DataRow In clsReportLibrary.BindCbMonth(cboYear).Rows
            intAmount = 0
            intBond = 0
            If blnSaved Then
                ' Preference shares sum "Div" and loan stocks sum "Int". Loan stocks also sum
                ' "Bond" for the discount column.
                intAmount = sumDivPaymentMonthly(If(strType = "prefShare", "Div", "Int"), drowMonth("Id"), intShareID)
                If strType = "loanStock" Then intBond = sumDivPaymentMonthly("Bond", drowMonth("Id"), intShareID)
            End If
            ' Cells are filled by position, while btnSave_Click reads them by name (colMonthID,
            ' colQuarterID, colBalance, colAmount, colBond). The grid's column order must
            ' therefore match this argument order.
            dgvSchedule.Rows.Add(drowMonth("Id"), drowMonth("QuarterID"), drowMonth("Description"), _
                                 getStartDateValue(strType, intSubID, clsLibrary.formatDate(drowMonth("StartDate"))), intAmount, intBond)
        Next
    End Sub

    Private Sub cboYearOrSub_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboYear.SelectedIndexChanged, cboSub.SelectedIndexChanged
        Call FillSchedule()
    End Sub

    Private Sub dgvDiv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDiv.CellDoubleClick
        ' A negative RowIndex means a header was clicked.
        If e.RowIndex < 0 Then Exit Sub
        Me.Tag = 1
        With dgvDiv.Rows(e.RowIndex)
            ' Setting the year fires SelectedIndexChanged, which refills the schedule for whatever
            ' subcategory is selected at that moment.
            cboYear.SelectedValue = .Cells("YearID").Value
            ' The loop starts at 1 to skip the placeholder. Both prefixes take their IDs from the
            ' one SubCategory table, so only the row's own subcategory matches.
            For intRow As Integer = 1 To cboSub.Items.Count - 1
                If CInt(Split(cboSub.Items(intRow)("ID"), "|")(1)) = .Cells("SubCategoryID").Value Then cboSub.SelectedIndex = intRow
            Next
        End With
        ' Year and subcategory are locked in edit mode, so the save rewrites the same
        ' DivPaymentMain row that was opened.
        cboYear.Enabled = False
        cboSub.Enabled = False
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True)
        ' The schedule is filled again once both combos hold the edited row's values.
        Call FillSchedule()
        tbcDiv.SelectTab("Detail")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Call clearObject()
        tbcDiv.SelectTab("Detail")
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tbcDiv.SelectTab("Browse")
    End Sub

    Private Sub tbcDiv_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcDiv.SelectedIndexChanged
        ' Returning to the browse tab, at index 0, reloads it so that saves and deletes show up.
        If tbcDiv.SelectedIndex = 0 Then Call RefreshDG()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    Private Function btnValidation() As Boolean
        If cboYear.SelectedIndex < 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgRFiscalYear, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        ' An empty schedule means no subcategory was chosen, or the chosen one has no share row.
        If dgvSchedule.Rows.Count = 0 Then
            MsgBox(clsErrorMsg.strClsErrMsgComSubCat, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        ' checkDataLock decides on the chosen year ID with the action "save".
        If Not checkDataLock(cboYear.SelectedValue, "save") Then Return False
        For Each dgvRow As DataGridViewRow In dgvSchedule.Rows
            For Each strCol As String In New String() {"colAmount", "colBond"}
                ' Every month needs numeric amount and bond cells. For preference shares the bond
                ' column is hidden, but FillSchedule fills it with 0, so it passes.
                If Not IsNumeric(dgvRow.Cells(strCol).Value) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgDataGrid(""), MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    dgvSchedule.CurrentCell = dgvRow.Cells(strCol)
                    Return False
                End If
            Next
        Next
        Return True
    End Function

    ''' <summary>
    ''' Writes the year's schedule of the subcategory in one transaction: its DivPaymentMain row
    ''' (made on the first save) and, in place of the rows it held, one row per month.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' The prompt wording follows the schedule type that FillSchedule set.
        Dim strPrompt As String = IIf(strType = "loanStock", clsYesNo.strClsYesNoIntPayment, clsYesNo.strClsYesNoDivPayment)
        If MsgBox(strPrompt, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) <> vbYes Then Exit Sub
        If btnValidation() = False Then Exit Sub

        Dim intYearID As Integer = cboYear.SelectedValue
        Dim objMainID As Object
        Dim strTables() As String
        Dim cnDiv As New OleDbConnection(db_conn.ConnectDB())
        ' This looks up the schedule's main row for the subcategory and year. Everything below
        ' runs in one transaction, so a failure leaves no partial schedule.
        Dim cmDiv As New OleDbCommand("SELECT ID FROM DivPaymentMain WHERE SubCategoryID = ? AND YearID = ?", cnDiv)
        cnDiv.Open()
        ITransaction = cnDiv.BeginTransaction()
        cmDiv.Transaction = ITransaction
        Try
            ' OleDb binds ? markers by position, so subcategory comes first and year second.
            cmDiv.Parameters.AddWithValue("?", intSubID)
            cmDiv.Parameters.AddWithValue("?", intYearID)
            objMainID = cmDiv.ExecuteScalar()
            ' ExecuteScalar gives Nothing when no row matches. The INSERT reuses the two bound
            ' parameters, which is why they are cleared only after it runs.
            If objMainID Is Nothing Then
                cmDiv.CommandText = "INSERT INTO DivPaymentMain(SubCategoryID, YearID) VALUES(?, ?)"
                cmDiv.ExecuteNonQuery()
                cmDiv.Parameters.Clear()
                ' @@IDENTITY is read on the same connection straight after the INSERT, to get the
                ' new main row's ID.
                cmDiv.CommandText = "SELECT @@IDENTITY"
                objMainID = cmDiv.ExecuteScalar()
            End If

            If strType = "prefShare" Then
                strTables = New String() {"DivPaymentPSMonthly"}
            Else
                ' A loan stock writes the same months twice: interest into DivPaymentLSMonthly and
                ' bond discount into DivPaymentDisLSMonthly.
                strTables = New String() {"DivPaymentLSMonthly", "DivPaymentDisLSMonthly"}
            End If
            For Each strTable As String In strTables
                cmDiv.Parameters.Clear()
                ' The main row's old month rows are deleted before the grid's rows are inserted,
                ' so each save replaces the schedule rather than adding to it.
                cmDiv.CommandText = "DELETE FROM " & strTable & " WHERE DivPaymentMainID = ?"
                cmDiv.Parameters.AddWithValue("?", objMainID)
                cmDiv.ExecuteNonQuery()
                If strType = "prefShare" Then
                    cmDiv.CommandText = "INSERT INTO DivPaymentPSMonthly(DivPaymentMainID, PrefShareId, YearId, MonthId, PrefShareAmt, DividentAmt, QuarterId) VALUES(?, ?, ?, ?, ?, ?, ?)"
                Else
                    cmDiv.CommandText = "INSERT INTO " & strTable & "(DivPaymentMainID, LSId, YearId, MonthId, LsAmt, DividentAmt, QuarterId) VALUES(?, ?, ?, ?, ?, ?, ?)"
                End If
                For Each dgvRow As DataGridViewRow In dgvSchedule.Rows
                    cmDiv.Parameters.Clear()
                    cmDiv.Parameters.AddWithValue("?", objMainID)
                    cmDiv.Parameters.AddWithValue("?", intShareID)
                    cmDiv.Parameters.AddWithValue("?", intYearID)
                    cmDiv.Parameters.AddWithValue("?", dgvRow.Cells("colMonthID").Value)
                    ' colBalance is the amount outstanding at the month's start, taken from
                    ' getStartDateValue.
                    cmDiv.Parameters.AddWithValue("?", dgvRow.Cells("colBalance").Value)
                    ' The discount table takes the bond column, and the others take the amount
                    ' column, converted to Decimal.
                    cmDiv.Parameters.AddWithValue("?", CDec(dgvRow.Cells(IIf(strTable = "DivPaymentDisLSMonthly", "colBond", "colAmount")).Value))
                    cmDiv.Parameters.AddWithValue("?", dgvRow.Cells("colQuarterID").Value)
                    cmDiv.ExecuteNonQuery()
                Next
            Next
            ITransaction.Commit()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            ' After the rollback the exception is rethrown, so the browse tab switch and refresh
            ' below are skipped.
            Throw
        Finally
            cmDiv.Dispose()
            cnDiv.Close()
        End Try
        tbcDiv.SelectTab("Browse")
        Call RefreshDG()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvDiv.CurrentRow Is Nothing Then Exit Sub
        ' Main category 3 holds the loan stocks (the "ls|" items), so its rows get the interest
        ' prompt.
        Dim strPrompt As String = IIf(dgvDiv.CurrentRow.Cells("MainCategoryID").Value = 3, clsYesNo.strClsYesNoDeleteInt, clsYesNo.strClsYesNoDeleteDiv)
        If MsgBox(strPrompt, MsgBoxStyle.Critical + MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        ' The lock is checked against the row's own year ID.
        If Not checkDataLock(dgvDiv.CurrentRow.Cells("YearID").Value, "delete") Then Exit Sub

        Dim cnDiv As New OleDbConnection(db_conn.ConnectDB())
        Dim cmDiv As New OleDbCommand("", cnDiv)
        ' The one parameter is bound once and reused, since each DELETE below has a single ?
        ' marker that takes the main row ID.
        cmDiv.Parameters.AddWithValue("?", dgvDiv.CurrentRow.Cells("ID").Value)
        cnDiv.Open()
        ITransaction = cnDiv.BeginTransaction()
        cmDiv.Transaction = ITransaction
        Try
            ' All three month tables are cleared whatever the schedule type; a table with no
            ' matching rows just deletes nothing. The month rows go before their main row.
            For Each strTable As String In New String() {"DivPaymentPSMonthly", "DivPaymentLSMonthly", "DivPaymentDisLSMonthly"}
                cmDiv.CommandText = "DELETE FROM " & strTable & " WHERE DivPaymentMainID = ?"
                cmDiv.ExecuteNonQuery()
            Next
            cmDiv.CommandText = "DELETE FROM DivPaymentMain WHERE ID = ?"
            cmDiv.ExecuteNonQuery()
            ITransaction.Commit()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            cmDiv.Dispose()
            cnDiv.Close()
        End Try
        ' The refresh also turns Delete off when the last row has been removed.
        Call RefreshDG()
    End Sub

End Class

Imports System.Data.OleDb
Imports FinEPS.EPSLibrary

''' <summary>
''' Daily Market Price Data Input: one row a calendar day in MarketPriceDaily, the price kept on
''' trading days only. When Systems.MarketPriceType is weekly (not 0), one row a week in
''' MarketPriceWeekly instead, dated at the start of the week as getWeekDate gives it.
''' </summary>
Public Class frmDaily
    Dim gintMode As Integer = EPSLibrary.FormMode.Add
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    Dim strSecurities() As Object
    Dim blnWeekly As Boolean

    Public Sub New()
        strSecurities = EPSLibrary.LoginAction("MrkPrice")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' blnWeekly must be set here, before the grid loads: RefreshDataGrid uses it to pick the
    ''' table, and DataBindingComplete takes the date column's header from lblDate.Text.
    ''' </summary>
    Private Sub frmDaily_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' GetSystemSettings runs first so that sysArL is filled before its first element is read.
        Call GetSystemSettings()
        ' Any nonzero value switches every query, insert, update and delete on this form, and the
        ' date picker, to the weekly table.
        blnWeekly = sysArL(0) <> 0
        If blnWeekly Then
            lblDate.Text = "Week of"
            lblTradingDay.Visible = False
            chkTradingDay.Visible = False
        End If
        RefreshDataGrid()
    End Sub

    ''' <summary>
    ''' Rebuilds the browse grid. It is called at load and after each save and delete, so the Delete
    ''' button's state follows the row count.
    ''' </summary>
    Private Sub RefreshDataGrid()
        Dim strGrid As String

        If blnWeekly Then
            ' WeekStart is aliased as PriceDate so that the binding, edit and delete code can use
            ' one column name in both modes. The weekly query has no TradingDay column.
            strGrid = "SELECT ID, WeekStart AS PriceDate, MarketPrice FROM MarketPriceWeekly WHERE WeekStart >= ? ORDER BY WeekStart"
        Else
            strGrid = "SELECT ID, PriceDate, TradingDay, MarketPrice FROM MarketPriceDaily WHERE PriceDate >= ? ORDER BY PriceDate"
        End If
        ' With the data lock on, prices dated before strDataLockYear are hidden.
        dgvDaily.DataSource = clsLibrary.dtblMain(strGrid, If(blnDataLock, CDate(strDataLockYear), #1/1/1753#))

        ' Delete needs both the DeleteAccess right and at least one row. An empty grid has no
        ' current row for btnDelete_Click to read.
        btnDelete.Enabled = strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True And dgvDaily.Rows.Count > 0
    End Sub

    Private Sub dgvDaily_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvDaily.DataBindingComplete
        With Me.dgvDaily
            ' ID is hidden but stays bound, because the update and delete statements take it from
            ' the current row.
            .Columns("ID").Visible = False
            ' The header follows the label, so it reads "Week of" in weekly mode.
            .Columns("PriceDate").HeaderText = lblDate.Text
            .Columns("PriceDate").DefaultCellStyle.Format = "dd MMM yyyy"
            .Columns("MarketPrice").HeaderText = "Market Price"
            .Columns("MarketPrice").DefaultCellStyle.Format = "N4"
            .Columns("MarketPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' TradingDay exists only in the daily query, so its header is set only in daily mode.
            If Not blnWeekly Then .Columns("TradingDay").HeaderText = "Trading Day"
        End With
    End Sub

    'Save Data ----------------------------------------------------------------------------------
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        Dim strQuestion As String
        Dim objPrice As Object = DBNull.Value

        ' gintMode is Add after load, New and the entry tab header. It becomes Edit only through a
        ' double-click on a grid row.
        If gintMode = EPSLibrary.FormMode.Add Then
            strQuestion = IIf(blnWeekly, clsYesNo.strClsYesNoWeekly, clsYesNo.strClsYesNoDaily)
        Else
            strQuestion = clsYesNo.strClsYesNoChanges
        End If
        ' The confirmation comes before validation, so the user answers Yes before any input error
        ' is shown.
        If MsgBox(strQuestion, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.No Then Exit Sub
        If btnSaveValidation() = False Then Exit Sub

        ' A non-trading day keeps no price: the readers take MarketPrice on trading days only.
        If chkTradingDay.Checked Or blnWeekly Then objPrice = CDbl(txtMarketPrice.Text)

        ' Add inserts the picked date. Edit rewrites only the price, and the trading flag in daily
        ' mode, of the row keyed by ID; its date stays as it was because the picker is disabled in
        ' edit.
        If gintMode = EPSLibrary.FormMode.Add Then
            If blnWeekly Then
                ' By this point dtpDate_ValueChanged has already moved the date back to its week
                ' start.
                ExecuteWrite("INSERT INTO MarketPriceWeekly(WeekStart, MarketPrice) VALUES(?, ?)", CDate(dtpDate.Text), objPrice)
            Else
                ExecuteWrite("INSERT INTO MarketPriceDaily(PriceDate, TradingDay, MarketPrice) VALUES(?, ?, ?)", CDate(dtpDate.Text), chkTradingDay.Checked, objPrice)
            End If
        ElseIf blnWeekly Then
            ' The row is the grid's current row, the one double-clicked into edit mode.
            ExecuteWrite("UPDATE MarketPriceWeekly SET MarketPrice = ? WHERE ID = ?", objPrice, dgvDaily.CurrentRow.Cells("ID").Value)
        Else
            ExecuteWrite("UPDATE MarketPriceDaily SET TradingDay = ?, MarketPrice = ? WHERE ID = ?", chkTradingDay.Checked, objPrice, dgvDaily.CurrentRow.Cells("ID").Value)
        End If
        ' ExecuteWrite rethrows on a database error, so the refresh and the return to the browse
        ' tab happen only after a successful write.
        RefreshDataGrid()
        tcbDaily.SelectTab("tcbDailyB")
    End Sub

    ''' <summary>
    ''' Runs one statement, its values given in the order of its ? markers, in a transaction.
    ''' </summary>
    Private Sub ExecuteWrite(ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        ' Each call opens its own connection and closes it in Finally. ITransaction therefore only
        ' means something while this call runs.
        Dim ConDaily As New OleDbConnection(db_conn.ConnectDB)
        Dim CMD As New OleDbCommand(strSQL, ConDaily)

        For Each objValue As Object In objValues
            ' OleDb binds ? markers by position, not by name, so the values must be passed in the
            ' order the markers appear.
            CMD.Parameters.AddWithValue("?", objValue)
        Next
        ConDaily.Open()
        ITransaction = CMD.Connection.BeginTransaction
        CMD.Transaction = ITransaction
        Try
            CMD.ExecuteNonQuery()
            ITransaction.Commit()
        Catch SqlExceptionErr As OleDbException
            ' The error is shown, the statement is rolled back, and the exception is rethrown, so
            ' the caller stops at this call.
            MsgBox(SqlExceptionErr.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            CMD.Dispose()
            ConDaily.Close()
        End Try
    End Sub

    'Validation ---------------------------------------------------------------------------------
    Private Function btnSaveValidation() As Boolean
        ' A price is required only where one will be stored: on a trading day in daily mode, and
        ' for every week in weekly mode.
        If chkTradingDay.Checked Or blnWeekly Then
            If txtMarketPrice.Text = "" Then
                MsgBox(clsErrorMsg.strClsErrorMsgMPPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            ElseIf CDbl(txtMarketPrice.Text) = 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgMPPriceZero, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If
        If blnDataLock Then
            ' With the data lock on, a date earlier than strDataLockYear cannot be saved or
            ' edited. This matches the rows RefreshDataGrid hides.
            If CType(dtpDate.Text, Date) < CType(strDataLockYear, Date) Then
                MsgBox(clsErrorMsg.strClsErrorMsgDataLockTransaction(IIf(gintMode = EPSLibrary.FormMode.Add, "save", "edit"), "price date"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If
        ' One row a day (or week): a date entered twice is refused.
        If gintMode = EPSLibrary.FormMode.Add Then
            ' Only Add mode checks for duplicates. In edit mode the row keeps its own date, so it
            ' cannot collide with another row.
            If clsLibrary.dtblMain(IIf(blnWeekly, "SELECT ID FROM MarketPriceWeekly WHERE WeekStart = ?", "SELECT ID FROM MarketPriceDaily WHERE PriceDate = ?"), CDate(dtpDate.Text)).Rows.Count > 0 Then
                MsgBox(clsErrorMsg.strClsErrorMsgMPSameDate, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If
        Return True
    End Function

    ''' <summary>
    ''' In weekly mode a date picked moves back to the start of its week: the last week start
    ''' from 1 January of its year up to it.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        Dim strWeeks() As String

        If blnWeekly Then
            ' getWeekDate is given 1 January of the picked year and the picked date, and its last
            ' element is taken as the week start.
            strWeeks = getWeekDate("01 Jan " & dtpDate.Value.Year, clsLibrary.formatDate(dtpDate.Value), dtpDate.Value.Year)
            ' The comparison uses .Date so that the time part is ignored. Setting Text raises this
            ' event again; on that second pass the dates match, which ends the loop.
            If CDate(strWeeks(strWeeks.Length - 1)) <> dtpDate.Value.Date Then dtpDate.Text = strWeeks(strWeeks.Length - 1)
        End If
    End Sub

    Private Sub chkTradingDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkTradingDay.CheckedChanged
        ' Unchecking the box also clears the price, so a non-trading day is saved with no price.
        ' Checking it enables the box again.
        txtMarketPrice.Enabled = chkTradingDay.Checked
        If Not chkTradingDay.Checked Then txtMarketPrice.Text = ""
    End Sub

    'Edit ---------------------------------------------------------------------------------------
    Private Sub dgvDaily_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDaily.CellDoubleClick
        Dim DgvRow As DataGridViewRow

        ' A RowIndex of -1 means the click landed on a header, not on a data row.
        If e.RowIndex = -1 Then
            Exit Sub 'clicked on column header or left of the row header
        End If

        gintMode = EPSLibrary.FormMode.Edit
        DgvRow = dgvDaily.CurrentRow
        ' In weekly mode this cell holds WeekStart, through the alias.
        dtpDate.Text = DgvRow.Cells("PriceDate").Value
        If Not blnWeekly Then chkTradingDay.Checked = DgvRow.Cells("TradingDay").Value
        ' A stored DBNull price, as on a non-trading day, is shown as an empty box.
        If IsDBNull(DgvRow.Cells("MarketPrice").Value) Then
            txtMarketPrice.Text = ""
        Else
            ' The price is formatted to txtMarketPrice.DecimalPoint places. For example, with 4
            ' places, 12.5 is shown as 12.5000.
            txtMarketPrice.Text = CType(DgvRow.Cells("MarketPrice").Value, Double).ToString("N" & txtMarketPrice.DecimalPoint)
        End If

        ' Saving an edit needs UpdateAccess. clearObjects applies SaveAccess for new entries.
        btn_save.Enabled = strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True
        ' The date of a price cannot be changed; delete it and enter it again.
        dtpDate.Enabled = False
        tcbDaily.SelectTab("tcbDailyD")
    End Sub

    'Delete -------------------------------------------------------------------------------------
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        ' DefaultButton2 makes No the default answer. The delete goes ahead only on Yes.
        If MsgBox(clsYesNo.strClsYesNoMPDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = vbYes Then
            If blnDataLock Then
                ' The data lock check uses the row's own date, so rows earlier than
                ' strDataLockYear cannot be deleted.
                If CType(dgvDaily.CurrentRow.Cells("PriceDate").Value, Date) < CType(strDataLockYear, Date) Then
                    MsgBox(clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "price date"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
            End If
            Try
                ' If ExecuteWrite fails, Finally still reloads the grid, and the rethrown
                ' exception then passes on.
                ExecuteWrite(IIf(blnWeekly, "DELETE FROM MarketPriceWeekly WHERE ID = ?", "DELETE FROM MarketPriceDaily WHERE ID = ?"), dgvDaily.CurrentRow.Cells("ID").Value)
            Finally
                RefreshDataGrid()
            End Try
        End If
    End Sub

    'Tab Control --------------------------------------------------------------------------------
    Private Sub tcbDaily_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbDaily.Click
        ' Clicking the data-entry tab header always starts a fresh entry.
        If tcbDaily.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.Add
            clearObjects()
        End If
    End Sub

    Private Sub clearObjects()
        ' The date picker is re-enabled because double-click editing disables it.
        dtpDate.Enabled = True
        ' The date starts at today. In weekly mode, ValueChanged then moves it to the start of its
        ' week.
        dtpDate.Text = Now.Date
        ' The box starts checked, which through CheckedChanged enables the price box.
        chkTradingDay.Checked = True
        txtMarketPrice.Text = ""
        ' A new entry needs SaveAccess.
        btn_save.Enabled = strSecurities(EPSLibrary.FormAccess.SaveAccess) = True
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Cancel leaves gintMode unchanged. The next New click or entry tab click resets it to
        ' Add.
        tcbDaily.SelectTab("tcbDailyB")
    End Sub

    'Tool Strip ---------------------------------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ' New resets the mode and the fields before showing the entry tab, so an unfinished edit
        ' is dropped.
        gintMode = EPSLibrary.FormMode.Add
        clearObjects()
        tcbDaily.SelectTab("tcbDailyD")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

End Class

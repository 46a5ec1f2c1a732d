Imports System.Data.OleDb

''' <summary>
''' Exercise of Option. Options of the issue selected on the Summary tab are exercised into ordinary
''' shares at the exercise ratio and price in force on the date of exercise. Each exercise is an
''' OptionTrans row (TypeOfShareID 13) with its price in OptionTransHistoryExcercisePrice, and
''' Options.AmtConverted and OptionBalance follow it. frmWarrantConv is this screen with the
''' warrant's types; frmOptionRedemption and frmWarrantLapse are it for lapses (blnConvert off):
''' each lapse is an OptionRedemption row, with no ratio, price or ordinary shares, and
''' Options.AmtRedemption and OptionBalance follow it.
''' </summary>
Public Class frmOptionConv
    ' Exercise or lapse.
    Dim blnConvert As Boolean
    ''' <summary>
    ''' Insert or Update. Add New and a double-click on the exercise/lapse grid set it, and btnSave
    ''' uses it to choose between INSERT and UPDATE, the confirmation prompt and the wording of the
    ''' data-lock message.
    ''' </summary>
    Dim intMode As Integer = EPSLibrary.FormMode.md_Insert
    ''' <summary>
    ''' Shared by btnSave_Click and btnDelete_Click. Each opens its own connection and begins a new
    ''' transaction on it, so only one save or delete is in flight at a time.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    ''' <summary>
    ''' Access rights for the screen's right code. Indexed by FormAccess (SaveAccess, UpdateAccess,
    ''' DeleteAccess) and compared with True to enable the buttons.
    ''' </summary>
    Dim strSecurities() As Object
    ' Options.TypeOfShareID of the issues (15 / 16), OptionTrans.TypeOfShareID of their exercises
    ' (13 / 14) or OptionRedemption.TypeOfShareID of their lapses (20 / 21), the word of the captions
    ' and lookups ("Option" / "Warrant"), the grid's column of the number and the Options column it adds to.
    Dim intIssueType, intConvType As Short
    Dim strType, strNoCol, strAmtCol As String
    ' The issue selected on the Summary tab and the exercise or lapse being edited (0 for a new one).
    Dim intOptionID, intTransID As Integer
    ' The OptionRatio row, ratio and price in force on the date of exercise.
    Dim intRatioID As Integer
    Dim dblRatioFrom, dblRatioTo, dblPrice As Double
    ' The issue's balance, and the options of the exercise or lapse being edited, which return to it.
    Dim dblBalance, dblOwn As Double

    ''' <summary>
    ''' Defaults to the option exercise: options issue type 15, exercise type 13, and the
    ''' "OpConvert" right.
    ''' </summary>
    Public Sub New()
        Me.New(True, 15, 13, "Option", "OpConvert")
    End Sub

    ''' <summary>
    ''' Derived screens pass their own issue, exercise or lapse types and right code. The fields are
    ''' set before InitializeComponent, and the captions after it, because the labels exist only
    ''' once InitializeComponent has run.
    ''' </summary>
    Protected Sub New(ByVal blnExercise As Boolean, ByVal intIssue As Short, ByVal intConv As Short, ByVal strWord As String, ByVal strRight As String)
        blnConvert = blnExercise
        intIssueType = intIssue
        intConvType = intConv
        strType = strWord
        ' Exercise rows carry their number in NoOfCovOption and lapse rows in NoOfOption. The
        ' double-click and delete handlers read the number through this column name.
        strNoCol = IIf(blnConvert, "NoOfCovOption", "NoOfOption")
        strAmtCol = IIf(blnConvert, "AmtConverted", "AmtRedemption")
        strSecurities = EPSLibrary.LoginAction(strRight)
        InitializeComponent()
        lblDGVMain.Text = strType & " Issued"
        lblNoOption.Text = "No. of " & strType
        If blnConvert Then
            tcbDetail.Text = "Exercise of " & strType & " Data Entry"
        Else
            tcbDetail.Text = strType & " Lapse Data Entry"
            lblConv.Text = "Lapse"
            lblDate.Text = "Date of Lapse"
        End If
        ' Lapses have no ratio, price or ordinary shares, so these controls are shown only for
        ' exercises.
        lblRatio.Visible = blnConvert
        txtRatio.Visible = blnConvert
        lblPrice.Visible = blnConvert
        txtPrice.Visible = blnConvert
        lblNoOS.Visible = blnConvert
        txtNoOS.Visible = blnConvert
    End Sub

    Private Sub frmOptionConv_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshDataGrid()
    End Sub

    Private Sub RefreshDataGrid()
        ' The grid's contents depend on whether the screen is exercising or lapsing, and on the
        ' issue type.
        Dim dgvTable As DataTable = EPSLibrary.optionWarrantRefreshDG(IIf(blnConvert, "Conversion", "Lapse"), intIssueType)
        dgvOption.DataSource = dgvTable
        ' The first issue is selected until another row is clicked.
        If dgvTable.Rows.Count > 0 Then intOptionID = dgvTable.Rows(0).Item("ID") Else intOptionID = 0
        ' Add New needs both the save right and a selected issue, because LoadDetail looks
        ' intOptionID up in this table.
        btnaddnew.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True AndAlso intOptionID <> 0)
        ' Called after intOptionID is reset to the first issue, so the lower grid always matches
        ' the selection.
        refreshDataGridConv()
    End Sub

    ''' <summary>
    ''' With the data lock on, only the exercises or lapses on or after strDataLockYear are listed.
    ''' </summary>
    Private Sub refreshDataGridConv()
        ' The placeholders are positional: OptionID, then TypeOfShareID, then, with the data lock
        ' on, the lock date appended in that order below.
        Dim strSQL As String = "SELECT ID, TransDate, NoOfOption FROM OptionRedemption WHERE OptionID = ? AND TypeOfShareID = ?"
        Dim dgvTable As DataTable
        If blnConvert Then
            dgvTable = clsLibrary.optionWarrantConversionDataTable(intOptionID, intIssueType)
        ElseIf EPSLibrary.blnDataLock Then
            dgvTable = clsLibrary.dtblMain(strSQL & " AND TransDate >= ? ORDER BY TransDate", intOptionID, intConvType, CDate(EPSLibrary.strDataLockYear))
        Else
            dgvTable = clsLibrary.dtblMain(strSQL & " ORDER BY TransDate", intOptionID, intConvType)
        End If
        dgvConv.DataSource = dgvTable
        ' Delete needs the delete right and at least one listed row; btnDelete_Click still checks
        ' for a current row.
        btnDelete.Enabled = (strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True AndAlso dgvTable.Rows.Count > 0)
    End Sub

    Private Sub dgvOption_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOption.DataBindingComplete
        ' Type 15 is the options layout; any other issue type gets the warrant layout.
        If intIssueType = 15 Then clsLibrary.OptionDataGridDataBindingComplete(dgvOption) Else clsLibrary.WarrantDataGridDataBindingComplete(dgvOption)
    End Sub

    Private Sub dgvConv_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvConv.DataBindingComplete
        If blnConvert Then
            ' Exercise rows come from the library table and use its layout; lapse rows come from
            ' strSQL above and are laid out here by its column names.
            clsLibrary.OptionWarrantConvertDataGridBindingComplete(dgvConv, strType)
            Exit Sub
        End If
        With dgvConv
            .Columns("ID").Visible = False
            .Columns("TransDate").HeaderText = "Date of Lapse"
            .Columns("TransDate").Width = 130
            .Columns("TransDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfOption").HeaderText = "No. of " & strType
            .Columns("NoOfOption").Width = 120
            .Columns("NoOfOption").DefaultCellStyle.Format = "N0"
            .Columns("NoOfOption").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    Private Sub dgvOption_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvOption.CellClick
        If e.RowIndex = -1 Then Exit Sub
        ' Only changes the selection. RefreshDataGrid, after a save or delete, puts it back on the
        ' first issue.
        intOptionID = dgvOption.Rows(e.RowIndex).Cells("ID").Value
        refreshDataGridConv()
    End Sub

    Private Sub btnaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddnew.Click
        intMode = EPSLibrary.FormMode.md_Insert
        ' With intTransID 0 and dblOwn 0 (set by LoadDetail(0)), the whole number entered is
        ' checked against the balance alone.
        intTransID = 0
        LoadDetail(0)
        txtNoOption.Text = ""
        ' New rows need the save right; edits check UpdateAccess instead.
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.SaveAccess) = True)
        tcbConv.SelectTab("tcbDetail")
    End Sub

    Private Sub dgvConv_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvConv.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        intMode = EPSLibrary.FormMode.md_Update
        With dgvConv.Rows(e.RowIndex)
            intTransID = .Cells("ID").Value
            ' The row's own number becomes dblOwn. Validation then allows the balance plus that
            ' number, and the Options update applies only the difference.
            LoadDetail(.Cells(strNoCol).Value)
            ' Set after LoadDetail has fixed the picker's range. Its ValueChanged then recomputes
            ' the ratio and price for the stored date, and setting the text below recomputes the
            ' ordinary shares.
            dtpDate.Value = .Cells("TransDate").Value
            txtNoOption.Text = CDbl(.Cells(strNoCol).Value).ToString("N0")
        End With
        btnSave.Enabled = (strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True)
        tcbConv.SelectTab("tcbDetail")
    End Sub

    ''' <summary>
    ''' Shows the selected issue. The date of exercise can only be picked within its exercise
    ''' periods, which run on from one another up to the expiry date; the date of lapse from its
    ''' issue date to its expiry date.
    ''' </summary>
    Private Sub LoadDetail(ByVal dblEdited As Double)
        ' Takes the issue name from the grid's own table, so intOptionID must be one of its rows.
        txtSub.Text = CType(dgvOption.DataSource, DataTable).Select("ID = " & intOptionID)(0).Item("Name")
        ' Widening the range first lets the new MinDate and MaxDate be set without MinDate ever
        ' exceeding MaxDate, which DateTimePicker rejects.
        dtpDate.MinDate = DateTimePicker.MinimumDateTime
        dtpDate.MaxDate = DateTimePicker.MaximumDateTime
        With EPSLibrary.optionWarrantSelectDetail(intOptionID).Rows(0)
            txtIssueDate.Text = clsLibrary.formatDate(.Item("IssueDate"))
            ' The stored balance already excludes the edited row's own number, which dblOwn adds
            ' back during validation.
            dblBalance = .Item("OptionBalance")
            If blnConvert Then
                ' The ratio rows are fetched for the date currently shown. Their earliest start
                ' and latest end bound the picker.
                Dim dtblRatio As DataTable = EPSLibrary.getConvRatioForConversion(LCase(strType) & "ratio", intOptionID, clsLibrary.formatDate(dtpDate.Value))
                dtpDate.MinDate = dtblRatio.Compute("Min(ConvStartDate)", "")
                dtpDate.MaxDate = dtblRatio.Compute("Max(ConvEndDate)", "")
            Else
                ' Lapses may be dated anywhere from the issue date to the expiry date.
                dtpDate.MinDate = .Item("IssueDate")
                dtpDate.MaxDate = .Item("ExpiryDate")
            End If
        End With
        dblOwn = dblEdited
        txtBalance.Text = dblBalance.ToString("N0")
        ' Called directly because changing the range need not change the date and raise the event,
        ' while the ratio and price must be refreshed for the new issue.
        dtpDate_ValueChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The exercise ratio and price in force on the date, as revised by the bonus issues, share
    ''' splits and rights issues up to it.
    ''' </summary>
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ' No issue selected, or a lapse: there is no ratio or price to look up.
        If intOptionID = 0 OrElse Not blnConvert Then Exit Sub
        For Each drow As DataRow In EPSLibrary.getConvRatioForConversion(LCase(strType) & "ratio", intOptionID, clsLibrary.formatDate(dtpDate.Value)).Rows
            ' If periods overlap, the last matching row wins. If none matches, the ratio keeps its
            ' earlier values.
            If dtpDate.Value.Date >= drow("ConvStartDate") AndAlso dtpDate.Value.Date <= drow("ConvEndDate") Then
                intRatioID = drow("ID")
                dblRatioFrom = drow("ConvertFrom")
                dblRatioTo = drow("ConvertTo")
            End If
        Next
        ' The same last-match rule applies to the price periods. With no match, dblPrice keeps its
        ' previous value.
        For Each drow As DataRow In EPSLibrary.GetBSRViewDataTable(LCase(strType) & "price", intOptionID).Rows
            If dtpDate.Value.Date >= drow("DateFrom") AndAlso dtpDate.Value.Date <= drow("DateTo") Then dblPrice = drow("ConvertPrice")
        Next
        txtRatio.Text = dblRatioFrom & " : " & dblRatioTo
        txtPrice.Text = dblPrice.ToString("N2")
        ' Recomputes the ordinary shares with the new ratio.
        txtNoOption_TextChanged(Nothing, Nothing)
    End Sub

    Private Sub txtNoOption_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoOption.TextChanged
        ' x options give y ordinary shares; a fraction of a share is not issued.
        If IsNumeric(txtNoOption.Text) AndAlso dblRatioFrom > 0 Then
            ' Example: 1,000 options at ratio 3 : 2 give 1000 × 2 / 3 = 666.67, which Int cuts to
            ' 666.
            txtNoOS.Text = Int(CDbl(txtNoOption.Text) * dblRatioTo / dblRatioFrom).ToString("N0")
        Else
            txtNoOS.Text = ""
        End If
    End Sub

    Private Function btnSaveValidation() As Boolean
        Dim strMsg As String = ""
        ' The checks run in order, and only the first failure is reported.
        If EPSLibrary.blnDataLock AndAlso dtpDate.Value.Date < CDate(EPSLibrary.strDataLockYear) Then
            strMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction(IIf(intMode = EPSLibrary.FormMode.md_Insert, "save", "edit"), IIf(blnConvert, "exercise date", "lapse date"))
        ElseIf Not IsNumeric(txtNoOption.Text) Then
            strMsg = clsErrorMsg.strClsErrMsgComNoSecurities(LCase(strType) & "s")
        ElseIf CDbl(txtNoOption.Text) = 0 Then
            strMsg = clsErrorMsg.strClsErrMsgComSecuritiesZero(LCase(strType) & "s")
        ElseIf CDbl(txtNoOption.Text) > dblBalance + dblOwn Then
            strMsg = clsErrorMsg.strClsErrorMsgInssuficient(clsLibrary.formatDate(dtpDate.Value), (dblBalance + dblOwn).ToString("N0"))
        End If
        If strMsg = "" Then Return True
        MsgBox(strMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Return False
    End Function

    ''' <summary>
    ''' OleDb matches parameters by position, not by name, so the values must follow the order of
    ''' the ? marks. Clearing lets one command run several statements within the same transaction.
    ''' </summary>
    Private Sub SetParameters(ByVal dbCmd As OleDbCommand, ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        dbCmd.CommandText = strSQL
        dbCmd.Parameters.Clear()
        For Each objValue As Object In objValues
            dbCmd.Parameters.AddWithValue("?", objValue)
        Next
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strAsk As String
        If intMode = EPSLibrary.FormMode.md_Update Then
            strAsk = clsYesNo.strClsYesNoChanges
        ElseIf blnConvert Then
            strAsk = clsYesNo.strClsYesNoConversion
        ElseIf intIssueType = 15 Then
            strAsk = clsYesNo.strCLsYesNoOpLapse
        Else
            strAsk = clsYesNo.strClsYesNoWrLapse
        End If
        ' The confirmation comes before validation, so a "No" skips the checks entirely.
        If MsgBox(strAsk, MsgBoxStyle.YesNo + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        If btnSaveValidation() = False Then Exit Sub
        Dim dblNo As Double = CDbl(txtNoOption.Text)
        Dim dblNoOS As Double
        ' Only exercises have ordinary shares; for lapses dblNoOS stays 0 and is unused.
        If blnConvert Then dblNoOS = CDbl(txtNoOS.Text)

        Dim dbCon As New OleDbConnection(db_conn.ConnectDB())
        Dim dbCmd As New OleDbCommand("", dbCon)
        dbCon.Open()
        ' The row change and the Options totals commit or roll back together.
        ITransaction = dbCon.BeginTransaction
        dbCmd.Transaction = ITransaction
        Try
            If Not blnConvert Then
                If intMode = EPSLibrary.FormMode.md_Insert Then
                    SetParameters(dbCmd, "INSERT INTO OptionRedemption(OptionID, TransDate, NoOfOption, TypeOfShareID) VALUES(?, ?, ?, ?)", intOptionID, dtpDate.Value.Date, dblNo, intConvType)
                Else
                    SetParameters(dbCmd, "UPDATE OptionRedemption SET TransDate = ?, NoOfOption = ? WHERE ID = ?", dtpDate.Value.Date, dblNo, intTransID)
                End If
            ElseIf intMode = EPSLibrary.FormMode.md_Insert Then
                ' AntiDilution and MethodOfComputation are always written as 0 here.
                SetParameters(dbCmd, "INSERT INTO OptionTrans(OptionID, TransDate, NoOfCovOption, NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, OptionsRatioId, AntiDilution, MethodOfComputation, TypeOfShareID) VALUES(?, ?, ?, ?, ?, ?, ?, 0, 0, ?)", _
                              intOptionID, dtpDate.Value.Date, dblNo, dblNoOS, dblRatioFrom, dblRatioTo, intRatioID, intConvType)
                dbCmd.ExecuteNonQuery()
                ' Run on the same connection and transaction right after the insert, so it returns
                ' the new OptionTrans ID that the price row needs.
                SetParameters(dbCmd, "SELECT @@IDENTITY")
                intTransID = dbCmd.ExecuteScalar()
                SetParameters(dbCmd, "INSERT INTO OptionTransHistoryExcercisePrice(OptionID, OptionTransID, Price) VALUES(?, ?, ?)", intOptionID, intTransID, dblPrice)
            Else
                SetParameters(dbCmd, "UPDATE OptionTrans SET TransDate = ?, NoOfCovOption = ?, NoOfOrdShares = ?, ActualConvRatioFrom = ?, ActualConvRatioTo = ?, OptionsRatioId = ? WHERE ID = ?", _
                              dtpDate.Value.Date, dblNo, dblNoOS, dblRatioFrom, dblRatioTo, intRatioID, intTransID)
                dbCmd.ExecuteNonQuery()
                ' The price row is found by its OptionTransID, not by its own ID.
                SetParameters(dbCmd, "UPDATE OptionTransHistoryExcercisePrice SET Price = ? WHERE OptionTransID = ?", dblPrice, intTransID)
            End If
            ' Executes whichever statement the branch above prepared last.
            dbCmd.ExecuteNonQuery()
            ' Only the change is applied. Example: editing 1,000 to 1,200 adds 200 to the column
            ' and takes 200 from OptionBalance; for a new row dblOwn is 0. IIf(IsNull(...)) counts
            ' an empty column as 0.
            SetParameters(dbCmd, "UPDATE Options SET " & strAmtCol & " = IIf(IsNull(" & strAmtCol & "), 0, " & strAmtCol & ") + ?, OptionBalance = OptionBalance - ? WHERE ID = ?", dblNo - dblOwn, dblNo - dblOwn, intOptionID)
            dbCmd.ExecuteNonQuery()
            ITransaction.Commit()
        Catch eb As OleDbException
            MsgBox(eb.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            ' The connection is closed whether or not the statements succeed.
            dbCmd.Dispose()
            dbCon.Close()
        End Try
        ' Reloads both grids, which puts the selection back on the first issue.
        RefreshDataGrid()
        tcbConv.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvConv.CurrentRow Is Nothing Then Exit Sub
        Dim strAsk As String
        If blnConvert Then
            strAsk = clsYesNo.strClsYesNoConvDelete
        ElseIf intIssueType = 15 Then
            strAsk = clsYesNo.strClsYesNoDeleteOptionLapse
        Else
            strAsk = clsYesNo.strClsYesNoDeleteWarrantLapse
        End If
        ' DefaultButton2 makes "No" the default answer for a delete.
        If MsgBox(strAsk, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        Dim intID As Integer = dgvConv.CurrentRow.Cells("ID").Value
        ' Read through strNoCol, so it is NoOfCovOption for exercises and NoOfOption for lapses.
        Dim dblNo As Double = dgvConv.CurrentRow.Cells(strNoCol).Value

        Dim dbCon As New OleDbConnection(db_conn.ConnectDB())
        Dim dbCmd As New OleDbCommand("", dbCon)
        dbCon.Open()
        ITransaction = dbCon.BeginTransaction
        dbCmd.Transaction = ITransaction
        Try
            If blnConvert Then
                ' The price row is deleted before the OptionTrans row it refers to.
                SetParameters(dbCmd, "DELETE FROM OptionTransHistoryExcercisePrice WHERE OptionTransID = ?", intID)
                dbCmd.ExecuteNonQuery()
                SetParameters(dbCmd, "DELETE FROM OptionTrans WHERE ID = ?", intID)
            Else
                SetParameters(dbCmd, "DELETE FROM OptionRedemption WHERE ID = ?", intID)
            End If
            dbCmd.ExecuteNonQuery()
            ' Reverses the row's whole number: it comes off the exercised or lapsed total and
            ' returns to OptionBalance.
            SetParameters(dbCmd, "UPDATE Options SET " & strAmtCol & " = " & strAmtCol & " - ?, OptionBalance = OptionBalance + ? WHERE ID = ?", dblNo, dblNo, intOptionID)
            dbCmd.ExecuteNonQuery()
            ITransaction.Commit()
        Catch eb As OleDbException
            MsgBox(eb.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            dbCmd.Dispose()
            dbCon.Close()
        End Try
        ' The deleted row disappears and the selection returns to the first issue.
        RefreshDataGrid()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tcbConv.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

End Class

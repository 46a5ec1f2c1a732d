Imports System.Data.OleDb
Imports FinEPS.EPSLibrary

''' <summary>
''' Data Input by Date Range: every calendar day from the start date to the end date gets one row
''' in MarketPriceDaily, marked as a trading day or not, all written in one transaction. Prices
''' already entered for days of the range are overwritten only after the prompt.
''' </summary>
Public Class frmDailyRange
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    Dim strSecurities() As Object
    Dim dtblDays As DataTable

    Public Sub New()
        strSecurities = EPSLibrary.LoginAction("MrkPrice")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Lists each day of the range; Saturdays and Sundays start as non-trading days.
    ''' </summary>
    Private Sub btnFill_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFill.Click
        Dim datDay As Date

        If CDate(dtpEnd.Text) < CDate(dtpStart.Text) Then
            MsgBox(clsErrorMsg.strClsErrorMsgMPEndDate, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Exit Sub
        End If

        dtblDays = New DataTable
        dtblDays.Columns.Add("PriceDate", GetType(Date))
        dtblDays.Columns.Add("TradingDay", GetType(Boolean))
        dtblDays.Columns.Add("MarketPrice", GetType(Double))
        datDay = CDate(dtpStart.Text)
        While datDay <= CDate(dtpEnd.Text)
            dtblDays.Rows.Add(datDay, datDay.DayOfWeek <> DayOfWeek.Saturday And datDay.DayOfWeek <> DayOfWeek.Sunday, DBNull.Value)
            datDay = datDay.AddDays(1)
        End While
        dgvDaily.DataSource = dtblDays

        btnSave.Enabled = strSecurities(EPSLibrary.FormAccess.SaveAccess) = True
    End Sub

    Private Sub dgvDaily_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvDaily.DataBindingComplete
        With Me.dgvDaily
            .Columns("PriceDate").HeaderText = "Date"
            .Columns("PriceDate").ReadOnly = True
            .Columns("PriceDate").Width = 180
            .Columns("PriceDate").DefaultCellStyle.Format = "dd MMM yyyy (dddd)"
            .Columns("TradingDay").HeaderText = "Trading Day"
            .Columns("MarketPrice").HeaderText = "Market Price"
            .Columns("MarketPrice").DefaultCellStyle.Format = "N4"
            .Columns("MarketPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
        ' The rows stay in date order, as the validation selects a row by its place in dtblDays.
        clsLibrary.NotAllowDGvSort(dgvDaily)
    End Sub

    'Save Data ----------------------------------------------------------------------------------
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim CMD As OleDbCommand
        Dim ConRange As OleDbConnection
        Dim datStart, datEnd As Date

        dgvDaily.EndEdit()
        If MsgBox(clsYesNo.strClsYesNoDailyRange, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.No Then Exit Sub
        If btnSaveValidation() = False Then Exit Sub

        ' The range is the one listed, whatever the pickers show now.
        datStart = dtblDays.Rows(0).Item("PriceDate")
        datEnd = dtblDays.Rows(dtblDays.Rows.Count - 1).Item("PriceDate")
        If clsLibrary.dtblMain("SELECT ID FROM MarketPriceDaily WHERE PriceDate >= ? AND PriceDate <= ?", datStart, datEnd).Rows.Count > 0 Then
            If MsgBox(clsYesNo.strClsYesNODailyRangeWithData, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = MsgBoxResult.No Then Exit Sub
        End If

        ConRange = New OleDbConnection(db_conn.ConnectDB)
        CMD = New OleDbCommand("DELETE FROM MarketPriceDaily WHERE PriceDate >= ? AND PriceDate <= ?", ConRange)
        CMD.Parameters.Add("@StartDate", OleDbType.Date).Value = datStart
        CMD.Parameters.Add("@EndDate", OleDbType.Date).Value = datEnd

        ConRange.Open()
        ITransaction = CMD.Connection.BeginTransaction
        CMD.Transaction = ITransaction
        Try
            CMD.ExecuteNonQuery()
            CMD.CommandText = "INSERT INTO MarketPriceDaily(PriceDate, TradingDay, MarketPrice) VALUES(?, ?, ?)"
            For Each drDay As DataRow In dtblDays.Rows
                CMD.Parameters.Clear()
                CMD.Parameters.Add("@PriceDate", OleDbType.Date).Value = drDay.Item("PriceDate")
                CMD.Parameters.AddWithValue("@TradingDay", drDay.Item("TradingDay"))
                ' A non-trading day keeps no price: the readers take MarketPrice on trading days only.
                CMD.Parameters.AddWithValue("@MarketPrice", IIf(drDay.Item("TradingDay"), drDay.Item("MarketPrice"), DBNull.Value))
                CMD.ExecuteNonQuery()
            Next
            ITransaction.Commit()
        Catch SqlExceptionErr As OleDbException
            MsgBox(SqlExceptionErr.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            CMD.Dispose()
            ConRange.Close()
        End Try

        dgvDaily.DataSource = Nothing
        btnSave.Enabled = False
    End Sub

    'Validation ---------------------------------------------------------------------------------
    Private Function btnSaveValidation() As Boolean
        If blnDataLock Then
            If CType(dtblDays.Rows(0).Item("PriceDate"), Date) < CType(strDataLockYear, Date) Then
                MsgBox(clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "price date"), MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If
        ' Each trading day needs a price above zero; the first day lacking one is selected.
        For intRow As Integer = 0 To dtblDays.Rows.Count - 1
            If dtblDays.Rows(intRow).Item("TradingDay") = True Then
                If IsDBNull(dtblDays.Rows(intRow).Item("MarketPrice")) Then
                    dgvDaily.CurrentCell = dgvDaily.Rows(intRow).Cells("MarketPrice")
                    MsgBox(clsErrorMsg.strClsErrorMsgMPPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Return False
                ElseIf dtblDays.Rows(intRow).Item("MarketPrice") = 0 Then
                    dgvDaily.CurrentCell = dgvDaily.Rows(intRow).Cells("MarketPrice")
                    MsgBox(clsErrorMsg.strClsErrorMsgMPPriceZero, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Return False
                End If
            End If
        Next
        Return True
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

End Class

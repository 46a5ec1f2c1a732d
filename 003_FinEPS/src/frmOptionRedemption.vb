Imports System.Data.OleDb

''' <summary>
''' Option Lapse. Options of the issue selected on the Summary tab lapse unexercised. Each lapse
''' is an OptionRedemption row (TypeOfShareID 20), and Options.AmtRedemption and OptionBalance
''' follow it. frmWarrantLapse is this screen with the warrant's types.
''' </summary>
Public Class frmOptionRedemption
    Dim intMode As Integer = 0
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr
    Dim strSecurities() As Object
    ' Options.TypeOfShareID of the issues (15 / 16), OptionRedemption.TypeOfShareID of their
    ' lapses (20 / 21) and the word for them ("Option" / "Warrant").
    Dim intIssueType, intLapseType As Short
    Dim strType As String
    ' The issue selected on the Summary tab and the lapse being edited (0 for a new one).
    Dim intOptionID, intLapseID As Integer
    ' The issue's balance, and the options of the lapse being edited, which return to it.
    Dim dblBalance, dblOwn As Double

    Public Sub New()
        Me.New(15, 20, "Option", "OpRedemp")
    End Sub

    Protected Sub New(ByVal intIssue As Short, ByVal intLapse As Short, ByVal strWord As String, ByVal strRight As String)
        intIssueType = intIssue
        intLapseType = intLapse
        strType = strWord
        strSecurities = EPSLibrary.LoginAction(strRight)
        InitializeComponent()
    End Sub

    Private Sub frmOptionRedemption_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        RefreshDataGrid()
    End Sub

    Private Sub RefreshDataGrid()
        Dim dgvTable As DataTable = EPSLibrary.optionWarrantRefreshDG("Lapse", intIssueType)
        dgvOption.DataSource = dgvTable
        ' The first issue is selected until another row is clicked.
        If dgvTable.Rows.Count > 0 Then intOptionID = dgvTable.Rows(0).Item("ID") Else intOptionID = 0
        btnaddnew.Enabled = (strSecurities(0) = True AndAlso intOptionID <> 0)
        refreshDataGridLapse()
    End Sub

    ''' <summary>
    ''' With the data lock on, only the lapses on or after strDataLockYear are listed, as with the
    ''' exercises.
    ''' </summary>
    Private Sub refreshDataGridLapse()
        Dim strSQL As String = "SELECT ID, TransDate, NoOfOption FROM OptionRedemption WHERE OptionID = ? AND TypeOfShareID = ?"
        Dim dgvTable As DataTable
        If EPSLibrary.blnDataLock Then
            dgvTable = clsLibrary.dtblMain(strSQL & " AND TransDate >= ? ORDER BY TransDate", intOptionID, intLapseType, CDate(EPSLibrary.strDataLockYear))
        Else
            dgvTable = clsLibrary.dtblMain(strSQL & " ORDER BY TransDate", intOptionID, intLapseType)
        End If
        dgvLapse.DataSource = dgvTable
        btnDelete.Enabled = (strSecurities(2) = True AndAlso dgvTable.Rows.Count > 0)
    End Sub

    Private Sub dgvOption_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvOption.DataBindingComplete
        If intIssueType = 15 Then clsLibrary.OptionDataGridDataBindingComplete(dgvOption) Else clsLibrary.WarrantDataGridDataBindingComplete(dgvOption)
    End Sub

    Private Sub dgvLapse_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLapse.DataBindingComplete
        With dgvLapse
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
        intOptionID = dgvOption.Rows(e.RowIndex).Cells("ID").Value
        refreshDataGridLapse()
    End Sub

    Private Sub btnaddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnaddnew.Click
        intMode = 0
        intLapseID = 0
        LoadDetail(0)
        txtNoOption.Text = ""
        btnSave.Enabled = (strSecurities(0) = True)
        tcbLapse.SelectTab("tcbDetail")
    End Sub

    Private Sub dgvLapse_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvLapse.CellDoubleClick
        If e.RowIndex = -1 Then Exit Sub
        intMode = 1
        With dgvLapse.Rows(e.RowIndex)
            intLapseID = .Cells("ID").Value
            LoadDetail(.Cells("NoOfOption").Value)
            dtpDate.Value = .Cells("TransDate").Value
            txtNoOption.Text = CDbl(.Cells("NoOfOption").Value).ToString("N0")
        End With
        btnSave.Enabled = (strSecurities(1) = True)
        tcbLapse.SelectTab("tcbDetail")
    End Sub

    ''' <summary>
    ''' Shows the selected issue. The date of lapse can only be picked from its issue date to its
    ''' expiry date.
    ''' </summary>
    Private Sub LoadDetail(ByVal dblEdited As Double)
        txtSub.Text = CType(dgvOption.DataSource, DataTable).Select("ID = " & intOptionID)(0).Item("Name")
        dtpDate.MinDate = DateTimePicker.MinimumDateTime
        dtpDate.MaxDate = DateTimePicker.MaximumDateTime
        With EPSLibrary.optionWarrantSelectDetail(intOptionID).Rows(0)
            txtIssueDate.Text = clsLibrary.formatDate(.Item("IssueDate"))
            dtpDate.MinDate = .Item("IssueDate")
            dtpDate.MaxDate = .Item("ExpiryDate")
            dblBalance = .Item("OptionBalance")
        End With
        dblOwn = dblEdited
        txtBalance.Text = dblBalance.ToString("N0")
    End Sub

    Private Function btnSaveValidation() As Boolean
        Dim strMsg As String = ""
        If EPSLibrary.blnDataLock AndAlso dtpDate.Value.Date < CDate(EPSLibrary.strDataLockYear) Then
            strMsg = clsErrorMsg.strClsErrorMsgDataLockTransaction(IIf(intMode = 0, "save", "edit"), "lapse date")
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

    Private Sub SetParameters(ByVal dbCmd As OleDbCommand, ByVal strSQL As String, ByVal ParamArray objValues() As Object)
        dbCmd.CommandText = strSQL
        dbCmd.Parameters.Clear()
        For Each objValue As Object In objValues
            dbCmd.Parameters.AddWithValue("?", objValue)
        Next
    End Sub

    ''' <summary>
    ''' Writes the lapse (or the edit of one) and moves dblChange options from the balance to
    ''' AmtRedemption, in one transaction.
    ''' </summary>
    Private Sub SaveInTransaction(ByVal strSQL As String, ByVal objValues() As Object, ByVal dblChange As Double)
        Dim dbCon As New OleDbConnection(db_conn.ConnectDB())
        Dim dbCmd As New OleDbCommand("", dbCon)
        dbCon.Open()
        ITransaction = dbCon.BeginTransaction
        dbCmd.Transaction = ITransaction
        Try
            SetParameters(dbCmd, strSQL, objValues)
            dbCmd.ExecuteNonQuery()
            SetParameters(dbCmd, "UPDATE Options SET AmtRedemption = IIf(IsNull(AmtRedemption), 0, AmtRedemption) + ?, OptionBalance = OptionBalance - ? WHERE ID = ?", dblChange, dblChange, intOptionID)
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
        RefreshDataGrid()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Dim strAsk As String
        If intMode = 1 Then
            strAsk = clsYesNo.strClsYesNoChanges
        ElseIf intIssueType = 15 Then
            strAsk = clsYesNo.strCLsYesNoOpLapse
        Else
            strAsk = clsYesNo.strClsYesNoWrLapse
        End If
        If MsgBox(strAsk, MsgBoxStyle.YesNo + MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        If btnSaveValidation() = False Then Exit Sub
        Dim dblNo As Double = CDbl(txtNoOption.Text)

        If intMode = 0 Then
            SaveInTransaction("INSERT INTO OptionRedemption(OptionID, TransDate, NoOfOption, TypeOfShareID) VALUES(?, ?, ?, ?)", _
                              New Object() {intOptionID, dtpDate.Value.Date, dblNo, intLapseType}, dblNo)
        Else
            SaveInTransaction("UPDATE OptionRedemption SET TransDate = ?, NoOfOption = ? WHERE ID = ?", _
                              New Object() {dtpDate.Value.Date, dblNo, intLapseID}, dblNo - dblOwn)
        End If
        tcbLapse.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        If dgvLapse.CurrentRow Is Nothing Then Exit Sub
        Dim strAsk As String = IIf(intIssueType = 15, clsYesNo.strClsYesNoDeleteOptionLapse, clsYesNo.strClsYesNoDeleteWarrantLapse)
        If MsgBox(strAsk, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, EPSLibrary.strErrorMsgTitle) <> MsgBoxResult.Yes Then Exit Sub
        With dgvLapse.CurrentRow
            SaveInTransaction("DELETE FROM OptionRedemption WHERE ID = ?", New Object() {.Cells("ID").Value}, -CDbl(.Cells("NoOfOption").Value))
        End With
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tcbLapse.SelectTab("tcbBrowse")
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

End Class

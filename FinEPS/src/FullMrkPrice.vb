' Maintains full-market-price share issues: OrdShare rows of type 1, each with a PaymentMethod row
' and BRSRevised rows that tie the issue to later shares of types 2, 4, 5 or 8. The grid lists the
' issues, a double-click loads one into the entry tab in edit mode, and btn_save_Click inserts or
' updates according to gintMode after btnSaveValidation passes. Each write opens its own OleDb
' connection, runs all its statements in one transaction kept in ITransaction, and rolls back and
' rethrows on OleDbException. The access flags read once in the constructor decide whether the
' save and delete buttons are enabled.
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports FinEPS.EPSLibrary

Public Class FullMrkPrice
    ''' <summary>
    ''' Chooses the branch in btn_save_Click; double-clicking a row sets Edit, while btnNew and the
    ''' tab click set Add again.
    ''' </summary>
    Dim gintMode As Integer = EPSLibrary.FormMode.Add
    ''' <summary>
    ''' Holds the transaction of the most recent save or delete so the Commit and RollBack helpers
    ''' and the handlers act on the same one.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    Dim IntYearID As Integer = 0
    ''' <summary>
    ''' Supplies the connection string; every write builds a fresh OleDbConnection from ConnectDB
    ''' rather than keeping one open.
    ''' </summary>
    Dim db_conn As New constr
    ''' <summary>
    ''' Access flags indexed by EPSLibrary.FormAccess values (SaveAccess, UpdateAccess,
    ''' DeleteAccess), filled before InitializeComponent so they are ready before any load handler
    ''' runs.
    ''' </summary>
    Dim strSecurities() As Object


    Public Sub New()
        strSecurities = EPSLibrary.LoginAction("FullMrkPrice")
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Private Sub Commit()
        ' Both helpers do nothing when no transaction has been started yet.
        If Not ITransaction Is Nothing Then
            ITransaction.Commit()
        End If
    End Sub
    Private Sub RollBack()
        If Not ITransaction Is Nothing Then
            ITransaction.Rollback()
        End If
    End Sub
    Private Sub dtpDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpDate.ValueChanged
        ' Keeps the payment date equal to the issue date by default, which satisfies the
        ' validation rule that payment may not come after issue.
        dtpPayment.Text = dtpDate.Value
    End Sub
    Private Sub FullMrkPrice_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strMainSQL As String

        ' Only subcategories of main category 1 are offered; the chosen ID is what save writes to
        ' OrdShare.SubCategoryID.
        strMainSQL = "Select ID,Name from SubCategory WHERE MainCategoryID = 1"
        clsLibrary.cboMain(cbo_sub, strMainSQL, "Name", "ID")
        RefreshDataGrid()
    End Sub
    Private Sub RefreshDataGrid()
        Dim strGrid As String = ""
        Dim dtbGrid As DataTable

        ' With the data lock on, only issues dated on or after the lock date are listed, the same
        ' date that validation and delete check against.
        If blnDataLock Then
            ' LastDate comes from a subquery that takes the newest PaymentDate for the share, so a
            ' share with several payment rows shows only the latest.
            strGrid = "SELECT OrdShare.ID AS OID, Name, IssueDate, NoOfShares, IssuePrice, (SELECT TOP 1 TC.PaymentDate FROM PaymentMethod AS TC WHERE TC.ShareId=OrdShare.ID ORDER BY TC.PaymentDate DESC) AS LastDate " & _
            "FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID " & _
            "WHERE TypeOfShareID = 1 AND IssueDate >= #" & strDataLockYear & "# ORDER BY IssueDate"
        Else
            strGrid = "SELECT OrdShare.ID AS OID, Name, IssueDate, NoOfShares, IssuePrice, (SELECT TOP 1 TC.PaymentDate FROM PaymentMethod AS TC WHERE TC.ShareId=OrdShare.ID ORDER BY TC.PaymentDate DESC) AS LastDate " & _
            "FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID " & _
            "WHERE OrdShare.TypeOfShareID = 1 ORDER BY IssueDate"
        End If
        dtbGrid = clsLibrary.dtblMain(strGrid)
        dgvFullMrkPrice.DataSource = dtbGrid

        ' Delete is enabled only when the user has delete access and the grid has at least one
        ' row, so btnDelete_Click always has a current row to read.
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvFullMrkPrice.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    'Save Data ----------------------------------------------------------------------------------------------------------
    Private Sub btn_save_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_save.Click
        Dim strInsertSQL As String
        Dim strUpdateSQL As String
        Dim CMD As OleDbCommand
        Dim sqlRevised As String
        Dim ConOrd As OleDbConnection
        Dim dtbRevised As DataTable
        Dim ordShareID As Integer
        Dim payAmount As Decimal
        Dim dtbCountRevised As DataTable
        Dim RowsCount As Integer
        Dim strMessage As String
        Dim CmdUpdate As OleDbCommand
        Dim ConUpdate As OleDbConnection
        Dim dtbShareAffected As DataTable
        Dim dtbRevisedAffected As DataTable
        Dim strMessageAffect As String

        If gintMode = EPSLibrary.FormMode.Add Then 'ADD
            If MsgBox(clsYesNo.strClsYesNoShareIssue, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                ' Validation runs only after the user confirms; a failed check leaves the form as
                ' it is.
                If btnSaveValidation() = False Then Exit Sub
                ' The payment amount is taken from the issue price, so the PaymentMethod row
                ' records the price per share, not a total.
                payAmount = txtIssuePrice.Text

                ' Finds later shares of types 2, 4, 5 and 8 whose issue date is on or after the
                ' new issue date; each one found gets a BRSRevised row below. This read and the
                ' CountRevised summary happen before the transaction opens.
                sqlRevised = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "#"
                dtbRevised = clsLibrary.dtblMain(sqlRevised)
                dtbCountRevised = clsRevise.CountRevised(False, False, dtpDate.Text, False, 0, 0)

                strInsertSQL = "INSERT INTO OrdShare(IssueDate, NoOfShares, IssuePrice, SubCategoryID, TypeOfShareID, PaymentMethod)" & _
                    "values(?, ?, ?, ?, 1, 1)"

                ConOrd = New OleDbConnection(db_conn.ConnectDB)
                CMD = New OleDbCommand(strInsertSQL, ConOrd)
                ' OleDb binds parameters by position, so the order of these Add calls must match
                ' the order of the question marks in the INSERT.
                CMD.Parameters.Add("@IssueDate", OleDbType.Date).Value = CDate(dtpDate.Text)
                CMD.Parameters.AddWithValue("@NoOfShares", CDbl(txtNoIssue.Text))
                CMD.Parameters.AddWithValue("@IssuePrice", CDec(txtIssuePrice.Text))
                CMD.Parameters.AddWithValue("@SubCategoryID", cbo_sub.SelectedValue)

                ConOrd.Open()
                ITransaction = CMD.Connection.BeginTransaction
                CMD.Transaction = ITransaction
                Try
                    ' Type 1 and payment method 1 are fixed literals in the SQL, so only four
                    ' parameters are bound.
                    CMD.ExecuteScalar()
                    ' SELECT @@IDENTITY runs on the same connection and transaction, which is how
                    ' the new OrdShare ID is obtained before anything else is inserted.
                    strInsertSQL = "SELECT @@IDENTITY"
                    CMD.CommandText = strInsertSQL
                    ' Clearing the parameters is needed because the identity query takes none and
                    ' the next INSERT binds a new set.
                    CMD.Parameters.Clear()
                    ordShareID = CType(CMD.ExecuteScalar, Integer)
                    strInsertSQL = "Insert into PaymentMethod(PaymentDate, PaymentAmount, ShareID)" & _
                        "values(?, ?, ?)"
                    CMD.CommandText = strInsertSQL
                    CMD.Parameters.Add("@PaymentDate", OleDbType.Date).Value = CDate(dtpPayment.Text)
                    CMD.Parameters.AddWithValue("@PaymentAmount", payAmount)
                    CMD.Parameters.AddWithValue("@ShareID", ordShareID)
                    CMD.ExecuteNonQuery()

                    With dtbRevised
                        If .Rows.Count > 0 Then
                            For RowsCount = 0 To .Rows.Count - 1
                                ' ShareID and TransID both receive the new issue's ID,
                                ' ShareAvailableAmt the number of shares, RevisedAmt 0 and
                                ' RevisionType the later share's type. For example, if the lookup
                                ' found one type-2 share and one type-5 share, two rows are
                                ' written with RevisionType 2 and 5.
                                strInsertSQL = "INSERT INTO BRSRevised(OrdShareID, ShareType, ShareID, TransID, ShareAvailableAmt, RevisedAmt, RevisionType)" & _
                                                "Values(?, 1, ?, ?, ?, 0, ?)"
                                CMD.CommandText = strInsertSQL
                                CMD.Parameters.Clear()
                                CMD.Parameters.AddWithValue("@OrdShareID", .Rows(RowsCount).Item("ID"))
                                CMD.Parameters.AddWithValue("@ShareID", ordShareID)
                                CMD.Parameters.AddWithValue("@TransID", ordShareID)
                                CMD.Parameters.AddWithValue("@ShareAvailableAmt", CDbl(txtNoIssue.Text))
                                CMD.Parameters.AddWithValue("@RevisionType", .Rows(RowsCount).Item("TypeOfShareID"))
                                CMD.ExecuteNonQuery()
                            Next
                        End If
                    End With

                    ' The notice is shown inside the transaction, before Commit, so the rows are
                    ' still uncommitted while the dialog is open.
                    If dtbRevised.Rows.Count > 0 Then
                        strMessage = clsErrorMsg.errorMsgNonRevised(dtbCountRevised)
                        MsgBox(strMessage, MsgBoxStyle.Information, strErrorMsgTitle)
                    End If

                    ITransaction.Commit()
                    ' After a successful commit the form switches back to the list tab, and the
                    ' grid is reloaded after the Try block.
                    tcbFullMrkPrice.SelectTab("tcbFullMrkPriceB")

                Catch SqlExceptionErr As OleDbException
                    MsgBox(SqlExceptionErr.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    ' The exception is rethrown after the rollback, so the grid refresh after End
                    ' Try is skipped when the write fails.
                    ITransaction.Rollback()
                    Throw

                Finally
                    CMD.Dispose()
                    ConOrd.Close()
                End Try
                RefreshDataGrid()
            End If
        ElseIf gintMode = EPSLibrary.FormMode.Edit Then 'EDIT
            If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, strErrorMsgTitle) = MsgBoxResult.Yes Then
                If btnSaveValidation() = False Then Exit Sub
                ' Edit mode writes no BRSRevised rows; it only reports the later shares that the
                ' date affects, using the same query as add.
                payAmount = txtIssuePrice.Text

                sqlRevised = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= #" & dtpDate.Text & "#"
                dtbShareAffected = clsLibrary.dtblMain(sqlRevised)
                dtbRevisedAffected = clsRevise.CountRevised(False, False, dtpDate.Text, False, 0, 0)

                strUpdateSQL = "UPDATE OrdShare SET IssueDate = ?, NoOfShares = ?, " & _
                   "IssuePrice = ?, SubCategoryID = ?, " & _
                    "TypeOfShareID = 1, PaymentMethod = 1 WHERE ID = ?"

                ConUpdate = New OleDbConnection(db_conn.ConnectDB)
                CmdUpdate = New OleDbCommand(strUpdateSQL, ConUpdate)
                CmdUpdate.Parameters.Add("@IssueDate", OleDbType.Date).Value = CDate(dtpDate.Text)
                CmdUpdate.Parameters.AddWithValue("@NoOfShares", CDbl(txtNoIssue.Text))
                CmdUpdate.Parameters.AddWithValue("@IssuePrice", CDec(txtIssuePrice.Text))
                CmdUpdate.Parameters.AddWithValue("@SubCategoryID", cbo_sub.SelectedValue)
                ' The row ID comes from the hidden OID column, at index 0 of the current grid row.
                CmdUpdate.Parameters.AddWithValue("@ID", dgvFullMrkPrice.CurrentRow.Cells(0).Value)

                ConUpdate.Open()
                ITransaction = CmdUpdate.Connection.BeginTransaction
                CmdUpdate.Transaction = ITransaction
                Try
                    CmdUpdate.ExecuteNonQuery()

                    'UPDATE PAYMENT
                    strUpdateSQL = "UPDATE PaymentMethod SET PaymentDate = ?, PaymentAmount = ? " & _
                         "WHERE ShareID = ?"
                    CmdUpdate.CommandText = strUpdateSQL
                    CmdUpdate.Parameters.Clear()
                    CmdUpdate.Parameters.Add("@PaymentDate", OleDbType.Date).Value = CDate(dtpPayment.Text)
                    CmdUpdate.Parameters.AddWithValue("@PaymentAmount", payAmount)
                    CmdUpdate.Parameters.AddWithValue("@ShareID", dgvFullMrkPrice.CurrentRow.Cells(0).Value)
                    CmdUpdate.ExecuteNonQuery()

                    If dtbShareAffected.Rows.Count > 0 Then
                        strMessageAffect = clsErrorMsg.errorMsgNonRevised(dtbRevisedAffected)
                        MsgBox(strMessageAffect, MsgBoxStyle.Information, strErrorMsgTitle)
                    End If
                    ITransaction.Commit()
                    tcbFullMrkPrice.SelectTab("tcbFullMrkPriceB")

                Catch SqlExceptionErr As OleDbException
                    MsgBox(SqlExceptionErr.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                    ITransaction.Rollback()
                    Throw
                Finally
                    ConUpdate.Close()
                    CmdUpdate.Dispose()
                End Try
                RefreshDataGrid()
            End If
        End If
    End Sub

    'Validation ---------------------------------------------------------------------------------------------------------------------------
    Private Function btnSaveValidation() As Boolean
        Dim strErrMsgComFiscalYearIsRequired As String
        Dim strErrMsgComNoSecurities As String
        Dim strErrMsgComNoSecuritiesIsZero As String
        Dim strErrMsgDataLock As String
        Dim FiscalMinDate As String

        ' The order of checks matters: the empty-string test has to come before the numeric
        ' comparison, because comparing "" with 0 makes VB convert the string to a number, and an
        ' empty string throws.
        If txtNoIssue.Text = "" Then
            strErrMsgComNoSecurities = clsErrorMsg.strClsErrMsgComNoSecurities("shares")
            MsgBox(strErrMsgComNoSecurities, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf txtNoIssue.Text = 0 Then
            strErrMsgComNoSecuritiesIsZero = clsErrorMsg.strClsErrMsgComSecuritiesZero("shares")
            MsgBox(strErrMsgComNoSecuritiesIsZero, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        ElseIf txtIssuePrice.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSharePrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False

        ElseIf CType(txtIssuePrice.Text, Decimal) = 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSPriceZero, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False

        ElseIf CType(dtpPayment.Text, Date) > CType(dtpDate.Text, Date) Then
            MsgBox(clsErrorMsg.strClsErrorMsgOrdSPayment, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False

        Else
            'getting first year min date on table PeriodYear
            FiscalMinDate = getFiscalYearMinDate()

            'date cannot be less earlier in range than first year
            If CType(dtpDate.Text, Date) < CType(FiscalMinDate, Date) Then
                strErrMsgComFiscalYearIsRequired = clsErrorMsg.strClsErrorMsgOrdShareIDLessThenFYMinDate
                MsgBox(strErrMsgComFiscalYearIsRequired, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            ElseIf blnDataLock Then
                ' Issue dates before the data-lock date are refused. The wording says "save" in
                ' add mode and "edit" otherwise, which matches the action being refused.
                If CType(dtpDate.Text, Date) < CType(strDataLockYear, Date) Then

                    strErrMsgDataLock = ""

                    If gintMode = EPSLibrary.FormMode.Add Then
                        strErrMsgDataLock = clsErrorMsg.strClsErrorMsgDataLockTransaction("save", "issue date")
                    Else
                        strErrMsgDataLock = clsErrorMsg.strClsErrorMsgDataLockTransaction("edit", "issue date")
                    End If

                    MsgBox(strErrMsgDataLock, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Return False
                End If
            End If
            Return True
        End If
    End Function

    'Edit ----------------------------------------------------------------
    Private Sub dgvFullMrkPrice_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvFullMrkPrice.CellDoubleClick
        Dim DgvRow As DataGridViewRow

        ' A row index of -1 means the header was double-clicked, so no record is loaded.
        If e.RowIndex = -1 Then
            Exit Sub 'clicked on column header or left of the row header
        End If

        gintMode = EPSLibrary.FormMode.Edit
        DgvRow = dgvFullMrkPrice.CurrentRow
        ' Cell indexes follow the SELECT order in RefreshDataGrid: 2 is IssueDate, 3 NoOfShares, 4
        ' IssuePrice and 5 LastDate.
        dtpDate.Text = DgvRow.Cells(2).Value
        txtNoIssue.Text = CType(DgvRow.Cells(3).Value, Double).ToString("N0")
        ' The price is formatted with as many decimals as the text box's DecimalPoint allows; for
        ' example, with 4 decimals, 12.5 is shown as 12.5000.
        txtIssuePrice.Text = CType(DgvRow.Cells(4).Value, Double).ToString("N" & txtIssuePrice.DecimalPoint)
        dtpPayment.Text = DgvRow.Cells(5).Value
        DgvRow = Nothing

        ' Save in edit mode depends on update access, while clearObjects uses save access for add
        ' mode.
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btn_save.Enabled = True
        Else
            btn_save.Enabled = False
        End If
        ' The issue date is locked in edit mode, so an update never moves an issue to a different
        ' date from the one its BRSRevised rows were built for.
        dtpDate.Enabled = False
        tcbFullMrkPrice.SelectTab("tcbFullMrkPriceD")
    End Sub
    Private Sub dgvFullMrkPrice_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvFullMrkPrice.DataBindingComplete
        With Me.dgvFullMrkPrice
            ' The column names here are the aliases from the grid query. OID is hidden but still
            ' occupies cell 0, which edit and delete read.
            .Columns("OID").Visible = False
            .Columns("Name").Width = 135
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 125
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("NoOfShares").HeaderText = "Number Of Shares"
            .Columns("NoOfShares").Width = 135

            .Columns("NoOfShares").DefaultCellStyle.Format = "N0"
            .Columns("NoOfShares").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("IssuePrice").HeaderText = "Issue Price"
            ' The price is shown with 4 decimals and the share count with none, independent of the
            ' entry box formats.
            .Columns("IssuePrice").DefaultCellStyle.Format = "N4"
            .Columns("IssuePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight

            .Columns("LastDate").HeaderText = "Date of Payment"
            .Columns("LastDate").Width = 150
            .Columns("LastDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With
    End Sub

    'Delete --------------------------------------------------------------------------------
    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Dim strDeleteSQL As String
        Dim CmdDelete As OleDbCommand
        Dim ConDeleteChild As OleDbConnection
        Dim dtbDeleteChild As DataTable
        Dim ShareID As Integer
        Dim sqlDeleteChild As String

        If MsgBox(clsYesNo.strClsYesNoDelete, MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, strErrorMsgTitle) = vbYes Then
            If blnDataLock Then
                ' Data-lock check for deletion, using the issue date of the selected row.
                If CType(dgvFullMrkPrice.CurrentRow.Cells("IssueDate").Value, Date) < CType(strDataLockYear, Date) Then
                    Dim strErrMsgDataLock As String
                    strErrMsgDataLock = clsErrorMsg.strClsErrorMsgDataLockTransaction("delete", "issue date")
                    MsgBox(strErrMsgDataLock, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Exit Sub
                End If
            End If

            ShareID = dgvFullMrkPrice.CurrentRow.Cells(0).Value

            ' Collects the BRSRevised rows written for this issue, matched by TransID and
            ' ShareType 1 as the add path stored them. This read happens before the transaction
            ' opens.
            sqlDeleteChild = "SELECT ID FROM BRSRevised WHERE TransID = " & ShareID & " AND ShareType = 1"
            dtbDeleteChild = clsLibrary.dtblMain(sqlDeleteChild)

            strDeleteSQL = "DELETE from PaymentMethod WHERE ShareID = ?"

            ConDeleteChild = New OleDbConnection(db_conn.ConnectDB)
            CmdDelete = New OleDbCommand(strDeleteSQL, ConDeleteChild)
            CmdDelete.Parameters.AddWithValue("@ShareID", ShareID)

            ConDeleteChild.Open()
            ITransaction = CmdDelete.Connection.BeginTransaction
            CmdDelete.Transaction = ITransaction

            Try
                CmdDelete.ExecuteNonQuery()

                ' The parameter list is not cleared, so the ShareID value bound above fills the
                ' single placeholder of this DELETE as well.
                strDeleteSQL = "DELETE from OrdShare WHERE ID = ?"
                CmdDelete.CommandText = strDeleteSQL
                CmdDelete.ExecuteNonQuery()

                Dim intRow As Integer

                With dtbDeleteChild
                    ' Each revision row is deleted by its own ID; if none were found, the loop
                    ' body never runs.
                    For intRow = 0 To .Rows.Count - 1
                        strDeleteSQL = "DELETE FROM BRSRevised WHERE ID = ?"
                        CmdDelete.CommandText = strDeleteSQL
                        CmdDelete.Parameters.Clear()
                        CmdDelete.Parameters.AddWithValue("@ID", .Rows(intRow).Item("ID"))

                        CmdDelete.ExecuteNonQuery()
                    Next
                End With
                ITransaction.Commit()

            Catch SqlExceptionErr As OleDbException
                MsgBox(SqlExceptionErr.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
                ' RefreshDataGrid sits in Finally, so the grid is reloaded even when the delete
                ' fails, before the exception propagates.
                ITransaction.Rollback()
                Throw
            Finally
                ConDeleteChild.Close()
                RefreshDataGrid()
            End Try
        End If
    End Sub

    'Tab Control --------------------------------------------------------------------------------------------
    Private Sub tcbFullMrkPrice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tcbFullMrkPrice.Click
        ' Clicking the tab control while the second tab is selected resets to add mode and clears
        ' the fields, so an edit loaded by double-click is discarded.
        If tcbFullMrkPrice.SelectedIndex = 1 Then
            gintMode = EPSLibrary.FormMode.Add
            clearObjects()
        End If
    End Sub
    Private Sub clearObjects()
        gbodataentry.Enabled = True
        txtIssuePrice.Text = ""
        txtNoIssue.Text = ""
        ' Both dates are set to today; setting dtpDate also fires the ValueChanged handler, which
        ' copies the date into the payment picker.
        dtpDate.Text = Now.Date
        dtpPayment.Text = Now.Date

        dtpDate.Enabled = True

        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            btn_save.Enabled = True
        Else
            btn_save.Enabled = False
        End If
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        tcbFullMrkPrice.SelectTab("tcbFullMrkPriceB")
    End Sub
    Private Sub tcbFullMrkPrice_Selected(ByVal sender As Object, ByVal e As System.Windows.Forms.TabControlEventArgs) Handles tcbFullMrkPrice.Selected
        If e.TabPageIndex = 1 Then
            cbo_sub.Focus()
        End If
    End Sub

    'Tool Strip -------------------------------------------------------------------------------------------
    Private Sub btnNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNew.Click
        gintMode = EPSLibrary.FormMode.Add
        clearObjects()
        ' Unlike the tab click, this path always clears the fields and then opens the entry tab
        ' directly.
        tcbFullMrkPrice.SelectTab("tcbFullMrkPriceD")
    End Sub
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        clsLibrary.closeForm(Me)
    End Sub

    Private Function getFiscalYearMinDate() As String
        Dim strFiscalMinDate As String = ""
        Dim stsSQL As String

        ' Returns the earliest fiscal-year start as text, which btnSaveValidation converts to a
        ' date for its lower-bound check.
        stsSQL = "SELECT MIN(StartDate) FROM PeriodYear"
        strFiscalMinDate = clsLibrary.SelectDateToStringFromDB(stsSQL)

        Return strFiscalMinDate
    End Function

End Class

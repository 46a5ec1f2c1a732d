' Sets up the fiscal year form and keeps its grid, menus and buttons in step with the PeriodYear
' table. On load, an empty table sends the user to the Detail tab with current calendar-year
' defaults; otherwise RefreshDG fills the grid. RefreshDG uses the shared flags blnNoFYr,
' blnRefreshNoFYR and blnGotYr to decide which main-window menus to enable, and it sets Add, Clone
' and Delete from security rights and the row count. Clicking the first tab repeats the
' empty-table check, and clicking any other tab calls clearObject.
Option Explicit On

Partial Public Class frmFiscalYear
    Inherits System.Windows.Forms.Form

    Private Sub Commit()
        'Commit or end the Isolation.
        If Not IsNothing(ITransaction) Then
            ITransaction.Commit()
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when no transaction has been started, so it can be called on any error path.
    ''' </summary>
    Private Sub RollBack()
        If Not IsNothing(ITransaction) Then
            ITransaction.Rollback()
        End If
    End Sub

    Private Sub frmFiscalYear_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim intYearCount As Integer
        Dim strSQL As String

        Dim dteStartDate, dteEndDate As Date

        strSQL = "SELECT COUNT(*) FROM PeriodYear"
        intYearCount = SelectInt32FromDB(strSQL)

        If intYearCount = 0 Then

            ' The default year is only savable by users with save access.
            If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
                btnSave.Enabled = True
            Else
                btnSave.Enabled = False
            End If
            blnNotLoad = False
            blnGotYr = False
            tbcFiscal.SelectTab("Detail")

            ' The strings are converted to Date implicitly, giving 1 January to 31 December of the
            ' current year.
            dteStartDate = "01 Jan " & Now.Year
            dteEndDate = "31 Dec " & Now.Year

            cboStartDate.Value = dteStartDate
            cboEndDate.Value = dteEndDate
            ' Four months after 31 December lands on 30 April, because DateAdd clamps the day to
            ' the month's end.
            cboReportDate.Value = DateAdd("m", 4, dteEndDate)
            cboStartDate.Enabled = True
        Else
            RefreshDG()
        End If

        ' In the empty-table branch the grid was never bound, so this also catches that case.
        If dgvFiscal.Rows.Count = 0 Then
            blnNoFYr = True
            blnRefreshNoFYR = False
        End If

        ' Clone and Delete need both the right and at least one row to act on.
        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            If dgvFiscal.Rows.Count > 0 Then
                btnClone.Enabled = True
            Else
                btnClone.Enabled = False
            End If
        Else
            btnClone.Enabled = False

        End If
        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvFiscal.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub RefreshDG()
        Dim dtblYear As DataTable
        Dim strSQL As String
        Dim intYearCount As Integer
        strSQL = ""
        If blnDataLock = False Then
            strSQL = "SELECT ID, FiscalYear, StartDate, EndDate, TaxRate, ReportDate, Description FROM PeriodYear ORDER BY StartDate"
        Else
            ' Years up to and including the data-lock year are hidden, so they cannot be selected,
            ' cloned or deleted.
            strSQL = "SELECT ID, FiscalYear, StartDate, EndDate, TaxRate, ReportDate, Description FROM PeriodYear WHERE ID > " & intDataLockYearID & " ORDER BY StartDate"
        End If

        dtblYear = dtblMain(strSQL)

        dgvFiscal.DataSource = dtblYear
        NotAllowDGvSort(dgvFiscal)

        cboStartDate.Enabled = False

        ' These flags feed the two menu blocks below, and exactly one of those blocks can fire per
        ' call.
        If dgvFiscal.Rows.Count = 0 Then
            blnNoFYr = True
            blnRefreshNoFYR = True
            blnGotYr = False
        Else
            blnNoFYr = True
            blnRefreshNoFYR = False
        End If


        ' With rows present and blnGotYr not yet set, the full menu is enabled once, and blnGotYr
        ' then blocks repeats until an empty refresh clears it.
        If blnGotYr = False Then
            If blnNoFYr = True And blnRefreshNoFYR = False Then
                frmMDI.enabledMenu()
                intFiscalYearCount = dtblYear.Rows.Count
                blnNoFYr = False
                blnRefreshNoFYR = False
                blnGotYr = True
            End If
        End If

        ' With an empty grid, only the financial menu is enabled, and blnGotYr stays False.
        If blnGotYr = False Then
            If blnNoFYr = True And blnRefreshNoFYR = True Then
                frmMDI.enabledFinancialMenuOnly()
                intFiscalYearCount = dtblYear.Rows.Count
                blnNoFYr = False
                blnRefreshNoFYR = False
                blnGotYr = False
            End If
        End If

        If strSecurities(EPSLibrary.FormAccess.SaveAccess) = True Then
            If blnDataLock = True Then
                If dgvFiscal.Rows.Count > 0 Then
                    btnAdd.Enabled = True
                    btnClone.Enabled = True
                Else
                    ' When the grid is empty because of the lock, Add still depends on whether any
                    ' year exists; for example, three years that are all locked leave Add enabled
                    ' and Clone disabled.
                    strSQL = "SELECT COUNT(*) FROM PeriodYear"
                    intYearCount = SelectInt32FromDB(strSQL)
                    If intYearCount > 0 Then
                        btnAdd.Enabled = True
                    Else
                        btnAdd.Enabled = False
                    End If
                    btnClone.Enabled = False

                End If
            Else
                If dgvFiscal.Rows.Count > 0 Then
                    btnAdd.Enabled = True
                    btnClone.Enabled = True
                Else
                    btnAdd.Enabled = False
                    btnClone.Enabled = False

                End If
            End If
        Else

            ' btnAdd is not changed here, so it keeps whatever state it had before.
            btnClone.Enabled = False
        End If


        If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then
            If dgvFiscal.Rows.Count > 0 Then
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If
        Else
            btnDelete.Enabled = False
        End If
    End Sub

    Private Sub tbcFiscal_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tbcFiscal.Click
        Dim dteStartDate, dteEndDate As Date
        Dim intYearCount As Integer
        Dim strSQL As String
        ' Index 0 is the list tab. Opening it with no fiscal years warns the user and resets the
        ' detail fields to defaults instead of showing an empty grid.
        If tbcFiscal.SelectedIndex = 0 Then
            strSQL = "Select count(*) from PeriodYear"
            intYearCount = SelectInt32FromDB(strSQL)
            If intYearCount = 0 Then
                MsgBox(strClsErrorMsgSNoFYR, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                dteStartDate = "01 Jan " & Now.Year
                dteEndDate = "31 Dec " & Now.Year
                txtFiscalYear.Text = ""
                txtDesc.Text = ""
                txtTaxRate.Text = 0
                cboStartDate.Value = dteStartDate
                cboEndDate.Value = dteEndDate
                cboReportDate.Value = DateAdd("m", 4, dteEndDate)
                cboStartDate.Enabled = True

                tbcFiscal.SelectTab("Detail")
            Else
                RefreshDG()
            End If
        Else
            clearObject()
        End If
    End Sub
End Class

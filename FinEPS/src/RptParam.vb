' Checks, before a profit-or-loss report is produced, that every period in the range picked on the
' form has a saved OperationProfitOrLoss entry. It checks the selected fiscal year and, when the
' two start-date boxes differ, the year before it as well. The radio buttons choose the range
' (month, quarter, whole year or year to date), and the combo boxes choose the year, month or
' quarter. Each check first queries the period table for the ids in that range, then queries
' OperationProfitOrLoss for matching entries, and passes only when both counts are above zero and
' equal. On failure it shows an exclamation message naming months or quarters and the year, then
' returns False.
Partial Public Class RptParam
    Inherits System.Windows.Forms.Form

    Friend WithEvents rdbYearly As LorviRix.TSi_RadioButton
    Friend WithEvents rdbMonth As LorviRix.TSi_RadioButton
    Friend WithEvents rdbQuarter As LorviRix.TSi_RadioButton
    Friend WithEvents rdbYearToDate As LorviRix.TSi_RadioButton
    Friend WithEvents cbMonth As LorviRix.TSi_ComboBox
    Friend WithEvents cbQuarter As LorviRix.TSi_ComboBox
    Friend WithEvents CbYear As LorviRix.TSi_ComboBox
    Friend WithEvents coStartDate As System.Windows.Forms.TextBox
    Friend WithEvents cuStartDate As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Year rows in the same order as CbYear's items: CbYear.SelectedIndex picks the matching row,
    ''' and SelectedIndex - 1 is read as the previous fiscal year.
    ''' </summary>
    Dim dtYear As DataTable
    ''' <summary>
    ''' Months of the selected year from BindCbMonth, indexed by cbMonth.SelectedIndex; rebuilt at
    ''' the start of each monthly check.
    ''' </summary>
    Dim dtblMonth As DataTable
    ''' <summary>
    ''' Months of the previous year from bindCbMonthPrevious; filled only when the previous-year
    ''' pass of the monthly check runs.
    ''' </summary>
    Dim dtblPreviousMonth As DataTable
    ''' <summary>
    ''' Quarters of the selected year from BindCbQuarter, indexed by cbQuarter.SelectedIndex.
    ''' </summary>
    Dim dtblQuarter As DataTable
    ''' <summary>
    ''' Quarters from BindCbQuarter2, used by both checks for the previous-year comparison.
    ''' </summary>
    Dim dtblPreviousQuarter As DataTable

    ''' <summary>
    ''' Returns True only when month-level entries (QuarterId = 0) exist for each month in the
    ''' chosen range. The previous year is checked only after the current year passes, so the first
    ''' failing year ends the check with a single message.
    ''' </summary>
    Private Function checkMonthlyProfitLoss() As Boolean

        Dim strQCurrentMonth As String = ""
        Dim strQCurrentYear As String = ""
        Dim dtblCMonthFND As DataTable
        Dim dtblCMonthFNDY As DataTable
        Dim strMessage As String = ""

        ' Rebuilt here so its row positions line up with cbMonth's current list for the chosen
        ' year.
        dtblMonth = clsReportLibrary.BindCbMonth(CbYear)
        If rdbYearToDate.Checked Then
            ' Year to date runs from the first month row to the selected one, inclusive. For
            ' example, month rows with Ids 13 to 24 and the third month picked (index 2) give
            ' BETWEEN 13 AND 15, which is three months.
            strQCurrentMonth = "SELECT Id FROM PeriodMonth WHERE Id BETWEEN " & dtblMonth.Rows(0).Item("Id") & " AND " & dtblMonth.Rows(cbMonth.SelectedIndex).Item("Id")
        ElseIf rdbYearly.Checked Then
            strQCurrentMonth = "SELECT Id FROM PeriodMonth WHERE YearID=" & dtYear.Rows(CbYear.SelectedIndex).Item("ID")
        ElseIf rdbQuarter.Checked Then
            strQCurrentMonth = "SELECT Id From PeriodMonth WHERE QuarterId = " & cbQuarter.SelectedValue & " ORDER BY Id"
        ElseIf rdbMonth.Checked Then
            strQCurrentMonth = "SELECT Id FROM PeriodMonth WHERE Id = " & cbMonth.SelectedValue
        End If

        ' The row count here is the number of entries expected, one per month in range.
        dtblCMonthFND = clsLibrary.dtblMain(strQCurrentMonth)

        If rdbYearToDate.Checked Then
            strQCurrentYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId BETWEEN " & dtblMonth.Rows(0).Item("Id") & " AND " & dtblMonth.Rows(cbMonth.SelectedIndex).Item("Id") & " AND " & "QuarterId = 0"
        ElseIf rdbYearly.Checked Then
            strQCurrentYear = "SELECT YearId FROM OperationProfitOrLoss WHERE YearId= " & dtYear.Rows(CbYear.SelectedIndex).Item("ID") & " AND QuarterId = 0"
        ElseIf rdbQuarter.Checked Then
            ' The quarter's months are known only after the PeriodMonth query, so its first and
            ' last Ids bound the entry lookup; with no months the string stays empty and is never
            ' run.
            If dtblCMonthFND.Rows.Count > 0 Then
                strQCurrentYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId BETWEEN " & dtblCMonthFND.Rows(0).Item("Id") & " AND " & dtblCMonthFND.Rows(dtblCMonthFND.Rows.Count - 1).Item("Id") & " AND QuarterId = 0"
            End If
        ElseIf rdbMonth.Checked Then
            strQCurrentYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId = " & cbMonth.SelectedValue & " AND QuarterId = 0"
        End If

        ' The entry query runs only when the range has months. The comparison below sits under the
        ' same guard, so dtblCMonthFNDY is never read unassigned.
        If dtblCMonthFND.Rows.Count > 0 Then
            dtblCMonthFNDY = clsLibrary.dtblMain(strQCurrentYear)
        End If

        If dtblCMonthFND.Rows.Count > 0 Then
            ' A count mismatch, from a missing month or an extra entry in range, fails the check.
            If Not dtblCMonthFND.Rows.Count = dtblCMonthFNDY.Rows.Count Then
                If rdbQuarter.Checked = True Then
                    strMessage = clsErrorMsg.strClsErrorMsgRProfit("quarters", CbYear.Text)
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Else
                    strMessage = clsErrorMsg.strClsErrorMsgRProfit("months", CbYear.Text)
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                End If
                Return False
            End If
        Else
            ' An empty month range fails as well, with the same message as a mismatch.
            If rdbQuarter.Checked = True Then
                strMessage = clsErrorMsg.strClsErrorMsgRProfit("quarters", CbYear.Text)
                MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                strMessage = clsErrorMsg.strClsErrorMsgRProfit("months", CbYear.Text)
                MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End If
            Return False
        End If

        ' The previous year is checked only when the two start-date boxes hold different text.
        If Not cuStartDate.Text = coStartDate.Text Then

            dtblPreviousQuarter = clsReportLibrary.BindCbQuarter2(CbYear)
            dtblPreviousMonth = clsReportLibrary.bindCbMonthPrevious(CbYear)

            Dim strQPreviousMonth As String = ""
            Dim strQPreviousYear As String = ""
            Dim dtblPMonthFND As DataTable
            Dim dtblPMonthFNDY As DataTable

            If rdbYearToDate.Checked Then

                ' If the selected position is not the last row of the previous year's list, the
                ' same position is used; otherwise the last row is used. For example, with 6
                ' previous months and index 8, 9 < 6 fails and row 5 is used.
                If cbMonth.SelectedIndex + 1 < dtblPreviousMonth.Rows.Count Then
                    strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE Id BETWEEN " & dtblPreviousMonth.Rows(0).Item("Id") & " AND " & dtblPreviousMonth.Rows(cbMonth.SelectedIndex).Item("Id")
                Else
                    strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE Id BETWEEN " & dtblPreviousMonth.Rows(0).Item("Id") & " AND " & dtblPreviousMonth.Rows(dtblPreviousMonth.Rows.Count - 1).Item("Id")
                End If

            ElseIf rdbYearly.Checked Then
                ' The previous year is the dtYear row just before the selected one.
                strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE YearID=" & dtYear.Rows(CbYear.SelectedIndex - 1).Item("Id")

            ElseIf rdbQuarter.Checked Then
                ' Same clamp as for months, applied to the previous year's quarter list.
                If cbQuarter.SelectedIndex + 1 < dtblPreviousQuarter.Rows.Count Then
                    strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE QuarterId = " & dtblPreviousQuarter.Rows(cbQuarter.SelectedIndex).Item("Id") & " " & "ORDER BY Id"
                Else
                    strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE QuarterId = " & dtblPreviousQuarter.Rows(dtblPreviousQuarter.Rows.Count - 1).Item("Id") & " " & "ORDER BY Id"
                End If

            ElseIf rdbMonth.Checked Then
                If cbMonth.SelectedIndex + 1 < dtblPreviousMonth.Rows.Count Then
                    strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE Id = " & dtblPreviousMonth.Rows(cbMonth.SelectedIndex).Item("Id")
                Else
                    strQPreviousMonth = "SELECT Id FROM PeriodMonth WHERE Id = " & dtblPreviousMonth.Rows(dtblPreviousMonth.Rows.Count - 1).Item("Id")
                End If
            End If

            ' Expected count for the previous year, one row per month.
            dtblPMonthFND = clsLibrary.dtblMain(strQPreviousMonth)

            If rdbYearToDate.Checked Then
                If cbMonth.SelectedIndex + 1 < dtblPreviousMonth.Rows.Count Then

                    strQPreviousYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId BETWEEN " & dtblPreviousMonth.Rows(0).Item("Id") & " AND " & dtblPreviousMonth.Rows(cbMonth.SelectedIndex).Item("Id") & " AND " & "QuarterId = 0"
                Else
                    strQPreviousYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId BETWEEN " & dtblPreviousMonth.Rows(0).Item("Id") & " AND " & dtblPreviousMonth.Rows(dtblPreviousMonth.Rows.Count - 1).Item("Id") & " AND QuarterId = 0"
                End If

            ElseIf rdbYearly.Checked Then
                strQPreviousYear = "SELECT YearId FROM OperationProfitOrLoss WHERE YearId= " & dtYear.Rows(CbYear.SelectedIndex - 1).Item("ID") & " AND QuarterId = 0"

            ElseIf rdbQuarter.Checked Then
                ' Bounded by the first and last months found for the previous quarter, as in the
                ' current-year quarter branch.
                If dtblPMonthFND.Rows.Count > 0 Then
                    strQPreviousYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId BETWEEN " & dtblPMonthFND.Rows(0).Item("Id") & " AND " & dtblPMonthFND.Rows(dtblPMonthFND.Rows.Count - 1).Item("Id") & " AND QuarterId = 0"
                End If

            ElseIf rdbMonth.Checked Then
                If cbMonth.SelectedIndex + 1 < dtblPreviousMonth.Rows.Count Then
                    strQPreviousYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId = " & dtblPreviousMonth.Rows(cbMonth.SelectedIndex).Item("Id") & " AND QuarterId = 0"
                Else
                    strQPreviousYear = "SELECT YearId FROM OperationProfitOrLoss WHERE MonthId = " & dtblPreviousMonth.Rows(dtblPreviousMonth.Rows.Count - 1).Item("Id") & " AND QuarterId = 0"
                End If
            End If

            ' Same guard as for the current year: no entry query and no comparison when the
            ' previous range is empty.
            If dtblPMonthFND.Rows.Count > 0 Then
                dtblPMonthFNDY = clsLibrary.dtblMain(strQPreviousYear)
            End If

            If dtblPMonthFND.Rows.Count > 0 Then
                If Not dtblPMonthFND.Rows.Count = dtblPMonthFNDY.Rows.Count Then
                    If rdbQuarter.Checked = True Then
                        ' The message names the previous year from its FiscalYear column, because
                        ' CbYear.Text shows the current year.
                        strMessage = clsErrorMsg.strClsErrorMsgRProfit("quarters", CStr(dtYear.Rows(CbYear.SelectedIndex - 1).Item("FiscalYear")))
                        MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Else
                        strMessage = clsErrorMsg.strClsErrorMsgRProfit("months", CStr(dtYear.Rows(CbYear.SelectedIndex - 1).Item("FiscalYear")))
                        MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    End If
                    Return False
                End If
            Else
                If rdbQuarter.Checked = True Then
                    strMessage = clsErrorMsg.strClsErrorMsgRProfit("quarters", CStr(dtYear.Rows(CbYear.SelectedIndex - 1).Item("FiscalYear")))
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Else
                    strMessage = clsErrorMsg.strClsErrorMsgRProfit("months", CStr(dtYear.Rows(CbYear.SelectedIndex - 1).Item("FiscalYear")))
                    MsgBox(strMessage, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                End If
                Return False
            End If
        End If

        Return True
    End Function

    ''' <summary>
    ''' Quarter-level counterpart of the monthly check. Entries with MonthId = 0 must exist for each
    ''' quarter in range, for the current year and, when the start dates differ, the previous year.
    ''' It handles the year-to-date, yearly and quarter choices.
    ''' </summary>
    Private Function checkQuarterProfitLoss() As Boolean

        Dim strQCurrentQuarter As String = ""
        Dim strQCurrentYear As String = ""
        Dim dtblCQuarterFND As DataTable
        Dim dtblCQuarterFNDY As DataTable

        ' Rebuilt so its row positions match cbQuarter's list for the chosen year.
        dtblQuarter = clsReportLibrary.BindCbQuarter(CbYear)

        If rdbYearToDate.Checked Then
            ' Year to date spans quarter rows 0 through the selected index. For example, the
            ' second quarter (index 1) with quarter Ids 5 and 6 gives BETWEEN 5 AND 6, two
            ' quarters.
            strQCurrentQuarter = "SELECT ID From PeriodQuarter WHERE ID BETWEEN " & dtblQuarter.Rows(0).Item("ID") & " AND " & dtblQuarter.Rows(cbQuarter.SelectedIndex).Item("ID")
        ElseIf rdbYearly.Checked Then
            strQCurrentQuarter = "SELECT ID From PeriodQuarter Where YearID = " & dtYear.Rows(CbYear.SelectedIndex).Item("ID")
        ElseIf rdbQuarter.Checked Then
            strQCurrentQuarter = "Select ID From PeriodQuarter Where ID = " & cbQuarter.SelectedValue
        End If

        dtblCQuarterFND = clsLibrary.dtblMain(strQCurrentQuarter)

        If rdbYearToDate.Checked Then
            strQCurrentYear = "SELECT YearId From OperationProfitOrLoss WHERE QuarterID BETWEEN " & dtblQuarter.Rows(0).Item("ID") & " AND " & dtblQuarter.Rows(cbQuarter.SelectedIndex).Item("ID") & " AND MonthId = 0"
        ElseIf rdbYearly.Checked Then
            strQCurrentYear = "Select YearId From OperationProfitOrLoss WHERE YearId = " & dtYear.Rows(CbYear.SelectedIndex).Item("ID") & " AND MonthId = 0"
        ElseIf rdbQuarter.Checked Then
            strQCurrentYear = "Select YearId From OperationProfitOrLoss WHERE QuarterID = " & cbQuarter.SelectedValue & " AND MonthId = 0"
        End If


        ' Runs without a guard, unlike the monthly check, because none of the branches here
        ' depends on the period query's result.
        dtblCQuarterFNDY = clsLibrary.dtblMain(strQCurrentYear)

        If dtblCQuarterFND.Rows.Count > 0 Then
            ' Equal non-zero counts mean each quarter in range has exactly as many entries as
            ' there are quarters.
            If Not dtblCQuarterFND.Rows.Count = dtblCQuarterFNDY.Rows.Count Then
                Dim strState As String = clsErrorMsg.strClsErrorMsgRProfit("quarters", CbYear.Text)
                MsgBox(strState, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        Else
            Dim strState As String = clsErrorMsg.strClsErrorMsgRProfit("quarters", CbYear.Text)
            MsgBox(strState, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False
        End If

        ' Same start-date condition as the monthly check decides whether the previous year is
        ' examined.
        If Not coStartDate.Text = cuStartDate.Text Then
            dtblPreviousQuarter = clsReportLibrary.BindCbQuarter2(CbYear)

            Dim strQPreviousQuarter As String = ""
            Dim strQPreviousYear As String = ""
            Dim dtblPQuarterFND As DataTable
            Dim dtblPQuarterFNDY As DataTable

            If rdbYearToDate.Checked Then
                ' Clamp to the previous year's quarter list. For example, with 4 previous quarters
                ' and index 3, 4 < 4 fails and row 3, the last row, is used.
                If cbQuarter.SelectedIndex + 1 < dtblPreviousQuarter.Rows.Count Then
                    strQPreviousQuarter = "SELECT ID From PeriodQuarter WHERE ID BETWEEN " & dtblPreviousQuarter.Rows(0).Item("ID") & " AND " & dtblPreviousQuarter.Rows(cbQuarter.SelectedIndex).Item("ID")
                Else
                    strQPreviousQuarter = "SELECT ID From PeriodQuarter WHERE ID BETWEEN " & dtblPreviousQuarter.Rows(0).Item("ID") & " AND " & dtblPreviousQuarter.Rows(dtblPreviousQuarter.Rows.Count - 1).Item("ID")
                End If

            ElseIf rdbYearly.Checked Then
                ' The previous year is again taken as the dtYear row just before the selected one.
                strQPreviousQuarter = "SELECT Id From PeriodQuarter Where YearID = " & dtYear.Rows(CbYear.SelectedIndex - 1).Item("ID")

            ElseIf rdbQuarter.Checked Then
                If cbQuarter.SelectedIndex + 1 < dtblPreviousQuarter.Rows.Count Then
                    strQPreviousQuarter = "Select ID From PeriodQuarter Where ID = " & dtblPreviousQuarter.Rows(cbQuarter.SelectedIndex).Item("ID")
                Else
                    strQPreviousQuarter = "Select ID From PeriodQuarter Where ID = " & dtblPreviousQuarter.Rows(dtblPreviousQuarter.Rows.Count - 1).Item("ID")
                End If
            End If

            ' Expected count for the previous year, one row per quarter in range.
            dtblPQuarterFND = clsLibrary.dtblMain(strQPreviousQuarter)

            If rdbYearToDate.Checked Then
                If cbQuarter.SelectedIndex + 1 < dtblPreviousQuarter.Rows.Count Then
                    strQPreviousYear = "SELECT YearId From OperationProfitOrLoss WHERE QuarterID BETWEEN " & dtblPreviousQuarter.Rows(0).Item("ID") & " AND " & dtblPreviousQuarter.Rows(cbQuarter.SelectedIndex).Item("ID") & " AND MonthId = 0"
                Else
                    strQPreviousYear = "SELECT YearId From OperationProfitOrLoss WHERE QuarterID BETWEEN " & dtblPreviousQuarter.Rows(0).Item("ID") & " AND " & dtblPreviousQuarter.Rows(dtblPreviousQuarter.Rows.Count - 1).Item("ID") & " AND MonthId = 0"
                End If

            ElseIf rdbYearly.Checked Then
                strQPreviousYear = "Select YearId From OperationProfitOrLoss Where YearId = " & dtYear.Rows(CbYear.SelectedIndex - 1).Item("ID") & " AND MonthId = 0"

            ElseIf rdbQuarter.Checked Then
                If cbQuarter.SelectedIndex + 1 < dtblPreviousQuarter.Rows.Count Then
                    strQPreviousYear = "Select YearId From OperationProfitOrLoss Where QuarterID = " & dtblPreviousQuarter.Rows(cbQuarter.SelectedIndex).Item("ID") & " AND MonthId = 0"
                Else
                    strQPreviousYear = "Select YearId From OperationProfitOrLoss Where QuarterID = " & dtblPreviousQuarter.Rows(dtblPreviousQuarter.Rows.Count - 1).Item("ID") & " AND MonthId = 0"
                End If
            End If

            dtblPQuarterFNDY = clsLibrary.dtblMain(strQPreviousYear)

            ' An empty or mismatched previous range fails, naming the previous FiscalYear in the
            ' message.
            If dtblPQuarterFND.Rows.Count > 0 Then
                If Not dtblPQuarterFND.Rows.Count = dtblPQuarterFNDY.Rows.Count Then
                    Dim strState As String = clsErrorMsg.strClsErrorMsgRProfit("quarters", CStr(dtYear.Rows(CbYear.SelectedIndex - 1).Item("FiscalYear")))
                    MsgBox(strState, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                    Return False
                End If
            Else
                Dim strState As String = clsErrorMsg.strClsErrorMsgRProfit("quarters", CStr(dtYear.Rows(CbYear.SelectedIndex - 1).Item("FiscalYear")))
                MsgBox(strState, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Return False
            End If
        End If

        ' Reached only when the current year passed and either the previous year also passed or
        ' the start dates match.
        Return True
    End Function
End Class

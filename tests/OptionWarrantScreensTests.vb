Imports FinEPS
Imports SolleZo

''' <summary>
''' The Conversion menu's option and warrant screens: frmOptionConv, frmWarrantConv,
''' frmOptionRedemption and frmWarrantLapse, opened as mdlMenu.ShowForm opens them, on the company of
''' Company with an option and a warrant issued through clsIssueOptionWarrant.
''' </summary>
<Collection("FinEPS company")>
Public Class OptionWarrantScreensTests
    Inherits Company

    ''' <summary>
    ''' Row IDs in Options of the two instruments the constructor issues; Balance reads them, and
    ''' each test checks that one instrument moves while the other stays at its issued 1,000.
    ''' </summary>
    Private ReadOnly intOptionID, intWarrantID As Integer

    ''' <summary>
    ''' The option is issued under subcategory 2 and the warrant under subcategory 3, the IDs that
    ''' SubCategories declares; the tests expect each to start with a balance of 1,000.
    ''' </summary>
    Public Sub New()
        intOptionID = Issued(2, 15, 4)
        intWarrantID = Issued(3, 16, 5)
    End Sub

    ''' <summary>
    ''' Each string is one SubCategory row in the order ID, name, description, main category,
    ''' new-category flag; the names reappear in the report descriptions the exercise test expects.
    ''' </summary>
    Protected Overrides Function SubCategories() As String()
        Return {"2, 'ESOS 2024', 'ESOS 2024', 4, 0", "3, 'Warrant A', 'Warrant A', 5, 1"}
    End Function

    ''' <summary>
    ''' Returns {OptionBalance, AmtConverted, AmtRedemption}; the last two are null until something
    ''' is exercised or lapsed, so they are read as 0 and an untouched instrument compares as {1000,
    ''' 0, 0}.
    ''' </summary>
    Private Function Balance(ByVal intID As Integer) As Double()
        Dim drow As DataRow = dtblMain("SELECT OptionBalance, AmtConverted, AmtRedemption FROM Options WHERE ID = ?", intID).Rows(0)
        Return {CDbl(drow(0)), If(IsDBNull(drow(1)), 0, CDbl(drow(1))), If(IsDBNull(drow(2)), 0, CDbl(drow(2)))}
    End Function

    <Fact>
    Public Sub ExercisingPartOfAnOptionLowersItsBalanceAndShowsInTheExerciseAndMovementReports()
        Dim frm As frmOptionConv = Opened(Of frmOptionConv)()
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #6/3/2024#
        frm.txtNoOption.Text = "401"
        ' At the 2 : 3 ratio, 401 options give 401 × 3 ÷ 2 = 601.5 shares, shown as 601, so the
        ' fraction is dropped rather than rounded.
        Assert.Equal({"2 : 3", "1.50", "601"}, {frm.txtRatio.Text, frm.txtPrice.Text, frm.txtNoOS.Text})
        Assert.Equal({clsYesNo.strClsYesNoConversion}, Messages(Sub() frm.btnSave.PerformClick()))

        ' 1,000 − 401 leaves 599, the 401 move to AmtConverted, and nothing is redeemed.
        Assert.Equal({599.0, 401.0, 0.0}, Balance(intOptionID))
        Dim drowTrans As DataRow = Assert.Single(dtblMain("SELECT NoOfCovOption, NoOfOrdShares, TypeOfShareID FROM OptionTrans").Rows.Cast(Of DataRow))
        ' The exercise row stores the options, the shares and share type 13, the same type the
        ' option report tests use for their seeded exercises.
        Assert.Equal({401.0, 601.0, 13.0}, {CDbl(drowTrans(0)), CDbl(drowTrans(1)), CDbl(drowTrans(2))})
        Assert.Equal(601L, CLng(Assert.Single(frm.dgvConv.Rows.Cast(Of DataGridViewRow)).Cells("NoOfOrdShares").Value))

        ' Both reports of the year as frmExerciseLoading and frmMovementLoading run them.
        Dim objExercise As New clsExercisePerpareReport With {.ReportMode = "Yearly", .CurrentYearStartDate = "01 Jan 2024", .CurrentYearEndDate = "31 Dec 2024",
                                                             .CurrentYearId = 1, .CurrentYearDesc = "FY2024", .PnLRecordType = enuRecType.Adj, .reportType = FinancialYearVariance.ReporType.OptionType, .YearsInReport = 1}
        objExercise.main()
        ' The exercise on 3 Jun 2024 falls in the monthly period that begins 01 Jun 2024.
        Dim drowJune As DataRow = objExercise.dtblExercise.Rows.Cast(Of DataRow).Single(Function(drow) drow("colReportDesc").ToString().StartsWith("01 Jun 2024"))
        Assert.Equal({"ESOS 2024 issued on 01 Jan 2024", "1.50", "401", "601"}, {drowJune("colCYrDil"), drowJune("colPYrDil"), drowJune("colExtra2"), drowJune("colExtra3")})

        Dim objMovement As New clsMovementPrepareReport With {.ReportMode = "Yearly", .CurrentYearStartDate = "01 Jan 2024", .CurrentYearEndDate = "31 Dec 2024", .CurrentYearReportDate = "30 Apr 2025",
                                                             .CurrentYearId = 1, .CurrentYearDesc = "FY2024", .PnLRecordType = enuRecType.Adj, .reportType = FinancialYearVariance.ReporType.OptionType, .YearsInReport = 1}
        objMovement.Main()
        Dim drowOption As DataRow = objMovement.dtblReport.Rows.Cast(Of DataRow).Single(Function(drow) drow("colReportDesc").ToString() = "ESOS 2024")
        ' Issued within FY2024, the option shows its 1,000 as granted and closes at 1,000 − 401 =
        ' 599, with no lapse.
        Assert.Equal({"1,000", "(401)", "0", "599"}, {drowOption("colExtra3"), drowOption("colExtra4"), drowOption("colExtra5"), drowOption("colExtra6")})
    End Sub

    <Fact>
    Public Sub WarrantLapseLowersItsBalance()
        Dim frm As frmWarrantLapse = Opened(Of frmWarrantLapse)()
        Assert.Equal({"frmWarrantLapse", "Warrant Lapse"}, {frm.Name, frm.Text})
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #9/30/2024#
        frm.txtNoOption.Text = "250"
        Assert.Equal({clsYesNo.strClsYesNoWrLapse}, Messages(Sub() frm.btnSave.PerformClick()))

        ' The lapse moves 250 from the warrant's balance into AmtRedemption and leaves
        ' AmtConverted at 0.
        Assert.Equal({750.0, 0.0, 250.0}, Balance(intWarrantID))
        Assert.Equal({1000.0, 0.0, 0.0}, Balance(intOptionID))
        ' A warrant lapse is stored with share type 21, where the option report tests seed an
        ' option lapse with 20.
        Assert.Equal(21, CInt(dtblMain("SELECT TypeOfShareID FROM OptionRedemption WHERE OptionID = ?", intWarrantID).Rows(0)(0)))
        Assert.Single(frm.dgvConv.Rows.Cast(Of DataGridViewRow))
    End Sub

    <Fact>
    Public Sub ExercisingMoreThanTheBalanceIsRefused()
        Dim frm As frmWarrantConv = Opened(Of frmWarrantConv)()
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #3/1/2025#
        frm.txtNoOption.Text = "1001"
        ' 1,001 is one more than the warrant's 1,000, so after the confirmation the save is
        ' stopped with the date and the available balance formatted as 1,000.
        Assert.Equal({clsYesNo.strClsYesNoConversion, clsErrorMsg.strClsErrorMsgInssuficient("01 Mar 2025", "1,000")}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal({1000.0, 0.0, 0.0}, Balance(intWarrantID))
        Assert.Equal(0, dtblMain("SELECT ID FROM OptionTrans").Rows.Count)
        Assert.Equal(1, frm.tcbConv.SelectedIndex)
    End Sub

    <Fact>
    Public Sub EditingAndDeletingAnExerciseMovesItsOptionsBack()
        Dim frm As frmOptionConv = Opened(Of frmOptionConv)()
        frm.btnaddnew.PerformClick()
        frm.dtpDate.Value = #6/3/2024#
        frm.txtNoOption.Text = "400"
        Messages(Sub() frm.btnSave.PerformClick())

        ' A double click on the exercise opens it for editing.
        DoubleClick(frm.dgvConv.Rows(0).Cells(3))
        ' The grid row brings back the 400 options and 600, the 1,000 issued less those 400.
        Assert.Equal({"400", "600"}, {frm.txtNoOption.Text, frm.txtBalance.Text})
        frm.txtNoOption.Text = "1000"
        ' Raising the exercise to 1,000 passes although only 600 remain, so the check counts the
        ' edited exercise's own 400 back into the balance.
        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal({0.0, 1000.0, 0.0}, Balance(intOptionID))
        ' 1,000 × 3 ÷ 2 = 1,500 shares replace the earlier 600.
        Assert.Equal(1500.0, CDbl(dtblMain("SELECT NoOfOrdShares FROM OptionTrans").Rows(0)(0)))

        Assert.Equal({clsYesNo.strClsYesNoConvDelete}, Messages(Sub() frm.btnDelete.PerformClick()))
        ' Deleting returns all 1,000 options to the balance and removes the exercise's price
        ' history row with it.
        Assert.Equal({1000.0, 0.0, 0.0}, Balance(intOptionID))
        Assert.Equal(0, dtblMain("SELECT OptionTransID FROM OptionTransHistoryExcercisePrice").Rows.Count)
        Assert.Empty(frm.dgvConv.Rows)
    End Sub

End Class

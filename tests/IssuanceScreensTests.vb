Imports FinEPS
Imports SolleZo

''' <summary>
''' The Issuance menu's screens: frmOption, frmWarrant, NonPrefFullMarketPriceFrm, PrefFullMarketPriceFrm
''' and IssueConvLSFrm, opened as mdlMenu.ShowForm opens them, on the
''' company of Company with the first full-market-price issue the issue screens require and one
''' subcategory of each kind.
''' </summary>
<Collection("FinEPS company")>
Public Class IssuanceScreensTests
    Inherits Company

    ''' <summary>
    ''' Each test starts from one ordinary-share issue of 1,000,000 on 1 Jan 2019. It is inserted in
    ''' the constructor, so it is present before any screen is opened.
    ''' </summary>
    Public Sub New()
        Execute("INSERT INTO OrdShare(SubCategoryID, TypeOfShareID, IssueDate, NoOfShares) VALUES(1, 1, #01 Jan 2019#, 1000000)")
    End Sub

    ''' <summary>
    ''' These are five subcategory rows given as SQL value lists, one for each kind of issue tested.
    ''' The tests refer to them by the leading ID: 2 ESOS, 3 Warrant A, 4 NCPS, 5 CLS A and 6 CPS A.
    ''' The name given here is the one later asserted in grids, combo lists and reports.
    ''' </summary>
    Protected Overrides Function SubCategories() As String()
        Return {"2, 'ESOS', 'ESOS', 4, 1", "3, 'Warrant A', 'Warrant A', 5, 1", "4, 'NCPS', 'NCPS', 6, 1", "5, 'CLS A', 'CLS A', 3, 0", "6, 'CPS A', 'CPS A', 2, 1"}
    End Function

    ''' <summary>Leaving the control as the user does, which runs its Validated and then its LostFocus handlers.</summary>
    Private Shared Sub Leave(ByVal ctl As Control)
        ' The protected On methods are called through reflection because a test cannot move real
        ' focus. Any handlers on these events therefore run synchronously inside the Messages call
        ' that wraps Leave.
        For Each strEvent As String In {"OnValidated", "OnLostFocus"}
            GetType(Control).GetMethod(strEvent, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(ctl, {EventArgs.Empty})
        Next
    End Sub

    ''' <summary>
    ''' Picks the five report columns that the listing asserts compare: description, From date, To
    ''' date, ratio and price. The index is zero-based, so row 0 is the report's header and the
    ''' periods start at 1.
    ''' </summary>
    Private Shared Function ReportLine(ByVal dtblReport As DataTable, ByVal i As Integer) As Object()
        Return {dtblReport.Rows(i)("colReportDesc"), dtblReport.Rows(i)("colPYrDil"), dtblReport.Rows(i)("colExtra1"), dtblReport.Rows(i)("colExtra2"), dtblReport.Rows(i)("colExtra3")}
    End Function

    ''' <summary>
    ''' Searches every nested container under frm, because searchAllChildren is True. This reaches
    ''' controls such as dtpFrom2 or btnRemove2 by name. An unknown name throws
    ''' IndexOutOfRangeException, because Find returns an empty array, and a control of another type
    ''' throws InvalidCastException.
    ''' </summary>
    Private Shared Function Ctl(Of T As Control)(ByVal frm As Form, ByVal strName As String) As T
        Return CType(frm.Controls.Find(strName, True)(0), T)
    End Function

    ''' <summary>
    ''' An issue of 1,000 dated 1 Jan 2020 expiring 31 Dec 2022 in two periods: 1 : 1 at 1.50 to
    ''' 31 Dec 2020, then 1 : 2 at 2.00 from 1 Jan 2021; the second row added with Next.
    ''' </summary>
    Private Sub EnterTwoPeriods(ByVal frm As frmOption, ByVal intSubID As Integer)
        frm.btnAddNew.PerformClick()
        frm.cboSub.SelectedValue = intSubID
        frm.dtpDate.Value = #1/1/2020#
        frm.txtNoIssue.Text = "1,000"
        frm.dtpExpiry.Value = #12/31/2022#
        ' Leaving the expiry box fills the first period's To date with the expiry. The assert
        ' checks this before the first period is cut short to 31 Dec 2020.
        Leave(frm.dtpExpiry)
        Assert.Equal(#12/31/2022#, frm.dtpTo1.Value)
        frm.dtpTo1.Value = #12/31/2020#
        frm.txtPrice1.Text = "1.50"
        frm.txtNoPS1.Text = "1"
        frm.txtNoOS1.Text = "1"
        ' Next raises only the new-row prompt. The added row starts the day after period 1 ends
        ' (31 Dec 2020 + 1 day = 1 Jan 2021) and runs to the expiry, as the two asserts after it
        ' check.
        Assert.Equal({clsYesNo.strClsYesNoNewRow}, Messages(Sub() frm.btnNext.PerformClick()))
        Assert.Equal(#1/1/2021#, Ctl(Of DateTimePicker)(frm, "dtpFrom2").Value)
        Assert.Equal(#12/31/2022#, Ctl(Of DateTimePicker)(frm, "dtpTo2").Value)
        ' The second row's controls are reached through Ctl, by name. This period is priced at
        ' 2.00 with sides 1 and 2, so it is reported as "1 : 2.000000".
        Ctl(Of TextBox)(frm, "txtPrice2").Text = "2.00"
        Ctl(Of TextBox)(frm, "txtNoPS2").Text = "1"
        Ctl(Of TextBox)(frm, "txtNoOS2").Text = "2"
    End Sub

    ''' <summary>
    ''' frmWarrant is cast to frmOption, so both cases drive the same controls. Report 11 lists the
    ''' option and report 12 the warrant. The ESOS name in the report carries its issue date, while
    ''' the warrant's does not.
    ''' </summary>
    <Theory>
    <InlineData("frmOption", 2, "ESOS_01 Jan 2020", 11)>
    <InlineData("frmWarrant", 3, "Warrant A", 12)>
    Public Sub IssueWithTwoPeriodsIsSavedListedAndReadByTheListingReport(ByVal strScreen As String, ByVal intSubID As Integer, ByVal strReportName As String, ByVal intReport As Integer)
        Dim frm As frmOption = CType(Opened(strScreen), frmOption)
        EnterTwoPeriods(frm, intSubID)
        ' Save raises the share-issue prompt and nothing else. Afterwards the screen is back on
        ' its first tab (index 0) with the new issue listed.
        Assert.Equal({clsYesNo.strClsYesNoShareIssue}, Messages(Sub() frm.btnSave.PerformClick()))

        Assert.Equal(0, frm.tcbOption.SelectedIndex)
        Dim dtbl As DataTable = CType(frm.dgvOption.DataSource, DataTable)
        Assert.Equal(1, dtbl.Rows.Count)
        ' Both the count and the balance hold the whole 1,000 typed as "1,000", because nothing
        ' has been exercised yet.
        Assert.Equal(1000.0, CDbl(dtbl.Rows(0)("NoOfOption")))
        Assert.Equal(1000.0, CDbl(dtbl.Rows(0)("OptionBalance")))
        Assert.Equal(#12/31/2022#, CDate(dtbl.Rows(0)("ExpiryDate")))

        ' Header, then one line a period, the issue named on the first.
        Dim dtblReport As DataTable = clsOtherLisRptIssuance.IssuanceReport(intReport)
        ' There are three rows: the header and one per period. The ratio is shown with six
        ' decimals and the price with four, so 1 : 2 at 2.00 reads "1 : 2.000000" and "2.0000".
        ' Only the first period's row carries the issue's name.
        Assert.Equal(3, dtblReport.Rows.Count)
        Assert.Equal({strReportName, "01 Jan 2020", "31 Dec 2020", "1 : 1.000000", "1.5000"}, ReportLine(dtblReport, 1))
        Assert.Equal({"", "01 Jan 2021", "31 Dec 2022", "1 : 2.000000", "2.0000"}, ReportLine(dtblReport, 2))
    End Sub

    <Fact>
    Public Sub EditedOptionKeepsOnlyThePeriodsLeftOnTheScreen()
        Dim frm As frmOption = Opened(Of frmOption)()
        EnterTwoPeriods(frm, 2)
        Messages(Sub() frm.btnSave.PerformClick())

        ' Double-clicking the Name cell opens the saved issue for editing on the second tab (index
        ' 1). Both periods are loaded back, with prices shown to four decimals.
        DoubleClick(frm.dgvOption.Rows(0).Cells("Name"))
        Assert.Equal(1, frm.tcbOption.SelectedIndex)
        Assert.Equal({"1.5000", "2.0000"}, {frm.txtPrice1.Text, Ctl(Of TextBox)(frm, "txtPrice2").Text})
        ' Removing period 2 stretches period 1 to the expiry, so its To date becomes 31 Dec 2022.
        ' After saving, report 11 holds the header and a single period from 1 Jan 2020 to 31 Dec
        ' 2022 at 1.5000.
        Assert.Equal({clsYesNo.strClsYesNoRemoveRow}, Messages(Sub() Ctl(Of Button)(frm, "btnRemove2").PerformClick()))
        Assert.Equal(#12/31/2022#, frm.dtpTo1.Value)
        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))

        Dim dtblReport As DataTable = clsOtherLisRptIssuance.IssuanceReport(11)
        Assert.Equal(2, dtblReport.Rows.Count)
        Assert.Equal({"ESOS_01 Jan 2020", "01 Jan 2020", "31 Dec 2022", "1 : 1.000000", "1.5000"}, ReportLine(dtblReport, 1))
    End Sub

    <Fact>
    Public Sub DeletedWarrantFreesItsSubcategory()
        Dim frm As frmOption = CType(Opened("frmWarrant"), frmOption)
        EnterTwoPeriods(frm, 3)
        Messages(Sub() frm.btnSave.PerformClick())
        ' Once saved, Warrant A is no longer offered in cboSub, whose list is now empty.
        Assert.Equal(0, CType(frm.cboSub.DataSource, DataTable).Rows.Count)

        ' Delete raises only its prompt. Afterwards the grid is empty, report 12 is back to its
        ' header alone, and Warrant A is offered again in cboSub.
        Assert.Equal({clsYesNo.strClsYesNoDelete}, Messages(Sub() frm.btnDelete.PerformClick()))
        Assert.Equal(0, CType(frm.dgvOption.DataSource, DataTable).Rows.Count)
        Assert.Equal(1, clsOtherLisRptIssuance.IssuanceReport(12).Rows.Count)
        Assert.Equal("Warrant A", CType(frm.cboSub.DataSource, DataTable).Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub OptionPartlyExercisedIsNotDeleted()
        Dim frm As frmOption = Opened(Of frmOption)()
        EnterTwoPeriods(frm, 2)
        Messages(Sub() frm.btnSave.PerformClick())
        ' The UPDATE has no WHERE and changes the single saved option, marking 100 of the 1,000 as
        ' converted with 900 left. With that, the delete prompt is followed by the refusal, and
        ' report 11 keeps its three rows.
        Execute("UPDATE Options SET AmtConverted = 100, OptionBalance = 900")

        Assert.Equal({clsYesNo.strClsYesNoDelete, clsErrorMsg.strClsErrorMsgDelSecurities("convert")}, Messages(Sub() frm.btnDelete.PerformClick()))
        Assert.Equal(3, clsOtherLisRptIssuance.IssuanceReport(11).Rows.Count)
    End Sub

    <Fact>
    Public Sub EditedOptionsExpiryBeforeItsLastExerciseIsRefused()
        Dim frm As frmOption = Opened(Of frmOption)()
        EnterTwoPeriods(frm, 2)
        Messages(Sub() frm.btnSave.PerformClick())
        ' Records an exercise of 100 on 1 Jun 2022 against OptionID 1, the only option saved.
        Execute("INSERT INTO OptionTrans(OptionID, TypeOfShareID, TransDate, NoOfCovOption) VALUES(1, 13, #01 Jun 2022#, 100)")

        DoubleClick(frm.dgvOption.Rows(0).Cells("Name"))
        ' 31 Mar 2022 falls before that exercise. Leaving the box gives the error naming 01 Jun
        ' 2022, and the expiry returns to the saved 31 Dec 2022.
        frm.dtpExpiry.Value = #3/31/2022#
        Assert.Equal({clsErrorMsg.strClsErrorMsgEditOPWRExpiryDate("01 Jun 2022")}, Messages(Sub() Leave(frm.dtpExpiry)))
        Assert.Equal(#12/31/2022#, frm.dtpExpiry.Value)
    End Sub

    <Fact>
    Public Sub OptionRevisedByAReverseSplitIsNotEdited()
        Dim frm As frmOption = Opened(Of frmOption)()
        EnterTwoPeriods(frm, 2)
        Messages(Sub() frm.btnSave.PerformClick())
        ' A reverse split on 1 Jun 2020 that revised the option, as clsReviseBtnFunction saves it.
        Execute("INSERT INTO OrdShare(SubCategoryID, TypeOfShareID, IssueDate, NoOfShares) VALUES(1, 5, #01 Jun 2020#, 500000)",
                "INSERT INTO ShareRevisionOption(OrdShareID, OptionID, OptionsSubCatID, OptionsIssueDate, OptionsFrom, OptionsTo, OptionsMktPrice, OptionsExecPrice, RevisionType) VALUES(2, 1, 2, #01 Jan 2020#, 1, 1, 1, 1, 5)")

        DoubleClick(frm.dgvOption.Rows(0).Cells("Name"))
        ' Any change reaches the check. The count goes from 1,000 to 1,200, the changes prompt
        ' comes first and the revised-issue refusal follows. The query then shows the database
        ' still holding 1,000.
        frm.txtNoIssue.Text = "1,200"
        Assert.Equal({clsYesNo.strClsYesNoChanges, clsErrorMsg.strClsErrorMsgRevisedNotAllowEdit}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(1000.0, CDbl(dtblMain("SELECT NoOfOption FROM Options").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub EditedLoanStocksExpiryBeforeItsLastConversionIsRefused()
        ' Sets up a loan stock issued 1 Jan 2024 and expiring 31 Dec 2026, with one conversion
        ' period over the whole term at 100 : 1. It also records a conversion of 100 loan stock
        ' into 1 share on 1 Jun 2025.
        Execute("INSERT INTO LoanStock(SubCategoryID, IssueDate, ExpiryDate, FaceValue, LoanStockBalance, Redeemable, Remarks, Interest, TypeOfShareID) VALUES(5, #01 Jan 2024#, #31 Dec 2026#, 100000, 100000, True, '', 5, 11)",
                "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo) VALUES(1, #01 Jan 2024#, #31 Dec 2026#, 100, 1)",
                "INSERT INTO LoanStockTrans(LoanStockID, LSRatioID, PeriodYearId, TransDate, NoOfLSShares, NoOfOrdShares, ActualConvRatioFrom, ActualConvRatioTo, MethodOfComputation, TypeOfShareID) VALUES(1, 1, 1, #01 Jun 2025#, 100, 1, 100, 1, 1, 12)")
        Dim frm As IssueConvLSFrm = Opened(Of IssueConvLSFrm)()
        DoubleClick(frm.dgvLoanStock.Rows(0).Cells("Name"))
        ' 31 Mar 2025 is before that conversion. The error names 01 Jun 2025 with "Conversion",
        ' and the expiry is put back to 31 Dec 2026.
        frm.dtpExpiry.Value = #3/31/2025#
        Assert.Equal({clsErrorMsg.strClsErrorMsgEditExpiryDate("01 Jun 2025", "Conversion")}, Messages(Sub() Leave(frm.dtpExpiry)))
        Assert.Equal(#12/31/2026#, frm.dtpExpiry.Value)
    End Sub

    <Fact>
    Public Sub ConvertiblePreferenceSharesFirstPeriodStartsOnItsIssueDate()
        Dim frm As PrefFullMarketPriceFrm = Opened(Of PrefFullMarketPriceFrm)()
        frm.btnAddNew.PerformClick()
        frm.cboSub.SelectedValue = 6
        frm.dtpDate.Value = #3/1/2020#
        ' The issue date is left before the expiry. The first period's From date then reads 1 Mar
        ' 2020, which is checked on screen and again in PrefShareRatio after Save.
        Leave(frm.dtpDate)
        frm.txtNoIssue.Text = "1,000"
        frm.txtPrice.Text = "1.00"
        frm.cboRed.SelectedItem = "Yes"
        frm.dtpExpiry.Value = #12/31/2022#
        Leave(frm.dtpExpiry)
        frm.txtNoPS1.Text = "1"
        frm.txtNoOS1.Text = "1"
        Assert.Equal(#3/1/2020#, frm.dtpFrom1.Value)
        Assert.Equal({clsYesNo.strClsYesNoShareIssue}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(#3/1/2020#, CDate(dtblMain("SELECT ConvStartDate FROM PrefShareRatio").Rows(0)(0)))
    End Sub

    ''' <summary>
    ''' The first loan stock, option or warrant, issued on 1 Jan 2024, is ShareID 1 in ImpactOfRevise,
    ''' as is preference share #1 (MainID 2); a new issue date moves only its own row.
    ''' </summary>
    <Theory>
    <InlineData("IssueConvLSFrm", "dgvLoanStock", 3, 5, 11)>
    <InlineData("frmOption", "dgvOption", 4, 2, 15)>
    <InlineData("frmWarrant", "dgvOption", 5, 3, 16)>
    Public Sub EditedIssueDateMovesOnlyItsOwnImpactRow(ByVal strScreen As String, ByVal strGrid As String, ByVal intMainID As Short, ByVal intSubID As Integer, ByVal intType As Short)
        ' The preference-share row also has ShareID 1, so only MainID tells the two ImpactOfRevise
        ' rows apart. The edit must leave this one at 1 Mar 2020.
        Execute("INSERT INTO ImpactOfRevise(ShareID, MainID, SubID, IssueDate, ShareImpact) VALUES(1, 2, 6, #01 Mar 2020#, 0)")
        ' For MainID 3, the loan stock, its issue, ratio and impact row are inserted directly. The
        ' option and warrant cases are left to Issued with their subcategory, type and MainID.
        If intMainID = 3 Then
            Execute("INSERT INTO LoanStock(SubCategoryID, IssueDate, ExpiryDate, FaceValue, LoanStockBalance, Redeemable, Remarks, Interest, TypeOfShareID) VALUES(5, #01 Jan 2024#, #31 Dec 2026#, 100000, 100000, True, '', 5, 11)",
                    "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo) VALUES(1, #01 Jan 2024#, #31 Dec 2026#, 100, 1)",
                    "INSERT INTO ImpactOfRevise(ShareID, MainID, SubID, IssueDate, ShareImpact) VALUES(1, 3, 5, #01 Jan 2024#, 0)")
        Else
            Issued(intSubID, intType, intMainID)
        End If
        Dim frm As Form = Opened(strScreen)
        DoubleClick(Ctl(Of DataGridView)(frm, strGrid).Rows(0).Cells("Name"))
        ' Moves the issue date from 1 Jan 2024 to 1 Feb 2024, and leaves the box so its handlers
        ' run before Save.
        Ctl(Of DateTimePicker)(frm, "dtpDate").Value = #2/1/2024#
        Leave(Ctl(Of DateTimePicker)(frm, "dtpDate"))
        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() Ctl(Of Button)(frm, "btnSave").PerformClick()))

        ' Ordering by MainID puts the preference row (2) first in every case, since the others are
        ' 3, 4 and 5. Each expected string joins MainID and the date in dd MMM yyyy form, for
        ' example "4 01 Feb 2024".
        Dim dtbl As DataTable = dtblMain("SELECT MainID, IssueDate FROM ImpactOfRevise ORDER BY MainID")
        Assert.Equal({"2 01 Mar 2020", intMainID & " 01 Feb 2024"}, dtbl.Rows.Cast(Of DataRow).Select(Function(drow) drow(0) & " " & CDate(drow(1)).ToString("dd MMM yyyy")))
    End Sub

    ''' <summary>Clearing the amount of an issue opened to edit and leaving the box, before Save checks it.</summary>
    <Theory>
    <InlineData("IssueConvLSFrm", "dgvLoanStock", "txtFacevalue")>
    <InlineData("PrefFullMarketPriceFrm", "dgvPreference", "txtNoIssue")>
    Public Sub ClearedAmountOfAnEditedIssueIsLeftWithoutAnError(ByVal strScreen As String, ByVal strGrid As String, ByVal strBox As String)
        ' A loan stock and a preference share are both inserted in every case, so whichever screen
        ' is opened has a row 0 to edit.
        Execute("INSERT INTO LoanStock(SubCategoryID, IssueDate, ExpiryDate, FaceValue, LoanStockBalance, Redeemable, Remarks, Interest, TypeOfShareID) VALUES(5, #01 Jan 2024#, #31 Dec 2026#, 100000, 100000, True, '', 5, 11)",
                "INSERT INTO LoanStockRatio(LoanStockID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo) VALUES(1, #01 Jan 2024#, #31 Dec 2026#, 100, 1)",
                "INSERT INTO PrefShare(SubCategoryID, IssueDate, ExpiryDate, IssuePrice, NoOfShares, PrefShareBalance, Redeemable, Remarks, Dividend, TypeOfShareID) VALUES(6, #01 Jan 2024#, #31 Dec 2026#, 1, 1000, 1000, True, '', 0, 9)",
                "INSERT INTO PrefShareRatio(PrefShareID, ConvStartDate, ConvEndDate, ConvRateFrom, ConvRateTo) VALUES(1, #01 Jan 2024#, #31 Dec 2026#, 1, 1)")
        Dim frm As Form = Opened(strScreen)
        DoubleClick(Ctl(Of DataGridView)(frm, strGrid).Rows(0).Cells("Name"))
        Dim txt As TextBox = Ctl(Of TextBox)(frm, strBox)
        txt.Text = ""
        ' An emptied amount left behind raises no message and stays empty, so any check on it
        ' happens only at Save.
        Assert.Empty(Messages(Sub() Leave(txt)))
        Assert.Equal("", txt.Text)
    End Sub

    ''' <summary>500,000 redeemable shares at 1.20 issued 1 Mar 2020, expiring 28 Feb 2025, 5% dividend.</summary>
    Private Function NonConvertibleIssued() As NonPrefFullMarketPriceFrm
        Dim frm As NonPrefFullMarketPriceFrm = Opened(Of NonPrefFullMarketPriceFrm)()
        frm.btnAddNew.PerformClick()
        frm.cboSub.SelectedValue = 4
        frm.dtpDate.Value = #3/1/2020#
        frm.txtNoIssue.Text = "500,000"
        frm.txtPrice.Text = "1.20"
        frm.cboRed.SelectedItem = "Yes"
        frm.dtpExpiry.Value = #2/28/2025#
        frm.txtDividend.Text = "5.00"
        ' Save raises only the share-issue prompt. The form is returned for each test to carry on
        ' with.
        Assert.Equal({clsYesNo.strClsYesNoShareIssue}, Messages(Sub() frm.btnSave.PerformClick()))
        Return frm
    End Function

    <Fact>
    Public Sub NonConvertiblePreferenceShareIsSavedWithItsBalanceAndListed()
        Dim frm As NonPrefFullMarketPriceFrm = NonConvertibleIssued()

        Dim dtbl As DataTable = CType(frm.dgvPreference.DataSource, DataTable)
        Assert.Equal(1, dtbl.Rows.Count)
        ' The grid holds counts as text with thousands separators and the expiry as dd MMM yyyy.
        ' On a new issue the balance equals the number issued.
        Assert.Equal({"NCPS", "500,000", "500,000", "28 Feb 2025"},
                     {dtbl.Rows(0)("Name"), dtbl.Rows(0)("NoOfShares"), dtbl.Rows(0)("PrefShareBalance"), dtbl.Rows(0)("ExpiryDate")})
        ' The subcategory now holds its issue and is offered no more.
        Assert.Equal(0, CType(frm.cboSub.DataSource, DataTable).Rows.Count)

        ' Report 9 holds the header and the NCPS row.
        Dim dtblReport As DataTable = clsOtherLisRptIssuance.IssuanceReport(9)
        Assert.Equal(2, dtblReport.Rows.Count)
        Assert.Equal("NCPS", dtblReport.Rows(1)("colReportDesc"))
    End Sub

    <Fact>
    Public Sub EditedNonConvertibleShareTakesItsBalanceAlong()
        Dim frm As NonPrefFullMarketPriceFrm = NonConvertibleIssued()
        DoubleClick(frm.dgvPreference.Rows(0).Cells("Name"))
        Assert.Equal({"500,000", "1.20", "Yes", "28 Feb 2025"}, {frm.txtNoIssue.Text, frm.txtPrice.Text, frm.cboRed.SelectedItem, frm.dtpExpiry.Text})
        ' The count goes from 500,000 to 600,000, and the grid shows the balance following it.
        frm.txtNoIssue.Text = "600,000"
        Assert.Equal({clsYesNo.strClsYesNoChanges}, Messages(Sub() frm.btnSave.PerformClick()))

        Dim dtbl As DataTable = CType(frm.dgvPreference.DataSource, DataTable)
        Assert.Equal({"600,000", "600,000"}, {dtbl.Rows(0)("NoOfShares"), dtbl.Rows(0)("PrefShareBalance")})
    End Sub

    <Fact>
    Public Sub DeletedNonConvertibleShareFreesItsSubcategory()
        Dim frm As NonPrefFullMarketPriceFrm = NonConvertibleIssued()
        ' Delete raises only its prompt. Report 9 drops to its header, and NCPS is offered again
        ' in cboSub.
        Assert.Equal({clsYesNo.strClsYesNoDelete}, Messages(Sub() frm.btnDelete.PerformClick()))
        Assert.Equal(0, CType(frm.dgvPreference.DataSource, DataTable).Rows.Count)
        Assert.Equal(1, clsOtherLisRptIssuance.IssuanceReport(9).Rows.Count)
        Assert.Equal("NCPS", CType(frm.cboSub.DataSource, DataTable).Rows(0)("Name"))
    End Sub

    <Fact>
    Public Sub ExpiryBeforeTheIssueDateIsRefused()
        Dim frm As frmOption = Opened(Of frmOption)()
        frm.btnAddNew.PerformClick()
        frm.cboSub.SelectedValue = 2
        frm.dtpDate.Value = #1/1/2020#
        frm.txtNoIssue.Text = "1,000"
        frm.txtPrice1.Text = "1.50"
        frm.txtNoPS1.Text = "1"
        frm.txtNoOS1.Text = "1"
        ' 30 Jun 2019 is before the 1 Jan 2020 issue date. Leaving the box gives the error at
        ' once, and Save gives it again after its prompt. Nothing is stored, and the screen stays
        ' on the entry tab (index 1).
        frm.dtpExpiry.Value = #6/30/2019#
        Assert.Equal({clsErrorMsg.strClsErrorMsgOrdExpiryMoreThanIssue}, Messages(Sub() Leave(frm.dtpExpiry)))

        Assert.Equal({clsYesNo.strClsYesNoShareIssue, clsErrorMsg.strClsErrorMsgOrdExpiryMoreThanIssue}, Messages(Sub() frm.btnSave.PerformClick()))
        Assert.Equal(0, CType(frm.dgvOption.DataSource, DataTable).Rows.Count)
        Assert.Equal(1, frm.tcbOption.SelectedIndex)
    End Sub

End Class

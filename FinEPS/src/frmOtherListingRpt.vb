' Builds listing reports from a form where the user picks one of four report groups (setup,
' issuance, conversion, transaction), then a report, and for some groups a fiscal year and a
' subcategory. Each radio button rebuilds the combo boxes through clearObj, and every later
' selection change blanks the report viewer so a shown report always matches the current choices.
' On display, validation gates prepareReport, which gathers the selected IDs and runs a modal
' loading form that is handed a new clsOtherListingRpt. After that form closes, reportViewer binds
' the object's dtblOtherListingReport table to the chosen RDLC file.
Imports Microsoft.Reporting.WinForms

Public Class frmOtherListingRpt

    ''' <summary>
    ''' Recreated on every prepareReport call; the loading form gets it and reportViewer later reads
    ''' its dtblOtherListingReport, so both steps must use the same instance.
    ''' </summary>
    Dim objPreReport As clsOtherListingRpt
    ''' <summary>
    ''' Loaded once at form load from system settings and passed unchanged to the loading form with
    ''' every report request.
    ''' </summary>
    Dim intPnLReportType As Int16

    ''' <summary>
    ''' Rebuilt on each report display; the viewer is reset first, so only one data source is ever
    ''' attached at a time.
    ''' </summary>
    Dim rdsOtherListingReport As ReportDataSource


    Private Sub frmOtherListingRpt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The viewer starts reset and disabled so nothing is shown until a report has been
        ' prepared.
        DisableReportViewer()
        GetSettingPreferences()

    End Sub

    Private Sub GetSettingPreferences()

        ' GetSystemSettings must run before sysArL is read, or element 1 would not hold the
        ' current setting.
        Call GetSystemSettings()
        intPnLReportType = sysArL(1)

    End Sub

    ''' <summary>
    ''' Reset drops the report definition and data sources, RefreshReport redraws the empty viewer,
    ''' and disabling it stops interaction until reportViewer enables it again.
    ''' </summary>
    Private Sub DisableReportViewer()
        With rptVw
            .Reset()
            .RefreshReport()
            .Enabled = False
        End With
    End Sub

    ''' <summary>
    ''' Returns every selector to a hidden, empty state so each radio button handler can build only
    ''' the controls its report group needs.
    ''' </summary>
    Private Sub clearObj()

        Call DisableReportViewer() 'reset report viewer


        With cboReport
            ' Clearing DataSource first is required because WinForms refuses to modify Items while
            ' a combo box is data-bound.
            .DataSource = Nothing
            .Items.Clear()
            .Visible = False
        End With

        With cboFiscalYear
            .DataSource = Nothing
            .Items.Clear()
            .Visible = False
        End With

        With cboSub 'Pref Share, Loan Stock Subcategory
            .DataSource = Nothing
            .Items.Clear()
            .Visible = False
        End With

        lblReport.Visible = False
        lblFiscalYear.Visible = False
        lblSub.Visible = False

    End Sub

    ''' <summary>
    ''' Fills the fiscal-year combo from PeriodYear with FiscalYear as text and ID as value;
    ''' validation treats a selected value of 0 as no year chosen.
    ''' </summary>
    Private Sub cboFinancialYearDetail()

        Dim strSQL As String

        strSQL = "SELECT * FROM PeriodYear"
        cboMainWithAddWord(cboFiscalYear, strSQL, "FiscalYear", "ID", "Please Select One")

    End Sub

    ''' <summary>
    ''' Setup has a single report, so its list is plain text items and its choice is read by
    ''' SelectedIndex (1) rather than by a value.
    ''' </summary>
    Private Sub rbtnSetup_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnSetup.CheckedChanged

        Call clearObj()

        With cboReport
            .Items.Add("Please Select One")
            .Items.Add("Subcategories Of Securities Setup")
            .SelectedIndex = 0
            .Visible = True
        End With

        lblReport.Visible = True

    End Sub

    ''' <summary>
    ''' The list is a DataTable so that each row carries a report ID that stays fixed whichever rows
    ''' the edition hides; prepareReport picks the RDLC by that ID, not by list position.
    ''' </summary>
    Private Sub rbtnIssuance_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnIssuance.CheckedChanged

        Dim shtCnt As Int16
        Dim dtblReport As New DataTable

        Call clearObj()

        With dtblReport
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("Report", GetType(String))

            ' IDs 0 to 7 are always added; 8, 9, 10 and 12 only in the professional edition. Row
            ' index equals ID only while no row was skipped.
            For shtCnt = 0 To 12
                Select Case shtCnt
                    Case 0
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Please Select One"

                    Case 1
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Full Market Price"

                    Case 2
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Bonus Issue"

                    Case 3
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Share Buy Back"

                    Case 4
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Share Split"

                    Case 5
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Reverse Share Split"

                    Case 6
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Biz Combination - Acquisition"

                    Case 7
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Right Issue"

                    Case 8
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Issue of Convertible  Preference Share"
                        End If

                    Case 9
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Issue of Non Convertible Preference Share"
                        End If

                    Case 10
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Issue of Convertible Loan Stock"
                        End If

                    ' In the non-professional edition IDs 8 to 10 are skipped, so this row lands
                    ' at index 8; writing through Rows.Count - 1 targets it while keeping ID 11.
                    ' Example: the list holds IDs 0–7, then index 8 gets ID 11 and "Issue of
                    ' Convertible Option".
                    Case 11
                        .Rows.Add()
                        If blnProfessionalEdition = True Then
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Issue of Convertible Option"
                        Else

                            .Rows(.Rows.Count - 1).Item("ID") = shtCnt
                            .Rows(.Rows.Count - 1).Item("Report") = "Issue of Convertible Option"

                        End If

                    Case 12
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Issue of Convertible Warrant"

                        End If

                End Select

            Next
        End With

        ' Setting DataSource can raise SelectedIndexChanged, which only resets the viewer and
        ' keeps the subcategory combo hidden, since Transaction is not checked.
        With cboReport
            .DataSource = dtblReport
            .DisplayMember = "Report"
            .ValueMember = "ID"
            .Visible = True
        End With

        lblReport.Visible = True

    End Sub

    ''' <summary>
    ''' Builds the conversion list the same way as issuance, then also requires a fiscal year, which
    ''' the issuance group does not.
    ''' </summary>
    Private Sub rbtnConversion_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnConversion.CheckedChanged

        Dim shtCnt As Int16
        Dim dtblReport As New DataTable

        Call clearObj()

        With dtblReport
            .Columns.Add("ID", GetType(Int16))
            .Columns.Add("REport", GetType(String))

            ' Outside the professional edition only IDs 0, 5 and 6 are added, at indices 0, 1 and
            ' 2, so SelectedIndex and SelectedValue differ for those rows.
            For shtCnt = 0 To 8
                Select Case shtCnt
                    Case 0
                        .Rows.Add()
                        .Rows(shtCnt).Item("ID") = shtCnt
                        .Rows(shtCnt).Item("Report") = "Please Select One"

                    Case 1
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Preference Share to Ordinary Share Conversion"
                        End If

                    Case 2
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Preference Share Redemption"
                        End If

                    Case 3
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Loan Stock to Ordinary Share Conversion"
                        End If

                    Case 4
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Loan Stock Redemption"
                        End If


                    ' The non-professional branch appends the row and fills it through Rows.Count
                    ' - 1. Example: with rows 1–4 skipped, "Option to Ordinary Share Conversion"
                    ' sits at index 1 with ID 5.
                    Case 5
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Option to Ordinary Share Conversion"
                        Else

                            .Rows.Add()
                            .Rows(.Rows.Count - 1).Item("ID") = shtCnt
                            .Rows(.Rows.Count - 1).Item("Report") = "Option to Ordinary Share Conversion"

                        End If

                    Case 6
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Option Lapse"
                        Else
                            .Rows.Add()
                            .Rows(.Rows.Count - 1).Item("ID") = shtCnt
                            .Rows(.Rows.Count - 1).Item("Report") = "Option Lapse"
                        End If

                    Case 7
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Warrant to Ordinary Share Conversion"
                        End If

                    Case 8
                        If blnProfessionalEdition = True Then
                            .Rows.Add()
                            .Rows(shtCnt).Item("ID") = shtCnt
                            .Rows(shtCnt).Item("Report") = "Warrant Lapse"
                        End If

                End Select

            Next
        End With

        With cboReport
            .DataSource = dtblReport
            .DisplayMember = "Report"
            .ValueMember = "ID"
            .Visible = True
        End With
        lblReport.Visible = True

        ' The year list is reloaded on each switch because clearObj emptied it.
        Call cboFinancialYearDetail()

        lblFiscalYear.Visible = True
        cboFiscalYear.Visible = True

    End Sub

    ''' <summary>
    ''' Transaction reports are plain text items, so prepareReport and validation identify them by
    ''' SelectedIndex 1 to 3.
    ''' </summary>
    Private Sub rbtnTransaction_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnTransaction.CheckedChanged

        Call clearObj()

        With cboReport
            .Items.Add("Please Select One")
            .Items.Add("Dividend/Interest/Bond Discount Schedule")
            .Items.Add("Net Profit and Loss Data Entry")
            .Items.Add("Other EPS Adjustments on Earnings")
            .SelectedIndex = 0
            .Visible = True
        End With
        lblReport.Visible = True

        Call cboFinancialYearDetail()

        lblFiscalYear.Visible = True
        cboFiscalYear.Visible = True

    End Sub

    ''' <summary>
    ''' Any change of report blanks the viewer; the subcategory selector is shown only for the
    ''' transaction report at index 1 (dividend/interest/bond discount schedule) and is refilled
    ''' each time that report is chosen.
    ''' </summary>
    Private Sub cboReport_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboReport.SelectedIndexChanged

        Call DisableReportViewer()

        If rbtnTransaction.Checked = True And cboReport.SelectedIndex = 1 Then
            Call cboSubFunction()
            cboSub.Visible = True
            lblSub.Visible = True
        Else
            cboSub.Visible = False
            lblSub.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the subcategory combo with string keys that carry both a type tag and the subcategory
    ''' ID. Example: a row with MainCategoryID 3 and ID 5 gets "ls|" followed by the text of str(5),
    ''' while MainCategoryID 2 or 6 rows get "pref|". Only rows with NewCategory = 0 are listed.
    ''' </summary>
    Private Sub cboSubFunction()

        Dim strSQL As String
        Dim dtblSub As DataTable
        Dim drowSub As DataRow

        strSQL = "SELECT " & _
                "'pref|' + str(ID) AS ID, Name " & _
                "FROM " & _
                "SubCategory " & _
                "WHERE " & _
                "MainCategoryID In (2,6) " & _
                "AND NewCategory = 0 " & _
                "UNION " & _
                "SELECT " & _
                "'ls|' + str(ID) AS ID, Name " & _
                "FROM " & _
                "SubCategory " & _
                "WHERE " & _
                "MainCategoryID = 3 " & _
                "AND NewCategory = 0 " & _
                "ORDER BY ID"

        ' The ORDER BY applies to the whole UNION, so rows are sorted by the tagged string key and
        ' all "ls|" rows come before "pref|" rows.
        dtblSub = dtblMain(strSQL)

        ' "All" is inserted at position 0 first, and the placeholder is then inserted ahead of it,
        ' giving the order placeholder, All, then the query rows.
        drowSub = dtblSub.NewRow()
        drowSub(0) = "all|0"
        drowSub(1) = "All"
        dtblSub.Rows.InsertAt(drowSub, 0)

        drowSub = dtblSub.NewRow()
        ' The placeholder key "0" has no tag; validation rejects it by index 0 rather than by this
        ' value.
        drowSub(0) = "0"
        drowSub(1) = "Please Select One"
        dtblSub.Rows.InsertAt(drowSub, 0)

        With cboSub
            .DataSource = dtblSub
            .DisplayMember = "Name"
            .ValueMember = "ID"
            .SelectedIndex = 0
        End With

    End Sub

    ''' <summary>
    ''' A new year makes any shown report stale, so the viewer is cleared.
    ''' </summary>
    Private Sub cboFiscalYear_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboFiscalYear.SelectedIndexChanged

        Call DisableReportViewer()

    End Sub

    Private Sub cboSub_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboSub.SelectedIndexChanged

        Call DisableReportViewer()

    End Sub

    ''' <summary>
    ''' This form and the MDI parent are disabled while validating and building the report, so no
    ''' other input arrives during the modal loading step; both paths re-enable them.
    ''' </summary>
    Private Sub btnDisplayReport_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayReport.Click
        Me.Enabled = False
        frmMDI.Enabled = False

        If validation() = False Then
            Me.Enabled = True
            frmMDI.Enabled = True
        Else
            Call prepareReport()
            Me.Enabled = True
            frmMDI.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' Shows one message for the first missing choice and returns False; it returns True only when
    ''' every selector the checked group uses has a real choice.
    ''' </summary>
    Private Function validation() As Boolean

        If rbtnSetup.Checked = False And rbtnConversion.Checked = False And rbtnIssuance.Checked = False And rbtnTransaction.Checked = False Then
            MsgBox(strClsErrorMsgRReportType, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False

        ElseIf rbtnSetup.Checked = True Then

            If cboReport.SelectedIndex = 0 Then
                MsgBox(strClsErrorMsgRReport, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If

        ElseIf rbtnIssuance.Checked = True Then

            ' Issuance is checked by value because its placeholder row has ID 0 at index 0 in
            ' every edition.
            If cboReport.SelectedValue = 0 Then
                MsgBox(strClsErrorMsgRReport, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If

        ElseIf rbtnConversion.Checked = True Then

            If cboReport.SelectedIndex = 0 Then
                MsgBox(strClsErrorMsgRReport, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If

            ' A fiscal-year value of 0 is taken as no year chosen.
            If cboFiscalYear.SelectedValue = 0 Then
                MsgBox(strClsErrorMsgRFiscalYear, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If

        ElseIf rbtnTransaction.Checked = True Then

            If cboReport.SelectedIndex = 0 Then
                MsgBox(strClsErrorMsgRReport, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If

            If cboFiscalYear.SelectedValue = 0 Then
                MsgBox(strClsErrorMsgRFiscalYear, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If

            ' The subcategory is required only for the schedule report; index 0 is the
            ' placeholder, while index 1 ("All") is accepted.
            If cboReport.SelectedIndex = 1 Then

                If cboSub.SelectedIndex = 0 Then
                    MsgBox(strClsErrMsgComSubCat, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Return False
                End If

            End If
        End If

        Return True

    End Function

    ''' <summary>
    ''' Collects report name, report ID, fiscal year and subcategory key for the checked group.
    ''' Values the group does not use stay 0 or an empty string when passed to the loading form.
    ''' </summary>
    Private Sub prepareReport()

        Dim intReportID As Integer
        Dim intFiscalYear As Integer
        Dim strSubID As String
        Dim strReportName As String = ""

        intReportID = 0
        intFiscalYear = 0
        strSubID = ""

        objPreReport = New clsOtherListingRpt

        If rbtnSetup.Checked Then

            strReportName = "Setup"
            ' Setup and Transaction lists have no ValueMember, so their position is the report ID.
            intReportID = cboReport.SelectedIndex

        ElseIf rbtnIssuance.Checked Then

            strReportName = "Issuance"
            ' Issuance and Conversion use the row ID, which stays stable when the edition hides
            ' rows. Example: outside the professional edition "Option Lapse" is index 2 but ID 6.
            intReportID = cboReport.SelectedValue

        ElseIf rbtnConversion.Checked Then

            strReportName = "Conversion"
            intReportID = cboReport.SelectedValue
            intFiscalYear = cboFiscalYear.SelectedValue

        ElseIf rbtnTransaction.Checked Then

            strReportName = "Transaction"
            intReportID = cboReport.SelectedIndex
            If cboReport.SelectedIndex = 1 Then
                ' The subcategory key is the tagged string, such as "all|0" or a "pref|"/"ls|"
                ' key, and is passed as is.
                strSubID = cboSub.SelectedValue
            End If
            intFiscalYear = cboFiscalYear.SelectedValue

        End If

        Try

            ' ShowDialog blocks until the loading form closes, so objPreReport's table is ready
            ' before reportViewer binds it below; Using disposes that form afterwards.
            Using rptLoadingFrom As New frmOtherListingRptLoading(strReportName, intReportID, intFiscalYear, strSubID, intPnLReportType, objPreReport)
                rptLoadingFrom.ShowDialog()
            End Using

            If rbtnSetup.Checked Then
                Call reportViewer("rptOtherListingSubCategory.rdlc", "FinEPS Subcategories Of Securities Setup Listing Report")

            ElseIf rbtnIssuance.Checked Then

                ' The RDLC file is chosen by row ID, so each ID must keep matching the same report
                ' text set in rbtnIssuance_CheckedChanged.
                If cboReport.SelectedValue = 1 Then
                    Call reportViewer("rptOtherListingFMP.rdlc", "FinEPS Full Market Price Listing Report")
                ElseIf cboReport.SelectedValue = 2 Then
                    Call reportViewer("rptOtherListingBI.rdlc", "FinEPS Bonus Issue Listing Report")
                ElseIf cboReport.SelectedValue = 3 Then
                    Call reportViewer("rptOtherListingSBB.rdlc", "FinEPS Share Buy Back & Resale of Treasury Shares Listing Report")
                ElseIf cboReport.SelectedValue = 4 Then
                    Call reportViewer("rptOtherListingSP.rdlc", "FinEPS Share Split Listing Report")
                ElseIf cboReport.SelectedValue = 5 Then
                    Call reportViewer("rptOtherListingRSP.rdlc", "FinEPS Reverse Share Split Listing Report")
                ElseIf cboReport.SelectedValue = 6 Then
                    Call reportViewer("rptOtherListingBCA.rdlc", "FinEPS Biz Combination - Acquisition Listing Report")
                ElseIf cboReport.SelectedValue = 7 Then
                    Call reportViewer("rptOtherListingRI.rdlc", "FinEPS Right Issue Listing Report")

                ElseIf cboReport.SelectedValue = 8 Then
                    Call reportViewer("rptOtherListingIssueConvPref.rdlc", "FinEPS Issue of Convertible Preference Share Listing Report")
                ElseIf cboReport.SelectedValue = 9 Then
                    Call reportViewer("rptOtherListingIssueNonConvPref.rdlc", "FinEPS Issue of Non Convertible Preference Share Listing Report")

                ElseIf cboReport.SelectedValue = 10 Then
                    Call reportViewer("rptOtherListingIssueLoanStock.rdlc", "FinEPS Issue of Convertible Loan Stock Listing Report")

                ElseIf cboReport.SelectedValue = 11 Then
                    Call reportViewer("rptOtherListingIssueOption.rdlc", "FinEPS Issue of Convertible Option Listing Report")

                ElseIf cboReport.SelectedValue = 12 Then
                    Call reportViewer("rptOtherListingIssueWarrant.rdlc", "FinEPS Issue of Convertible Warrant Listing Report")

                End If

            ElseIf rbtnConversion.Checked Then

                ' Conversion IDs 1 to 8 map to the RDLC files in the same order as the rows built
                ' in rbtnConversion_CheckedChanged.
                If cboReport.SelectedValue = 1 Then
                    Call reportViewer("rptOtherListingConvPref.rdlc", "FinEPS Preference Share to Ordinary Share Conversion Listing Report")
                ElseIf cboReport.SelectedValue = 2 Then
                    Call reportViewer("rptOtherListingPrefRedemp.rdlc", "FinEPS Preference Share Redemption Listing Report")
                ElseIf cboReport.SelectedValue = 3 Then
                    Call reportViewer("rptOtherListingConvLS.rdlc", "FinEPS Loan Stock to Ordinary Share Conversion Listing Report")
                ElseIf cboReport.SelectedValue = 4 Then
                    Call reportViewer("rptOtherListingLSRedemp.rdlc", "FinEPS Loan Stock Redemption Listing Report")
                ElseIf cboReport.SelectedValue = 5 Then
                    Call reportViewer("rptOtherListingOptionConv.rdlc", "FinEPS Option to Ordinary Share Conversion Listing Report")
                ElseIf cboReport.SelectedValue = 6 Then
                    Call reportViewer("rptOtherListingOptionLapse.rdlc", "FinEPS Option Lapse Listing Report")
                ElseIf cboReport.SelectedValue = 7 Then
                    Call reportViewer("rptOtherListingWarrantConv.rdlc", "FinEPS Warrant to Ordinary Share Conversion Listing Report")
                ElseIf cboReport.SelectedValue = 8 Then
                    Call reportViewer("rptOtherListingWarrantLapse.rdlc", "FinEPS Warrant Lapse Listing Report")
                End If

            ElseIf rbtnTransaction.Checked Then

                ' Transaction reports map by list position: 1 schedule, 2 profit and loss entry, 3
                ' other adjustments.
                If cboReport.SelectedIndex = 1 Then
                    Call reportViewer("rptOtherListingIssueDiv.rdlc", "FinEPS Dividend/Interest/Bond Discount Schedule Listing Report")

                ElseIf cboReport.SelectedIndex = 2 Then
                    Call reportViewer("rptOtherListingPnL.rdlc", "FinEPS Net Profit and Loss Data Entry Listing Report")

                ElseIf cboReport.SelectedIndex = 3 Then
                    Call reportViewer("rptOtherListingAdjustment.rdlc", "FinEPS Other EPS Adjustments on Earnings Listing Report")

                End If

            End If

        Catch ex As Exception
            ' Any error from the loading form or from report setup is shown in full text and
            ' leaves the viewer as it was before, which is reset and disabled.
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
        End Try

    End Sub

    ''' <summary>
    ''' Loads an RDLC from the application's rdlc folder in local mode and binds
    ''' objPreReport.dtblOtherListingReport under the dataset name the report files expect. It then
    ''' passes the report title and company name as parameters.
    ''' </summary>
    Private Sub reportViewer(ByVal strRdlc As String, ByVal strReportName As String)

        ' Upper bound 1 gives two slots, one for each parameter set below.
        Dim rptParam(1) As ReportParameter

        With rptVw
            ' Resetting first clears the previous report's data sources, so the Add below never
            ' leaves two sources bound.
            .Reset()
            .ProcessingMode = ProcessingMode.Local

            ' In the trial version the viewer hides its print and export buttons; otherwise both
            ' are shown.
            If blnTrialVersion = True Then
                .ShowPrintButton = False
                .ShowExportButton = False
            Else
                .ShowPrintButton = True
                .ShowExportButton = True
            End If

            .LocalReport.ReportPath = Application.StartupPath & "\rdlc\FinEPS Other Listing Report\" & strRdlc
            ' "ds_dtblOtherListingReport" must match the dataset name inside each RDLC file, or
            ' the report cannot find its data.
            rdsOtherListingReport = New ReportDataSource("ds_dtblOtherListingReport", objPreReport.dtblOtherListingReport)

            rptParam(0) = New ReportParameter("ReportName", strReportName)
            rptParam(1) = New ReportParameter("CompanyName", strCompanyName)

            ' Parameters are set after ReportPath because they are checked against that report's
            ' definition.
            .LocalReport.SetParameters(rptParam)

            .LocalReport.DataSources.Add(rdsOtherListingReport)
            .RefreshReport()

            ' The viewer is enabled only here, after a report has loaded; every selection change
            ' disables it again.
            .Enabled = True

        End With

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        ' closeForm is given this form and does the actual closing.
        Call closeForm(Me)

    End Sub
End Class

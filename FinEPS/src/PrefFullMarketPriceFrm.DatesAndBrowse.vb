' Validates and keeps consistent the dated tiers of a preference share's conversion schedule, and
' loads the share list with its conversion and redemption grids. Each tier is six controls
' registered in htbl by name, so htbl.Count / 6 is the tier count and tier n's pickers are looked
' up as "dtpFrom" & n and "dtpTo" & n. Date changes flow forward: the first tier starts at the
' issue date, the last ends at the expiry, and each later tier starts the day after the previous
' one ends. In edit mode, expiry and tier end dates may not move before the share's latest
' conversion, redemption or dividend activity, and a rejected change is reverted from the selected
' grid row.
Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Keeps the first tier's start date equal to the issue date whenever the issue date picker
    ''' loses focus.
    ''' </summary>
    Private Sub dtpDate_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpDate.LostFocus
        dtpFrom1.Value = dtpDate.Value
    End Sub

    Private Sub dtpExpiry_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpExpiry.Validated

        ' Six controls per tier, so a table of 12 entries gives i = 2, the index of the last tier.
        Dim i As Short = htbl.Count / 6
        If intMode = EPSLibrary.FormMode.Add Then
            ' A new share must expire strictly after its issue date; on failure the last tier's
            ' end date is left as it was.
            If dtpDate.Value >= dtpExpiry.Value Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRedempMoreThanDI, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
            ' In add mode the last tier's end date is set to the expiry date.
            htbl("dtpTo" & i).value = dtpExpiry.Value
        ElseIf intMode = EPSLibrary.FormMode.Edit Then ' Edit


            Dim strError As String 'Store error message
            Dim strDateIssueTo As String = ""
            Dim strBModule As String = ""
            Dim strModuleName As String = ""
            Dim strConversionDate As String
            Dim strRedeemDate As String
            Dim strDividendDate As String

            ' Latest conversion and redemption dates recorded against the selected share; the
            ' expiry may not fall before them.
            strConversionDate = clsCommon.checkPSLSMaxTransactionDate("pref", "Conversion", dgvPreference.CurrentRow.Cells("ID").Value)
            strRedeemDate = clsCommon.checkPSLSMaxTransactionDate("pref", "Redeem", dgvPreference.CurrentRow.Cells("ID").Value)

            ' Dividend checking
            With dgvPreference
                ' A share with no expiry shows N/A, so the sentinel date is put back temporarily
                ' for CDate to parse, then restored below so the grid display is unchanged.
                If .CurrentRow.Cells("ExpiryDate").Value = "N/A" Then
                    .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999"
                End If
                strDividendDate = EPSLibrary.getLatestDivDate("Dividend", dgvPreference.CurrentRow.Cells("ID").Value)
                ' When the latest dividend falls in the expiry year, at or after the expiry month,
                ' the stored expiry date is used instead. Example: dividend 20 Nov 2022 with
                ' expiry 30 Sep 2022 becomes 30 Sep 2022, so such a dividend can block an earlier
                ' expiry but not the current one.
                If Format(CDate(strDividendDate), "yyyy") = Format(CDate(.CurrentRow.Cells("ExpiryDate").Value), "yyyy") Then
                    If CInt(Format(CDate(strDividendDate), "MM")) >= CInt(Format(CDate(.CurrentRow.Cells("ExpiryDate").Value), "MM")) Then
                        strDividendDate = clsLibrary.formatDate(.CurrentRow.Cells("ExpiryDate").Value)
                    End If
                End If
                If .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999" Then
                    .CurrentRow.Cells("ExpiryDate").Value = "N/A"
                End If
            End With
            ' End Dividend checking

            ' Conversion & Redeem checking
            If CDate(strConversionDate) > CDate(strRedeemDate) Then
                ' strDateIssueTo becomes the later of the conversion and redemption dates; on a
                ' tie the redemption date is taken, which is the same date.
                strDateIssueTo = strConversionDate
            Else
                strDateIssueTo = strRedeemDate
            End If
            ' Conversion & Redeem checking

            ' Compare Transaction date & Dividend date
            If CDate(strDateIssueTo) > CDate(strDividendDate) Then
                ' strBModule is the latest of all three activity dates. Example: conversion 15 Mar
                ' 2020, redemption 1 Jun 2020 and dividend 10 Apr 2020 give 1 Jun 2020; an expiry
                ' of 30 May 2020 is then rejected and reported as Redemption.
                strBModule = strDateIssueTo
            Else
                strBModule = strDividendDate
            End If
            ' Compare Transaction date & Dividend date


            ' Condition checking

            If CDate(strBModule) > CDate(dtpExpiry.Text) Then

                ' The module is named by matching the latest date back to its source, checking
                ' conversion first, so a date shared by several modules reports the first match.
                If CDate(strBModule) = CDate(strConversionDate) Then ' Conversion module
                    strModuleName = "Conversion"
                ElseIf CDate(strBModule) = CDate(strRedeemDate) Then ' Redeem module
                    strModuleName = "Redemption"
                ElseIf CDate(strBModule) = CDate(strDividendDate) Then ' Dividend module
                    strModuleName = "Dividend"
                End If

                strError = clsErrorMsg.strClsErrorMsgEditExpiryDate(clsLibrary.formatDate(strBModule), strModuleName)
                MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

                ' Revert when error message is being prompt
                With dgvPreference
                    If .CurrentRow.Cells("ExpiryDate").Value = "N/A" Then
                        .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999"
                    End If
                    ' Revert: the expiry picker and the last tier's end date both go back to the
                    ' value still stored in the grid row, so the form matches the saved record.
                    dtpExpiry.Text = clsLibrary.formatDate(.CurrentRow.Cells("ExpiryDate").Value)
                    htbl("dtpTo" & i).text = .CurrentRow.Cells("ExpiryDate").Value
                    If .CurrentRow.Cells("ExpiryDate").Value = "31 Dec 2999" Then
                        .CurrentRow.Cells("ExpiryDate").Value = "N/A"
                    End If
                End With
                ' End revert

                Exit Sub
            Else
                ' Accepted edit: the last tier's end date follows the new expiry.
                htbl("dtpTo" & i).text = dtpExpiry.Text
            End If

        End If

    End Sub

    ''' <summary>
    ''' Checks the first tier's end date against issue date, expiry and its own start, in that
    ''' order, showing only the first failure; later tiers' start dates are recomputed only when all
    ''' checks pass.
    ''' </summary>
    Private Sub dtpTo1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtpTo1.Validated

        Dim strError As String 'Store error message
        Dim s1 As Short
        Dim i As Short = htbl.Count / 6
        Dim strConversionDate As String
        Dim strRedeemDate As String
        Dim strDateIssueTo As String

        If (dtpTo1.Value < dtpDate.Value) Then
            ' To Date must be greater than Issue Date
            strError = clsErrorMsg.strClsErrorMsgToGreaterIssue(1)
            MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf (dtpTo1.Value > dtpExpiry.Value) Then
            ' To Date must be earlier than Redemption
            strError = clsErrorMsg.strClsErrorMsgToEarlierRedemp(1)
            MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        ElseIf (dtpTo1.Value <= dtpFrom1.Value) Then
            ' To Date must be greater than From Date
            strError = clsErrorMsg.strClsErrorMsgToGreaterFrom(1)
            MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
        Else
            If intMode = EPSLibrary.FormMode.Edit Then ' Edit

                ' In edit mode the first tier cannot end before the latest conversion or
                ' redemption already recorded for the share.
                strConversionDate = clsCommon.checkPSLSMaxTransactionDate("pref", "Conversion", dgvPreference.CurrentRow.Cells("ID").Value)
                strRedeemDate = clsCommon.checkPSLSMaxTransactionDate("pref", "Redeem", dgvPreference.CurrentRow.Cells("ID").Value)

                strDateIssueTo = ""

                If CDate(strConversionDate) > CDate(strRedeemDate) Then
                    strDateIssueTo = strConversionDate
                Else
                    strDateIssueTo = strRedeemDate
                End If

                If CDate(strDateIssueTo) > CDate(dtpTo1.Text) Then
                    ' revert cell back
                    strError = clsErrorMsg.strClsErrorMsgToGreaterCR(1, clsLibrary.formatDate(strDateIssueTo))
                    MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

                    With dgvPreference
                        ' Same N/A swap as in the expiry handler, here with the month-first
                        ' sentinel text, before dtpTo1 is reset to the stored expiry date.
                        If .CurrentRow.Cells("ExpiryDate").Value = "N/A" Then
                            .CurrentRow.Cells("ExpiryDate").Value = "12/31/2999"
                        End If
                        dtpTo1.Text = clsLibrary.formatDate(.CurrentRow.Cells("ExpiryDate").Value)
                        If .CurrentRow.Cells("ExpiryDate").Value = "12/31/2999" Then
                            .CurrentRow.Cells("ExpiryDate").Value = "N/A"
                        End If
                    End With
                    Exit Sub
                End If

            End If

            ' Cascade: each later tier starts one day after the previous tier ends, e.g. tier 1
            ' ending 30 Jun 2021 makes tier 2 start 1 Jul 2021. Tier 1's start is not touched
            ' here.
            For s1 = 2 To i
                htbl("dtpFrom" & s1).Text = FormatDateTime(DateAdd("d", 1, htbl("dtpTo" & s1 - 1).Text), DateFormat.LongDate)
            Next
        End If
    End Sub

    ''' <summary>
    ''' Checks tiers 2 to the last: each must end after it starts and no later than the expiry; the
    ''' loop stops at the first failing tier so its number appears in the message.
    ''' </summary>
    Private Sub dtpTo_Validated(ByVal sender As Object, ByVal e As System.EventArgs)

        Dim s1 As Short
        Dim i As Short = htbl.Count / 6
        Dim strConversionDate As String
        Dim strRedeemDate As String
        Dim strDateIssueTo As String
        Dim strError As String

        For s1 = 2 To i
            If CDate(htbl("dtpTo" & s1).text) <= CDate(htbl("dtpFrom" & s1).Text) Then
                ' To Date must be greater than From Date
                strError = clsErrorMsg.strClsErrorMsgToGreaterFrom(s1)
                MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
            If CDate(htbl("dtpTo" & s1).text) > CDate(dtpExpiry.Text) Then
                ' To Date must be earlier than Redemption
                strError = clsErrorMsg.strClsErrorMsgToEarlierRedemp(s1)
                MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                Exit Sub
            End If
        Next

        If intMode = EPSLibrary.FormMode.Edit Then ' Edit

            strConversionDate = clsCommon.checkPSLSMaxTransactionDate("pref", "Conversion", dgvPreference.CurrentRow.Cells("ID").Value)
            strRedeemDate = clsCommon.checkPSLSMaxTransactionDate("pref", "Redeem", dgvPreference.CurrentRow.Cells("ID").Value)

            strDateIssueTo = ""

            If CDate(strConversionDate) > CDate(strRedeemDate) Then
                strDateIssueTo = strConversionDate
            Else
                strDateIssueTo = strRedeemDate
            End If

            ' Only the last tier's end date is held against the latest conversion or redemption
            ' date; on failure it is reset to the stored expiry.
            If CDate(strDateIssueTo) > CDate(htbl("dtpTo" & i).text) Then
                strError = clsErrorMsg.strClsErrorMsgToGreaterCR(i, clsLibrary.formatDate(strDateIssueTo))
                MsgBox(strError, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

                ' revert cell back
                With dgvPreference
                    If .CurrentRow.Cells("ExpiryDate").Value = "N/A" Then
                        .CurrentRow.Cells("ExpiryDate").Value = "12/31/2999"
                    End If
                    htbl("dtpTo" & i).text = clsLibrary.formatDate(.CurrentRow.Cells("ExpiryDate").Value)
                    If .CurrentRow.Cells("ExpiryDate").Value = "12/31/2999" Then
                        .CurrentRow.Cells("ExpiryDate").Value = "N/A"
                    End If
                End With

                Exit Sub
            End If

        End If


        ' Reached only when every check above passed, rebuilding each later tier's start from its
        ' predecessor's end.
        For s1 = 2 To i
            htbl("dtpFrom" & s1).text = FormatDateTime(DateAdd("d", 1, htbl("dtpTo" & s1 - 1).text), DateFormat.LongDate)
        Next

    End Sub

    Private Sub PrefFullMarketPriceFrm_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' Registers the first tier's six controls by name; the handlers divide htbl.Count by six,
        ' so a per-tier control added to the form must be registered here as well.
        With htbl
            .Clear()
            .Add(txtRatio1.Name, txtRatio1)
            .Add(dtpFrom1.Name, dtpFrom1)
            .Add(dtpTo1.Name, dtpTo1)
            .Add(txtNoPS1.Name, txtNoPS1)
            .Add(txtNoOS1.Name, txtNoOS1)
            .Add(btnRemove1.Name, btnRemove1)
        End With
        Subcategory()

        ' Loading the grid sets intSclick to the first share's ID, which the next call uses to
        ' choose the conversion and redemption rows shown.
        refreshDataGridview()
        refreshdatagridRatio(intSclick)

    End Sub

    Private Sub refreshDataGridview()

        Dim strSql As String
        Dim dtblMain As DataTable
        Dim dtblPref As DataTable
        Dim i As Integer
        Dim drowNew As DataRow

        ' With a data lock, only shares expiring on or after the lock date are listed; the value
        ' is embedded as a #-delimited date literal.
        If EPSLibrary.blnDataLock Then
            strSql = "SELECT PrefShare.ID, SubCategoryID, Name, IssueDate, IssuePrice, NoOfShares, AmtConverted, AmtRedemption, " & _
                             "PrefShareBalance, ExpiryDate, Redeemable FROM PrefShare INNER JOIN SubCategory ON " & _
                             "PrefShare.SubCategoryID = SubCategory.ID WHERE TypeOfShareID = 9 AND ExpiryDate >= #" & EPSLibrary.strDataLockYear & "# " & _
                             "ORDER BY IssueDate"
        Else
            strSql = "SELECT PrefShare.ID, SubCategoryID, Name, IssueDate, IssuePrice, NoOfShares, AmtConverted, AmtRedemption, " & _
                             "PrefShareBalance, ExpiryDate, Redeemable FROM PrefShare INNER JOIN SubCategory ON " & _
                             "PrefShare.SubCategoryID = SubCategory.ID WHERE TypeOfShareID = 9 " & _
                             "ORDER BY IssueDate"
        End If
        dtblMain = clsLibrary.dtblMain(strSql)

        ' Display copy of the query result; amount and expiry columns are strings so that N/A can
        ' sit alongside formatted numbers and dates.
        dtblPref = New DataTable("dtblPreference")
        With dtblPref
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("SubCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("IssueDate", GetType(Date))
            .Columns.Add("IssuePrice", GetType(Decimal))
            .Columns.Add("NoOfShares", GetType(String))
            .Columns.Add("AmtConverted", GetType(String))
            .Columns.Add("AmtRedemption", GetType(String))
            .Columns.Add("PrefShareBalance", GetType(String))
            .Columns.Add("ExpiryDate", GetType(String))
            .Columns.Add("Redeemable", GetType(Boolean))
        End With

        With dtblMain
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    drowNew = dtblPref.NewRow

                    drowNew("ID") = .Rows(i)("ID")
                    drowNew("SubCategoryID") = .Rows(i)("SubCategoryID")
                    drowNew("Name") = .Rows(i)("Name")
                    drowNew("IssueDate") = Format(CDate(.Rows(i)("IssueDate")), EPSLibrary.strDateFormat)
                    drowNew("IssuePrice") = CDbl(.Rows(i)("IssuePrice")).ToString("N2")
                    drowNew("NoOfShares") = CDbl(.Rows(i)("NoOfShares")).ToString("N0")
                    drowNew("AmtConverted") = CDbl(.Rows(i)("AmtConverted")).ToString("N0")

                    ' Non-redeemable shares show N/A instead of a redemption amount.
                    If .Rows(i)("Redeemable") = False Then
                        drowNew("AmtRedemption") = "N/A"
                    Else
                        drowNew("AmtRedemption") = CDbl(.Rows(i)("AmtRedemption")).ToString("N0")
                    End If

                    drowNew("PrefShareBalance") = CDbl(.Rows(i)("PrefShareBalance")).ToString("N0")

                    ' 31 Dec 2999 marks a share with no expiry and is shown as N/A; the date
                    ' handlers convert it back before parsing.
                    If .Rows(i)("ExpiryDate") = CDate("31 Dec 2999") Then
                        drowNew("ExpiryDate") = "N/A"
                    Else
                        drowNew("ExpiryDate") = Format(CDate(.Rows(i)("ExpiryDate")), EPSLibrary.strDateFormat)
                    End If


                    drowNew("Redeemable") = .Rows(i)("Redeemable")

                    dtblPref.Rows.Add(drowNew)
                Next

            End If
        End With

        dgvPreference.DataSource = dtblPref

        ' The first listed share becomes the default selection; with no rows there is nothing to
        ' delete, so the button is disabled whatever the user's access.
        If dtblPref.Rows.Count > 0 Then
            intSclick = dtblPref.Rows(0)("ID")

            If strSecurities(EPSLibrary.FormAccess.DeleteAccess) = True Then 'cater for delete button
                btnDelete.Enabled = True
            Else
                btnDelete.Enabled = False
            End If

        Else
            intSclick = 0
            btnDelete.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Fills the two detail grids for one share: conversion data from the shared library helper,
    ''' then its redemption transactions in date order.
    ''' </summary>
    Private Sub refreshdatagridRatio(ByVal intID As Integer)

        Dim strSql As String
        Dim dtbl As DataTable


        dtbl = clsLibrary.preferenceConversionDataTable(intID)
        dgvPreferenceS.DataSource = dtbl

        strSql = "SELECT TransDate, NoOfPrefShares FROM PrefRedemption WHERE PresShareID=" & intID & " ORDER BY TransDate"
        Dim dtblPreferenceRed As DataTable
        dtblPreferenceRed = clsLibrary.dtblMain(strSql)
        dgvPrefRed.DataSource = dtblPreferenceRed
    End Sub

    Private Sub dgvPreference_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPreference.CellClick
        ' Row index -1 is the column header row, which has no share behind it.
        If e.RowIndex = -1 Then
            Exit Sub
        End If

        refreshdatagridRatio(dgvPreference.CurrentRow.Cells("ID").Value)
    End Sub

    ''' <summary>
    ''' Fills cboSub with sub-categories filtered on NewCategory and MainCategoryID, showing Name
    ''' and keeping ID as the value.
    ''' </summary>
    Public Sub Subcategory()
        Dim strSql As String
        strSql = "SELECT ID, Name FROM SubCategory WHERE NewCategory=1 and MainCategoryID=2"
        clsLibrary.cboMain(cboSub, strSql, "Name", "ID")
    End Sub

End Class

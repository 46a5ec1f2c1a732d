' When a row of the preference-share grid is double-clicked, this loads that share's record into
' the detail controls in edit mode. It then enables or locks the issue date, ratio rows and Save
' button by comparing dates against the latest conversion, redemption and dividend dates recorded
' for the share. Ratio-row controls are looked up in htbl by name plus row index. Rows before
' intStartIndex are locked, and only the row at intStartIndex can become editable. The handler
' ends by switching to the detail tab.
Option Explicit On
Imports System.Data.OleDb

Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

#Region "Variables declaration"

#End Region

    Private Sub dgvPreference_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvPreference.CellDoubleClick
        ' A click on the header row has RowIndex -1 and carries no record, so nothing is loaded.
        If e.RowIndex = -1 Then Exit Sub

        ClearObjects()
        btnAdd.Visible = False
        intMode = EPSLibrary.FormMode.Edit

        ' The share ID is taken from the grid's current row, and the same row supplies ExpiryDate
        ' and PrefShareBalance further down.
        Dim intID As Integer = dgvPreference.CurrentRow.Cells("ID").Value

        ' The join brings the sub-category name and SubCategory.ID, which comes back as the column
        ' "ID", alongside the share's own fields.
        Dim strSQL As String = "SELECT IssueDate, NoOfShares, IssuePrice, ExpiryDate, Redeemable, Remarks, Dividend, Name, SubCategory.ID FROM SubCategory INNER JOIN PrefShare ON SubCategory.ID = PrefShare.SubCategoryID WHERE PrefShare.ID=" & intID

        Dim objConn As New OleDbConnection(db_conn.ConnectDB)
        Dim objCmd As New OleDbCommand(strSQL, objConn)
        objConn.Open()

        Try
            Dim dt As Object = New DataTable
            Dim da As Object
            Dim item As Object
            da = New OleDbDataAdapter(objCmd)
            da.Fill(dt)

            If dt.rows.count > 0 Then
                'Row 0
                'Subdni
                item = dt.Rows(0)
                Me.cboSub.Text = item.item("Name").ToString
                ' "ID" matches the joined SubCategory.ID column, so binding this one-row table
                ' leaves the combo listing only this share's sub-category.
                Me.cboSub.ValueMember = "ID"
                Me.cboSub.DataSource = dt
                ' The Redeemable text goes through CBool, so a value CBool cannot parse throws and
                ' ends up in the Catch below.
                If (CBool(item.item("Redeemable").ToString)) = True Then
                    Me.cboRed.SelectedItem = "Yes"
                ElseIf (CBool(item.item("Redeemable").ToString)) = False Then
                    Me.cboRed.SelectedItem = "No"
                End If
                Me.txtRemarks.Text = item.item("Remarks").ToString
                Me.txtDividend.Text = item.item("Dividend").ToString
                ' decDividend is assigned only when the column is not null, so a null dividend
                ' leaves that variable unchanged by this load.
                If Not IsDBNull(item.item("Dividend")) Then decDividend = item.item("Dividend")

                'Row 3
                Me.dtpDate.Text = item.item("IssueDate")
                ' The counts are shown formatted; for example, 1500000 shares displays as
                ' "1,500,000" and a price of 12.5 as "12.50", with separators following the
                ' current culture.
                Dim fltNOI As Double = item.item("NoOfShares")
                Me.txtNoIssue.Text = fltNOI.ToString("N0")
                Dim fltPrice As Double = item.item("IssuePrice")
                Me.txtPrice.Text = fltPrice.ToString("N2")
                Me.dtpExpiry.Text = item.item("ExpiryDate")
                ' The redeemable choice is fixed once a share is opened for editing.
                Me.cboRed.Enabled = False

                SelectPrefShareRatio()
                item = Nothing
            End If
        Catch ex As Exception
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ' The error is shown and then rethrown, so the control-locking logic below never runs.
            ' Finally still closes the connection.
            Throw
        Finally
            objConn.Close()
        End Try

        'disable save button if not authorized
        If strSecurities(EPSLibrary.FormAccess.UpdateAccess) = True Then
            btnSave.Enabled = True
        Else
            btnSave.Enabled = False
        End If


        'disable date controls if > max transaction date
        If dgvPreference.CurrentRow.Cells("ExpiryDate").Value <> "N/A" Then
            ' An expiry other than "N/A" means redemptions also count, so the later of the last
            ' conversion and last redemption becomes strPSLSDate.
            Dim strPSLSNormalConversionDate As String = clsCommon.checkPSLSMaxTransactionDate("pref", "Conversion", intID)
            Dim strPSLSRedeemDate As String = clsCommon.checkPSLSMaxTransactionDate("pref", "Redeem", intID)
            Dim strPSDivDate As String = EPSLibrary.getLatestDivDate("Dividend", intID)
            Dim strPSLSDate As String = ""
            If CDate(strPSLSNormalConversionDate) > CDate(strPSLSRedeemDate) Then
                strPSLSDate = strPSLSNormalConversionDate
            Else
                strPSLSDate = strPSLSRedeemDate
            End If

            Dim strDate As String = ""
            ' strDate is the latest of the transaction date and the dividend date. The issue date
            ' stays editable only when it is strictly after that cutoff; an equal date locks it.
            If CDate(strPSLSDate) > CDate(strPSDivDate) Then
                strDate = strPSLSDate
            Else
                strDate = strPSDivDate
            End If
            'market price
            If dtpDate.Value > CDate(strDate) Then
                dtpDate.Enabled = True
            Else
                dtpDate.Enabled = False
            End If

            ' Earlier ratio rows are frozen. In the current row, the share counts and the remove
            ' button unlock only when its From date is after strPSLSDate, while dtpTo stays
            ' enabled either way.
            For i As Short = 1 To intStartIndex - 1
                htbl("dtpTo" & i).enabled = False
                htbl("txtNoPS" & i).enabled = False
                htbl("txtNoOS" & i).enabled = False
            Next
            If CDate(htbl("dtpFrom" & intStartIndex).value) > CDate(strPSLSDate) Then
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = True
                htbl("txtNoOS" & intStartIndex).enabled = True
                htbl("btnRemove" & intStartIndex).enabled = True
            Else
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = False
                htbl("txtNoOS" & intStartIndex).enabled = False
                htbl("btnRemove" & intStartIndex).enabled = False
            End If
            ' A zero remaining balance locks both groups and Save, overriding the access-based
            ' Save setting above.
            If dgvPreference.CurrentRow.Cells("PrefShareBalance").Value = 0 Then
                gbo_Data.Enabled = False
                gbo_Ratio.Enabled = False
                btnSave.Enabled = False
            End If
            '-------------------------------------------------------
        Else
            ' Without an expiry, only conversions and dividends set the cutoffs; redemptions are
            ' not checked.
            Dim strPSLSNormalConversionDate As String = clsCommon.checkPSLSMaxTransactionDate("pref", "Conversion", intID)
            Dim strPSDivDate As String = EPSLibrary.getLatestDivDate("Dividend", intID)

            Dim strDate As String = ""
            If CDate(strPSLSNormalConversionDate) > CDate(strPSDivDate) Then
                strDate = strPSLSNormalConversionDate
            Else
                strDate = strPSDivDate
            End If
            'market price
            If dtpDate.Value > CDate(strDate) Then
                dtpDate.Enabled = True
            Else
                dtpDate.Enabled = False
            End If

            For i As Short = 1 To intStartIndex - 1
                htbl("dtpTo" & i).enabled = False
                htbl("txtNoPS" & i).enabled = False
                htbl("txtNoOS" & i).enabled = False
            Next
            If CDate(htbl("dtpFrom" & intStartIndex).value) > CDate(strPSLSNormalConversionDate) Then
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = True
                htbl("txtNoOS" & intStartIndex).enabled = True
                htbl("btnRemove" & intStartIndex).enabled = True
            Else
                htbl("dtpTo" & intStartIndex).enabled = True
                htbl("txtNoPS" & intStartIndex).enabled = False
                htbl("txtNoOS" & intStartIndex).enabled = False
                htbl("btnRemove" & intStartIndex).enabled = False
            End If

            If dgvPreference.CurrentRow.Cells("PrefShareBalance").Value = 0 Then
                gbo_Data.Enabled = False
                gbo_Ratio.Enabled = False
                btnSave.Enabled = False
            End If
            '--------------------------------------------------------------------------------
        End If
        ' The detail tab is shown whether or not the query returned a row.
        tcbPreference.SelectTab("tcbDetail")

    End Sub

End Class

Imports VB = Microsoft.VisualBasic

Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only edit mode checks. A changed share count is refused once the stored balance differs from
    ''' the stored issue size.
    ''' </summary>
    Private Sub txtNoIssue_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtNoIssue.Validated

        '0: Adding Mode
        '1: Edit/View Mode

        If intMode = EPSLibrary.FormMode.Edit Then
            Dim _dtSelect As DataTable
            Dim _dStockBal, _dNoOfShare As Long

            If Not IsNumeric(txtNoIssue.Text) Then Exit Sub

            ' check if the no of shares is the same as before, if not, do checking
            If CDbl(dgvPreference.CurrentRow.Cells("NoOfShares").Value) <> CDbl(txtNoIssue.Text) Then

                ' Select Preference table to take over the values

                _dtSelect = preferenceSelectDetail(dgvPreference.CurrentRow.Cells("ID").Value, 9)

                With _dtSelect
                    ' With no matching row both counts stay 0, so the balance check passes and the
                    ' new count is kept.
                    If .Rows.Count > 0 Then
                        _dStockBal = .Rows(0)("PrefShareBalance")
                        _dNoOfShare = .Rows(0)("NoOfShares")
                    End If
                End With

                Dim strMsg As String

                ' check if the stock is fully redeemed/converted. If yes, no adjustment can be made
                If _dStockBal <> _dNoOfShare Then

                    strMsg = clsErrorMsg.strClsErrorMsgEditNoSecurities("redeem")
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)

                    ' Puts the stored count back, e.g. 1500000 shows as "1,500,000" under a
                    ' comma-grouping culture, so the refused value does not stay in the box.
                    Me.txtNoIssue.Text = CDbl(_dNoOfShare).ToString("N0")

                    Exit Sub

                Else

                End If
            Else
            End If
        Else    ' adding mode
        End If

    End Sub

    Private Sub txtDividend_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDividend.TextChanged
        Call clsCommon.preftxtDividend_TextChanged(Me.txtDividend, decDividend)
    End Sub

End Class

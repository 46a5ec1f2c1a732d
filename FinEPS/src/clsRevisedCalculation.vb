' Validates a revised warrant ratio and the exercise and market prices entered for one subsidiary,
' and writes them into that subsidiary's row of the temporary ratio table. It then rebinds two
' grids to the warrant tables and shows only rows for that subsidiary dated on or before strDate.
' For those rows it computes an adjusted value into an extra column. On the first failed check it
' shows a message and returns False; otherwise it returns True after setting the ratio row's "Re"
' field to 1. intType 5 swaps the roles of strFrom and strTo, and intType 8 needs no market price.
Imports LorviRix

Public Class clsRevisedCalculation
    Inherits System.Windows.Forms.Form

    Public Function revisedWrReCal(ByVal intType As Short, ByVal strFrom As String, ByVal strTo As String, ByVal strExerPrice As String, _
                                   ByVal strMrkPrice As String, ByVal strSub As String, ByVal warrantTempRatioDataTable As DataTable, _
                                   ByVal WarrantDataTable As DataTable, ByVal WarrantEXDataTable As DataTable, ByVal dgvWRBonus As DataGridView, _
                                   ByVal dgvWrExcerPrice As DataGridView, ByVal strDate As String) As Boolean

        Dim i, intRowTabWRRe As Integer

        ' When intType is 5, the current and revised messages are swapped between the two empty
        ' checks, because strFrom and strTo hold the opposite entitlements.
        If strFrom = "" Then
            If intType <> 5 Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End If
            Return False

        ElseIf strTo = "" Then
            If intType <> 5 Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End If
            Return False
        ElseIf strExerPrice = "" Then

            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdExerPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False

        ElseIf intType <> 8 AndAlso strMrkPrice = "" Then

            ' Type 8 skips the market price check; a fixed 1 is stored for it further down.
            MsgBox(clsErrorMsg.strClsErrorMsgOrdAdMrkPrice, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False

        ElseIf CInt(If(intType <> 5, strFrom, strTo)) = 0 Then

            ' This checks the value that becomes the divisor in the ratio at 112 or 114: strFrom
            ' normally, strTo for type 5. Zero would make that division fail.
            MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentEntitlement, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Return False

        ElseIf CInt(strFrom) > CInt(strTo) Then
            ' strFrom may not exceed strTo for any type; only the message wording changes.
            If intType <> 5 Then
                MsgBox(clsErrorMsg.strClsErrorMsgOrdRevMoreThanCurrent, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            Else
                MsgBox(clsErrorMsg.strClsErrorMsgOrdCurrentMoreThanRev, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
            End If
            Return False
        Else
            With warrantTempRatioDataTable
                ' This is a linear search by SubName. If nothing matches, intRowTabWRRe keeps its
                ' default 0, so the first row receives the values.
                For i = 0 To .Rows.Count - 1
                    If strSub = .Rows(i).Item("SubName") Then
                        intRowTabWRRe = i
                        Exit For
                    End If
                Next
                With .Rows(intRowTabWRRe)
                    .Item("Rfrom") = strFrom
                    .Item("Rto") = strTo
                    .Item("RatioExcercise") = strExerPrice
                    If intType <> 8 Then
                        .Item("RatioMP") = strMrkPrice
                    Else
                        ' Type 8 stores 1 as the market price ratio in place of an entered price.
                        .Item("RatioMP") = 1
                    End If
                End With

            End With

            With dgvWRBonus
                ' The old binding is cleared before WarrantDataTable is attached again.
                .DataSource = Nothing
                .DataSource = WarrantDataTable
                ' Columns 0 to 10 are locked. Column 11 is left out because it receives the
                ' computed ratio below.
                .Columns(0).ReadOnly = True
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = True
                .Columns(3).ReadOnly = True
                .Columns(4).ReadOnly = True
                .Columns(5).ReadOnly = True
                .Columns(6).ReadOnly = True
                .Columns(7).ReadOnly = True
                .Columns(8).ReadOnly = True
                .Columns(9).ReadOnly = True
                .Columns(10).ReadOnly = True
            End With

            For Each dgvcol As DataGridViewColumn In dgvWRBonus.Columns

                ' Disabling sorting keeps the grid rows in table order while they are addressed by
                ' index below.
                dgvcol.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            If dgvWRBonus.Rows.Count > 0 Then
                Dim intCurrent As CurrencyManager
                ' The CurrencyManager is needed so binding can be suspended. A DataGridView
                ' refuses to hide the current row of a bound list otherwise.
                intCurrent = CType(Me.BindingContext(dgvWRBonus.DataSource), CurrencyManager)

                Dim dgvr As DataGridViewRow
                For i = 0 To intCurrent.Count - 1
                    dgvr = dgvWRBonus.Rows(i)
                    ' Column 3 is compared with the subsidiary and column 4 with the cut-off date.
                    ' Only rows passing both stay visible.
                    If (dgvr.Cells(3).Value = strSub And dgvr.Cells(4).Value <= CDate(strDate)) Then
                        dgvr.Visible = True
                    Else
                        intCurrent.SuspendBinding()
                        dgvr.Visible = False
                    End If
                Next
            End If

            For i = 0 To dgvWRBonus.Rows.Count - 1
                If dgvWRBonus.Rows(i).Visible = True Then
                    If intType <> 5 Then
                        ' Example: cell 9 holds 2, strFrom is 5 and strTo is 6. The "/" gives a
                        ' floating result, so 2 * (6 / 5) is written as "2.400000". Type 5 inverts
                        ' the ratio.
                        dgvWRBonus.Rows(i).Cells(11).Value = CDbl(dgvWRBonus.Rows(i).Cells(9).Value * (CInt(strTo) / CInt(strFrom))).ToString("N6")
                    Else
                        dgvWRBonus.Rows(i).Cells(11).Value = CDbl(dgvWRBonus.Rows(i).Cells(9).Value * (CInt(strFrom) / CInt(strTo))).ToString("N6")
                    End If
                End If
            Next

            With dgvWrExcerPrice
                .DataSource = Nothing
                .DataSource = WarrantEXDataTable
                .Columns(0).ReadOnly = True
                .Columns(1).ReadOnly = True
                .Columns(2).ReadOnly = True
                .Columns(3).ReadOnly = True
                .Columns(4).ReadOnly = True
                .Columns(5).ReadOnly = True
                .Columns(6).ReadOnly = True
                .Columns(7).ReadOnly = True
                .Columns(8).ReadOnly = True
            End With

            For Each dgvcol As DataGridViewColumn In dgvWrExcerPrice.Columns

                dgvcol.SortMode = DataGridViewColumnSortMode.NotSortable
            Next

            If dgvWrExcerPrice.Rows.Count > 0 Then
                Dim intCurrent As CurrencyManager
                ' The exercise price grid follows the same show/hide pattern as the bonus grid.
                intCurrent = CType(Me.BindingContext(dgvWrExcerPrice.DataSource), CurrencyManager)

                Dim dgvr As DataGridViewRow
                For i = 0 To intCurrent.Count - 1
                    dgvr = dgvWrExcerPrice.Rows(i)
                    If dgvr.Cells(3).Value = strSub And dgvr.Cells(4).Value <= CDate(strDate) Then
                        dgvr.Visible = True
                    Else
                        intCurrent.SuspendBinding()
                        dgvr.Visible = False
                    End If
                Next
            End If

            For i = 0 To dgvWrExcerPrice.Rows.Count - 1
                If dgvWrExcerPrice.Rows(i).Visible = True Then
                    ' Decimal multiplication of cell 8 by the adjusted exercise price, shown with
                    ' four decimals. For example, 0.5 with "1.20" gives "0.6000".
                    dgvWrExcerPrice.Rows(i).Cells(9).Value = CDbl(CDec(dgvWrExcerPrice.Rows(i).Cells(8).Value) * CDec(strExerPrice)).ToString("N4")
                End If
            Next

            ' The ratio row is flagged only after both grids are updated. Every failure path
            ' returns before any table is written.
            warrantTempRatioDataTable.Rows(intRowTabWRRe).Item("Re") = 1
            Return True
        End If


    End Function
End Class

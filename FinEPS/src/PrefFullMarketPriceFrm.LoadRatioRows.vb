' Loads the stored conversion ratio rows for the preference share selected in dgvPreference and
' lays them out as rows of editable controls. The first data row fills the fixed controls ending
' in 1, and each later row gets new controls added to Pn_converR, one step lower each time. Every
' control is also kept in htbl under its name, so later code can find it by index. Dates are
' compared with today to decide which rows can still be edited. Only the last row's Remove button
' is left visible.
Option Explicit On

Partial Public Class PrefFullMarketPriceFrm
    Inherits System.Windows.Forms.Form

    'Retrieve a ordinary share ratio from a database.
    Private Sub SelectPrefShareRatio()
        ' Rows come back for the ID in the grid's current row, so dgvPreference must have a
        ' current row when this runs.
        Dim dt As DataTable
        dt = EPSLibrary.GetBSRViewDataTable("prefshare", CInt(dgvPreference.CurrentRow.Cells("ID").Value))

        For i As Short = 0 To dt.Rows.Count - 1
            ' Row 0 always goes to the fixed first-row controls; every other row builds its own
            ' set of controls.
            If i = 0 = True Then
                Me.txtRatio1.Text = dt.Rows(0)("ID").ToString()
                ' The date is turned into text in the current culture and assigned through Text,
                ' not Value.
                Me.dtpFrom1.Text = CStr(CDate(dt.Rows(0)("ConvStartDate")))
                Me.dtpTo1.Text = CStr(CDate(dt.Rows(0)("ConvEndDate")))

                ' N0 rounds to a whole number with group separators, so 1500 shows as "1,500". N6
                ' keeps six decimals, so 0.5 shows as "0.500000".
                Me.txtNoPS1.Text = CDbl(dt.Rows(0)("ConvertFrom")).ToString("N0")
                Me.txtNoOS1.Text = CDbl(dt.Rows(0)("ConvertTo")).ToString("N6")

                'The first panel can change.
                Me.dtpFrom1.Enabled = False

                'Added controls to a hash table
                With htbl
                    ' Hashtable.Add throws on a key that already exists, and Remove ignores a
                    ' missing key. Removing first lets this run again without failing.
                    .Remove(Me.txtRatio1.Name)
                    .Remove(Me.dtpFrom1.Name)
                    .Remove(Me.dtpTo1.Name)
                    .Remove(Me.txtNoPS1.Name)
                    .Remove(Me.txtNoOS1.Name)
                    .Remove(Me.btnRemove1.Name)

                    .Add(Me.txtRatio1.Name, Me.txtRatio1)
                    .Add(Me.dtpFrom1.Name, Me.dtpFrom1)
                    .Add(Me.dtpTo1.Name, Me.dtpTo1)
                    .Add(Me.txtNoPS1.Name, Me.txtNoPS1)
                    .Add(Me.txtNoOS1.Name, Me.txtNoOS1)
                    .Add(Me.btnRemove1.Name, Me.btnRemove1)
                End With

                ' A first row whose whole period is already past is locked. One that has started
                ' but not ended stays editable. One that starts today or later keeps its current
                ' enabled state.
                If Me.dtpFrom1.Value < Date.Today Then
                    If Me.dtpTo1.Value < Date.Today Then
                        Me.dtpTo1.Enabled = False
                        Me.txtNoPS1.Enabled = False
                        Me.txtNoOS1.Enabled = False
                    Else
                        Me.dtpTo1.Enabled = True
                        Me.txtNoPS1.Enabled = True
                        Me.txtNoOS1.Enabled = True
                    End If
                End If
            Else
                ' Lets the panel scroll once the added rows are taller than it is.
                Me.Pn_converR.AutoScroll = True

                'Create a DTPFrom.
                Me.intStartIndex += 1
                Dim dtpFrom As New LorviRix.TSi_DateTimePicker
                With dtpFrom
                    .Name = "dtpFrom" & Me.intStartIndex
                    .Size = New Size(110, 20)
                    ' Columns sit at fixed offsets from the row's X: 0, 116, 239, 345 (hidden),
                    ' 400 and 521. Each 110-wide picker leaves a 6-pixel gap before the next
                    ' column.
                    .Location = New Point(Me.intInitStartLocationX + Me.intGapX, Me.intInitStartLocationY + Me.intGapY)
                    .Value = CDate(dt.Rows(i)("ConvStartDate"))
                    .Enabled = False
                End With

                'Create a DTPTo.
                Dim dtpTo As New LorviRix.TSi_DateTimePicker
                With dtpTo
                    .Name = "dtpTo" & Me.intStartIndex
                    .Size = New Size(110, 20)
                    .Location = New Point(Me.intInitStartLocationX + Me.intGapX + 116, Me.intInitStartLocationY + Me.intGapY)
                    .Value = CDate(dt.Rows(i)("ConvEndDate"))
                End With
                AddHandler dtpTo.Validated, AddressOf dtpTo_Validated

                'Create a txtNoPS
                Dim txtNoPS As New LorviRix.TSi_TextBox
                With txtNoPS
                    .Name = "txtNoPS" & Me.intStartIndex
                    .Size = New Size(100, 20)
                    .DataType = "integer"
                    .DecimalPoint = 0
                    .MaxLength = 20
                    .FMergeMaxLength = 10
                    .Location = New Point(Me.intInitStartLocationX + Me.intGapX + 116 + 123, Me.intInitStartLocationY + Me.intGapY)
                    .Text = CDbl(dt.Rows(i)("ConvertFrom")).ToString("N0")
                End With

                'Create a txtRatio (For Update)
                Dim txtRatio As New LorviRix.TSi_TextBox
                With txtRatio
                    .Name = "txtRatio" & Me.intStartIndex
                    .Size = New Size(50, 20)
                    .DataType = "integer"
                    .DecimalPoint = 0
                    .Location = New Point(Me.intInitStartLocationX + Me.intGapX + 116 + 123 + 106, Me.intInitStartLocationY + Me.intGapY)
                    ' A hidden field holds the row's database ID so the row can be matched again
                    ' when it is saved.
                    .Text = CStr(dt.Rows(i)("ID"))
                    .Visible = False
                End With

                'Create a txtNoOS
                Dim txtNoOS As New LorviRix.TSi_TextBox
                With txtNoOS
                    .Name = "txtNoOS" & Me.intStartIndex
                    .Size = New Size(100, 20)
                    .DataType = "decimal"
                    .DecimalPoint = 6
                    .MaxLength = 35
                    .FMergeMaxLength = 11
                    .Location = New Point(Me.intInitStartLocationX + Me.intGapX + 116 + 123 + 161, Me.intInitStartLocationY + Me.intGapY)
                    .Text = CDbl(dt.Rows(i)("ConvertTo")).ToString("N6")
                End With

                'Create a Remove button.
                Dim btnRemove As New LorviRix.TSi_Button
                With btnRemove
                    .Name = "btnRemove" & Me.intStartIndex
                    .Text = "Remove"
                    .Size = New Size(75, 23)
                    ' Every new Remove button starts hidden. Only the last one is shown after the
                    ' loop.
                    .Visible = False
                    .Location = New Point(Me.intInitStartLocationX + Me.intGapX + 116 + 123 + 161 + 121, Me.intInitStartLocationY + Me.intGapY)
                End With
                'Event Handler.
                AddHandler btnRemove.Click, AddressOf btnRemove_Click


                ' Each row is placed one gap below the stored Y before that Y moves down. For
                ' example, with Y 10 and a gap of 26, row two sits at 36 and row three at 62.
                Me.intInitStartLocationY = Me.intInitStartLocationY + Me.intGapY
                With Me.Pn_converR
                    .Controls.Add(txtRatio)
                    .Controls.Add(dtpFrom)
                    .Controls.Add(dtpTo)
                    .Controls.Add(txtNoPS)
                    .Controls.Add(txtNoOS)
                    .Controls.Add(btnRemove)
                End With

                With htbl
                    .Remove(txtRatio.Name)
                    .Remove(dtpFrom.Name)
                    .Remove(dtpTo.Name)
                    .Remove(txtNoPS.Name)
                    .Remove(txtNoOS.Name)
                    .Remove(btnRemove.Name)

                    .Add(txtRatio.Name, txtRatio)
                    .Add(dtpFrom.Name, dtpFrom)
                    .Add(dtpTo.Name, dtpTo)
                    .Add(txtNoPS.Name, txtNoPS)
                    .Add(txtNoOS.Name, txtNoOS)
                    .Add(btnRemove.Name, btnRemove)
                End With

                ' A later row that has started stays editable only while its end date is not yet
                ' past. If it has not started, its controls keep their default enabled state.
                If dtpFrom.Value < Date.Today = True Then
                    If dtpTo.Value >= Date.Today = True Then
                        dtpTo.Enabled = True
                        txtNoPS.Enabled = True
                        txtNoOS.Enabled = True
                    Else
                        dtpTo.Enabled = False
                        txtNoPS.Enabled = False
                        txtNoOS.Enabled = False
                    End If
                End If
            End If
        Next

        'Last panel can remove.
        DirectCast(htbl("btnRemove" & CStr(intStartIndex)), Object).visible = True

        'The first panel can't remove.
        If Me.btnRemove1.Visible = True Then
            Me.btnRemove1.Visible = False
        Else
            Me.btnRemove1.Visible = False
        End If

    End Sub

End Class

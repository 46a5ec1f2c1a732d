''' <summary>
''' Sets up the DataGridViews that show existing and revised conversion ratios and prices, and
''' checks what users type into their revised-value cells. The binding routines run on a grid whose
''' columns already exist. They hide key columns by name and set headers, widths, alignment and
''' number formats. The validating routines take CellValidating arguments and cancel the edit with a
''' message when the text fails. The end-edit routines then rewrite an accepted value as formatted
''' text, using the same formats the binding routines give those columns: N6 for ratio To columns
''' and N4 for price columns.
''' </summary>
Module clsRevisedDataGridView

    ''' <summary>
    ''' Sets up the main grid for the kind of action given by intType. OID is hidden, and Name and
    ''' IssueDate get fixed headers for every type. Only the Conversion header and width vary by
    ''' type, and type 8 alone also styles CumRightPrice and IssuePrice. A type that matches no
    ''' branch leaves Conversion with its bound header. Columns are looked up by name, so the bound
    ''' source must supply every name the chosen branch touches.
    ''' </summary>
    Public Sub revisedMainDGVDataBinding(ByVal objDataGrid As DataGridView, ByVal intType As Short)
        With objDataGrid
            .Columns("OID").Visible = False
            .Columns("Name").HeaderText = "Type of Securities"
            .Columns("Name").Width = 180
            .Columns("IssueDate").HeaderText = "Issue Date"
            .Columns("IssueDate").Width = 120
            .Columns("IssueDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            ' Each branch sets a width sized to its header text, for example 245 for the longest
            ' header under type 5 against 160 for the BonusIssueID header.
            If intType = CORPORATE_ACTION_TRANSACTION_CODE.BonusIssueID Then
                .Columns("Conversion").HeaderText = "Bonus Conversion Ratio"
                .Columns("Conversion").Width = 160
            ElseIf intType = 4 Then
                .Columns("Conversion").HeaderText = "Share Split Conversion Ratio"
                .Columns("Conversion").Width = 200
            ElseIf intType = 5 Then
                .Columns("Conversion").HeaderText = "Reverse Share Split Conversion Ratio"
                .Columns("Conversion").Width = 245
            ElseIf intType = 8 Then
                .Columns("Conversion").HeaderText = "Right Issue Conversion Ratio"
                .Columns("Conversion").Width = 200
                .Columns("CumRightPrice").HeaderText = "Cum Right Price"
                .Columns("CumRightPrice").Width = 125
                .Columns("CumRightPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                ' N4 shows four decimals with group separators, so under an en-US culture 1234.5
                ' displays as 1,234.5000; this changes only the display, not the stored value.
                .Columns("CumRightPrice").DefaultCellStyle.Format = "N4"
                .Columns("IssuePrice").HeaderText = "Issue Price Per Share"
                .Columns("IssuePrice").Width = 135
                .Columns("IssuePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                .Columns("IssuePrice").DefaultCellStyle.Format = "N4"
            End If
        End With
    End Sub

    ''' <summary>
    ''' Checks whole-number entries in the column named strColumnName and leaves cells in other
    ''' columns alone. The tests run in a fixed order: not numeric, contains a period, longer than
    ''' 20 characters, and finally longer than 14 characters once converted back to text. The first
    ''' failure shows its message and sets e.Cancel, which keeps the user in the cell.
    ''' </summary>
    Public Sub revisedOrdDataGridCellValidating(ByVal objDataGrid As DataGridView, ByVal strColumnName As String, ByVal e As DataGridViewCellValidatingEventArgs)
        Dim MyDecimal As Decimal
        Dim newValue, strStringLength, strIsNumeric, strIsDecimal, strDecimalLength As String

        If Not objDataGrid.Rows(e.RowIndex) Is Nothing Then
            'Validate numeric value for the range
            If objDataGrid.Columns(e.ColumnIndex).Name = strColumnName Then
                Try
                    ' This gets the full text of the current cell.    
                    newValue = CType(e.FormattedValue, String)
                    ' Remove the asterisk, it is only there to indicate uncommited changes.
                    If Not objDataGrid.CurrentCell.IsInEditMode Then
                        ' Trimming happens only outside edit mode; text being edited is checked
                        ' exactly as typed.
                        newValue = newValue.TrimEnd("*"c)
                    End If

                    If Not (IsNumeric(newValue)) Then
                        strIsNumeric = clsErrorMsg.strClsErrorMsgDataGrid("int")
                        MsgBox(strIsNumeric, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    ElseIf newValue.IndexOf(".") > -1 Then
                        strIsDecimal = clsErrorMsg.strClsErrorMsgDataGrid("notdec")
                        MsgBox(strIsDecimal, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    ElseIf newValue.Length > 20 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgMaxLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    Else
                        ' Converting and printing the value measures its normalised form.
                        ' 000000000000001 is 15 characters and passes the raw limit, but becomes 1
                        ' and passes here too. 123456789012345 stays at 15 characters and is
                        ' rejected against 14. A value that fits a Double but not the Decimal
                        ' variable, such as 1E30, throws and is handled by the Catch.
                        MyDecimal = CDbl(newValue)
                        strDecimalLength = CStr(MyDecimal)
                        If strDecimalLength.Length > 14 Then
                            strStringLength = clsErrorMsg.strClsErrorMsgDGMaxLength(14)
                            MsgBox(strStringLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                            e.Cancel = True
                        End If
                    End If
                Catch ex As Exception
                    ' Any conversion failure, such as an overflow, shows the full exception text
                    ' instead of a prepared message and still cancels, so the edit is refused.
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    e.Cancel = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Uses the same checking pattern as the whole-number validator, but is fixed to the ReviseTo
    ''' column and allows decimals. The order is: not numeric, negative, longer than 20 characters,
    ''' then longer than 15 characters after converting to Decimal and back to text. Zero passes the
    ''' sign test.
    ''' </summary>
    Public Sub revisedNonPriceDataGridCellValidating(ByVal objDataGrid As DataGridView, ByVal e As DataGridViewCellValidatingEventArgs)
        Dim MyDecimal As Decimal
        Dim newValue, strStringLength, strIsNumeric, strPositive, strDecimalLength As String

        If Not objDataGrid.Rows(e.RowIndex) Is Nothing Then
            'Validate numeric value for the range
            If objDataGrid.Columns(e.ColumnIndex).Name = "ReviseTo" Then
                Try
                    ' This gets the full text of the current cell.    
                    newValue = CType(e.FormattedValue, String)
                    ' Remove the asterisk, it is only there to indicate uncommited changes.
                    If Not objDataGrid.CurrentCell.IsInEditMode Then
                        newValue = newValue.TrimEnd("*"c)
                    End If

                    If Not (IsNumeric(newValue)) Then
                        strIsNumeric = clsErrorMsg.strClsErrorMsgDataGrid("int")
                        MsgBox(strIsNumeric, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    ElseIf CDbl(CType(e.FormattedValue, String)) < 0 Then
                        strPositive = clsErrorMsg.strClsErrorMsgDataGrid("positive")
                        MsgBox(strPositive, MsgBoxStyle.Information, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    ElseIf newValue.Length > 20 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgMaxLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    Else
                        ' CDec keeps the digits after the point, so 0.12345678901234 prints as 16
                        ' characters and fails the limit of 15, while 0.1234567890123 at 15
                        ' passes. Leading zeros are dropped, so 0001.5 counts as 3.
                        MyDecimal = CDec(newValue)
                        strDecimalLength = CStr(MyDecimal)
                        If strDecimalLength.Length > 15 Then
                            strStringLength = clsErrorMsg.strClsErrorMsgDGMaxLength(15)
                            MsgBox(strStringLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                            e.Cancel = True
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    e.Cancel = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Checks the RevisePrice column in the same order as the ReviseTo validator, with tighter
    ''' limits: 18 characters raw and 13 after converting to Decimal and back. Non-numbers get the
    ''' numeric message key. For example, 12345678.1234 is 13 characters and passes, while
    ''' 123456789.1234 at 14 is rejected.
    ''' </summary>
    Public Sub revisedExercisePriceDataGridCellValidating(ByVal objDataGrid As DataGridView, ByVal e As DataGridViewCellValidatingEventArgs)
        Dim MyDecimal As Decimal
        Dim newValue, strStringLength, strNumeric, strPositive, strDecimalLength As String

        If Not objDataGrid.Rows(e.RowIndex) Is Nothing Then
            'Validate numeric value for the range
            If objDataGrid.Columns(e.ColumnIndex).Name = "RevisePrice" Then
                Try
                    ' This gets the full text of the current cell.    
                    newValue = CType(e.FormattedValue, String)
                    ' Remove the asterisk, it is only there to indicate uncommited changes.
                    If Not objDataGrid.CurrentCell.IsInEditMode Then
                        newValue = newValue.TrimEnd("*"c)
                    End If

                    If Not (IsNumeric(newValue)) Then
                        strNumeric = clsErrorMsg.strClsErrorMsgDataGrid("numeric")
                        MsgBox(strNumeric, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    ElseIf CDbl(CType(e.FormattedValue, String)) < 0 Then
                        strPositive = clsErrorMsg.strClsErrorMsgDataGrid("positive")
                        MsgBox(strPositive, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    ElseIf newValue.Length > 18 Then
                        MsgBox(clsErrorMsg.strClsErrorMsgMaxLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                        e.Cancel = True
                    Else
                        MyDecimal = CDec(newValue)
                        strDecimalLength = CStr(MyDecimal)
                        If strDecimalLength.Length > 13 Then
                            strStringLength = clsErrorMsg.strClsErrorMsgDGMaxLength(13)
                            MsgBox(strStringLength, MsgBoxStyle.Exclamation, EPSLibrary.strErrorMsgTitle)
                            e.Cancel = True
                        End If
                    End If
                Catch ex As Exception
                    MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
                    e.Cancel = True
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Writes the strColumnName cell's value as N0 text into the edited cell. This happens only
    ''' when the edited column has index 7, the row index is not negative and the source value is
    ''' numeric. The index test and the name lookup are separate, so column 7 must be the
    ''' strColumnName column or the text lands in a different cell. Under en-US, 1234567 becomes
    ''' 1,234,567, and any fraction is rounded away.
    ''' </summary>
    Public Sub revisedOrdDataGridCellEndEditAndCellValidated(ByVal objDataGrid As DataGridView, ByVal strColumnName As String, ByVal e As DataGridViewCellEventArgs)
        If e.ColumnIndex = 7 AndAlso e.RowIndex >= 0 _
        AndAlso IsNumeric(objDataGrid.Rows(e.RowIndex).Cells(strColumnName).Value) Then
            objDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = CDbl(objDataGrid.Rows(e.RowIndex).Cells(strColumnName).Value).ToString("N0")
        End If
    End Sub

    ''' <summary>
    ''' Reformats the ReviseTo column the same way, gated on column index 11, which must be where
    ''' ReviseTo sits. N6 matches the display format the binding routines give ReviseTo, so 0.5 is
    ''' written back as 0.500000. IsNumeric guards the CDbl call, so an empty or non-numeric cell is
    ''' left as it is.
    ''' </summary>
    Public Sub revisedNonPriceDataGridCellEndEdit(ByVal objDataGrid As DataGridView, ByVal e As DataGridViewCellEventArgs)
        If e.ColumnIndex = 11 AndAlso e.RowIndex >= 0 _
        AndAlso IsNumeric(objDataGrid.Rows(e.RowIndex).Cells("ReviseTo").Value) Then
            objDataGrid.Rows(e.RowIndex).Cells("ReviseTo").Value = CDbl(objDataGrid.Rows(e.RowIndex).Cells("ReviseTo").Value).ToString("N6")
        End If
    End Sub

    ''' <summary>
    ''' Reformats RevisePrice the same way at column index 9 with N4, matching the price columns'
    ''' cell style: under en-US, 2 becomes 2.0000 and 1234.56789 becomes 1,234.5679.
    ''' </summary>
    Public Sub revisedExercisePriceDataGridCellEndEdit(ByVal objDataGrid As DataGridView, ByVal e As DataGridViewCellEventArgs)
        If e.ColumnIndex = 9 AndAlso e.RowIndex >= 0 _
        AndAlso IsNumeric(objDataGrid.Rows(e.RowIndex).Cells("RevisePrice").Value) Then
            objDataGrid.Rows(e.RowIndex).Cells("RevisePrice").Value = CDbl(objDataGrid.Rows(e.RowIndex).Cells("RevisePrice").Value).ToString("N4")
        End If
    End Sub

#Region "Non Option Data Grid View"
    ''' <summary>
    ''' Lays out a ratio grid keyed by PrefShareID: six bookkeeping columns are hidden, and the
    ''' conversion dates and the existing and revised ratios get labels. The vbCrLf puts a line
    ''' break into a header's text. From columns show whole numbers (N0) and To columns show six
    ''' decimals (N6), the latter matching what revisedNonPriceDataGridCellEndEdit writes back. This
    ''' grid hides SName where the other ratio grids hide Name.
    ''' </summary>
    Public Sub RevisePreferenceDataBinding(ByVal objDataGrid As DataGridView)
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("PrefShareID").Visible = False
            .Columns("SubcategoryID").Visible = False
            .Columns("SName").Visible = False
            .Columns("IssueDate").Visible = False
            .Columns("PrefShareBalance").Visible = False

            .Columns("ConvStartDate").HeaderText = "Start Date of Conversion Period"
            .Columns("ConvStartDate").Width = 125
            .Columns("ConvStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ConvEndDate").HeaderText = "End Date of Conversion Period"
            .Columns("ConvEndDate").Width = 120
            .Columns("ConvEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("ConvertFrom").HeaderText = "Existing Ratio:" & vbCrLf & "From"
            .Columns("ConvertFrom").DefaultCellStyle.Format = "N0"
            .Columns("ConvertFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConvertTo").HeaderText = "Existing Ratio:" & vbCrLf & "To"
            .Columns("ConvertTo").DefaultCellStyle.Format = "N6"
            .Columns("ConvertTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseFrom").HeaderText = "Revised Ratio:" & vbCrLf & "Revised From"
            .Columns("ReviseFrom").DefaultCellStyle.Format = "N0"
            .Columns("ReviseFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseTo").HeaderText = "Revised Ratio:" & vbCrLf & "Revised To"
            .Columns("ReviseTo").DefaultCellStyle.Format = "N6"
            .Columns("ReviseTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Sets up the grid keyed by LoanStockID. Its From columns use N2 instead of N0, so a From
    ''' ratio of 1.5 shows as 1.50, while To columns stay at N6.
    ''' </summary>
    Public Sub ReviseLoanStockDataBinding(ByVal objDataGrid As DataGridView)
        With objDataGrid

            .Columns("ID").Visible = False
            .Columns("LoanStockID").Visible = False
            .Columns("SubcategoryID").Visible = False
            .Columns("Name").Visible = False
            .Columns("IssueDate").Visible = False
            .Columns("LoanStockBalance").Visible = False

            .Columns("ConvStartDate").HeaderText = "Start Date of" & vbCrLf & "Conversion Period"
            .Columns("ConvStartDate").Width = 125
            .Columns("ConvStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ConvEndDate").HeaderText = "End Date of" & vbCrLf & "Conversion Period"
            .Columns("ConvEndDate").Width = 120
            .Columns("ConvEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("ConvertFrom").HeaderText = "Existing Ratio:" & vbCrLf & "From"
            .Columns("ConvertFrom").DefaultCellStyle.Format = "N2"
            .Columns("ConvertFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConvertTo").HeaderText = "Existing Ratio:" & vbCrLf & "To"
            .Columns("ConvertTo").DefaultCellStyle.Format = "N6"
            .Columns("ConvertTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseFrom").HeaderText = "Revised Ratio:" & vbCrLf & "From"
            .Columns("ReviseFrom").DefaultCellStyle.Format = "N2"
            .Columns("ReviseFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseTo").HeaderText = "Revised Ratio:" & vbCrLf & "To"
            .Columns("ReviseTo").DefaultCellStyle.Format = "N6"
            .Columns("ReviseTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Uses the same hidden columns, headers and formats as ReviseWarrantDataBinding, but the two
    ''' are separate routines, so a change to one is not picked up by the other.
    ''' </summary>
    Public Sub ReviseOptionDataBinding(ByVal objDataGrid As DataGridView)
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("OptionID").Visible = False
            .Columns("SubcategoryID").Visible = False
            .Columns("Name").Visible = False
            .Columns("IssueDate").Visible = False
            .Columns("OptionBalance").Visible = False

            .Columns("ConvStartDate").HeaderText = "Start Date of" & vbCrLf & "Conversion Period"
            .Columns("ConvStartDate").Width = 125
            .Columns("ConvStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ConvEndDate").HeaderText = "End Date of" & vbCrLf & "Conversion Period"
            .Columns("ConvEndDate").Width = 120
            .Columns("ConvEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("ConvertFrom").HeaderText = "Existing Ratio:" & vbCrLf & "From"
            .Columns("ConvertFrom").DefaultCellStyle.Format = "N0"
            .Columns("ConvertFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConvertTo").HeaderText = "Existing Ratio:" & vbCrLf & "To"
            .Columns("ConvertTo").DefaultCellStyle.Format = "N6"
            .Columns("ConvertTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseFrom").HeaderText = "Revised Ratio:" & vbCrLf & "From"
            .Columns("ReviseFrom").DefaultCellStyle.Format = "N0"
            .Columns("ReviseFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseTo").HeaderText = "Revised Ratio:" & vbCrLf & "To"
            .Columns("ReviseTo").DefaultCellStyle.Format = "N6"
            .Columns("ReviseTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Lays out a conversion-price grid whose columns use E-prefixed and Date names rather than
    ''' those of the ratio grids. One N4 cell style built here is given to both price columns, so
    ''' existing and revised prices show four decimals, matching
    ''' revisedExercisePriceDataGridCellEndEdit. The date columns are only centred and keep their
    ''' default widths.
    ''' </summary>
    Public Sub ReviseOPtionExerPriceDataBinding(ByVal objDataGrid As DataGridView)
        Dim MyCellStyle As New DataGridViewCellStyle
        With MyCellStyle
            .Format = "N4"
        End With

        With objDataGrid
            .Columns("EID").Visible = False
            .Columns("EOID").Visible = False
            .Columns("ESID").Visible = False
            .Columns("ESName").Visible = False
            .Columns("EDate").Visible = False
            .Columns("EBalance").Visible = False

            .Columns("DateFrom").HeaderText = "Start Date of" & vbCrLf & "Conversion Period"
            .Columns("DateFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("DateTo").HeaderText = "End Date of" & vbCrLf & "Conversion Period"
            .Columns("DateTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ConvertPrice").HeaderText = "Existing Conversion" & vbCrLf & "Price"
            .Columns("ConvertPrice").Width = 125
            ' Alignment is set after the style is assigned, because the assignment replaces the
            ' column's default style and a setting made before it would be lost.
            .Columns("ConvertPrice").DefaultCellStyle = MyCellStyle
            .Columns("ConvertPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("RevisePrice").HeaderText = "Revised Conversion" & vbCrLf & "Price"
            .Columns("RevisePrice").Width = 125
            .Columns("RevisePrice").DefaultCellStyle = MyCellStyle
            .Columns("RevisePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub
#End Region

#Region "Option Data Grid View"
    ''' <summary>
    ''' Uses the same layout as ReviseOptionDataBinding, including the OptionID and OptionBalance
    ''' column names, so the bound source needs those columns here too.
    ''' </summary>
    Public Sub ReviseWarrantDataBinding(ByVal objDataGrid As DataGridView)
        With objDataGrid
            .Columns("ID").Visible = False
            .Columns("OptionID").Visible = False
            .Columns("SubcategoryID").Visible = False
            .Columns("Name").Visible = False
            .Columns("IssueDate").Visible = False
            .Columns("OptionBalance").Visible = False

            .Columns("ConvStartDate").HeaderText = "Start Date of" & vbCrLf & "Conversion Period"
            .Columns("ConvStartDate").Width = 125
            .Columns("ConvStartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ConvEndDate").HeaderText = "End Date of" & vbCrLf & "Conversion Period"
            .Columns("ConvEndDate").Width = 120
            .Columns("ConvEndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("ConvertFrom").HeaderText = "Existing Ratio:" & vbCrLf & "From"
            .Columns("ConvertFrom").DefaultCellStyle.Format = "N0"
            .Columns("ConvertFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ConvertTo").HeaderText = "Existing Ratio:" & vbCrLf & "To"
            .Columns("ConvertTo").DefaultCellStyle.Format = "N6"
            .Columns("ConvertTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseFrom").HeaderText = "Revised Ratio:" & vbCrLf & "From"
            .Columns("ReviseFrom").DefaultCellStyle.Format = "N0"
            .Columns("ReviseFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("ReviseTo").HeaderText = "Revised Ratio:" & vbCrLf & "To"
            .Columns("ReviseTo").DefaultCellStyle.Format = "N6"
            .Columns("ReviseTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub

    ''' <summary>
    ''' Counterpart to ReviseOPtionExerPriceDataBinding, with the same column names, N4 style and
    ''' widths.
    ''' </summary>
    Public Sub ReviseWarrantExerPriceDataBinding(ByVal objDataGrid As DataGridView)
        Dim MyCellStyle As New DataGridViewCellStyle
        With MyCellStyle
            .Format = "N4"
        End With

        With objDataGrid
            .Columns("EID").Visible = False
            .Columns("EOID").Visible = False
            .Columns("ESID").Visible = False
            .Columns("ESName").Visible = False
            .Columns("EDate").Visible = False
            .Columns("EBalance").Visible = False

            .Columns("DateFrom").HeaderText = "Start Date of" & vbCrLf & "Conversion Period"
            .Columns("DateFrom").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("DateTo").HeaderText = "End Dare of" & vbCrLf & "Conversion Period"
            .Columns("DateTo").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("ConvertPrice").HeaderText = "Existing Conversion" & vbCrLf & "Price"
            .Columns("ConvertPrice").Width = 125
            .Columns("ConvertPrice").DefaultCellStyle = MyCellStyle
            .Columns("ConvertPrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            .Columns("RevisePrice").HeaderText = "Revised Conversion" & vbCrLf & "Price"
            .Columns("RevisePrice").Width = 125
            .Columns("RevisePrice").DefaultCellStyle = MyCellStyle
            .Columns("RevisePrice").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With
    End Sub
#End Region
End Module

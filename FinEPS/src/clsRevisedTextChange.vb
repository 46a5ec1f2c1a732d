' Tracks the revision state of each DataTable row as the user types, and enables a recalculate
' button once a row has received text. Both routines find the row for a key, move its Re value
' from 1 to 2 when text is present, and enable the button while that row is at 2.
Imports LorviRix

Module clsRevisedTextChange

    Public Sub RevisedNonOptionTabTextChange(ByVal objDataTable As DataTable, ByVal strSub As String, ByVal strText As String, ByVal ShareChange As Boolean, ByVal btnReCal As TSi_Button)
        Dim i As Short, intRow As Short
        With objDataTable
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    If strSub = .Rows(i).Item("SubName") Then
                        intRow = i
                        Exit For
                    End If
                Next
                ' If no row matches strSub, intRow stays 0 and the first row is used. ShareChange
                ' is passed ByVal, so setting it here affects only the next test, not the caller.
                If Not strText = "" And .Rows(intRow).Item("Re") = 1 Then
                    ShareChange = True
                    .Rows(intRow).Item("Re") = 2
                End If
                If ShareChange And .Rows(intRow).Item("Re") = 2 Then
                    btnReCal.Enabled = True
                End If
            End If
        End With
    End Sub

    Public Sub RevisedOptionTabTextChange(ByVal objDataTable As DataTable, ByVal strSub As String, ByVal strText As String, ByVal ShareChange As Boolean, ByVal btnReCal As TSi_Button)
        Dim i As Short, intRow As Short
        With objDataTable
            If .Rows.Count > 0 Then
                For i = 0 To .Rows.Count - 1
                    ' Rows are matched on SubName joined to IssueDate in the shared date format,
                    ' so strSub must be built the same way.
                    If strSub = .Rows(i).Item("SubName") & "_" & Format(CDate(.Rows(i).Item("IssueDate")), EPSLibrary.strDateFormat) Then
                        intRow = i
                        Exit For
                    End If
                Next
                If Not strText = "" And .Rows(intRow).Item("Re") = 1 Then
                    ShareChange = True
                    .Rows(intRow).Item("Re") = 2
                End If
                If ShareChange And .Rows(intRow).Item("Re") = 2 Then
                    btnReCal.Enabled = True
                End If
            End If
        End With
    End Sub

End Module

' Lets the user choose which fiscal periods are locked by ticking a check column in a grid of
' PeriodYear rows, then writes the choice to the Systems table. Load builds the grid's table and
' pre-ticks the periods up to the stored lock year ID. OK commits pending edits, validates them
' and writes the highest ticked period. The shared values blnDataLock, intDataLockYearID and
' strDataLockYear are read on load and replaced only after the update succeeds. Validation
' requires all other MDI child forms to be closed and the ticks to form one run starting at the
' first row.
Option Explicit On

Imports System.Data.OleDb
Imports FinEPS.clsLibrary

Public Class frmLock

#Region "Data Declaration"
    ''' <summary>
    ''' Supplies the connection string for the fresh OleDb connection opened for the update.
    ''' </summary>
    Dim db_conn As New constr
#End Region

    Private Sub frmLock_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strSQL As String = ""
        Dim dtblLock As DataTable = Nothing

        ' With no lock active, the added DataLock column stays DBNull in every row;
        ' btnOkValidation turns these into False before checking.
        If Not blnDataLock Then
            strSQL = "SELECT ID, FiscalYear, StartDate, EndDate, ReportDate " & _
                     "FROM PeriodYear " & _
                     "ORDER BY ID"
            dtblLock = dtblMain(strSQL)

            With dtblLock.Columns
                .Add("DataLock", GetType(Boolean))
            End With

        Else
            strSQL = "SELECT ID, FiscalYear, StartDate, EndDate, ReportDate " & _
                     "FROM PeriodYear " & _
                     "ORDER BY ID"
            dtblLock = dtblMain(strSQL)

            With dtblLock
                .Columns.Add("DataLock", GetType(Boolean))
                For intCtr As Integer = 0 To .Rows.Count - 1
                    ' Every period whose ID is at or below the stored lock year is ticked, e.g. a
                    ' stored ID of 3 ticks IDs 1, 2 and 3.
                    If .Rows(intCtr)("ID") <= intDataLockYearID Then
                        .Rows(intCtr)("DataLock") = True
                    Else
                        .Rows(intCtr)("DataLock") = False
                    End If
                Next

            End With
        End If

        dgvLock.DataSource = dtblLock

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Call clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.Critical, strErrorMsgTitle) = MsgBoxResult.Yes Then

            ' A tick the grid still holds in edit is committed to the table before it is read.
            dgvLock.EndEdit()
            dgvLock.BindingContext(dgvLock.DataSource).EndCurrentEdit()

            If Not btnOkValidation() Then
                Exit Sub
            End If

            Dim strSQL As String = ""
            Dim drowArr() As DataRow

            ' Select sorts the ticked rows by ID, so the last element is the highest ticked
            ' period, and it alone defines the lock.
            drowArr = dgvLock.DataSource.select("DataLock = true", "ID")

            If drowArr.Length > 0 Then
                ' The first unlocked date is the day after the locked period's EndDate, computed
                ' with DateAdd and wrapped in # as a date literal.
                strSQL = "UPDATE Systems SET DataLock = True, LatestLockYearID = " & drowArr(drowArr.Length - 1)("ID") & ", " & _
                         "LatestNonLockYearDate = #" & formatDate(DateAdd("d", 1, drowArr(drowArr.Length - 1)("EndDate"))) & "#"
            Else
                ' With no ticks the lock is cleared, storing a year ID of 0 and a fixed date.
                strSQL = "UPDATE Systems SET DataLock = False, LatestLockYearID = 0, " & _
                         "LatestNonLockYearDate = #" & formatDate("01 Jan 1888") & "#"
            End If

            Dim cmdSQL As New OleDbCommand(strSQL, New OleDbConnection(db_conn.ConnectDB))
            cmdSQL.Connection.Open()

            Try
                cmdSQL.ExecuteNonQuery()
                ' The in-memory lock values are set only after ExecuteNonQuery returns without an
                ' exception, and they reuse the same row and date written to Systems.
                If drowArr.Length > 0 Then
                    blnDataLock = True
                    intDataLockYearID = drowArr(drowArr.Length - 1)("ID")
                    strDataLockYear = formatDate(DateAdd("d", 1, drowArr(drowArr.Length - 1)("EndDate")))
                Else
                    blnDataLock = False
                    intDataLockYearID = 0
                    strDataLockYear = "01 Jan 1888"
                End If
                Call closeForm(Me)

            Catch ex As Exception
                ' On failure the error text is shown and the form stays open, so the user can
                ' retry or cancel.
                MsgBox(ex.ToString, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Finally
                ' The connection is closed on both the success and failure paths.
                cmdSQL.Connection.Close()
            End Try

        End If

    End Sub

    Private Function btnOkValidation() As Boolean
        Dim intOpenForm As Integer
        ' Counts the open MDI children other than the menu and this form; any such form blocks the
        ' change.
        For Each frm As Form In My.Forms.frmMDI.MdiChildren
            If frm.Name <> "frmMenu" And frm.Name <> "frmLock" Then
                intOpenForm += 1
            End If
        Next

        If intOpenForm > 0 Then
            MsgBox(clsErrorMsg.strClsErrorMsgDataLockOpen, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If

        For i As Integer = 0 To dgvLock.Rows.Count - 1
            ' Cells that were never ticked hold DBNull, which could not be compared with True in
            ' the sequence check below.
            If dgvLock.Rows(i).Cells("DataLock").Value Is DBNull.Value Then
                dgvLock.Rows(i).Cells("DataLock").Value = False
            End If
        Next

        ' Walking upward, a ticked row directly below an unticked one is rejected, so the ticks
        ' must be a contiguous run from the first row; e.g. ticks on rows 0, 1 and 3 fail when i
        ' is 2.
        For i As Integer = dgvLock.Rows.Count - 1 To 0 Step -1
            If i < dgvLock.Rows.Count - 1 Then
                If dgvLock.Rows(i + 1).Cells("DataLock").Value = True And dgvLock.Rows(i).Cells("DataLock").Value = False Then
                    MsgBox(clsErrorMsg.strClsErrorMsgDataLockSequence, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Return False
                End If
            End If
        Next

        Return True
    End Function

    Private Sub dgvLock_DataBindingComplete(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewBindingCompleteEventArgs) Handles dgvLock.DataBindingComplete
        With dgvLock

            ' ID stays in the table for the lock logic but is hidden from the user.
            .Columns("ID").Visible = False

            .Columns("FiscalYear").HeaderText = "Financial Year"
            .Columns("FiscalYear").Width = 125

            .Columns("StartDate").HeaderText = "Start Date"
            .Columns("StartDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
            .Columns("StartDate").Width = 110

            .Columns("EndDate").HeaderText = "End Date"
            .Columns("EndDate").Width = 110
            .Columns("EndDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("ReportDate").HeaderText = "Report Date"
            .Columns("ReportDate").Width = 110
            .Columns("ReportDate").DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

            .Columns("DataLock").HeaderText = "Data Lock"
            .Columns("DataLock").Width = 75

        End With

    End Sub
End Class

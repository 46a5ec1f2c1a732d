' Loads one row of system options from the Systems table into paired radio buttons, lets the user
' edit them, and writes them back on save. Each stored column holds 0 or 1, and each value selects
' one button of a pair. The row's ID is remembered at load and is the only link to the row that
' the save updates. Choosing "yes" for convertible securities forces the split setting to its 0
' choice and locks that group.
Imports System.Data.oledb


Public Class SystemSettingsFrm
    Dim db_conn As New constr
    ''' <summary>
    ''' Set on load from the ID column; stays 0 if Systems has no rows, so a later save targets
    ''' WHERE ID = 0.
    ''' </summary>
    Dim theID As Integer

    Private Sub SystemSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim strSQL As String
        Dim oleConn As OleDbConnection
        Dim oleComm As OleDbCommand
        Dim oleRead As OleDbDataReader

        strSQL = "SELECT ID, SourceRef, MrkPriceCalMethod, ImpactOfRIonConvertibleSecurities, " & _
                "ImpactOfRISplitPeriod FROM Systems"
        oleConn = New OleDbConnection(db_conn.ConnectDB)
        oleComm = New OleDbCommand(strSQL, oleConn)
        oleConn.Open()
        Try
        oleRead = oleComm.ExecuteReader
        If oleRead.HasRows = True Then
            ' Every row is read in turn, so with several rows the last one sets theID and the
            ' buttons.
            While oleRead.Read
                theID = oleRead.Item("ID")
                ' Only 0 and 1 are mapped; any other stored value leaves both buttons of the pair
                ' in their designer state.
                Select Case oleRead.Item("SourceRef")
                    Case 0
                        rboMon.Checked = True
                    Case 1
                        rboQtr.Checked = True
                End Select

                Select Case oleRead.Item("MrkPriceCalMethod")
                    Case 0
                        rbtnSpecify.Checked = True
                    Case 1
                        rbtnNormal.Checked = True
                End Select

                Select Case oleRead.Item("ImpactOfRIonConvertibleSecurities")
                    Case 0
                        rbtnConvSecuritiesYes.Checked = True
                    Case 1
                        rbtnConvSecuritiesNo.Checked = True
                End Select

                Select Case oleRead.Item("ImpactOfRISplitPeriod")
                    Case 0
                        rbtnSplit.Checked = True
                    Case 1
                        rbtnNoSplit.Checked = True
                End Select
            End While
        End If
        ' Setting Checked during load also fires the CheckedChanged handlers below; this line then
        ' fixes the group's state from the final selection.
        If rbtnConvSecuritiesNo.Checked = True Then
            gboSplit.Enabled = True
        Else
            gboSplit.Enabled = False
        End If
        Finally
            oleConn.Close()
        End Try
    End Sub

    Private Sub rbtnConvSecuritiesYes_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnConvSecuritiesYes.CheckedChanged
        ' Forcing rbtnSplit means a save with "yes" always stores ImpactOfRISplitPeriod as 0.
        If rbtnConvSecuritiesYes.Checked = True Then
            gboSplit.Enabled = False
            rbtnSplit.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Only enables; turning "no" off is handled by the "yes" handler, since the two buttons form
    ''' one pair.
    ''' </summary>
    Private Sub rbtnConvSecuritiesNo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbtnConvSecuritiesNo.CheckedChanged
        If rbtnConvSecuritiesNo.Checked = True Then
            gboSplit.Enabled = True
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        ' Nothing is written unless the user answers Yes.
        If MsgBox(clsYesNo.strClsYesNoChanges, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, EPSLibrary.strErrorMsgTitle) = MsgBoxResult.Yes Then

            ' SAVE ALL DATA
            Dim strSQL As String
            Dim oleComm As OleDbCommand
            Dim oleConn As OleDbConnection
            Dim ex As System.Data.OleDb.OleDbException

            strSQL = "UPDATE Systems SET SourceRef = @SourceRef, MrkPriceCalMethod = @CalMethod, " & _
                           "ImpactOfRIonConvertibleSecurities = @RIConvSecurities, " & _
                       "ImpactOfRISplitPeriod = @RISplit " & _
                        "WHERE ID = " & theID

            oleConn = New OleDbConnection(db_conn.ConnectDB)
            oleComm = New OleDbCommand(strSQL, oleConn)
            oleConn.Open()

            ' OLE DB binds parameters by position, not name, so these Add calls must follow the
            ' order of the placeholders in strSQL.
            oleComm.Parameters.Add(New OleDbParameter("@SourceRef", OleDbType.Integer, 200))
            ' If neither button is checked, the Else branch stores 1, so the second button of each
            ' pair acts as the fallback.
            If rboMon.Checked Then
                oleComm.Parameters("@SourceRef").Value = 0
            Else
                oleComm.Parameters("@SourceRef").Value = 1
            End If

            oleComm.Parameters.Add(New OleDbParameter("@CalMethod", OleDbType.Integer, 200))
            If rbtnSpecify.Checked = True Then
                oleComm.Parameters("@CalMethod").Value = 0
            Else
                oleComm.Parameters("@CalMethod").Value = 1
            End If

            oleComm.Parameters.Add(New OleDbParameter("@RIConvSecurities", OleDbType.Integer, 200))
            If rbtnConvSecuritiesYes.Checked = True Then
                oleComm.Parameters("@RIConvSecurities").Value = 0
            Else
                oleComm.Parameters("@RIConvSecurities").Value = 1
            End If

            oleComm.Parameters.Add(New OleDbParameter("@RISplit", OleDbType.Integer, 200))
            If rbtnSplit.Checked = True Then
                oleComm.Parameters("@RISplit").Value = 0
            Else
                oleComm.Parameters("@RISplit").Value = 1
            End If

            Try
                oleComm.ExecuteNonQuery()
            Catch ex
                MsgBox(ex.ToString, MsgBoxStyle.Critical, EPSLibrary.strErrorMsgTitle)
            Finally
                oleConn.Close()
            End Try
            ' Runs even after a failed update, so the form closes once the error message is
            ' dismissed.
            clsLibrary.closeForm(Me)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        clsLibrary.closeForm(Me)
    End Sub
End Class

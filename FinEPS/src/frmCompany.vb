' Edits the company details held in the Systems table of the main database and keeps the company
' name in step with tblMain in the system database. On load the text boxes are filled from the
' first Systems row, and tblMain is cached in dtblEpsSys. On save the input is validated, Systems
' is updated inside a transaction, and then the matching tblMain row is updated on a second
' connection. The transaction is committed only if both updates succeed. The strCompanyName value
' holds the name currently saved: it is used to find the tblMain row and to skip that row in the
' duplicate check, and it is set to the new name after a successful update.
Option Explicit On
Imports LorviRix.ClsLibrary
'Merge Library
Imports System
Imports System.DateTime
Imports System.Data
Imports System.Data.OleDb
Imports System.Globalization.CultureInfo
Imports FmergeOLEDB.FMOleDbLibrary
Imports FinEPS.ClsLibrary

Public Class frmCompany

    ''' <summary>
    ''' Transaction shared by the Commit and RollBack helpers and by btnSave_Click. It is Nothing
    ''' until the first save starts one.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    Dim db_conn As New constr()
    Dim dbSys_conn As New EpsSysConstr()
    ''' <summary>
    ''' Copy of tblMain loaded once when the form opens and not reloaded after a save. Both
    ''' btnSaveValidation and updateEpsSys read it.
    ''' </summary>
    Dim dtblEpsSys As DataTable

    Private Sub Commit()
        If ITransaction IsNot Nothing Then ITransaction.Commit()
    End Sub

    Private Sub RollBack()
        If ITransaction IsNot Nothing Then ITransaction.Rollback()
    End Sub

    Private Sub frmCompany_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        loadEPSDb()
        loadEPSSysDb()
    End Sub

    Private Sub loadEPSSysDb()
        Dim strSql As String
        strSql = "SELECT ID, CompanyName, Abbr, Path FROM tblMain"
        dtblEpsSys = clsLibrary.dtblSysMain(strSql)
    End Sub

    Private Sub loadEPSDb()
        Dim strSql As String
        Dim dr As DataRow
        Dim dtbl As DataTable
        ' There is no WHERE clause, so the form treats Systems as holding one company row.
        strSql = "SELECT CompanyName, CompanyNo, Accountant, Exercutive, Address1, Address2, Address3, Postcode, State, TelephoneNo, FaxNo FROM Systems"
        dtbl = clsLibrary.dtblMain(strSql)

        ' Requires at least one row; Rows(0) throws on an empty table.
        dr = dtbl.Rows(0)

        ' Unlike the columns below, CompanyName has no DBNull check, so it must hold a value.
        txtName.Text = dr("CompanyName")

        ' Each of the following nullable columns shows DBNull as empty text, so the boxes never
        ' receive a null.
        If dr("CompanyNo") Is DBNull.Value Then
            txtNo.Text = ""
        Else
            txtNo.Text = dr("CompanyNo")
        End If

        If dr("Accountant") Is DBNull.Value Then
            txtAccountant.Text = ""
        Else
            txtAccountant.Text = dr("Accountant")
        End If

        If dr("Exercutive") Is DBNull.Value Then
            txtExercutive.Text = ""
        Else
            txtExercutive.Text = dr("Exercutive")
        End If

        If dr("Address1") Is DBNull.Value Then
            txtAddress1.Text = ""
        Else
            txtAddress1.Text = dr("Address1")
        End If

        If dr("Address2") Is DBNull.Value Then
            txtAddress2.Text = ""
        Else
            txtAddress2.Text = dr("Address2")
        End If

        If dr("Address3") Is DBNull.Value Then
            txtAddress3.Text = ""
        Else
            txtAddress3.Text = dr("Address3")
        End If

        If dr("Postcode") Is DBNull.Value Then
            txtPostcode.Text = ""
        Else
            txtPostcode.Text = dr("Postcode")
        End If

        If dr("State") Is DBNull.Value Then
            txtState.Text = ""
        Else
            txtState.Text = dr("State")
        End If

        If dr("TelephoneNo") Is DBNull.Value Then
            txtTelephone.Text = ""
        Else
            txtTelephone.Text = dr("TelephoneNo")
        End If

        If dr("FaxNo") Is DBNull.Value Then
            txtFax.Text = ""
        Else
            txtFax.Text = dr("FaxNo")
        End If

        dr = Nothing

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        clsLibrary.closeForm(Me)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        If Not btnSaveValidation() Then
            Exit Sub
        End If

        Dim strSql, strAccnt, strAddr1, strAddr2, strAddr3, strExec, strFax, strName, strNo, strPc, strState, strTel As String
        strName = txtName.Text
        strNo = txtNo.Text
        strAccnt = txtAccountant.Text
        strExec = txtExercutive.Text
        strAddr1 = txtAddress1.Text
        strAddr2 = txtAddress2.Text
        strAddr3 = txtAddress3.Text
        strPc = txtPostcode.Text
        strState = txtState.Text
        strTel = txtTelephone.Text
        strFax = txtFax.Text

        ' Without a WHERE clause, this update is applied to every row in Systems.
        strSql = "UPDATE Systems" & _
                 " SET CompanyName = ?" & _
                 ",  CompanyNo = ?" & _
                 ", Accountant = ?" & _
                 ", Exercutive = ?" & _
                 ", Address1 = ?" & _
                 ", Address2 = ?" & _
                 ", Address3 = ?" & _
                 ", Postcode = ?" & _
                 ", State = ?" & _
                 ", TelephoneNo = ?" & _
                 ", FaxNo = ?"

        Dim conData As New OleDbConnection(db_conn.ConnectDB())
        Dim cmdData As New OleDbCommand(strSql, conData)
        ' OleDb binds ? placeholders by position and ignores these names, so the order of the
        ' AddWithValue calls must match the SET list.
        cmdData.Parameters.AddWithValue("@CompanyName", strName)
        cmdData.Parameters.AddWithValue("@CompanyNo", strNo)
        cmdData.Parameters.AddWithValue("@Accountant", strAccnt)
        cmdData.Parameters.AddWithValue("@Exercutive", strExec)
        cmdData.Parameters.AddWithValue("@Address1", strAddr1)
        cmdData.Parameters.AddWithValue("@Address2", strAddr2)
        cmdData.Parameters.AddWithValue("@Address3", strAddr3)
        cmdData.Parameters.AddWithValue("@Postcode", strPc)
        cmdData.Parameters.AddWithValue("@State", strState)
        cmdData.Parameters.AddWithValue("@TelephoneNo", strTel)
        cmdData.Parameters.AddWithValue("@FaxNo", strFax)

        conData.Open()
        ITransaction = cmdData.Connection.BeginTransaction()
        cmdData.Transaction = ITransaction

        Try
            cmdData.ExecuteNonQuery()
            ' tblMain is updated on its own connection, outside ITransaction. If that update
            ' fails, the sub exits without committing, and the Finally block still disposes the
            ' command and closes the connection.
            If Not updateEpsSys(strName) Then
                conData.Close()
                Exit Sub
            End If
            ' strCompanyName is changed only after updateEpsSys, because that function finds the
            ' tblMain row by the old name.
            If txtName.Text <> strCompanyName Then
                strCompanyName = txtName.Text
            End If
            ITransaction.Commit()
            clsLibrary.closeForm(Me)
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
        Finally
            cmdData.Dispose()
            conData.Close()

        End Try
    End Sub
    ''' <summary>
    ''' Updates the company name in the tblMain row found by the previous name. Abbr, Path and ID
    ''' are copied from the cached row, so only the name changes. It returns False after showing the
    ''' error when the update fails.
    ''' </summary>
    Private Function updateEpsSys(ByVal strName As String) As Boolean
        Dim rows() As DataRow
        ' Single quotes are doubled so the name can sit inside a quoted DataTable.Select filter.
        ' The row lookups below use rows(0), so a match is required.
        rows = dtblEpsSys.Select("CompanyName = '" & Replace(strCompanyName, "'", "''") & "'")
        Dim strSQL As String = "UPDATE tblMain SET CompanyName = ?" & _
                              ", Abbr = ?, Path = ? WHERE ID = ?"

        Dim con As New OleDbConnection(dbSys_conn.ConnectEPSSysDB)
        Dim cmd As New OleDbCommand(strSQL, con)
        cmd.Parameters.AddWithValue("@CompanyName", strName)
        cmd.Parameters.AddWithValue("@Abbr", rows(0)("Abbr"))
        cmd.Parameters.AddWithValue("@Path", rows(0)("Path"))
        cmd.Parameters.AddWithValue("@ID", rows(0)("ID"))
        Try
            con.Open()
            cmd.ExecuteNonQuery()
        Catch ex As OleDbException
            MsgBox(ex.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            Return False
        Finally
            con.Close()

        End Try

        Return True
    End Function
    Private Function btnSaveValidation() As Boolean
        If txtName.Text = "" Then
            MsgBox(clsErrorMsg.strClsErrorMsgNCompanyName, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If
        Dim rows() As DataRow
        ' The current company's row is left out, so saving a company under its unchanged name is
        ' not reported as a duplicate.
        rows = dtblEpsSys.Select("CompanyName <> '" & Replace(strCompanyName, "'", "''") & "'")

        If rows.Length > 0 Then
            Dim i As Integer
            For i = 0 To rows.Length - 1
                ' The comparison ignores case. For example, "ACME" is rejected when another
                ' company is named "Acme".
                If txtName.Text.ToLower = rows(i)("CompanyName").ToString.ToLower Then
                    MsgBox(clsErrorMsg.strClsErrorMsgSSameName, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Return False
                End If
            Next
        End If
        Return True
    End Function
End Class

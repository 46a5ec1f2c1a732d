''' <summary>
''' Registers an existing FinEPS company database in the system file, then restarts the application.
''' Browse runs checkFile, which opens the chosen .mdb and reads its Systems table to confirm it is
''' a FinEPS company file and to capture the company name into strCompName. Finish derives an
''' abbreviation from the file name, checks it and strCompName against the rows already in tblMain,
''' and inserts a new row. Because Finish relies on strCompName, a successful Browse must come
''' before it. The main form is shown again whenever this form closes without registering.
''' </summary>
Public Class frmNetwork
    Dim db_conn As constr = New constr
    Dim db_connSys As EpsSysConstr = New EpsSysConstr
    ''' <summary>
    ''' Set by Cancel so the FormClosing handler does not show the main form a second time.
    ''' </summary>
    Dim blnClose As Boolean
    ''' <summary>
    ''' Company name from the last file that passed checkFile; read by both validation and insert.
    ''' </summary>
    Dim strCompName As String

    Private Sub btnBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        OpenFileDialog.Filter = "Access file (*.mdb)|*.mdb"
        If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If checkFile(OpenFileDialog.FileName) = True Then
                txtLocation.Text = OpenFileDialog.FileName
            Else
                txtLocation.Text = ""
            End If
        End If
    End Sub

    Private Function checkFile(ByVal strLocation As String) As Boolean
        strApplicationPath = strLocation
        Dim strSQL As String
        Dim cmdInsert As OleDb.OleDbCommand
        Dim conn As OleDb.OleDbConnection
        Dim daInsert As Object
        Dim dtblCheck As DataTable
        strSQL = "SELECT CompanyName, EPS FROM Systems"
        dtblCheck = New DataTable
        Try
            conn = New OleDb.OleDbConnection(db_conn.ConnectDB())
            cmdInsert = New OleDb.OleDbCommand(strSQL, conn)
            conn.Open()
            daInsert = New OleDb.OleDbDataAdapter(cmdInsert)
            daInsert.Fill(dtblCheck)
            conn.Close()

            ' An empty Systems table throws on Rows(0) and lands in the Catch. A first row whose
            ' EPS value differs falls out of the function, which then returns the default False
            ' with no message.
            If dtblCheck.Rows(0).Item("EPS") = "EPS" Then
                strCompName = dtblCheck.Rows(0).Item("CompanyName")
                Return True
            End If
        Catch ex As Exception
            If conn IsNot Nothing Then conn.Close()
            MsgBox("Please select correct FinEPS company file.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
            Return False
        End Try
    End Function

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        blnClose = True
        Me.Close()
        frmEPSmain.Show()
    End Sub

    Private Sub frmNetwork_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If blnClose = False Then
            frmEPSmain.Show()
        End If
    End Sub

    Private Sub btnFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFinish.Click
        If txtLocation.Text = "" Then
            MsgBox(lblLocation.Text, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
        Else
            If insertToSystemFile(txtLocation.Text) = True Then
                Application.Restart()
            End If
        End If
    End Sub

    Private Function insertToSystemFile(ByVal strLocation As String) As Boolean
        Dim tempString As String = strLocation
        Dim i As Integer
        ' The abbreviation is the file name up to its first dot, e.g. "C:\Data\ABC.mdb" gives
        ' "ABC.mdb" and then "ABC". With no separator, i is -1 and Remove(0, 0) leaves the whole
        ' string.
        i = tempString.LastIndexOf(IO.Path.DirectorySeparatorChar)
        tempString = tempString.Remove(0, i + 1)
        Dim strSplit() As String
        strSplit = Split(Trim(tempString), ".")
        ' Stops before any insert when the name or abbreviation is already registered.
        If btnFinishValidation(strSplit(0)) = False Then
            Return False
        End If

        Dim strSQL As String = "INSERT INTO tblMain(CompanyName, Abbr, Path)" _
                                & "VALUES(?, ?, ?)"
        Dim cmdInsert As OleDb.OleDbCommand
        Dim conn As OleDb.OleDbConnection
        conn = New OleDb.OleDbConnection(db_connSys.ConnectEPSSysDB())
        cmdInsert = New OleDb.OleDbCommand(strSQL, conn)
        ' OleDb binds "?" placeholders by position, so these must be added in column order; the
        ' names are not used for matching.
        cmdInsert.Parameters.AddWithValue("@CompanyName", strCompName)
        cmdInsert.Parameters.AddWithValue("@Abbr", strSplit(0))
        cmdInsert.Parameters.AddWithValue("@Path", strLocation)
        Try
            conn.Open()
            cmdInsert.ExecuteNonQuery()
            conn.Close()
            Return True
        Catch ex As Exception
            ' Shows the full exception text and reports failure, so Finish does not restart.
            MsgBox(ex.ToString, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
            conn.Close()
            Return False
        End Try
    End Function

    Private Function btnFinishValidation(ByVal strAbbrCode As String) As Boolean
        Dim dtblCheck As DataTable
        Dim strSql As String
        strSql = "SELECT CompanyName, Abbr, Path FROM tblMain"
        dtblCheck = clsLibrary.dtblSysMain(strSql)
        Dim i As Integer
        With dtblCheck
            If .Rows.Count() > 0 Then
                For i = 0 To .Rows.Count - 1
                    ' Comparisons ignore case, so "Abc" and "ABC" count as duplicates. The first
                    ' match stops the loop with a message, and an empty tblMain passes.
                    If .Rows(i).Item("CompanyName").ToLower = strCompName.ToLower Then
                        MsgBox("Company name at this file already exists on system file. Please select another file.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        Return False
                    End If

                    If .Rows(i).Item("Abbr").tolower = strAbbrCode.ToLower Then
                        MsgBox("Abbreviation code at this file already exists on system file. Please select another file.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, strErrorMsgTitle)
                        Return False
                    End If
                Next
            End If
        End With
        Return True
    End Function
End Class

''' <summary>
''' Keeps the on-screen rows of exercise-price and conversion-ratio periods for an option or warrant
''' issue consistent, and saves, updates or deletes the issue with its child records, one OleDb
''' transaction per call. The rows live in a Hashtable keyed by control name plus row number
''' (dtpFrom, dtpTo, txtPrice, txtNoPS, txtNoOS, txtExPrice, txtRatio, btnRemove), so a row N is
''' expected under all eight names and the row count is taken as the entry count divided by eight.
''' The txtExPrice and txtRatio texts carry the IDs of rows already stored, and the update path
''' relies on them to choose between INSERT and UPDATE. Save, update and delete each open their own
''' connection, keep the transaction in the shared field, and commit at the end or roll back and
''' rethrow on an OleDb error.
''' </summary>
Public Class clsIssueOptionWarrant
    ''' <summary>
    ''' Holds the transaction of the most recent save, update or delete; each of those methods
    ''' overwrites it with a new transaction on its own connection before running any statement.
    ''' </summary>
    Dim ITransaction As IDbTransaction
    ''' <summary>
    ''' Supplies the connection string through ConnectDB for every connection opened here.
    ''' </summary>
    Dim db_conn As New constr

    Private Sub Commit()
        If ITransaction IsNot Nothing Then
            ITransaction.Commit()
        End If
    End Sub
    Private Sub RollBack()
        If ITransaction IsNot Nothing Then
            ITransaction.Rollback()
        End If
    End Sub

    Private Sub SetParameters(ByVal cmd As OleDb.OleDbCommand, ByVal ParamArray values() As Object)
        cmd.Parameters.Clear()
        For Each value As Object In values
            ' Dates get an explicit OleDbType.Date parameter instead of a type inferred by
            ' AddWithValue.
            If TypeOf value Is Date Then
                cmd.Parameters.Add("?", OleDb.OleDbType.Date).Value = value
            Else
                cmd.Parameters.AddWithValue("?", value)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a # delimited date literal for SQL text. The escaped slashes and colons are printed
    ''' as literal characters and not as culture separators, and the invariant culture fixes the
    ''' digits, so month and day always come out zero-padded in year/month/day order. CDate throws
    ''' on text it can't parse.
    ''' </summary>
    Private Function DateLiteral(ByVal strValue As String) As String
        Return "#" & CDate(strValue).ToString("yyyy\/MM\/dd HH\:mm\:ss", System.Globalization.CultureInfo.InvariantCulture) & "#"
    End Function

    ''' <summary>
    ''' Checks a newly chosen expiry date and copies it into the To date of the last row. In insert
    ''' mode the expiry must be strictly after the issue date. In update mode it must not be earlier
    ''' than the latest conversion or lapse already recorded for the issue, and if it is, the picker
    ''' and the last row are put back to the value shown in the grid.
    ''' </summary>
    Public Sub optionWarrantdtpExpiryValidated(ByVal htbl As Hashtable, ByVal intMode As Short, ByVal dtDate As Date, ByVal dtpExpiry As LorviRix.TSi_DateTimePicker, Optional ByVal intID As Integer = 0, Optional ByVal intConvType As Integer = 0, Optional ByVal intLapseType As Integer = 0, Optional ByVal strDGVExpiryDate As String = "")
        ' Eight Hashtable entries make one row, so 24 entries give row 3 as the last row. The
        ' division is floating point and is rounded on conversion to Integer.
        Dim intCount As Integer = htbl.Count / 8
        Dim strConvDate As String
        Dim strLapseDate As String
        Dim strExpiry As String
        Dim strChkExpiryDate As String

        If intMode = EPSLibrary.FormMode.md_Insert Then  'For add
            ' An expiry equal to the issue date is also rejected. On rejection the Hashtable is
            ' left unchanged.
            If dtDate >= dtpExpiry.Value Then
                MsgBox(strClsErrorMsgOrdExpiryMoreThanIssue, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Exit Sub
            Else
                ' Only the last row's To date follows the expiry; earlier rows keep their own end
                ' dates.
                htbl("dtpTo" & intCount).value = dtpExpiry.Value
            End If
        ElseIf intMode = EPSLibrary.FormMode.md_Update Then 'for Edit
            ' Both lookups return date text. The later of the two becomes the limit, for example a
            ' conversion later than the lapse makes the conversion date the limit.
            strConvDate = checkMaxTransactionDate("Conversion", intID, intConvType)
            strLapseDate = checkMaxTransactionDate("Lapse", intID, intLapseType)
            If CDate(strConvDate) > CDate(strLapseDate) Then
                strChkExpiryDate = strConvDate
            Else
                strChkExpiryDate = strLapseDate
            End If
            ' An expiry on the same day as the latest transaction passes; only a strictly earlier
            ' expiry is refused.
            If CDate(strChkExpiryDate) > dtpExpiry.Value Then
                strExpiry = strClsErrorMsgEditOPWRExpiryDate(formatDate(strChkExpiryDate))
                MsgBox(strExpiry, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                ' Restoring both the picker and the row's To date keeps the screen and the
                ' Hashtable in agreement after the refusal.
                dtpExpiry.Text = strDGVExpiryDate
                htbl("dtpTo" & intCount).text = strDGVExpiryDate
            Else
                htbl("dtpTo" & intCount).text = dtpExpiry.Text
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes a row of controls from the panel and its entries from the Hashtable, then fixes up
    ''' the new last row. It returns four strings: the new row count, the new Y position for the
    ''' next row (30 pixels up), and the last non-empty txtExPrice and txtRatio texts seen among the
    ''' removed rows, which are the stored IDs of those rows when they had been saved.
    ''' </summary>
    Public Function removeOptionWarrantRatioRowRecord(ByVal strType As String, ByVal sender As Object, ByVal objPanel As Panel, ByVal intStartIndex As Integer, ByVal htbl As Hashtable, ByVal strExpiryDate As String, ByVal intMode As Short, ByVal intInitStartLocationY As Integer, Optional ByVal intID As Integer = 0) As String()
        Dim btn As Button = CType(sender, Button)
        Dim strIndex As String
        Dim intLocationY As Integer
        Dim str(3) As String
        Dim objCtrl As Control
        Dim dtpFrom As LorviRix.TSi_DateTimePicker
        Dim objCtrl1 As Control
        Dim dtpTo As LorviRix.TSi_DateTimePicker
        Dim objCtrl2 As Control
        Dim txtPrice As TextBox
        Dim objCtrl8 As Control
        Dim txtNoPS As TextBox
        Dim objCtrl9 As Control
        Dim txtNoOS As TextBox
        Dim objCtrl3 As Control
        Dim txtExPrice As TextBox
        Dim objCtrl4 As Control
        Dim txtRatio As TextBox
        Dim objCtrl5 As Control
        Dim btnRemove As Button

        ' The row number is the text after "btnRemove", so "btnRemove3" gives row "3" and
        ' "btnRemove12" gives row "12".
        strIndex = btn.Name.Substring("btnRemove".Length)
        ' Read for reference only; the Y value actually returned comes from intInitStartLocationY.
        intLocationY = btn.Location.Y

        ' One pass per control kind, each removing from the panel the control whose name contains
        ' the kind's prefix followed by the row number.
        For Each objCtrl In objPanel.Controls
            If TypeOf (objCtrl) Is LorviRix.TSi_DateTimePicker Then
                dtpFrom = CType(objCtrl, LorviRix.TSi_DateTimePicker)
                If dtpFrom.Name.IndexOf("dtpFrom" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(dtpFrom)
                End If
            End If
        Next
        For Each objCtrl1 In objPanel.Controls
            If TypeOf (objCtrl1) Is LorviRix.TSi_DateTimePicker Then
                dtpTo = CType(objCtrl1, LorviRix.TSi_DateTimePicker)
                If dtpTo.Name.IndexOf("dtpTo" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(dtpTo)
                End If
            End If
        Next
        For Each objCtrl2 In objPanel.Controls
            If TypeOf (objCtrl2) Is TextBox Then
                txtPrice = CType(objCtrl2, TextBox)
                If txtPrice.Name.IndexOf("txtPrice" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(txtPrice)
                End If
            End If
        Next
        For Each objCtrl8 In objPanel.Controls
            If TypeOf (objCtrl8) Is TextBox Then
                txtNoPS = CType(objCtrl8, TextBox)
                If txtNoPS.Name.IndexOf("txtNoPS" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(txtNoPS)
                End If
            End If
        Next
        For Each objCtrl9 In objPanel.Controls
            If TypeOf (objCtrl9) Is TextBox Then
                txtNoOS = CType(objCtrl9, TextBox)
                If txtNoOS.Name.IndexOf("txtNoOS" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(txtNoOS)
                End If
            End If
        Next
        For Each objCtrl3 In objPanel.Controls
            If TypeOf (objCtrl3) Is TextBox Then
                txtExPrice = CType(objCtrl3, TextBox)
                If txtExPrice.Name.IndexOf("txtExPrice" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(txtExPrice)
                End If
            End If
        Next
        For Each objCtrl4 In objPanel.Controls
            If TypeOf (objCtrl4) Is TextBox Then
                txtRatio = CType(objCtrl4, TextBox)
                If txtRatio.Name.IndexOf("txtRatio" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(txtRatio)
                End If
            End If
        Next
        For Each objCtrl5 In objPanel.Controls
            If TypeOf (objCtrl5) Is Button Then
                btnRemove = CType(objCtrl5, Button)
                If btnRemove.Name.IndexOf("btnRemove" & strIndex) <> -1 Then
                    objPanel.Controls.Remove(btnRemove)
                End If
            End If
        Next

        ' Any failure while rearranging the Hashtable, such as a missing key or a non-date text,
        ' is shown in a message box; the counts below are still decremented and returned.
        Try
            Dim intCounter As Integer
            ' Walks from the removed row to the last row, so removing row 3 of 5 clears the
            ' Hashtable entries of rows 3, 4 and 5. Because each row's ID texts are read before
            ' removal and a later non-empty one overwrites an earlier one, str(2) and str(3) end
            ' up holding the ID of the highest-numbered saved row in that range.
            For intCounter = CInt(strIndex) To intStartIndex
                If Not htbl("txtExPrice" & intCounter).text = "" Then
                    str(2) = htbl("txtExPrice" & intCounter).text
                End If
                If Not htbl("txtRatio" & intCounter).text = "" Then
                    str(3) = htbl("txtRatio" & intCounter).text
                End If
                ' All eight keys of the row are dropped so that Count / 8 elsewhere still yields
                ' the row count.
                With htbl
                    .Remove("dtpFrom" & intCounter)
                    .Remove("dtpTo" & intCounter)
                    .Remove("txtPrice" & intCounter)
                    .Remove("txtNoPS" & intCounter)
                    .Remove("txtNoOS" & intCounter)
                    .Remove("txtExPrice" & intCounter)
                    .Remove("txtRatio" & intCounter)
                    .Remove("btnRemove" & intCounter)
                End With
            Next
            ' & binds more loosely than -, so for row "3" the key is "dtpTo2"; the row before the
            ' removed one takes over the expiry date as its end.
            htbl("dtpTo" & CDbl(strIndex) - 1).Text = strExpiryDate

            ' A row numbered above 1 keeps its remove button visible. When the previous row is row
            ' 1 its button is hidden on both remaining branches, so the first row can never be
            ' removed.
            If Not CDbl(strIndex) - 1 = 1 Then
                htbl("btnRemove" & CDbl(strIndex) - 1).visible = True
            ElseIf htbl("btnRemove" & CDbl(strIndex) - 1).visible = True Then
                htbl("btnRemove" & CDbl(strIndex) - 1).visible = False
            Else
                htbl("btnRemove" & CDbl(strIndex) - 1).visible = False
            End If

            ' In edit mode the new last row is only editable when it starts after the latest
            ' conversion or lapse on record; otherwise its values are locked apart from the To
            ' date. The transaction type codes differ between options and other issues.
            If intMode = EPSLibrary.FormMode.md_Update Then 'For Edit
                Dim strChkConvDate As String
                Dim strChkLapseDate As String
                Dim strChkExpiry As String
                If strType = "option" Then
                    strChkConvDate = checkMaxTransactionDate("Conversion", intID, 13)
                    strChkLapseDate = checkMaxTransactionDate("Lapse", intID, 20)
                Else
                    strChkConvDate = checkMaxTransactionDate("Conversion", intID, 14)
                    strChkLapseDate = checkMaxTransactionDate("Lapse", intID, 21)
                End If
                If CDate(strChkConvDate) > CDate(strChkLapseDate) Then
                    strChkExpiry = strChkConvDate
                Else
                    strChkExpiry = strChkLapseDate
                End If

                ' Example: if the last row starts after the later of the two transaction dates,
                ' its counts and remove button are enabled; if it starts on or before that date
                ' they are disabled.
                If CDate(htbl("dtpFrom" & intStartIndex - 1).text) > CDate(strChkExpiry) Then
                    htbl("dtpTo" & intStartIndex - 1).enabled = True
                    htbl("txtPrice" & intStartIndex - 1).enabled = False
                    htbl("txtNoPS" & intStartIndex - 1).enabled = True
                    htbl("txtNoOS" & intStartIndex - 1).enabled = True
                    htbl("btnRemove" & intStartIndex - 1).enabled = True
                Else
                    htbl("dtpTo" & intStartIndex - 1).enabled = True
                    htbl("txtPrice" & intStartIndex - 1).enabled = False
                    htbl("txtNoPS" & intStartIndex - 1).enabled = False
                    htbl("txtNoOS" & intStartIndex - 1).enabled = False
                    htbl("btnRemove" & intStartIndex - 1).enabled = False
                End If
            Else 'For Add
                ' In add mode nothing is stored yet, so the last row's To date, counts and remove
                ' button are always enabled, while the exercise price stays disabled in every
                ' mode.
                htbl("dtpTo" & intStartIndex - 1).enabled = True
                htbl("txtPrice" & intStartIndex - 1).enabled = False
                htbl("txtNoPS" & intStartIndex - 1).enabled = True
                htbl("txtNoOS" & intStartIndex - 1).enabled = True
                htbl("btnRemove" & intStartIndex - 1).enabled = True
            End If
        Catch exec As Exception
            MsgBox(exec.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
        End Try

        ' Each row sits 30 pixels below the previous one, so removing a row moves the next
        ' insertion point up by that amount.
        intStartIndex -= 1 : intInitStartLocationY -= 30
        str(0) = intStartIndex
        str(1) = intInitStartLocationY
        Return str
    End Function

    ''' <summary>
    ''' Removes every row control from the panel except those named for row 1, leaving the first row
    ''' in place. Nothing happens when there is only one row or none.
    ''' </summary>
    Public Sub optionWarrantClearObjectsSub(ByVal intStartIndex As Integer, ByVal objPanel As Panel)
        ' The Hashtable is not touched here; the caller must reset it separately to match the
        ' panel.
        If intStartIndex > 1 Then
            Dim intSubCounter As Integer
            Dim objCtrl10 As Control
            Dim dtpExpiry As LorviRix.TSi_DateTimePicker
            Dim objCtrl7 As Control
            Dim txtEPrice As TextBox
            Dim objCtrl11 As Control
            Dim txt As LorviRix.TSi_TextBox
            Dim objCtrl6 As Control
            Dim btnRemove As Button

            ' The passes repeat once per row. Controls are kept when their name is a row-1 name.
            For intSubCounter = 1 To intStartIndex
                For Each objCtrl10 In objPanel.Controls
                    If TypeOf (objCtrl10) Is LorviRix.TSi_DateTimePicker Then
                        dtpExpiry = CType(objCtrl10, LorviRix.TSi_DateTimePicker)
                        If dtpExpiry.Name <> "dtpFrom1" And dtpExpiry.Name <> "dtpTo1" Then
                            objPanel.Controls.Remove(dtpExpiry)
                        End If
                    End If
                Next
                For Each objCtrl7 In objPanel.Controls
                    If TypeOf (objCtrl7) Is TextBox Then
                        txtEPrice = CType(objCtrl7, TextBox)
                        If txtEPrice.Name <> "txtPrice1" And txtEPrice.Name <> "txtExPrice1" And txtEPrice.Name <> "txtNoPS1" _
                        And txtEPrice.Name <> "txtNoOS1" And txtEPrice.Name <> "txtRatio1" Then
                            objPanel.Controls.Remove(txtEPrice)
                        End If
                    End If
                Next
                For Each objCtrl11 In objPanel.Controls
                    If TypeOf (objCtrl11) Is LorviRix.TSi_TextBox Then
                        txt = CType(objCtrl11, LorviRix.TSi_TextBox)
                        If txt.Name <> "txtPrice1" And txt.Name <> "txtNoPS1" And txt.Name <> "txtNoOS1" Then
                            objPanel.Controls.Remove(txt)
                        End If
                    End If
                Next
                For Each objCtrl6 In objPanel.Controls
                    If TypeOf (objCtrl6) Is Button Then
                        btnRemove = CType(objCtrl6, Button)
                        If btnRemove.Name <> "btnRemove1" Then
                            objPanel.Controls.Remove(btnRemove)
                        End If
                    End If
                Next
            Next
        End If
    End Sub

    ''' <summary>
    ''' Inserts a new issue with its price and ratio periods and an ImpactOfRevise row. When
    ''' ordinary shares of the listed types were issued on or after the issue date, it also records
    ''' revision rows and revised prices and ratios for each of them, then shows a message built
    ''' from the revised-share table read before the inserts. Returns True after a commit; an OleDb
    ''' error is shown, rolled back and rethrown.
    ''' </summary>
    Public Function optionWarrantSaveRecord(ByVal strDate As String, ByVal intCboID As Integer, ByVal intType As Short, ByVal strShareNo As String, ByVal strExpiryDate As String, ByVal intStartIndex As Integer, ByVal htbl As Hashtable, ByVal intMainID As Short) As Boolean
        Dim strSQL As String
        Dim strSQL2 As String
        Dim cmd As OleDb.OleDbCommand
        Dim objCon As OleDb.OleDbConnection
        Dim dtbl As DataTable
        Dim dtblRevised As DataTable

        ' Finds later ordinary share issues that the new issue affects; the type list 2, 4, 5 and
        ' 8 is the same one used by the edit check in the update method.
        strSQL = "SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= " & DateLiteral(strDate)
        dtbl = dtblMain(strSQL)
        ' Read before any insert so the message shown at the end reflects the state before this
        ' save.
        dtblRevised = CountRevised(False, False, strDate, False, 0, 0)
        Dim id As Integer
        Dim strOptionID As String
        Dim strRatioID2 As String
        Dim cntr As Integer
        Dim cntr1 As Integer
        Dim intExerciseID As Integer
        Dim intRatioID As Integer
        Dim strarray() As String
        Dim strarrayEx() As String
        Dim strMsg As String
        Dim cntr2 As Integer
        ' The balance starts equal to the number issued, which is why the same value is passed
        ' twice below.
        strSQL = "INSERT INTO Options(SubCategoryID, TypeOfShareID, IssueDate, NoOfOption, ExpiryDate, OptionBalance)" & _
        "values(?, ?, ?, ?, ?, ?)"

        objCon = New OleDb.OleDbConnection(db_conn.ConnectDB)
        cmd = New OleDb.OleDbCommand(strSQL, objCon)
        ' Parameter order must match the column list: subcategory, type, issue date, count,
        ' expiry, balance.
        SetParameters(cmd, intCboID, intType, CDate(strDate), CDbl(strShareNo), CDate(strExpiryDate), CDbl(strShareNo))
        objCon.Open()
        ' The transaction is begun on the command's connection after it is opened, and every later
        ' statement runs on the same command so it joins this transaction.
        ITransaction = cmd.Connection.BeginTransaction
        cmd.Transaction = ITransaction

        Try
            cmd.ExecuteScalar()
            ' @@IDENTITY returns the last identity value produced on this connection, which here
            ' is the new Options row.
            strSQL = "SELECT @@IDENTITY"
            cmd.CommandText = strSQL
            ' Clears the insert's parameters, since the SELECT has no placeholders.
            SetParameters(cmd)
            id = CInt(cmd.ExecuteScalar)
            ' These collect the new child IDs as comma-terminated lists, for example "41,42,", and
            ' are only filled when later shares exist.
            strOptionID = "" : strRatioID2 = ""
            For cntr = 1 To intStartIndex
                strSQL = "INSERT INTO OptionExercisePrice(OptionID, DateFrom, DateTo, Price)" & _
                        "VALUES(?, ?, ?, ?)"
                SetParameters(cmd, id, CDate(htbl("dtpFrom" & cntr).text), CDate(htbl("dtpTo" & cntr).text), CDec(htbl("txtPrice" & cntr).text))
                ' Without affected shares the child IDs are not needed, so the insert runs without
                ' reading back its identity.
                If dtbl.Rows.Count = 0 Then
                    cmd.CommandText = strSQL
                    cmd.ExecuteNonQuery()
                Else
                    cmd.CommandText = strSQL
                    cmd.ExecuteScalar()
                    strSQL = "SELECT @@IDENTITY"
                    cmd.CommandText = strSQL
                    SetParameters(cmd)
                    intExerciseID = CInt(cmd.ExecuteScalar)
                    strOptionID = strOptionID & CStr(intExerciseID) & ","
                End If
            Next
            ' One ratio row per screen row, using the same From and To dates as the price row with
            ' the same number.
            For cntr = 1 To intStartIndex
                strSQL2 = "INSERT INTO OptionRatio(OptionID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo)" & _
                        "VALUES(?, ?, ?, ?, ?)"
                SetParameters(cmd, id, CDate(htbl("dtpFrom" & cntr).text), CDate(htbl("dtpTo" & cntr).text), CDbl(htbl("txtNoPS" & cntr).text), CDec(htbl("txtNoOS" & cntr).text))
                If dtbl.Rows.Count = 0 Then
                    cmd.CommandText = strSQL2
                    cmd.ExecuteNonQuery()
                Else
                    cmd.CommandText = strSQL2
                    cmd.ExecuteScalar()
                    strSQL = "SELECT @@IDENTITY"
                    cmd.CommandText = strSQL
                    SetParameters(cmd)
                    intRatioID = CInt(cmd.ExecuteScalar)
                    strRatioID2 = strRatioID2 & CStr(intRatioID) & ","
                End If
            Next
            ' Only for type 16 the chosen subcategory is flagged as no longer new; the warrant
            ' branch of the delete method sets the flag back to 1.
            If intType = 16 Then
                strSQL = "UPDATE SubCategory SET NewCategory = 0 WHERE ID= ?"
                cmd.CommandText = strSQL
                SetParameters(cmd, intCboID)
                cmd.ExecuteNonQuery()
            End If
            ' The share impact starts at zero for a new issue.
            strSQL = "INSERT INTO ImpactOfRevise(ShareID, MainID, SubID, IssueDate, ShareImpact)Values(?, ?, ?, ?, 0)"
            cmd.CommandText = strSQL
            SetParameters(cmd, id, intMainID, intCboID, CDate(strDate))
            cmd.ExecuteNonQuery()
            With dtbl
                If .Rows.Count > 0 Then
                    ' Drops the trailing comma so Split yields no empty last element: "41,42,"
                    ' becomes "41,42" and then {"41","42"}. The lists can't be empty here because
                    ' at least one row was inserted.
                    strOptionID = strOptionID.Remove(strOptionID.Length - 1, 1)
                    strRatioID2 = strRatioID2.Remove(strRatioID2.Length - 1, 1)
                    strarray = Split(Trim(strOptionID), ",", , CompareMethod.Binary)
                    strarrayEx = Split(Trim(strRatioID2), ",", , CompareMethod.Binary)
                    ' For each affected ordinary share, one revision header row is written (option
                    ' table for type 15, warrant table otherwise) followed by one revised row per
                    ' price and per ratio period.
                    For cntr1 = 0 To .Rows.Count - 1
                        If intType = 15 Then
                            strSQL = "INSERT INTO ShareRevisionOption(OrdShareID, OptionID, OptionsSubCatID, OptionsIssueDate, OptionsFrom, OptionsTo, OptionsMktPrice, OptionsExecPrice, RevisionType)VALUES(?, ?, ?, ?, 1, 1, 1, 1, ?)"
                            SetParameters(cmd, .Rows(cntr1)("ID"), id, intCboID, CDate(strDate), CStr(.Rows(cntr1)("TypeOfShareID")))
                        Else
                            strSQL = "INSERT INTO ShareRevisionWarrant(OrdShareID, WarrantSubCatID, WarrantFrom, WarrantTo, WarrantMktPrice, WarrantExecPrice, RevisionType)VALUES(?, ?, 1, 1, 1, 1, ?)"
                            SetParameters(cmd, .Rows(cntr1)("ID"), intCboID, .Rows(cntr1)("TypeOfShareID"))
                        End If
                        cmd.CommandText = strSQL
                        cmd.ExecuteNonQuery()

                        For cntr2 = 0 To strarray.Length - 1
                            strSQL = "INSERT INTO OptionPriceRevised(OptionID, OptionExercisePriceID, OrdinaryShareID, PreviousConvPrice, RevisedPrice, RevisionType)" & _
                                    "VALUES(?, ?, ?, ?, ?, ?)"
                            ' Array position cntr2 belongs to screen row cntr2 + 1 because both
                            ' were filled in row order starting at 1. Previous and revised price
                            ' are both the entered price at this point.
                            SetParameters(cmd, id, CInt(strarray(cntr2)), .Rows(cntr1)("ID"), CDec(htbl("txtPrice" & cntr2 + 1).text), _
                                    CDec(htbl("txtPrice" & cntr2 + 1).text), CStr(.Rows(cntr1)("TypeOfShareID")))
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next

                        For cntr2 = 0 To strarrayEx.Length - 1
                            strSQL = "INSERT INTO OptionRatioRevised(OptionID, OptionRatioID, OrdinaryShareID, PreviousConvTo, RevisedFrom, RevisedTo, RevisionType)" & _
                                    "VALUES(?, ?, ?, ?, ?, ?, ?)"
                            ' Previous and revised ConvTo both take the entered ordinary-share
                            ' count, and RevisedFrom takes the number of securities.
                            SetParameters(cmd, id, CInt(strarrayEx(cntr2)), .Rows(cntr1)("ID"), CDec(htbl("txtNoOS" & cntr2 + 1).text), CDbl(htbl("txtNoPS" & cntr2 + 1).text), _
                                    CDec(htbl("txtNoOS" & cntr2 + 1).text), CStr(.Rows(cntr1)("TypeOfShareID")))
                            cmd.CommandText = strSQL
                            cmd.ExecuteNonQuery()
                        Next
                    Next
                End If
            End With
            ' The message is shown before the commit, so the transaction stays open while it is on
            ' screen.
            If dtbl.Rows.Count > 0 Then
                strMsg = errorMsgNonRevised(dtblRevised)
                MsgBox(strMsg, MsgBoxStyle.Information, strErrorMsgTitle)
            End If
            ITransaction.Commit()
        Catch exec As OleDb.OleDbException
            MsgBox(exec.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            cmd.Dispose()
            objCon.Close()
        End Try
        ' Reached only when no exception escaped; an OleDb error leaves by rethrow instead.
        Return True
    End Function

    ''' <summary>
    ''' Updates an issue and its price and ratio periods in one transaction. It refuses, returning
    ''' False, when later ordinary shares already carry revision rows linked to the issue. Rows with
    ''' an empty ID text are inserted and rows with an ID are updated, and the IDs queued in the two
    ''' stacks are then deleted. The ImpactOfRevise issue date follows the new date.
    ''' </summary>
    Public Function optionWarrantUpdateRecord(ByVal intID As Integer, ByVal intType As Short, ByVal strDate As String, ByVal intCboID As Integer, ByVal strNo As String, ByVal strExpiryDate As String, ByVal intStartIndex As Integer, ByVal htbl As Hashtable, ByVal stackExPrice As Stack, ByVal stackRatio As Stack) As Boolean
        Dim strSQL As String
        Dim dtblSelect As DataTable
        Dim cmd As OleDb.OleDbCommand
        Dim strSQL1 As String
        Dim strSQL2, strSQL3 As String
        Dim executedRows As Integer
        Dim strSQL4 As String
        Dim objCon As OleDb.OleDbConnection
        Dim cntr As Short
        Dim cntr1 As Short
        Dim newNoOfOption As Long
        Dim newOptionBalance As Long
        Dim intExPass As Integer
        Dim intRatioId As Integer

        ' Reads the stored count and balance; when no row is found both stay zero and are
        ' therefore treated as equal.
        dtblSelect = optionWarrantSelectDetail(intID)
        With dtblSelect
            If .Rows.Count > 0 Then
                newNoOfOption = .Rows(0)("NoOfOption")
                newOptionBalance = .Rows(0)("OptionBalance")
            End If
        End With

        ' Options (type 15) are matched through OptionID, anything else through the warrant
        ' subcategory.
        If intType = 15 Then
            strSQL3 = "SELECT COUNT(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionOption ON OrdShare.ID = ShareRevisionOption.OrdShareID WHERE TypeOfShareID In(2,4,5,8) AND IssueDate >= " & DateLiteral(strDate) & " AND OptionID = " & intID
        Else
            strSQL3 = "SELECT COUNT(OrdShare.ID) FROM OrdShare INNER JOIN ShareRevisionWarrant ON OrdShare.ID = ShareRevisionWarrant.OrdShareID WHERE OrdShare.TypeOfShareID In(2,4,5,8) AND IssueDate >= " & DateLiteral(strDate) & " AND WarrantSubCatID = " & intCboID
        End If
        executedRows = SelectInt32FromDB(strSQL3)
        ' Any linked revision row blocks the edit before a connection is opened.
        If executedRows > 0 Then
            MsgBox(strClsErrorMsgRevisedNotAllowEdit, MsgBoxStyle.Exclamation, strErrorMsgTitle)
            Return False
        End If

        strSQL = "UPDATE Options SET SubCategoryID = ?, TypeOfShareID = ?, IssueDate = ?, NoOfOption = ?, ExpiryDate = ?, "
        ' An untouched balance follows the new count, for example stored 1000 and 1000 with a new
        ' count of 1500 gives a balance of 1500; once part is used, for example 1000 and 800, the
        ' balance stays 800.
        If newNoOfOption = newOptionBalance Then
            strSQL = strSQL & "OptionBalance = " & CDbl(strNo) & " "
        Else
            strSQL = strSQL & "OptionBalance = " & newOptionBalance & " "
        End If
        strSQL = strSQL & "WHERE ID = " & intID
        objCon = New OleDb.OleDbConnection(db_conn.ConnectDB)
        cmd = New OleDb.OleDbCommand(strSQL, objCon)
        ' Only five placeholders are bound; the balance and ID are already part of the SQL text.
        SetParameters(cmd, intCboID, intType, CDate(strDate), CDbl(strNo), CDate(strExpiryDate))
        objCon.Open()
        ITransaction = cmd.Connection.BeginTransaction
        cmd.Transaction = ITransaction
        Try
            cmd.ExecuteNonQuery()
            For cntr = 1 To intStartIndex
                ' The txtExPrice text is the stored ID of this price row; empty means the row was
                ' added on screen and is new.
                If htbl("txtExPrice" & cntr).text = "" Then
                    strSQL1 = "INSERT INTO OptionExercisePrice(OptionID, DateFrom, DateTo, Price)VALUES(?, ?, ?, ?)"
                    SetParameters(cmd, intID, CDate(htbl("dtpFrom" & cntr).text), CDate(htbl("dtpTo" & cntr).text), CDec(htbl("txtPrice" & cntr).text))
                Else
                    ' The ID is the last placeholder, matching the WHERE clause after the four SET
                    ' values.
                    strSQL1 = "UPDATE OptionExercisePrice SET OptionID = ? , DateFrom = ?, DateTo = ?, " & "Price = ? WHERE ID = ?"
                    SetParameters(cmd, intID, CDate(htbl("dtpFrom" & cntr).text), CDate(htbl("dtpTo" & cntr).text), CDec(htbl("txtPrice" & cntr).text), CInt(htbl("txtExPrice" & cntr).text))
                End If
                cmd.CommandText = strSQL1
                cmd.ExecuteNonQuery()
            Next
            For cntr1 = 1 To intStartIndex
                ' Same rule for ratio rows: the txtRatio text holds the stored ID, or is empty for
                ' a new row.
                If htbl("txtRatio" & cntr1).text = "" Then
                    strSQL2 = "INSERT INTO OptionRatio(OptionID, ConvStartDate, ConvEndDate, ConvFrom, ConvTo)VALUES(?, ?, ?, ?, ? )"
                    SetParameters(cmd, intID, CDate(htbl("dtpFrom" & cntr1).text), CDate(htbl("dtpTo" & cntr1).text), CDbl(htbl("txtNoPS" & cntr1).text), CDec(htbl("txtNoOS" & cntr1).text))
                Else
                    strSQL2 = "UPDATE OptionRatio SET OptionID = ?, ConvStartDate = ?, ConvEndDate = ?, " & "ConvFrom = ?, ConvTo = ? WHERE ID = ?"
                    SetParameters(cmd, intID, CDate(htbl("dtpFrom" & cntr1).text), CDate(htbl("dtpTo" & cntr1).text), CDbl(htbl("txtNoPS" & cntr1).text), CDec(htbl("txtNoOS" & cntr1).text), CInt(htbl("txtRatio" & cntr1).text))
                End If
                cmd.CommandText = strSQL2
                cmd.ExecuteNonQuery()
            Next

            ' Deletions run after the inserts and updates, inside the same transaction, and empty
            ' both stacks as they go.
            While stackExPrice.Count > 0
                intExPass = stackExPrice.Pop()
                strSQL1 = "DELETE FROM OptionExercisePrice WHERE ID = ?"
                cmd.CommandText = strSQL1
                SetParameters(cmd, intExPass)
                cmd.ExecuteNonQuery()
            End While
            While stackRatio.Count > 0
                intRatioId = stackRatio.Pop()
                strSQL2 = "DELETE FROM OptionRatio WHERE ID = ?"
                cmd.CommandText = strSQL2
                SetParameters(cmd, intRatioId)
                cmd.ExecuteNonQuery()
            End While

            strSQL4 = "UPDATE ImpactOfRevise SET IssueDate = ? WHERE ShareID = ? AND MainID = ?"

            cmd.CommandText = strSQL4
            ' MainID 4 for options and 5 otherwise, the same values the delete method uses for
            ' ImpactOfRevise.
            SetParameters(cmd, CDate(strDate), intID, If(intType = 15, 4, 5))
            cmd.ExecuteNonQuery()
            ITransaction.Commit()
        Catch exec As OleDb.OleDbException
            MsgBox(exec.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            objCon.Close()
            cmd.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Deletes an issue together with its ratio, price, revised and revision rows in one
    ''' transaction, with the Options row last. For options the revision rows are found by option
    ''' ID; otherwise they are found by the warrant subcategory, which is also marked new again.
    ''' Returns True after commit; an OleDb error is shown, rolled back and rethrown.
    ''' </summary>
    Public Function optionWarrantDeleteRecord(ByVal intID As Integer, ByVal strType As String, Optional ByVal intSubID As Integer = 0) As Boolean
        Dim strSQL As String
        Dim cmd As OleDb.OleDbCommand
        Dim objCon As OleDb.OleDbConnection
        ' The ID is an Integer, so concatenating it yields only digits.
        strSQL = "DELETE FROM OptionRatio WHERE OptionID = " & intID

        objCon = New OleDb.OleDbConnection(db_conn.ConnectDB)
        cmd = New OleDb.OleDbCommand(strSQL, objCon)
        objCon.Open()
        ITransaction = cmd.Connection.BeginTransaction
        cmd.Transaction = ITransaction

        Try
            cmd.ExecuteNonQuery()
            strSQL = "DELETE FROM OptionExercisePrice WHERE OptionID = " & intID
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()


            strSQL = "DELETE FROM OptionRatioRevised WHERE OptionID = " & intID
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            strSQL = "DELETE FROM OptionPriceRevised WHERE OptionID = " & intID
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ' Any value other than "option" takes the warrant branch, which needs intSubID; with
            ' its default of 0 the subcategory statements match ID 0.
            If strType = "option" Then
                strSQL = "DELETE FROM ShareRevisionOption WHERE OptionID = " & intID
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

                strSQL = "DELETE FROM ImpactOfRevise WHERE ShareID = " & intID & " AND MainID = 4"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()
            Else
                strSQL = "DELETE FROM ShareRevisionWarrant WHERE WarrantSubCatID = " & intSubID
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

                strSQL = "DELETE FROM ImpactOfRevise WHERE ShareID = " & intID & " AND MainID = 5"
                cmd.CommandText = strSQL
                cmd.ExecuteNonQuery()

                Dim strSQL2 As String
                ' Reverses the flag the save method clears for type 16, limited to main category
                ' 5.
                strSQL2 = "UPDATE SubCategory SET NewCategory = 1 WHERE MainCategoryID = 5 AND ID = " & intSubID
                cmd.CommandText = strSQL2
                cmd.ExecuteNonQuery()
            End If

            ' The parent row goes last, after every table that refers to it by OptionID or
            ' ShareID.
            strSQL = "DELETE FROM Options WHERE ID = " & intID
            cmd.CommandText = strSQL
            cmd.ExecuteNonQuery()

            ITransaction.Commit()
        Catch exec As OleDb.OleDbException
            MsgBox(exec.ToString, MsgBoxStyle.Critical, strErrorMsgTitle)
            ITransaction.Rollback()
            Throw
        Finally
            objCon.Close()
            cmd.Dispose()
        End Try
        Return True
    End Function

    ''' <summary>
    ''' Checks every screen row in order and stops at the first failure, showing a message that
    ''' names the row number and returning False. With blnSave False each To date must be strictly
    ''' before the expiry; with blnSave True it may equal it, and the last row's To must then equal
    ''' the expiry exactly.
    ''' </summary>
    Public Function optionWarrantbtnValidation(ByVal htbl As Hashtable, ByVal strExpiryDate As String, ByVal strType As String, ByVal blnSave As Boolean) As Boolean
        ' Row count is the Hashtable size divided by eight, as in the expiry check above.
        Dim intCount As Integer = htbl.Count / 8
        Dim intCounter As Integer
        Dim strMsg As String
        Dim strMsg2 As String
        Dim mainMsg As String
        Dim strMsg1 As String
        Dim strMsg3 As String
        Dim strMsg4 As String
        Dim strMsg5 As String
        Dim strMsg6 As String
        Dim strMsg7 As String

        For intCounter = 1 To intCount
            ' Example: with the expiry on a given day, a row ending that same day fails when
            ' blnSave is False but passes when it is True.
            If blnSave = False Then
                If CDate(htbl("dtpTo" & intCounter).text) >= CDate(strExpiryDate) Then
                    strMsg = strClsErrorMsgToEarlierExpiry(CShort(intCounter))
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Return False
                End If
            Else
                If CDate(htbl("dtpTo" & intCounter).text) > CDate(strExpiryDate) Then
                    strMsg = strClsErrorMsgToEarlierExpiry(CShort(intCounter))
                    MsgBox(strMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                    Return False
                End If
            End If

            ' A period must last at least past its start; equal From and To dates are rejected.
            If CDate(htbl("dtpFrom" & intCounter).text) >= CDate(htbl("dtpTo" & intCounter).text) Then
                mainMsg = strClsErrorMsgEPCToGreaterFrom(CShort(intCounter))
                MsgBox(mainMsg, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If
            ' Each numeric field is checked first for empty text and then for zero, so CDec and
            ' CDbl only see non-empty text; non-numeric text still throws.
            If htbl("txtPrice" & intCounter).text = "" Then
                strMsg1 = strClsErrorMsgExcercisePrice(CShort(intCounter))
                MsgBox(strMsg1, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            ElseIf CDec(htbl("txtPrice" & intCounter).text) = 0 Then
                strMsg7 = strClsErrorMsgExercisePriceZero(CShort(intCounter))
                MsgBox(strMsg7, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If
            If htbl("txtNoPS" & intCounter).text = "" Then
                strMsg2 = strClsErrorMsgNoSecurities(CShort(intCounter), strType)
                MsgBox(strMsg2, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            ElseIf CDbl(htbl("txtNoPS" & intCounter).text) = 0 Then
                strMsg5 = strClsErrorMsgNoSecuritiesZero(CShort(intCounter), strType)
                MsgBox(strMsg5, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If
            If htbl("txtNoOS" & intCounter).text = "" Then
                strMsg4 = strClsErrorMsgEPCOrdShare(CShort(intCounter))
                MsgBox(strMsg4, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            ElseIf CDec(htbl("txtNoOS" & intCounter).text) = 0 Then
                strMsg6 = strClsErrorMsgEPCOrdShareZero(CShort(intCounter))
                MsgBox(strMsg6, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If
        Next
        ' Only on save must the periods run right up to the expiry; without this the last period
        ' could end before it.
        If blnSave = True Then
            If Not CDate(htbl("dtpTo" & intCount).text) = CDate(strExpiryDate) Then
                strMsg3 = strClsErrorMsgToSameExpiry(CShort(intCount))
                MsgBox(strMsg3, MsgBoxStyle.Exclamation, strErrorMsgTitle)
                Return False
            End If
        End If
        Return True
    End Function
End Class

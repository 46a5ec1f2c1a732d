Imports System.Data.OleDb
Imports System.Globalization
Imports Mono.Data.Sqlite
Imports FinEPS
Imports SolleZo

' The OleDb stand-in (stubs/OleDb) on a small SQLite company database, through the program's data helpers
' (clsLibrary, EPSLibrary) and, where a screen opens its own connection, its code copied as it stands.
Public Class OleDbTests
    Implements IDisposable

    Private ReadOnly strFile As String = IO.Path.Combine(IO.Path.GetTempPath(), "oledb-" & Guid.NewGuid().ToString("N") & ".mdb")
    Private ReadOnly strConn As String

    Public Sub New()
        EPSLibrary.strApplicationPath = strFile
        strConn = New constr().ConnectDB()
        Using conn As New SqliteConnection("Data Source=" & strFile)
            conn.Open()
            Using cmd = conn.CreateCommand()
                cmd.CommandText = "CREATE TABLE SubCategory(ID INTEGER PRIMARY KEY AUTOINCREMENT, Name TEXT);" &
                    "CREATE TABLE OrdShare(ID INTEGER PRIMARY KEY AUTOINCREMENT, IssueDate DATETIME, SubCategoryID LONG, TypeOfShareID LONG, NoOfShares DOUBLE, IssuePrice CURRENCY, CumRightPrice CURRENCY, Remark TEXT);" &
                    "CREATE TABLE ShareRevisionOrd(ID INTEGER PRIMARY KEY AUTOINCREMENT, OrdShareID LONG, OrdShareFrom LONG, OrdShareTo LONG, RevisionType LONG);" &
                    "CREATE TABLE ShareRevisionOption(ID INTEGER PRIMARY KEY AUTOINCREMENT, OrdShareID LONG, OptionID LONG, OptionsFrom LONG, OptionsTo LONG, OptionsExecPrice CURRENCY);" &
                    "CREATE TABLE Options(ID INTEGER PRIMARY KEY AUTOINCREMENT, SubCategoryID LONG);" &
                    "CREATE TABLE PaymentMethod(ID INTEGER PRIMARY KEY AUTOINCREMENT, ShareId LONG, PaymentDate DATETIME);" &
                    "CREATE TABLE PrefTrans(ID INTEGER PRIMARY KEY AUTOINCREMENT, PresShareID LONG, TransDate DATETIME, NoOfPrefShares DOUBLE);" &
                    "CREATE TABLE PrefRedemption(ID INTEGER PRIMARY KEY AUTOINCREMENT, PresShareID LONG, TransDate DATETIME, NoOfPrefShares DOUBLE);" &
                    "CREATE TABLE PrefShare(ID INTEGER PRIMARY KEY AUTOINCREMENT, IssueDate DATETIME, ExpiryDate DATETIME, NoOfShares DOUBLE, TypeOfShareID LONG, SubCategoryID LONG);" &
                    "CREATE TABLE PeriodQuarter(ID INTEGER PRIMARY KEY AUTOINCREMENT, Description TEXT, YearID INTEGER, StartDate DATETIME, EndDate DATETIME, NoOfDays INTEGER, ReportDate DATETIME);" &
                    "INSERT INTO PeriodQuarter(Description, YearID, StartDate, EndDate, NoOfDays) VALUES('Q1', 3, '2020-01-01 00:00:00', '2020-03-31 00:00:00', 91);" &
                    "CREATE TABLE Systems(ID INTEGER PRIMARY KEY AUTOINCREMENT, DataLock YESNO, LatestLockYearID LONG, LatestNonLockYearDate DATETIME, DeleteCutOffDate DATETIME, TypeOfShareId LONG);" &
                    "CREATE TABLE MarketPriceDaily(ID INTEGER PRIMARY KEY AUTOINCREMENT, PriceDate DATETIME, TradingDay YESNO);" &
                    "INSERT INTO SubCategory(Name) VALUES('Ordinary');" &
                    "INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID, NoOfShares, IssuePrice) VALUES('2020-01-01 00:00:00', 1, 1, 1000, 1.5);" &
                    "INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID, NoOfShares, IssuePrice) VALUES('2020-03-15 00:00:00', 1, 1, 500, 2);" &
                    "INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID) VALUES('2020-02-10 00:00:00', 1, 2);" &
                    "INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID) VALUES('2020-04-20 00:00:00', 1, 4);" &
                    "INSERT INTO ShareRevisionOrd(OrdShareID, OrdShareFrom, OrdShareTo, RevisionType) VALUES(3, 1, 4, 2);" &
                    "INSERT INTO Options(SubCategoryID) VALUES(1);" &
                    "INSERT INTO ShareRevisionOption(OrdShareID, OptionID, OptionsFrom, OptionsTo, OptionsExecPrice) VALUES(3, 1, 1, 2, 0.5);" &
                    "INSERT INTO ShareRevisionOption(OrdShareID, OptionID, OptionsFrom, OptionsTo, OptionsExecPrice) VALUES(4, 1, 1, 3, 0.25);" &
                    "INSERT INTO PaymentMethod(ShareId, PaymentDate) VALUES(1, '2020-01-10 00:00:00');" &
                    "INSERT INTO PaymentMethod(ShareId, PaymentDate) VALUES(1, '2020-06-30 00:00:00');" &
                    "INSERT INTO PaymentMethod(ShareId, PaymentDate) VALUES(1, '2020-02-28 00:00:00');" &
                    "INSERT INTO PrefShare(IssueDate, ExpiryDate, NoOfShares, TypeOfShareID, SubCategoryID) VALUES('2019-06-01 00:00:00', '2025-01-01 00:00:00', 1000, 9, 1);" &
                    "INSERT INTO PrefShare(IssueDate, ExpiryDate, NoOfShares, TypeOfShareID, SubCategoryID) VALUES('2020-02-01 00:00:00', '2020-06-30 00:00:00', 500, 9, 1);" &
                    "INSERT INTO PrefTrans(PresShareID, TransDate, NoOfPrefShares) VALUES(1, '2020-05-01 00:00:00', 300);" &
                    "INSERT INTO PrefTrans(PresShareID, TransDate, NoOfPrefShares) VALUES(1, '2021-02-01 00:00:00', 100);" &
                    "INSERT INTO PrefRedemption(PresShareID, TransDate, NoOfPrefShares) VALUES(2, '2020-03-01 00:00:00', 500);" &
                    "INSERT INTO Systems(DataLock, LatestLockYearID, TypeOfShareId) VALUES(0, 0, 0);" &
                    "INSERT INTO MarketPriceDaily(PriceDate, TradingDay) VALUES('2020-01-02 00:00:00', 1);" &
                    "INSERT INTO MarketPriceDaily(PriceDate, TradingDay) VALUES('2020-01-03 00:00:00', 0);" &
                    "INSERT INTO MarketPriceDaily(PriceDate, TradingDay) VALUES('2020-01-04 00:00:00', 1);"
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        IO.File.Delete(strFile)
    End Sub

    ' As frmLock runs its UPDATE: its own connection for one statement.
    Private Sub ExecuteNonQuery(ByVal strSQL As String)
        Dim conn As New OleDbConnection(strConn)
        Dim cmd As New OleDbCommand(strSQL, conn)
        conn.Open()
        cmd.ExecuteNonQuery()
        conn.Close()
    End Sub

    <Fact>
    Public Sub DateLiterals_EachFormatTheProgramWrites()
        ' frmLock: dd MMM yyyy (formatDate), and a Yes/No column set to True.
        ExecuteNonQuery("UPDATE Systems SET DataLock = True, LatestLockYearID = " & 3 & ", " &
                        "LatestNonLockYearDate = #" & Format(CDate("01 Feb 2020"), "dd MMM yyyy") & "#")
        ' clsReviseBtnFunction: a Date concatenated as it is (CStr, the culture's general date).
        ExecuteNonQuery("Update Systems SET DeleteCutOffDate = #" & CDate("1/1/1753") & "#, TypeOfShareId = " & "2" & "")
        Dim row As DataRow = dtblMain("SELECT * FROM Systems").Rows(0)
        Assert.Equal(True, row("DataLock"))
        Assert.Equal(New Date(2020, 2, 1), row("LatestNonLockYearDate"))
        Assert.Equal(New Date(1753, 1, 1), row("DeleteCutOffDate"))
        Assert.IsType(Of Integer)(row("TypeOfShareId"))

        ' clsIssueOptionWarrant.DateLiteral: yyyy/MM/dd HH:mm:ss.
        Dim strDate As String = "10 Feb 2020"
        Dim dt As DataTable = dtblMain("SELECT ID, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) AND IssueDate >= " &
                                      "#" & CDate(strDate).ToString("yyyy\/MM\/dd HH\:mm\:ss", CultureInfo.InvariantCulture) & "#")
        Assert.Equal(2, dt.Rows.Count)

        ' clsReportLibrary.sqlDateLiteral: yyyy-MM-dd HH:mm:ss.
        Dim strEndDate As String = "01 Mar 2020"
        dt = dtblMain("SELECT a.ID, a.TypeOfShareID, a.IssueDate, b.OptionsFrom AS RatioFrom, b.OptionsTo AS RatioTo, b.OptionsExecPrice AS ExerPriceRatio FROM (OrdShare AS a INNER JOIN ShareRevisionOption AS b ON a.ID = b.OrdShareID) INNER JOIN Options as c ON b.OptionID = c.ID WHERE a.IssueDate <= " &
                      "#" & CDate(strEndDate).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "#" & " AND c.ID = " & 1)
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(3, dt.Rows(0)("ID"))
        Assert.Equal(0.5D, dt.Rows(0)("ExerPriceRatio"))

        ' clsIssuePrefLoanStock: the US-order constant, coming back as a date from a computed column.
        Assert.Equal("01 Jan 1799", SelectDateToStringFromDB("SELECT IIf(Max(TransDate) <> Null, Max(TransDate), #1/1/1799#) AS TransDate " & "FROM PrefTrans WHERE PresShareID = " & 1))
    End Sub

    <Fact>
    Public Sub Top1_InCorrelatedSubqueryAndAtTopLevel()
        ' FullMrkPrice: the latest payment date of each share.
        Dim strDataLockYear As String = "01 Jan 2020"
        Dim dt As DataTable = dtblMain("SELECT OrdShare.ID AS OID, Name, IssueDate, NoOfShares, IssuePrice, (SELECT TOP 1 TC.PaymentDate FROM PaymentMethod AS TC WHERE TC.ShareId=OrdShare.ID ORDER BY TC.PaymentDate DESC) AS LastDate " &
            "FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID " &
            "WHERE TypeOfShareID = 1 AND IssueDate >= #" & strDataLockYear & "# ORDER BY IssueDate")
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(1, dt.Rows(0)("OID"))
        Assert.Equal(New Date(2020, 6, 30), dt.Rows(0)("LastDate"))
        Assert.Equal(DBNull.Value, dt.Rows(1)("LastDate"))

        ' clsReviseBtnFunction: the latest bonus issue, split, reverse split or rights issue.
        dt = dtblMain("SELECT TOP 1 Max(IssueDate) AS MAXDATE, TypeOfShareID FROM OrdShare WHERE TypeOfShareID In (2,4,5,8) GROUP BY IssueDate, TypeOfShareID ORDER BY issuedate DESC")
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal(New Date(2020, 4, 20), CDate(dt.Rows(0)("MAXDATE").ToString))
        Assert.Equal(4S, CShort(dt.Rows(0)("TypeOfShareID").ToString))
    End Sub

    ' clsReviseBtnFunction's save: "?" parameters by position, @@IDENTITY on the same command, commit.
    <Fact>
    Public Sub Parameters_ByPosition_AndIdentityAfterInsert()
        Dim ITransaction As IDbTransaction
        Dim intMaxID As Integer
        Dim cnnSaveConnection = New OleDbConnection(strConn)
        Dim cmdSaveCommand = New OleDbCommand("INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID)" & "VALUES(?, ?, ?)", cnnSaveConnection)
        cmdSaveCommand.Parameters.AddWithValue("?", CDate("05 May 2020"))
        cmdSaveCommand.Parameters.AddWithValue("?", 1)
        cmdSaveCommand.Parameters.AddWithValue("?", 2)
        cnnSaveConnection.Open()
        ITransaction = cmdSaveCommand.Connection.BeginTransaction
        cmdSaveCommand.Transaction = ITransaction
        cmdSaveCommand.ExecuteScalar()
        cmdSaveCommand.Parameters.Clear()
        cmdSaveCommand.CommandText = "SELECT @@IDENTITY"
        intMaxID = cmdSaveCommand.ExecuteScalar
        cmdSaveCommand.CommandText = "INSERT INTO ShareRevisionOrd(OrdShareID, OrdShareFrom, OrdShareTo, RevisionType)" &
                 "Values(" & intMaxID & ", " & 1 & ", " & 2 & ", " & 2 & ")"
        cmdSaveCommand.ExecuteNonQuery()
        ITransaction.Commit()
        cnnSaveConnection.Close()

        Assert.Equal(5, intMaxID)
        Dim row As DataRow = dtblMain("SELECT * FROM OrdShare WHERE ID = " & intMaxID).Rows(0)
        Assert.Equal(New Date(2020, 5, 5), row("IssueDate"))
        Assert.Equal(1, row("SubCategoryID"))
        Assert.Equal(2, row("TypeOfShareID"))
        Assert.Equal(1, dtblMain("SELECT ID FROM ShareRevisionOrd WHERE OrdShareID = " & intMaxID).Rows.Count)
    End Sub

    ' The same save when the second statement fails: the catch rolls the first one back.
    <Fact>
    Public Sub Transaction_RolledBackAfterOleDbException()
        Dim ITransaction As IDbTransaction
        Dim intMaxID As Object = Nothing
        Dim cnnSaveConnection = New OleDbConnection(strConn)
        Dim cmdSaveCommand = New OleDbCommand("INSERT INTO OrdShare(IssueDate, SubCategoryID, TypeOfShareID)" & "VALUES(?, ?, ?)", cnnSaveConnection)
        cmdSaveCommand.Parameters.AddWithValue("?", CDate("05 May 2020"))
        cmdSaveCommand.Parameters.AddWithValue("?", 1)
        cmdSaveCommand.Parameters.AddWithValue("?", 2)
        cnnSaveConnection.Open()
        ITransaction = cmdSaveCommand.Connection.BeginTransaction
        cmdSaveCommand.Transaction = ITransaction
        Dim blnCaught As Boolean = False
        Try
            cmdSaveCommand.ExecuteScalar()
            cmdSaveCommand.Parameters.Clear()
            cmdSaveCommand.CommandText = "INSERT INTO ShareRevisionOrd(OrdShareID, OrdShareFrom, OrdShareTo, RevisionType)" &
                     "Values(" & intMaxID & ", " & 1 & ", " & 2 & ", " & 2 & ")"
            cmdSaveCommand.ExecuteNonQuery()
            ITransaction.Commit()
        Catch eOleDb As System.Data.OleDb.OleDbException
            ITransaction.Rollback()
            blnCaught = True
        Finally
            cnnSaveConnection.Close()
        End Try

        Assert.True(blnCaught)
        Assert.Equal(4, SelectInt32FromDB("SELECT COUNT(ID) FROM OrdShare"))
    End Sub

    ' clsAvergareMarketPrice: a Yes/No column compared with True and with Yes.
    <Fact>
    Public Sub YesNoColumn_ComparedWithTrueAndYes()
        Dim strCrStartDate As String = "01 Jan 2020", strCrEndDate As String = "31 Jan 2020"
        Dim dt As DataTable = dtblMain("SELECT a.PriceDate, a.TradingDay FROM MarketPriceDaily AS a " &
            "WHERE a.PriceDate >= #" & strCrStartDate & "# AND a.PriceDate <= #" & strCrEndDate & "# AND a.TradingDay = True ORDER BY a.PriceDate")
        Assert.Equal(2, dt.Rows.Count)
        Assert.True(dt.Rows(0)("TradingDay") = True)
        dt = dtblMain("SELECT a.PriceDate, a.TradingDay FROM MarketPriceDaily AS a " &
            "WHERE (a.TradingDay = Yes AND a.PriceDate >= #" & strCrStartDate & "# AND a.PriceDate <= #" & strCrEndDate & "#) ORDER BY a.PriceDate")
        Assert.Equal(2, dt.Rows.Count)
    End Sub

    ' clsAntiDilution: aliases of earlier items reused in the select list, IsNull(), a trailing ";", and a
    ' computed date column that the program's own DataTable filter compares with a date column.
    <Fact>
    Public Sub SelectListAliases_IsNull_InAntiDilutionStatement()
        Dim CurrentYearEndDate As Date = CDate("31 Dec 2020"), CurrentYearStartDate As Date = CDate("01 Jan 2020")
        Dim startDateStr As String = "#" & Format(CurrentYearEndDate, "dd MMM yyyy") & "#"
        Dim sqlStr As String = "SELECT PrefShare.ID AS TransId, iif(PrefShare.ExpiryDate >" &
                    startDateStr & "," & startDateStr &
                    ",PrefShare.ExpiryDate) AS TransDate, " &
                      "PrefShare.NoOfShares AS TransAmt, " &
                      "PrefShare.TypeOfShareID AS TransType, " &
                      "PrefShare.ID AS ShareId, " &
                      "SubCategory.Name AS ShareCategory, " &
                      "PrefShare.ExpiryDate AS ShareExpiryDate, " &
                      "PrefShare.IssueDate AS ShareIssueDate, " &
                      "(SELECT iif(isNull(sum(PrefTrans.NoOfPrefShares)),0,sum(PrefTrans.NoOfPrefShares)) from PrefTrans where " &
                               "PrefTrans.PresShareID =  PrefShare.ID And " &
                               "PrefTrans.TransDate<= #" & Format(CurrentYearEndDate, "dd MMM yyyy") & "# ) AS conversion, " &
                               "(Select iif(isNull(sum(NOOfPrefShares)),0,sum(NoOfPrefShares)) from PrefRedemption where  " &
                               "PrefRedemption.PresShareID = PrefShare.ID And " &
                               "PrefRedemption.TransDate<= #" & Format(CurrentYearEndDate, "dd MMM yyyy") & "#) AS Redempted, " &
                      "(TransAmt-conversion-Redempted) AS balance " &
                      "FROM PrefShare INNER JOIN SubCategory ON PrefShare.SubCategoryID=SubCategory.ID " &
                      "WHERE(((PrefShare.IssueDate) <= #" &
                      Format(CurrentYearEndDate, "dd MMM yyyy") &
                      "#) And ((PrefShare.ExpiryDate) >= #" &
                      Format(CurrentYearStartDate, "dd MMM yyyy") &
                      "#)) and PrefShare.TypeOfShareID = 9 ; "
        Dim dt As DataTable = dtblMain(sqlStr)
        Assert.Equal(2, dt.Rows.Count)
        Assert.Equal(New Date(2020, 12, 31), dt.Rows(0)("TransDate"))
        Assert.Equal(700.0, dt.Rows(0)("balance"))
        Assert.Equal(0.0, dt.Rows(1)("balance"))
        Dim drows() As DataRow = dt.Select("(balance <= 0) or (TransDate = ShareIssueDate)")
        Assert.Equal(2, drows.Single()("ShareId"))
    End Sub

    ' Days.findQuarter: + joins text (after a stray unary +) and Format() of a date; BizAcquisitionFrm:
    ' Format() of a number with a grouping mask.
    <Fact>
    Public Sub FormatAndPlus_BuildTheTextAccessBuilds()
        Dim objDays As New Days
        objDays.GetQYearID = 3
        Assert.Equal("Q1 2020", objDays.findQuarter().Rows(0)("Description"))
        ExecuteNonQuery("UPDATE OrdShare SET NoOfShares = 1234567, TypeOfShareID = 7 WHERE ID = 1")
        Dim dt As DataTable = dtblMain("SELECT OrdShare.ID as OID, Name, IssueDate, FORMAT(NoOfShares, '###,###,###,###,###,###') AS NoOfShares, Remark " &
                    "FROM SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID " &
                    "WHERE TypeOfShareID = 7 " &
                    "ORDER BY IssueDate")
        Assert.Equal("1,234,567", dt.Rows(0)("NoOfShares"))
    End Sub

    ' clsRevise: & joins text.
    <Fact>
    Public Sub Ampersand_JoinsText()
        Dim strDataLockYear As String = "01 Jan 1888"
        Dim dt As DataTable = dtblMain("SELECT OrdShare.ID AS OID, Name, IssueDate, " & "(OrdShareFrom & ':' & OrdShareTo) AS Conversion " &
            "FROM (SubCategory INNER JOIN OrdShare ON SubCategory.ID = OrdShare.SubCategoryID) INNER JOIN ShareRevisionOrd ON OrdShare.ID = ShareRevisionOrd.OrdShareID WHERE TypeOfShareID = " & 2 & " AND IssueDate >= #" & strDataLockYear & "# ORDER BY IssueDate")
        Assert.Equal("1:4", dt.Rows(0)("Conversion"))
    End Sub
End Class

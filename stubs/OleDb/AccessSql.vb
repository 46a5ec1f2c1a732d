' Part of the System.Data.OleDb stand-in (see OleDbClient.vb): turns the Access SQL the program sends into
' SQLite's, in this one place, and gives values back as the program reads them.
'
' Dates are stored as text 'yyyy-MM-dd HH:mm:ss' (StoredDateFormat): #...# literals and Date parameters
' are written that way. Yes/No values are stored as 1 / 0.
' Declared column types of the SQLite schema and the .NET type a column comes back as:
'   INTEGER, INT, LONG, SHORT, SMALLINT, BYTE, COUNTER, AUTOINCREMENT  -> Int32
'     (an Access AutoNumber is declared INTEGER PRIMARY KEY AUTOINCREMENT, so @@IDENTITY finds it)
'   DOUBLE, FLOAT, REAL, SINGLE                                     -> Double
'   CURRENCY, DECIMAL, NUMERIC, MONEY                               -> Decimal
'   DATETIME, DATE                                                  -> DateTime
'   YESNO, BIT, BOOLEAN, LOGICAL                                    -> Boolean
'   TEXT, MEMO, VARCHAR, CHAR and anything else                     -> String
'     (declare text and memo columns TEXT: SQLite gives MEMO numeric affinity, so '0123' would turn to 123)
'     (Access compares text without case: declare text columns COLLATE NOCASE)
' A computed column (no declared type) takes its type from its values: whole numbers -> Int32 (Int64 when
' too large), other numbers -> Double, text in the stored date format -> DateTime, else String; with no
' value at all, Double.
Imports System.Globalization
Imports System.Text
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class AccessSql

        Friend Const StoredDateFormat As String = "yyyy-MM-dd HH:mm:ss"
        Private Shared ReadOnly StoredDatePattern As New Regex("^\d{4}-\d{2}-\d{2} \d{2}:\d{2}:\d{2}$")
        Private Shared ReadOnly InvariantDateFormats() As String = {"yyyy-MM-dd HH:mm:ss", "yyyy/MM/dd HH:mm:ss", "yyyy-MM-dd", "yyyy/MM/dd", "dd MMM yyyy", "d MMM yyyy", "M/d/yyyy", "M/d/yyyy H:mm:ss", "M/d/yyyy h:mm:ss tt", "d/M/yyyy", "d/M/yyyy H:mm:ss"}

        Shared Sub New()
            SqliteFunction.RegisterFunction(GetType(AccessStrFunction))
            SqliteFunction.RegisterFunction(GetType(AccessFormatFunction))
            SqliteFunction.RegisterFunction(GetType(AccessTextFunction))
        End Sub

        ' The file named by Data Source; paths are written with "\".
        Friend Shared Function DataFile(ByVal connectionString As String) As String
            For Each strPart In connectionString.Split(";"c)
                Dim intEq As Integer = strPart.IndexOf("="c)
                If intEq > 0 AndAlso strPart.Substring(0, intEq).Trim().Equals("Data Source", StringComparison.OrdinalIgnoreCase) Then
                    Return strPart.Substring(intEq + 1).Trim().Replace("\"c, IO.Path.DirectorySeparatorChar)
                End If
            Next
            Throw New ArgumentException("The connection string names no Data Source.")
        End Function

        ' The text between # and #: the program writes dd MMM yyyy (current culture), yyyy/MM/dd HH:mm:ss,
        ' yyyy-MM-dd HH:mm:ss, US month/day/year and CStr of a Date. As in Access, a/b/yyyy is month/day
        ' unless a is above 12.
        Friend Shared Function ParseDate(ByVal strText As String, ByRef dDate As Date) As Boolean
            strText = strText.Trim()
            Return Date.TryParseExact(strText, {"dd MMM yyyy", "d MMM yyyy"}, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dDate) OrElse
                Date.TryParseExact(strText, InvariantDateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces, dDate) OrElse
                Date.TryParse(strText, CultureInfo.CurrentCulture, DateTimeStyles.AllowWhiteSpaces, dDate)
        End Function

        ' A parameter value as it is stored.
        Friend Shared Function ToStored(ByVal value As Object, ByVal dataType As OleDbType) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            If TypeOf value Is Date OrElse (dataType = OleDbType.Date AndAlso TypeOf value Is String) Then
                Return CDate(value).ToString(StoredDateFormat, CultureInfo.InvariantCulture)
            End If
            If TypeOf value Is Boolean Then Return If(CBool(value), 1, 0)
            If TypeOf value Is Decimal Then Return CDbl(value)
            Return value
        End Function

        Friend Shared Function ColumnType(ByVal strDeclared As String, ByVal sqliteType As Type, ByVal values As IEnumerable(Of Object)) As Type
            Select Case Regex.Match(If(strDeclared, ""), "^\s*(\w*)").Groups(1).Value.ToUpperInvariant()
                Case "INTEGER", "INT", "LONG", "SHORT", "SMALLINT", "BYTE", "COUNTER", "AUTOINCREMENT"
                    Return GetType(Integer)
                Case "DOUBLE", "FLOAT", "REAL", "SINGLE"
                    Return GetType(Double)
                Case "CURRENCY", "DECIMAL", "NUMERIC", "MONEY"
                    Return GetType(Decimal)
                Case "DATETIME", "DATE"
                    Return GetType(Date)
                Case "YESNO", "BIT", "BOOLEAN", "LOGICAL"
                    Return GetType(Boolean)
                Case ""
                    Dim present = values.Where(Function(v) Not IsDBNull(v) AndAlso v IsNot Nothing).ToList()
                    ' No value to go by: a number, so that Compute and Select still work on the empty column.
                    If present.Count = 0 Then Return If(sqliteType Is GetType(Long), GetType(Integer), If(sqliteType Is GetType(Object), GetType(Double), sqliteType))
                    If present.All(Function(v) TypeOf v Is Long) Then
                        Return If(present.All(Function(v) CLng(v) >= Integer.MinValue AndAlso CLng(v) <= Integer.MaxValue), GetType(Integer), GetType(Long))
                    End If
                    If present.All(Function(v) TypeOf v Is Long OrElse TypeOf v Is Double) Then Return GetType(Double)
                    If present.All(Function(v) TypeOf v Is String AndAlso StoredDatePattern.IsMatch(CStr(v))) Then Return GetType(Date)
                    Return GetType(String)
                Case Else
                    Return GetType(String)
            End Select
        End Function

        Friend Shared Function ToColumnValue(ByVal value As Object, ByVal target As Type) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return DBNull.Value
            If target Is GetType(Date) AndAlso TypeOf value Is String Then
                Return Date.ParseExact(CStr(value), InvariantDateFormats, CultureInfo.InvariantCulture, DateTimeStyles.AllowWhiteSpaces)
            End If
            If target Is GetType(Boolean) AndAlso TypeOf value Is String Then
                Return Not (CStr(value) = "0" OrElse CStr(value).Equals("False", StringComparison.OrdinalIgnoreCase))
            End If
            Return Convert.ChangeType(value, target, CultureInfo.InvariantCulture)
        End Function

        ' ---- The SQL ----
        ' The text is cut into tokens (a quoted string, a #date# or a word is one token) and parenthesised
        ' groups, so the rules below never look inside a string and always know a subquery's bounds.
        Private Class Node
            Public Text As String
            Public Children As List(Of Node)

            Public Sub New(ByVal strText As String)
                Text = strText
            End Sub

            Public Sub New(ByVal lstChildren As List(Of Node))
                Children = lstChildren
            End Sub

            Public ReadOnly Property IsGroup As Boolean
                Get
                    Return Children IsNot Nothing
                End Get
            End Property

            Public Function IsWord(ByVal strWord As String) As Boolean
                Return Not IsGroup AndAlso Text.Equals(strWord, StringComparison.OrdinalIgnoreCase)
            End Function

            Public ReadOnly Property IsSpace As Boolean
                Get
                    Return Not IsGroup AndAlso Text = " "
                End Get
            End Property

            Public ReadOnly Property IsName As Boolean
                Get
                    Return Not IsGroup AndAlso Text.Length > 0 AndAlso (Char.IsLetter(Text(0)) OrElse Text(0) = "_"c)
                End Get
            End Property

            Public ReadOnly Property IsSubquery As Boolean
                Get
                    Dim first As Node = If(IsGroup, Children.FirstOrDefault(Function(n) Not n.IsSpace), Nothing)
                    Return first IsNot Nothing AndAlso first.IsWord("SELECT")
                End Get
            End Property

            Public Function Clone() As Node
                Return If(IsGroup, New Node(Children.Select(Function(n) n.Clone()).ToList()), New Node(Text))
            End Function

            Public Sub WriteTo(ByVal sb As StringBuilder)
                If Not IsGroup Then
                    sb.Append(Text)
                    Return
                End If
                sb.Append("(")
                For Each n In Children
                    n.WriteTo(sb)
                Next
                sb.Append(")")
            End Sub
        End Class

        Friend Shared Function Translate(ByVal strSql As String) As String
            Dim root As New Node(Tokenize(strSql))
            Rewrite(root.Children)
            NameColumns(root.Children)
            Dim sb As New StringBuilder
            For Each n In root.Children
                n.WriteTo(sb)
            Next
            Return sb.ToString()
        End Function

        ' The one-token rules: #date# -> the stored date text; / divides in floating point as in
        ' Access; Yes / True / False -> 1 / 0; @@IDENTITY -> last_insert_rowid(); a named marker @X -> ?;
        ' ; (never a second statement here) -> space.
        Private Shared Function Tokenize(ByVal s As String) As List(Of Node)
            Dim stack As New Stack(Of List(Of Node))
            Dim cur As New List(Of Node)
            Dim i As Integer = 0
            While i < s.Length
                Dim c As Char = s(i)
                Dim j As Integer = i + 1
                If c = "'"c OrElse c = """"c Then
                    While j < s.Length AndAlso Not (s(j) = c AndAlso Not (j + 1 < s.Length AndAlso s(j + 1) = c))
                        j += If(s(j) = c, 2, 1)
                    End While
                    j = Math.Min(j + 1, s.Length)
                    cur.Add(New Node(s.Substring(i, j - i)))
                ElseIf c = "#"c Then
                    j = s.IndexOf("#"c, i + 1)
                    Dim dDate As Date
                    If j < 0 Then
                        j = s.Length - 1
                        cur.Add(New Node(s.Substring(i)))
                    ElseIf ParseDate(s.Substring(i + 1, j - i - 1), dDate) Then
                        cur.Add(New Node("'" & dDate.ToString(StoredDateFormat, CultureInfo.InvariantCulture) & "'"))
                    Else
                        cur.Add(New Node(s.Substring(i, j - i + 1)))
                    End If
                    j += 1
                ElseIf Char.IsWhiteSpace(c) OrElse c = ";"c Then
                    While j < s.Length AndAlso (Char.IsWhiteSpace(s(j)) OrElse s(j) = ";"c)
                        j += 1
                    End While
                    cur.Add(New Node(" "))
                ElseIf Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c Then
                    While j < s.Length AndAlso (Char.IsLetterOrDigit(s(j)) OrElse s(j) = "_"c OrElse s(j) = "@"c OrElse (Char.IsDigit(c) AndAlso s(j) = "."c))
                        j += 1
                    End While
                    Dim strWord As String = s.Substring(i, j - i)
                    Select Case strWord.ToUpperInvariant()
                        Case "YES", "TRUE" : strWord = "1"
                        Case "FALSE" : strWord = "0"
                        Case "@@IDENTITY" : strWord = "last_insert_rowid()"
                        Case Else
                            If c = "@"c Then strWord = "?"
                    End Select
                    cur.Add(New Node(strWord))
                ElseIf c = "("c Then
                    stack.Push(cur)
                    cur = New List(Of Node)
                ElseIf c = ")"c AndAlso stack.Count > 0 Then
                    Dim group As New Node(cur)
                    cur = stack.Pop()
                    cur.Add(group)
                ElseIf c = "&"c Then
                    cur.Add(New Node("&"))
                ElseIf c = "/"c Then
                    cur.Add(New Node("* 1.0 /"))
                ElseIf (c = "<"c OrElse c = ">"c) AndAlso j < s.Length AndAlso (s(j) = "="c OrElse s(j) = ">"c) Then
                    j += 1
                    cur.Add(New Node(s.Substring(i, 2)))
                Else
                    cur.Add(New Node(c.ToString()))
                End If
                i = j
            End While
            While stack.Count > 0
                Dim group As New Node(cur)
                cur = stack.Pop()
                cur.Add(group)
            End While
            Return cur
        End Function

        ' The rules that need a statement's structure, applied in each group.
        Private Shared Sub Rewrite(ByVal seq As List(Of Node))
            For Each n In seq.Where(Function(x) x.IsGroup)
                Rewrite(n.Children)
            Next
            Dim i As Integer = 0
            While i < seq.Count
                ' IsNull(x) -> ((x) IS NULL)
                If seq(i).IsWord("IsNull") Then
                    Dim k As Integer = NextToken(seq, i)
                    If k < seq.Count AndAlso seq(k).IsGroup Then
                        seq(i) = New Node(New List(Of Node) From {seq(k), New Node(" IS NULL")})
                        seq.RemoveRange(i + 1, k - i)
                    End If
                End If
                ' IIf(c, x) -> IIf(c, x, NULL)
                If seq(i).IsWord("IIf") Then
                    Dim k As Integer = NextToken(seq, i)
                    If k < seq.Count AndAlso seq(k).IsGroup AndAlso seq(k).Children.Where(Function(n) n.Text = ",").Count() = 1 Then
                        seq(k).Children.Add(New Node(", NULL"))
                    End If
                End If
                ' A unary + is dropped; 'text' + x -> 'text' || x
                If seq(i).Text = "+" Then
                    Dim p As Integer = PrevToken(seq, i), k As Integer = NextToken(seq, i)
                    If k < seq.Count AndAlso seq(k).Text = "+" Then
                        seq.RemoveAt(k)
                        k = NextToken(seq, i)
                    End If
                    If (p >= 0 AndAlso IsString(seq(p))) OrElse (k < seq.Count AndAlso IsString(seq(k))) Then seq(i) = New Node("||")
                End If
                ' x & y -> accesstext(x) || accesstext(y)
                If seq(i).Text = "&" Then
                    For Each j In {PrevToken(seq, i), NextToken(seq, i)}
                        If Not IsString(seq(j)) Then seq(j) = New Node(New List(Of Node) From {New Node("accesstext"), New Node(New List(Of Node) From {seq(j)})})
                    Next
                    seq(i) = New Node("||")
                End If
                ' x BETWEEN a AND b takes its bounds in either order, as in Access: BETWEEN min(a, b) AND max(a, b)
                ' (not where a bound holds a "?" marker, which would then be bound twice)
                If seq(i).IsWord("BETWEEN") Then
                    Dim a As Integer = NextToken(seq, i)
                    Dim k As Integer = If(a < seq.Count, seq.FindIndex(a, Function(n) n.IsWord("AND")), -1)
                    Dim b As Integer = If(k < 0, seq.Count, NextToken(seq, k))
                    ' the upper bound ends after its qualified name (Table.Column)
                    Dim e As Integer = b
                    While e + 2 < seq.Count AndAlso seq(e + 1).Text = "."
                        e += 2
                    End While
                    If b < seq.Count AndAlso Not seq.GetRange(a, e - a + 1).Any(Function(n) n.Text = "?") Then
                        Dim lstLow As List(Of Node) = seq.GetRange(a, PrevToken(seq, k) - a + 1)
                        Dim lstHigh As List(Of Node) = seq.GetRange(b, e - b + 1)
                        Dim lstBounds As New List(Of Node) From {New Node("min"), New Node(lstLow.Concat({New Node(", ")}).Concat(lstHigh).ToList()), New Node(" AND "),
                                                                 New Node("max"), New Node(lstLow.Concat({New Node(", ")}).Concat(lstHigh).Select(Function(n) n.Clone()).ToList())}
                        seq.RemoveRange(a, e - a + 1)
                        seq.InsertRange(a, lstBounds)
                    End If
                End If
                i += 1
            End While
            ' An ORDER BY ending a UNION branch other than the last is dropped.
            For i = seq.Count - 1 To 0 Step -1
                If seq(i).IsWord("ORDER") Then
                    Dim u As Integer = seq.FindIndex(i, Function(n) n.IsWord("UNION"))
                    If u > 0 Then seq.RemoveRange(i, u - i)
                End If
            Next
            i = 0
            While i < seq.Count
                If seq(i).IsWord("SELECT") Then
                    ' SELECT TOP n ... -> SELECT ... LIMIT n, at the end of this SELECT
                    Dim t As Integer = NextToken(seq, i), m As Integer = NextToken(seq, t)
                    If t < seq.Count AndAlso seq(t).IsWord("TOP") AndAlso m < seq.Count AndAlso IsNumeric(seq(m).Text) Then
                        Dim strLimit As String = seq(m).Text
                        seq.RemoveRange(t, m - t + 1)
                        Dim e As Integer = seq.FindIndex(i, Function(n) n.IsWord("UNION"))
                        seq.Insert(If(e < 0, seq.Count, e), New Node(" LIMIT " & strLimit & " "))
                    End If
                    ReuseAliases(seq, i)
                End If
                i += 1
            End While
        End Sub

        ' Access lets a select-list item use the alias of an earlier item; SQLite gets the expression itself.
        Private Shared Sub ReuseAliases(ByVal seq As List(Of Node), ByVal intSelect As Integer)
            Dim aliases As New Dictionary(Of String, List(Of Node))(StringComparer.OrdinalIgnoreCase)
            Dim intStart As Integer = intSelect + 1
            For i As Integer = intSelect + 1 To seq.Count
                Dim blnEnd As Boolean = i = seq.Count OrElse seq(i).IsWord("FROM") OrElse seq(i).IsWord("UNION")
                If blnEnd OrElse seq(i).Text = "," Then
                    Dim item = seq.GetRange(intStart, i - intStart)
                    Dim a As Integer = item.FindLastIndex(Function(n) Not n.IsSpace)
                    Dim b As Integer = If(a > 0, PrevToken(item, a), -1)
                    If b >= 0 AndAlso item(b).IsWord("AS") AndAlso item(a).IsName Then
                        aliases(item(a).Text) = item.GetRange(0, b)
                    End If
                    intStart = i + 1
                    If blnEnd Then Return
                Else
                    Substitute(seq, i, aliases)
                End If
            Next
        End Sub

        ' Where two result columns share a name (MainCategory.Name, SubCategory.Name), Access names them
        ' "MainCategory.Name" and "SubCategory.Name"; SQLite would call both Name. Any other T.C is named C,
        ' as in Access: a final ORDER BY ID of a UNION then finds OrdShare.ID, and SQLite does not call
        ' OptionRatio.ID of a parenthesized join "ID:1".
        Private Shared Sub NameColumns(ByVal seq As List(Of Node))
            Dim selects = Enumerable.Range(0, seq.Count).Where(Function(i) seq(i).IsWord("SELECT")).ToList()
            For s As Integer = selects.Count - 1 To 0 Step -1
                Dim items As New List(Of List(Of Node)), ends As New List(Of Integer)
                Dim intStart As Integer = selects(s) + 1
                For i As Integer = selects(s) + 1 To seq.Count
                    If i = seq.Count OrElse seq(i).IsWord("FROM") OrElse seq(i).IsWord("UNION") OrElse seq(i).Text = "," Then
                        items.Add(seq.GetRange(intStart, i - intStart).Where(Function(n) Not n.IsSpace).ToList())
                        ends.Add(i)
                        intStart = i + 1
                        If i = seq.Count OrElse seq(i).Text <> "," Then Exit For
                    End If
                Next
                If items.Any(Function(it) it.Any(Function(n) n.Text = "*")) Then Continue For
                Dim names = items.Select(Function(it) If(it.Count > 0, it.Last().Text, "")).ToList()
                For k As Integer = items.Count - 1 To 0 Step -1
                    Dim item = items(k)
                    If item.Count = 3 AndAlso item(0).IsName AndAlso item(1).Text = "." AndAlso item(2).IsName Then
                        If s = 0 AndAlso names.Where(Function(x) x.Equals(item(2).Text, StringComparison.OrdinalIgnoreCase)).Count() > 1 Then
                            seq.Insert(ends(k), New Node(" AS """ & item(0).Text & "." & item(2).Text & """ "))
                        Else
                            seq.Insert(ends(k), New Node(" AS " & item(2).Text & " "))
                        End If
                    End If
                Next
            Next
        End Sub

        Private Shared Sub Substitute(ByVal seq As List(Of Node), ByVal i As Integer, ByVal aliases As Dictionary(Of String, List(Of Node)))
            Dim n As Node = seq(i)
            If n.IsGroup Then
                If n.IsSubquery Then Return
                For k As Integer = 0 To n.Children.Count - 1
                    Substitute(n.Children, k, aliases)
                Next
                Return
            End If
            If Not n.IsName OrElse Not aliases.ContainsKey(n.Text) Then Return
            Dim p As Integer = PrevToken(seq, i), k2 As Integer = NextToken(seq, i)
            If p >= 0 AndAlso (seq(p).Text = "." OrElse seq(p).IsWord("AS")) Then Return
            If k2 < seq.Count AndAlso (seq(k2).Text = "." OrElse seq(k2).IsGroup) Then Return
            seq(i) = New Node(aliases(n.Text).Select(Function(x) x.Clone()).ToList())
        End Sub

        Private Shared Function IsString(ByVal n As Node) As Boolean
            Return Not n.IsGroup AndAlso n.Text.StartsWith("'")
        End Function

        Private Shared Function NextToken(ByVal seq As List(Of Node), ByVal i As Integer) As Integer
            Do
                i += 1
            Loop While i < seq.Count AndAlso seq(i).IsSpace
            Return i
        End Function

        Private Shared Function PrevToken(ByVal seq As List(Of Node), ByVal i As Integer) As Integer
            Do
                i -= 1
            Loop While i >= 0 AndAlso seq(i).IsSpace
            Return i
        End Function
    End Class

    ' Access Str(): a number with a leading space when not negative. A date (stored as text) stays as it is.
    <SqliteFunction(Name:="str", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccessStrFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim v As Object = args(0)
            If IsDBNull(v) OrElse TypeOf v Is String Then Return v
            Return Str(v)
        End Function
    End Class

    ' Access &: a number joins as its text (a stored 1 as "1", where SQLite writes a DOUBLE column's 1 as "1.0").
    <SqliteFunction(Name:="accesstext", Arguments:=1, FuncType:=FunctionType.Scalar)>
    Friend Class AccessTextFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Return If(TypeOf args(0) Is Double, CStr(args(0)), args(0))
        End Function
    End Class

    ' Access Format(value, mask): numbers with a number mask ('###,###', '####.####'), dates with a date
    ' mask ('yyyy', 'dd MMM yyyy'), as VB's Format does.
    <SqliteFunction(Name:="format", Arguments:=2, FuncType:=FunctionType.Scalar)>
    Friend Class AccessFormatFunction
        Inherits SqliteFunction

        Public Overrides Function Invoke(ByVal args() As Object) As Object
            Dim v As Object = args(0)
            If IsDBNull(v) Then Return v
            Dim strMask As String = If(IsDBNull(args(1)), "", CStr(args(1)))
            Dim dDate As Date
            If TypeOf v Is String Then
                Dim dblValue As Double
                If Double.TryParse(CStr(v), NumberStyles.Float, CultureInfo.InvariantCulture, dblValue) Then
                    v = dblValue
                ElseIf AccessSql.ParseDate(CStr(v), dDate) Then
                    v = dDate
                End If
            End If
            Return Format(v, strMask)
        End Function
    End Class

End Namespace

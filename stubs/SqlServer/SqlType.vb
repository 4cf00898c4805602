' SQL Server stand-in (stands in for Microsoft SQL Server): the SQL Server data types the stand-in
' announces in its result sets, how each is written on the wire (TDS TYPE_INFO and values), and how
' the values SQLite keeps become those types.

Namespace SqlServerStandIn

    Public Class SqlType
        Public Name As String          ' lower case SQL Server base name: int, varchar, decimal, datetime ...
        Public Length As Integer = -1  ' characters / bytes; -1 = max or not given
        Public Precision As Integer = 18
        Public Scale As Integer = 0
        Public IsIdentity As Boolean

        Public Shared ReadOnly Inv As CultureInfo = CultureInfo.InvariantCulture

        Public Sub New(name As String, Optional length As Integer = -1, Optional precision As Integer = 18, Optional scale As Integer = 0)
            Me.Name = name : Me.Length = length : Me.Precision = precision : Me.Scale = scale
        End Sub

        Public Function Clone() As SqlType
            Return CType(MemberwiseClone(), SqlType)
        End Function

        Public Overrides Function ToString() As String
            Select Case Name
                Case "decimal", "numeric" : Return Name & "(" & Precision & "," & Scale & ")"
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary"
                    Return Name & "(" & If(Length < 0, "max", Length.ToString()) & ")"
                Case Else : Return Name
            End Select
        End Function

        Public ReadOnly Property IsChar As Boolean
            Get
                Return Name = "char" OrElse Name = "varchar" OrElse Name = "nchar" OrElse Name = "nvarchar" OrElse Name = "text" OrElse Name = "ntext" OrElse Name = "sysname" OrElse Name = "xml"
            End Get
        End Property
        Public ReadOnly Property IsDate As Boolean
            Get
                Return Name = "datetime" OrElse Name = "smalldatetime" OrElse Name = "date" OrElse Name = "datetime2" OrElse Name = "time"
            End Get
        End Property
        Public ReadOnly Property IsBinary As Boolean
            Get
                Return Name = "binary" OrElse Name = "varbinary" OrElse Name = "image" OrElse Name = "timestamp" OrElse Name = "rowversion"
            End Get
        End Property
        Public ReadOnly Property IsNumeric As Boolean
            Get
                Return Rank() >= 1 AndAlso Rank() <= 9
            End Get
        End Property

        ''' <summary>Precedence for mixed expressions (higher wins), as SQL Server's data type precedence.</summary>
        Public Function Rank() As Integer
            Select Case Name
                Case "bit" : Return 1
                Case "tinyint" : Return 2
                Case "smallint" : Return 3
                Case "int" : Return 4
                Case "bigint" : Return 5
                Case "decimal", "numeric" : Return 6
                Case "smallmoney", "money" : Return 7
                Case "real" : Return 8
                Case "float" : Return 9
                Case "date", "smalldatetime", "datetime", "datetime2", "time" : Return 10
                Case Else : Return 0
            End Select
        End Function

        ''' <summary>Parses a declared type as written in T-SQL or kept by SQLite ("decimal(18, 2)", "varchar(20) ...", "INT").</summary>
        Public Shared Function Parse(decl As String) As SqlType
            If String.IsNullOrWhiteSpace(decl) Then Return Nothing
            Dim s = decl.Trim().ToLowerInvariant().Replace("[", "").Replace("]", "")
            Dim m = RegularExpressions.Regex.Match(s, "^([a-z_0-9]+)(\s+varying)?\s*(\(\s*(max|\d+)\s*(,\s*(\d+)\s*)?\))?")
            If Not m.Success Then Return Nothing
            Dim n = m.Groups(1).Value
            Dim a1 = m.Groups(4).Value, a2 = m.Groups(6).Value
            If m.Groups(2).Success AndAlso m.Groups(2).Value <> "" Then n = If(n = "char" OrElse n = "character", "varchar", If(n = "nchar", "nvarchar", n))
            Dim t As SqlType
            Select Case n
                Case "int", "integer" : t = New SqlType("int")
                Case "bigint", "smallint", "tinyint", "bit", "float", "real", "money", "smallmoney", "datetime", "smalldatetime", "date", "datetime2", "time",
                     "text", "ntext", "image", "uniqueidentifier", "timestamp", "rowversion", "xml", "sql_variant"
                    t = New SqlType(n)
                    If n = "float" AndAlso a1 <> "" AndAlso a1 <> "max" AndAlso Integer.Parse(a1) <= 24 Then t.Name = "real"
                Case "sysname" : t = New SqlType("nvarchar", 128)
                Case "decimal", "numeric", "dec"
                    t = New SqlType(If(n = "dec", "decimal", n), -1, If(a1 = "" OrElse a1 = "max", 18, Integer.Parse(a1)), If(a2 = "", 0, Integer.Parse(a2)))
                Case "char", "varchar", "nchar", "nvarchar", "binary", "varbinary", "character"
                    t = New SqlType(If(n = "character", "char", n), If(a1 = "max", -1, If(a1 = "", 1, Integer.Parse(a1))))
                Case Else : Return Nothing
            End Select
            Return t
        End Function

        ' ---------- values ----------

        Public Shared Function ToDateTime(v As Object) As DateTime?
            If v Is Nothing OrElse TypeOf v Is DBNull Then Return Nothing
            If TypeOf v Is DateTime Then Return CType(v, DateTime)
            If TypeOf v Is Long OrElse TypeOf v Is Double Then v = Convert.ToString(v, Inv)
            Dim s = CStr(v).Trim()
            Dim d As DateTime
            If TryParseDate(s, d) Then Return d
            Return Nothing
        End Function

        Private Shared ReadOnly DateFormats As String() = {
            "yyyy-MM-dd HH:mm:ss.fff", "yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd HH:mm", "yyyy-MM-dd", "yyyy-MM-ddTHH:mm:ss", "yyyy-MM-ddTHH:mm:ss.fff",
            "yyyyMMdd", "yyyyMMdd HH:mm:ss", "yyyyMMdd HH:mm", "yyyyMMdd HH:mm:ss.fff", "yyyyMMdd H:mm:ss",
            "yyyy-MM-dd HH:mm:ss.fffffff", "yyyy-MM-dd HH:mm:ss.ff", "yyyy-MM-dd HH:mm:ss.f", "yyyy/MM/dd", "yyyy/MM/dd HH:mm:ss",
            "MM/dd/yyyy", "MM/dd/yyyy HH:mm:ss", "M/d/yyyy", "M/d/yyyy H:mm:ss", "HH:mm:ss", "HH:mm",
            "MMM d yyyy h:mmtt", "MMM d yyyy hh:mmtt", "MMM d yyyy", "MMM d yyyy h:mm:ss:ffftt", "yyyy-MM-ddTHH:mm:ss.fffZ"}

        Public Shared Function TryParseDate(s As String, ByRef d As DateTime) As Boolean
            If s Is Nothing Then Return False
            s = s.Trim()
            If s.Length < 5 Then Return False
            If DateTime.TryParseExact(s, DateFormats, Inv, DateTimeStyles.AllowWhiteSpaces, d) Then
                If s.Length <= 8 AndAlso s.Contains(":") Then d = New DateTime(1900, 1, 1) + d.TimeOfDay
                Return True
            End If
            Return False
        End Function

        Public Shared Function FormatDate(d As DateTime) As String
            Return d.ToString("yyyy-MM-dd HH:mm:ss.fff", Inv)
        End Function

        Public Shared Function ToDecimal(v As Object) As Decimal
            If TypeOf v Is Decimal Then Return CDec(v)
            If TypeOf v Is Long Then Return CLng(v)
            If TypeOf v Is Double Then
                Dim dd = CDbl(v)
                If Double.IsNaN(dd) OrElse Double.IsInfinity(dd) Then Return 0D
                Return CDec(dd)
            End If
            If TypeOf v Is Byte() Then Return 0D
            Dim s = Convert.ToString(v, Inv).Trim()
            ' An empty or blank string gives 0 here, where SQL Server raises error 8114 converting
            ' an empty varchar to decimal or numeric.
            If s = "" Then Return 0D
            Dim r As Decimal
            If Decimal.TryParse(s, NumberStyles.Float, Inv, r) Then Return r
            Dim dbl As Double
            If Double.TryParse(s, NumberStyles.Float, Inv, dbl) Then Return CDec(dbl)
            Throw New SqlError(8114, "Error converting data type varchar to numeric.")
        End Function

        Public Shared Function ToLong(v As Object) As Long
            If TypeOf v Is Long Then Return CLng(v)
            If TypeOf v Is Double Then Return CLng(Math.Truncate(CDbl(v)))
            If TypeOf v Is Decimal Then Return CLng(Decimal.Truncate(CDec(v)))
            If TypeOf v Is Boolean Then Return If(CBool(v), 1L, 0L)
            Dim s = Convert.ToString(v, Inv).Trim()
            If s = "" Then Return 0
            Dim r As Long
            If Long.TryParse(s, NumberStyles.Integer, Inv, r) Then Return r
            Dim dd As Decimal
            ' A string with a fraction such as '1.5' is truncated to 1 here, and 'true' or 'false'
            ' give 1 or 0, where SQL Server raises error 245 converting such varchar values to
            ' int.
            If Decimal.TryParse(s, NumberStyles.Float, Inv, dd) Then Return CLng(Decimal.Truncate(dd))
            If s.Equals("true", StringComparison.OrdinalIgnoreCase) Then Return 1
            If s.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return 0
            Throw New SqlError(245, "Conversion failed when converting the varchar value '" & s & "' to data type int.")
        End Function

        Public Shared Function ToDouble(v As Object) As Double
            If TypeOf v Is Double Then Return CDbl(v)
            If TypeOf v Is Long Then Return CLng(v)
            If TypeOf v Is Decimal Then Return CDbl(CDec(v))
            Dim s = Convert.ToString(v, Inv).Trim()
            Dim r As Double
            If Double.TryParse(s, NumberStyles.Float, Inv, r) Then Return r
            ' A string that does not parse gives 0 here without an error, where SQL Server raises
            ' a conversion error for float.
            Return 0
        End Function

        Public Shared Function ToText(v As Object) As String
            If TypeOf v Is String Then Return CStr(v)
            If TypeOf v Is Double Then Return CDbl(v).ToString("R", Inv)
            If TypeOf v Is Byte() Then Return Tds.Ansi.GetString(CType(v, Byte()))
            ' Dates come out as yyyy-MM-dd HH:mm:ss.fff, while SQL Server's default CAST of a
            ' datetime to varchar gives the 'Mon dd yyyy hh:miAM' style.
            If TypeOf v Is DateTime Then Return FormatDate(CType(v, DateTime))
            Return Convert.ToString(v, Inv)
        End Function
    End Class

    ''' <summary>An error SQL Server would report (becomes an ERROR token, hence a SqlException).</summary>
    Public Class SqlError
        Inherits Exception
        Public Number As Integer
        Public Severity As Byte = 16
        Public State As Byte = 1
        Public Sub New(number As Integer, message As String, Optional severity As Byte = 16)
            MyBase.New(message)
            Me.Number = number
            Me.Severity = severity
        End Sub
    End Class
End Namespace

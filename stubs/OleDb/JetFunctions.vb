' Stand-in for the Jet expression service: Format, Fix, IIf, Round, DateDiff, Now, Date and the & operator as SQLite
' functions (JetSql renames the calls to these names; SQLite's own format() and round() answer differently).
Imports System.Globalization
Imports System.Text
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetFunctions

        Private Shared _registered As Boolean
        Private Shared ReadOnly _lock As New Object

        ' Functions are bound to every SQLite connection opened after this.
        Public Shared Sub Register()
            SyncLock _lock
                If _registered Then Return
                For Each t As Type In {GetType(JetFormat), GetType(JetFix), GetType(JetIif), GetType(JetRound),
                                       GetType(JetDateDiff), GetType(JetNow), GetType(JetDate), GetType(JetCat)}
                    SqliteFunction.RegisterFunction(t)
                Next
                _registered = True
            End SyncLock
        End Sub

        Private Shared Function IsNull(v As Object) As Boolean
            Return v Is Nothing OrElse v Is DBNull.Value
        End Function

        ' A number from text where the text is one; otherwise the value itself.
        Private Shared Function AsNumber(v As Object) As Object
            If TypeOf v Is String Then
                Dim d As Double
                If JetSql.TryParseNumber(CStr(v), d) Then Return d
            End If
            Return v
        End Function

        ' VBA Format: the number first, then the pattern; Null gives Null.
        <SqliteFunction(Name:="jetformat", Arguments:=2, FuncType:=FunctionType.Scalar)>
        Friend Class JetFormat
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                Dim v As Object = args(0)
                If IsNull(v) Then Return DBNull.Value
                Dim pattern As String = If(IsNull(args(1)), "", CStr(args(1)))
                If TypeOf v Is String Then
                    Dim d As DateTime
                    Dim n As Object = AsNumber(v)
                    If TypeOf n Is Double Then
                        v = n
                    ElseIf JetSql.TryParseDate(CStr(v), d) Then
                        v = d
                    End If
                End If
                ' Patterns go to VB.NET's Format, so in a date pattern mm means minutes and MM
                ' months, unlike Jet, where mm means the month unless it follows an hour.
                Return Microsoft.VisualBasic.Strings.Format(v, pattern)
            End Function
        End Class

        ' Fix: truncates toward zero; a whole number stays whole, a Double stays a Double.
        <SqliteFunction(Name:="jetfix", Arguments:=1, FuncType:=FunctionType.Scalar)>
        Friend Class JetFix
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                Dim v As Object = AsNumber(args(0))
                If IsNull(v) Then Return DBNull.Value
                If TypeOf v Is Long Then Return v
                Return Math.Truncate(Convert.ToDouble(v, CultureInfo.InvariantCulture))
            End Function
        End Class

        ' IIf(condition, a, b): Null or zero is false.
        <SqliteFunction(Name:="jetiif", Arguments:=3, FuncType:=FunctionType.Scalar)>
        Friend Class JetIif
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                Dim c As Object = AsNumber(args(0))
                Dim truth As Boolean
                If IsNull(c) Then
                    truth = False
                ElseIf TypeOf c Is Long OrElse TypeOf c Is Double Then
                    truth = Convert.ToDouble(c, CultureInfo.InvariantCulture) <> 0
                Else
                    truth = String.Equals(Convert.ToString(c, CultureInfo.InvariantCulture), "True", StringComparison.OrdinalIgnoreCase)
                End If
                Return If(truth, args(1), args(2))
            End Function
        End Class

        ' Round(x[, digits]) with banker's rounding, as VBA rounds.
        <SqliteFunction(Name:="jetround", Arguments:=-1, FuncType:=FunctionType.Scalar)>
        Friend Class JetRound
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                Dim v As Object = If(args.Length > 0, AsNumber(args(0)), Nothing)
                If IsNull(v) Then Return DBNull.Value
                Dim digits As Integer = 0
                If args.Length > 1 AndAlso Not IsNull(args(1)) Then digits = Convert.ToInt32(AsNumber(args(1)), CultureInfo.InvariantCulture)
                If TypeOf v Is Long AndAlso digits >= 0 Then Return v
                ' A negative digit count is treated here as 0, and a whole number is returned
                ' unchanged; VBA's Round rejects a negative count with "Invalid procedure call".
                Return Math.Round(Convert.ToDouble(v, CultureInfo.InvariantCulture), Math.Max(0, Math.Min(15, digits)), MidpointRounding.ToEven)
            End Function
        End Class

        ' DateDiff(interval, d1, d2): d2 - d1 in seconds ('s'), minutes ('n'), hours ('h') or days ('d'); Null when a
        ' date is Null.
        <SqliteFunction(Name:="jetdatediff", Arguments:=3, FuncType:=FunctionType.Scalar)>
        Friend Class JetDateDiff
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                If IsNull(args(1)) OrElse IsNull(args(2)) Then Return DBNull.Value
                Dim a, b As DateTime
                If Not ToDate(args(1), a) OrElse Not ToDate(args(2), b) Then Throw New InvalidCastException("Data type mismatch in criteria expression.")
                Select Case Convert.ToString(args(0), CultureInfo.InvariantCulture).ToLowerInvariant()
                    Case "s" : Return CLng(Math.Floor((Trunc(b, TimeSpan.TicksPerSecond) - Trunc(a, TimeSpan.TicksPerSecond)).TotalSeconds))
                    Case "n" : Return CLng((Trunc(b, TimeSpan.TicksPerMinute) - Trunc(a, TimeSpan.TicksPerMinute)).TotalMinutes)
                    Case "h" : Return CLng((Trunc(b, TimeSpan.TicksPerHour) - Trunc(a, TimeSpan.TicksPerHour)).TotalHours)
                    Case "d" : Return CLng((b.Date - a.Date).TotalDays)
                End Select
                ' Only the s, n, h and d intervals are handled; Jet's DateDiff also takes yyyy, q,
                ' m, y, w and ww, which throw here.
                Throw New ArgumentException("Invalid procedure call or argument.")
            End Function

            Private Shared Function Trunc(d As DateTime, ticks As Long) As DateTime
                Return New DateTime(d.Ticks - d.Ticks Mod ticks)
            End Function

            Private Shared Function ToDate(v As Object, ByRef d As DateTime) As Boolean
                If TypeOf v Is DateTime Then d = CDate(v) : Return True
                If TypeOf v Is String Then Return JetSql.TryParseDate(CStr(v), d)
                If TypeOf v Is Double OrElse TypeOf v Is Long Then d = DateTime.FromOADate(Convert.ToDouble(v, CultureInfo.InvariantCulture)) : Return True
                Return False
            End Function
        End Class

        <SqliteFunction(Name:="jetnow", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Friend Class JetNow
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                ' Here Now gives ISO text, where Jet's Now returns a Date/Time value, so the
                ' result compares and sorts as text.
                Return JetSql.Iso(DateTime.Now)
            End Function
        End Class

        <SqliteFunction(Name:="jetdate", Arguments:=0, FuncType:=FunctionType.Scalar)>
        Friend Class JetDate
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                ' Date is also ISO text, with a zero time, not a Date/Time value as in Jet.
                Return JetSql.Iso(DateTime.Today)
            End Function
        End Class

        ' a & b & ...: text of each operand as VB writes it.
        <SqliteFunction(Name:="jetcat", Arguments:=-1, FuncType:=FunctionType.Scalar)>
        Friend Class JetCat
            Inherits SqliteFunction
            Public Overrides Function Invoke(args() As Object) As Object
                ' Jet: a Null operand counts as an empty string; only all-Null gives Null.
                Dim sb As New StringBuilder, allNull As Boolean = True
                For Each a As Object In args
                    If IsNull(a) Then Continue For
                    allNull = False
                    sb.Append(Microsoft.VisualBasic.CompilerServices.Conversions.ToString(a))
                Next
                If allNull Then Return DBNull.Value
                Return sb.ToString()
            End Function
        End Class
    End Class

End Namespace

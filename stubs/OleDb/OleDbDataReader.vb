' Stand-in for System.Data.OleDb.OleDbDataReader (Jet OLE DB 4.0): the rows of a query, read at once from SQLite.
' Columns come typed as Jet types them: Yes/No Boolean, Date/Time DateTime, Currency Decimal (declared column types);
' an expression column gets the type of its values.
Imports System.Collections.Generic
Imports System.Data.Common
Imports System.Globalization
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbDataReader
        Inherits DbDataReader

        Private Shared ReadOnly IsoDate As New Regex("^\d{4}-\d{2}-\d{2}( \d{2}:\d{2}:\d{2})?$")

        Private ReadOnly _names() As String
        Private ReadOnly _types() As Type
        Private ReadOnly _rows As List(Of Object())
        Private ReadOnly _recordsAffected As Integer
        Private _position As Integer = -1
        Private _closed As Boolean

        Private Sub New(names() As String, types() As Type, rows As List(Of Object()), recordsAffected As Integer)
            _names = names
            _types = types
            _rows = rows
            _recordsAffected = recordsAffected
        End Sub

        ' Reads every row, so that SQLite's locks are released before the caller goes on.
        Friend Shared Function ReadAll(r As SqliteDataReader) As OleDbDataReader
            Dim n As Integer = r.FieldCount
            Dim names(n - 1) As String
            Dim types(n - 1) As Type
            For i As Integer = 0 To n - 1
                names(i) = r.GetName(i)
                If Not String.IsNullOrEmpty(r.GetDataTypeName(i)) Then types(i) = r.GetFieldType(i)
            Next
            Dim rows As New List(Of Object())
            While r.Read()
                Dim values(n - 1) As Object
                For i As Integer = 0 To n - 1
                    values(i) = ReadValue(r, i, types(i))
                Next
                rows.Add(values)
            End While
            For i As Integer = 0 To n - 1
                If types(i) Is Nothing Then types(i) = TypeExpressionColumn(rows, i)
            Next
            Return New OleDbDataReader(names, types, rows, r.RecordsAffected)
        End Function

        Private Shared Function ReadValue(r As SqliteDataReader, i As Integer, declared As Type) As Object
            Try
                Return r.GetValue(i)
            Catch
                ' Text that is not of the declared type (a date not written as ISO text, for example).
                Dim s As String = Nothing
                Try
                    s = r.GetString(i)
                Catch
                End Try
                Dim d As DateTime
                If declared Is GetType(DateTime) AndAlso JetSql.TryParseDate(s, d) Then Return d
                Return DBNull.Value
            End Try
        End Function

        ' Whole numbers Long; with fractions Double; any text String (dates as ISO text DateTime); only Nulls String.
        Private Shared Function TypeExpressionColumn(rows As List(Of Object()), i As Integer) As Type
            Dim hasLong, hasDouble, hasString, allDates As Boolean
            Dim other As Type = Nothing
            allDates = True
            For Each row As Object() In rows
                Dim v As Object = row(i)
                If v Is DBNull.Value Then Continue For
                If TypeOf v Is Long Then
                    hasLong = True
                ElseIf TypeOf v Is Double Then
                    hasDouble = True
                ElseIf TypeOf v Is String Then
                    hasString = True
                    If Not IsoDate.IsMatch(CStr(v)) Then allDates = False
                Else
                    other = v.GetType()
                End If
            Next
            If other IsNot Nothing Then
                If hasLong OrElse hasDouble OrElse hasString Then Return GetType(Object)
                Return other
            End If
            Dim t As Type
            If hasString Then
                t = If(allDates AndAlso Not hasLong AndAlso Not hasDouble, GetType(DateTime), GetType(String))
            ElseIf hasDouble Then
                t = GetType(Double)
            ElseIf hasLong Then
                t = GetType(Long)
            Else
                Return GetType(String)
            End If
            For Each row As Object() In rows
                Dim v As Object = row(i)
                If v Is DBNull.Value OrElse v.GetType() Is t Then Continue For
                If t Is GetType(String) Then
                    row(i) = Microsoft.VisualBasic.CompilerServices.Conversions.ToString(v)
                ElseIf t Is GetType(DateTime) Then
                    row(i) = DateTime.ParseExact(CStr(v), {"yyyy-MM-dd HH:mm:ss", "yyyy-MM-dd"}, CultureInfo.InvariantCulture, DateTimeStyles.None)
                Else
                    row(i) = Convert.ToDouble(v, CultureInfo.InvariantCulture)
                End If
            Next
            Return t
        End Function

        Public Overrides Function Read() As Boolean
            If _closed Then Throw New InvalidOperationException("Invalid attempt to call Read when reader is closed.")
            If _position < _rows.Count Then _position += 1
            Return _position < _rows.Count
        End Function

        Public Overrides Function NextResult() As Boolean
            _position = _rows.Count
            Return False
        End Function

        Public Overrides Sub Close()
            _closed = True
        End Sub

        Public Overrides ReadOnly Property IsClosed As Boolean
            Get
                Return _closed
            End Get
        End Property

        Public Overrides ReadOnly Property HasRows As Boolean
            Get
                Return _rows.Count > 0
            End Get
        End Property

        Public Overrides ReadOnly Property FieldCount As Integer
            Get
                Return _names.Length
            End Get
        End Property

        Public Overrides ReadOnly Property RecordsAffected As Integer
            Get
                Return _recordsAffected
            End Get
        End Property

        Public Overrides ReadOnly Property Depth As Integer
            Get
                Return 0
            End Get
        End Property

        Public Overrides Function GetName(ordinal As Integer) As String
            Return _names(ordinal)
        End Function

        ''' <summary>
        ''' Names are matched only case-insensitively and the first match wins, where OleDb tries an
        ''' exact match first.
        ''' </summary>
        Public Overrides Function GetOrdinal(name As String) As Integer
            For i As Integer = 0 To _names.Length - 1
                If String.Equals(_names(i), name, StringComparison.OrdinalIgnoreCase) Then Return i
            Next
            Throw New IndexOutOfRangeException(name)
        End Function

        Public Overrides Function GetFieldType(ordinal As Integer) As Type
            Return _types(ordinal)
        End Function

        Public Overrides Function GetDataTypeName(ordinal As Integer) As String
            ' Gives the .NET type's name, such as Int64 or String, where OleDb gives the
            ' provider's type name, such as DBTYPE_I4.
            Return _types(ordinal).Name
        End Function

        Public Overrides Function GetValue(ordinal As Integer) As Object
            If _closed OrElse _position < 0 OrElse _position >= _rows.Count Then Throw New InvalidOperationException("No data exists for the row/column.")
            Return _rows(_position)(ordinal)
        End Function

        Public Overrides Function GetValues(values() As Object) As Integer
            Dim n As Integer = Math.Min(values.Length, _names.Length)
            For i As Integer = 0 To n - 1
                values(i) = GetValue(i)
            Next
            Return n
        End Function

        Default Public Overrides ReadOnly Property Item(ordinal As Integer) As Object
            Get
                Return GetValue(ordinal)
            End Get
        End Property

        Default Public Overrides ReadOnly Property Item(name As String) As Object
            Get
                Return GetValue(GetOrdinal(name))
            End Get
        End Property

        Public Overrides Function IsDBNull(ordinal As Integer) As Boolean
            Return GetValue(ordinal) Is DBNull.Value
        End Function

        ''' <summary>
        ''' Every typed getter converts whatever value is stored, so GetInt32 reads a Long column
        ''' and GetString turns DBNull into an empty string; OleDb instead throws
        ''' InvalidCastException when the column's type differs or the value is null.
        ''' </summary>
        Public Overrides Function GetBoolean(ordinal As Integer) As Boolean
            Return Convert.ToBoolean(GetValue(ordinal))
        End Function

        Public Overrides Function GetByte(ordinal As Integer) As Byte
            Return Convert.ToByte(GetValue(ordinal))
        End Function

        Public Overrides Function GetChar(ordinal As Integer) As Char
            Return Convert.ToChar(GetValue(ordinal))
        End Function

        Public Overrides Function GetDateTime(ordinal As Integer) As DateTime
            Return Convert.ToDateTime(GetValue(ordinal))
        End Function

        Public Overrides Function GetDecimal(ordinal As Integer) As Decimal
            Return Convert.ToDecimal(GetValue(ordinal))
        End Function

        Public Overrides Function GetDouble(ordinal As Integer) As Double
            Return Convert.ToDouble(GetValue(ordinal))
        End Function

        Public Overrides Function GetFloat(ordinal As Integer) As Single
            Return Convert.ToSingle(GetValue(ordinal))
        End Function

        Public Overrides Function GetGuid(ordinal As Integer) As Guid
            Return DirectCast(GetValue(ordinal), Guid)
        End Function

        Public Overrides Function GetInt16(ordinal As Integer) As Short
            Return Convert.ToInt16(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt32(ordinal As Integer) As Integer
            Return Convert.ToInt32(GetValue(ordinal))
        End Function

        Public Overrides Function GetInt64(ordinal As Integer) As Long
            Return Convert.ToInt64(GetValue(ordinal))
        End Function

        Public Overrides Function GetString(ordinal As Integer) As String
            Return Convert.ToString(GetValue(ordinal))
        End Function

        ''' <summary>
        ''' Streaming bytes or characters is not offered here; OleDb copies long binary or text
        ''' values into the buffer.
        ''' </summary>
        Public Overrides Function GetBytes(ordinal As Integer, dataOffset As Long, buffer() As Byte, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetChars(ordinal As Integer, dataOffset As Long, buffer() As Char, bufferOffset As Integer, length As Integer) As Long
            Throw New NotSupportedException()
        End Function

        Public Overrides Function GetEnumerator() As IEnumerator
            Return New DbEnumerator(Me)
        End Function

        ''' <summary>
        ''' Only four schema columns, with AllowDBNull always True; OleDb's schema table also
        ''' carries sizes, precision, key flags and more.
        ''' </summary>
        Public Overrides Function GetSchemaTable() As DataTable
            Dim t As New DataTable("SchemaTable")
            t.Columns.Add("ColumnName", GetType(String))
            t.Columns.Add("ColumnOrdinal", GetType(Integer))
            t.Columns.Add("DataType", GetType(Type))
            t.Columns.Add("AllowDBNull", GetType(Boolean))
            For i As Integer = 0 To _names.Length - 1
                t.Rows.Add(_names(i), i, _types(i), True)
            Next
            Return t
        End Function
    End Class

End Namespace

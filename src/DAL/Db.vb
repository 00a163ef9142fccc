Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient
Imports System.Reflection

Namespace DAL
    ''' <summary>
    ''' Plain ADO.NET access shared by the services: a new connection per call on the provider part of
    ''' the nopEntities connection string; parameters @p0, @p1 ... in the order given.
    ''' </summary>
    Friend NotInheritable Class Db

        ''' <summary>
        ''' The section is reread on every call, so a changed connection string is used without a
        ''' restart. nopEntities holds an Entity Framework connection string, and only its inner SQL
        ''' Server part is kept.
        ''' </summary>
        Public Shared Function ConnectionString() As String
            ConfigurationManager.RefreshSection("connectionStrings")
            Dim cs = ConfigurationManager.ConnectionStrings("nopEntities").ConnectionString
            Return New EntityConnectionStringBuilder(cs).ProviderConnectionString
        End Function

        Private Shared Function Command(conn As SqlConnection, sql As String, args As Object()) As SqlCommand
            Dim cmd As New SqlCommand(sql, conn)
            For i = 0 To args.Length - 1
                ' args(0) becomes @p0, args(1) becomes @p1, and so on. Nothing is sent as
                ' DBNull.Value because SqlClient treats a parameter whose value is Nothing as not
                ' supplied.
                cmd.Parameters.AddWithValue("@p" & i, If(args(i) Is Nothing, DBNull.Value, args(i)))
            Next
            Return cmd
        End Function

        ''' <summary>
        ''' Each call opens its own connection, which the caller must dispose. Statements from
        ''' separate calls therefore do not share a transaction.
        ''' </summary>
        Private Shared Function Open() As SqlConnection
            Dim conn As New SqlConnection(ConnectionString())
            conn.Open()
            Return conn
        End Function

        ''' <summary>Runs a statement and returns the number of rows it changed.</summary>
        Public Shared Function Execute(sql As String, ParamArray args As Object()) As Integer
            Using conn = Open(), cmd = Command(conn, sql, args)
                Return cmd.ExecuteNonQuery()
            End Using
        End Function

        ''' <summary>Runs an INSERT and returns the new identity.</summary>
        Public Shared Function Insert(sql As String, ParamArray args As Object()) As Integer
            ' The identity query runs in the same batch so that SCOPE_IDENTITY sees this insert.
            ' It returns a decimal, or NULL when no identity was made, and ToInt turns NULL into
            ' 0.
            Return ToInt(Scalar(sql & "; SELECT SCOPE_IDENTITY()", args))
        End Function

        Public Shared Function Scalar(sql As String, ParamArray args As Object()) As Object
            Using conn = Open(), cmd = Command(conn, sql, args)
                Return cmd.ExecuteScalar()
            End Using
        End Function

        Public Shared Function Table(sql As String, ParamArray args As Object()) As DataTable
            Using conn = Open(), cmd = Command(conn, sql, args)
                Dim dt As New DataTable
                Using rd = cmd.ExecuteReader()
                    ' Load reads every row before the reader and the connection close, so the
                    ' table stays usable after return.
                    dt.Load(rd)
                End Using
                Return dt
            End Using
        End Function

        ''' <summary>Reads the rows into new T objects, setting each property whose name matches a column (any case).</summary>
        Public Shared Function Query(Of T As New)(sql As String, ParamArray args As Object()) As List(Of T)
            Dim list As New List(Of T)
            Dim dt = Table(sql, args)
            Dim props = GetType(T).GetProperties(BindingFlags.Public Or BindingFlags.Instance).Where(Function(p) p.CanWrite AndAlso p.GetIndexParameters().Length = 0).ToList()
            For Each row As DataRow In dt.Rows
                Dim item As New T
                For Each p In props
                    ' Columns match properties in any case. A property with no matching column
                    ' keeps its initializer, such as the "" of Category.ParentCategoryName.
                    If dt.Columns.Contains(p.Name) Then p.SetValue(item, ConvertTo(row(p.Name), p.PropertyType))
                Next
                list.Add(item)
            Next
            Return list
        End Function

        Public Shared Function First(Of T As New)(sql As String, ParamArray args As Object()) As T
            Return Query(Of T)(sql, args).FirstOrDefault()
        End Function

        Public Shared Function ConvertTo(value As Object, type As Type) As Object
            Dim target = If(Nullable.GetUnderlyingType(type), type)
            ' NULL, Nothing, or "" for a non-string target give the type's default: 0 for Integer,
            ' False for Boolean, Nothing for Integer?.
            If value Is Nothing OrElse IsDBNull(value) OrElse (TypeOf value Is String AndAlso CStr(value) = "" AndAlso target IsNot GetType(String)) Then
                Return If(type.IsValueType AndAlso Nullable.GetUnderlyingType(type) Is Nothing, Activator.CreateInstance(type), Nothing)
            End If
            If target.IsInstanceOfType(value) Then Return value
            ' CBool accepts "1" as well as "True", and Convert.ChangeType would reject "1". Other
            ' mismatches, such as "12" for Integer, go through ChangeType, and text that is not a
            ' number throws.
            If target Is GetType(Boolean) AndAlso TypeOf value Is String Then Return CBool(value)
            Return System.Convert.ChangeType(value, target)
        End Function

        ''' <summary>Tolerant id conversion for what callers pass from labels, cells and Excel values.</summary>
        Public Shared Function ToInt(value As Object) As Integer
            ' For example, ToInt("") and ToInt(Nothing) are 0 and ToInt("42") is 42.
            ' Convert.ChangeType rounds a Decimal such as 42.6 to 43.
            Return CInt(ConvertTo(value, GetType(Integer)))
        End Function
    End Class
End Namespace

Imports System.Data
Imports System.Data.SqlClient
Imports Xunit

''' <summary>
''' The SQL Server stand-in (stubs/SqlServer, started by stubs/SqlServer/start.sh) as the program uses it:
''' through System.Data.SqlClient. Connection string from QX_SQLSERVER_CS, else the README's login.
''' </summary>
Public Class SqlServerStandInTests
    ''' <summary>
    ''' If with two arguments returns the variable whenever it is set, even to an empty string, and
    ''' falls back to the literal only when the variable is Nothing.
    ''' </summary>
    Private Shared ReadOnly Cs As String = If(Environment.GetEnvironmentVariable("QX_SQLSERVER_CS"),
        "Data Source=127.0.0.1,1433;Initial Catalog=nop;User ID=quanerex;Password=quanerex")

    ''' <summary>
    ''' The caller owns the returned open connection and disposes it through Using; an unreachable
    ''' server throws here, before any assertion runs.
    ''' </summary>
    Private Shared Function Open() As SqlConnection
        Dim cn As New SqlConnection(Cs)
        cn.Open()
        Return cn
    End Function

    <Fact>
    Public Sub QueryReturnsTypedRows()
        ' The query noP_frmConfig's Test button runs, filled the same way.
        Using cn = Open()
            Dim ds As New DataSet
            ' The adapter takes column types from the result set, which is what the DataType
            ' checks below rely on; the table is read back by index, so the "SackFace" name plays
            ' no part.
            Call New SqlDataAdapter(New SqlCommand("select * from Setting where name = 'storeinformationsettings.currentversion'", cn)).Fill(ds, "SackFace")
            Dim t = ds.Tables(0)
            Assert.Equal(1, t.Rows.Count)
            Assert.Equal(GetType(Integer), t.Columns("Id").DataType)
            Assert.Equal(GetType(String), t.Columns("Value").DataType)
            Assert.Equal("3.90", t.Rows(0)("Value"))
        End Using
    End Sub

    <Fact>
    Public Sub ParameterisedInsertThenSelectRoundTrips()
        ' 5000 non-ASCII characters plus a backslash and a quote check that the nvarchar(max)
        ' parameter keeps its length, its Unicode and characters that literal SQL would need
        ' escaped.
        Dim text = New String("é"c, 5000) & " \path\ it's"
        ' A VB array bound is the last index, so this holds 100001 bytes; i Mod 251 runs 0..250
        ' and repeats, e.g. index 251 holds 0.
        Dim bytes(100000) As Byte
        For i = 0 To bytes.Length - 1
            bytes(i) = CByte(i Mod 251)
        Next
        ' A leap day with whole seconds, so datetime's coarse fractional precision cannot alter
        ' the value on the way back.
        Dim stamp As New DateTime(2024, 2, 29, 13, 14, 15)
        Using cn = Open()
            ' The guarded create reuses a table left behind when an earlier run failed before the
            ' drop.
            Call New SqlCommand("IF OBJECT_ID('StandInRoundTrip') IS NULL CREATE TABLE StandInRoundTrip ([Id] int IDENTITY(1,1) PRIMARY KEY, [Txt] nvarchar(max) NULL, Amount decimal(18,4) NULL, Flag bit NULL, Stamp datetime NULL, Bin varbinary(max) NULL)", cn).ExecuteNonQuery()
            ' With SCOPE_IDENTITY in the batch, one ExecuteScalar returns the new Id, which
            ' arrives as a decimal, hence the CInt.
            Dim insert As New SqlCommand("INSERT INTO StandInRoundTrip (Txt, Amount, Flag, Stamp, Bin) VALUES (@p0, @p1, @p2, @p3, @p4); SELECT SCOPE_IDENTITY()", cn)
            insert.Parameters.AddWithValue("@p0", text)
            ' AddWithValue infers the SQL type from the .NET value; 12345.6789 has four decimals
            ' and so fits decimal(18,4) exactly.
            insert.Parameters.AddWithValue("@p1", 12345.6789D)
            insert.Parameters.AddWithValue("@p2", True)
            insert.Parameters.AddWithValue("@p3", stamp)
            insert.Parameters.AddWithValue("@p4", bytes)
            Dim id = CInt(insert.ExecuteScalar())
            Dim query As New SqlCommand("SELECT [Txt], Amount, Flag, Stamp, Bin FROM StandInRoundTrip WHERE Id = @p0", cn)
            query.Parameters.AddWithValue("@p0", id)
            Using rd = query.ExecuteReader()
                Assert.True(rd.Read())
                Assert.Equal(text, rd.GetString(0))
                Assert.Equal(12345.6789D, rd.GetDecimal(1))
                Assert.True(rd.GetBoolean(2))
                Assert.Equal(stamp, rd.GetDateTime(3))
                ' The indexer returns Object; once cast, Assert.Equal compares the arrays element
                ' by element.
                Assert.Equal(bytes, CType(rd(4), Byte()))
            End Using
            Dim delete As New SqlCommand("DELETE FROM StandInRoundTrip WHERE Id = @p0", cn)
            delete.Parameters.AddWithValue("@p0", id)
            ' Exactly one affected row confirms that the Id from the insert named the row just
            ' read.
            Assert.Equal(1, delete.ExecuteNonQuery())
            Call New SqlCommand("DROP TABLE StandInRoundTrip", cn).ExecuteNonQuery()
        End Using
    End Sub

    <Fact>
    Public Sub BadStatementRaisesSqlExceptionWithMariaDbMessage()
        Using cn = Open()
            ' Assert.Throws requires exactly SqlException, not a derived type; the Sub wrapper
            ' discards ExecuteScalar's result.
            Dim ex = Assert.Throws(Of SqlException)(Sub() Call New SqlCommand("SELECT * FROM NoSuchTable", cn).ExecuteScalar())
            Assert.Contains("doesn't exist", ex.Message)
        End Using
    End Sub

    <Fact>
    Public Sub WrongPasswordFailsToOpen()
        Dim builder As New SqlConnectionStringBuilder(Cs)
        ' Appending to whatever password is configured guarantees a different one, while the
        ' builder keeps every other key of Cs.
        builder.Password = builder.Password & "-wrong"
        Using cn As New SqlConnection(builder.ConnectionString)
            Assert.Throws(Of SqlException)(Sub() cn.Open())
        End Using
    End Sub
End Class

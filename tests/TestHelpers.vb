Imports System.Configuration
Imports System.Data.Entity.Core.EntityClient
Imports System.Data.SqlClient

''' <summary>Helpers the test classes share.</summary>
Friend Module TestHelpers
    ''' <summary>Runs SQL on the program's database (nopEntities), parameters @p0, @p1, ...; returns the first value.</summary>
    Function Sql(text As String, ParamArray args As Object()) As Object
        Dim cs = New EntityConnectionStringBuilder(ConfigurationManager.ConnectionStrings("nopEntities").ConnectionString).ProviderConnectionString
        Using conn As New SqlConnection(cs), cmd As New SqlCommand(text, conn)
            For i = 0 To args.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, args(i))
            Next
            conn.Open()
            Return cmd.ExecuteScalar()
        End Using
    End Function

    ''' <summary>The control of that name anywhere on the form.</summary>
    Function Find(Of T As Control)(f As Control, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function
End Module

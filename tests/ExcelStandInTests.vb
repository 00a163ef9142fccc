Imports VM.xPort
Imports VM.xPort.ExcelClient

''' <summary>The Excel stand-in: what DS2XL exports, the imports read back through ExcelConnection/ExcelCommand.</summary>
Public Class ExcelStandInTests

    <Fact>
    Public Sub ExportedSheetReadsBackWithItsHeaderValuesAndBlanks()
        ' The GUID in the file name keeps each run's workbook distinct, and the Finally block
        ' below deletes it even when an assertion fails.
        Dim file As String = Path.Combine(Path.GetTempPath(), "issue8-" & Guid.NewGuid().ToString("N") & ".xlsx")
        Try
            Dim t As New DataTable("QuaneRexTierPrices")
            t.Columns.Add("ProcessThis")
            t.Columns.Add("ProductId")
            t.Columns.Add("Price")
            t.Rows.Add("True", "12", "15.5")
            t.Rows.Add("True", DBNull.Value, "")
            ' The format is found by parsing the name "XLSX". Enum.Parse throws an
            ' ArgumentException if xpOutputFormat has no member with that name.
            Call New DS2XL().Export(t, file, CType([Enum].Parse(GetType(xpOutputFormat), "XLSX"), xpOutputFormat), True, True)

            Dim conn As New ExcelConnection("Data Source=" & file & ";Format=xlsx;HDR=True;")
            conn.Open()
            ' The command text is the name given to the DataTable at export, so the exported sheet
            ' is looked up by that name.
            Dim cmd As New ExcelCommand("QuaneRexTierPrices", conn)
            Dim r As VM.xPort.ExcelClient.ExcelDataReader = cmd.ExecuteReader()
            Assert.True(r.Read())
            Assert.Equal("True", r("ProcessThis").ToString())
            Assert.Equal("12", r("ProductId").ToString())
            Assert.Equal("15.5", r.Item("Price").ToString())
            Assert.True(r.Read())
            Assert.Equal(DBNull.Value, r("ProductId"))
            Assert.Equal(DBNull.Value, r("Price"))
            ' An unknown column name throws IndexOutOfRangeException instead of returning Nothing.
            Assert.Throws(Of IndexOutOfRangeException)(Function() r("NoSuchColumn"))
            ' Only the two data rows are read, so the header row is not counted as data.
            Assert.False(r.Read())
            r.Close()

            ' A second reader on the same command starts again; the adapter gives the same table.
            Dim again As VM.xPort.ExcelClient.ExcelDataReader = cmd.ExecuteReader()
            Assert.True(again.Read())
            Assert.Equal("12", again("ProductId").ToString())
            Dim dt As New DataTable
            Call New ExcelDataAdapter(cmd).Fill(dt)
            ' The adapter keeps the exported column order as well as the names.
            Assert.Equal(New String() {"ProcessThis", "ProductId", "Price"}, dt.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            Assert.Equal(2, dt.Rows.Count)
            Assert.Equal(DBNull.Value, dt.Rows(1)("Price"))

            ' A sheet name that was never exported makes ExecuteReader throw, and no exact
            ' exception type is fixed.
            Assert.ThrowsAny(Of Exception)(Function() New ExcelCommand("Products", conn).ExecuteReader())
            conn.Close()
        Finally
            If IO.File.Exists(file) Then IO.File.Delete(file)
        End Try
    End Sub
End Class

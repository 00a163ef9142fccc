' Stands in for VM.xPort.DS2XL (xPortTools' DataTable-to-Excel exporter); writes .xlsx through the NuGet package DocumentFormat.OpenXml.
Imports System.Globalization
Imports System.IO
Imports DocumentFormat.OpenXml
Imports DocumentFormat.OpenXml.Packaging
Imports DocumentFormat.OpenXml.Spreadsheet

Namespace VM.xPort

    Public Enum xpOutputFormat
        XLSX
    End Enum

    Public Class DS2XL

        ''' <summary>Writes the table as one sheet named after table.TableName, so that the import reading that sheet takes the file back.</summary>
        Public Sub Export(table As DataTable, fileName As String, format As xpOutputFormat, includeHeader As Boolean, overwrite As Boolean)
            If File.Exists(fileName) Then
                If Not overwrite Then Throw New IOException("The file '" & fileName & "' already exists.")
                File.Delete(fileName)
            End If
            Dim sheetName As String = If(String.IsNullOrEmpty(table.TableName), "Sheet1", table.TableName)
            Using doc As SpreadsheetDocument = SpreadsheetDocument.Create(fileName, SpreadsheetDocumentType.Workbook)
                Dim wbPart As WorkbookPart = doc.AddWorkbookPart()
                wbPart.Workbook = New Workbook()
                Dim wsPart As WorksheetPart = wbPart.AddNewPart(Of WorksheetPart)()
                Dim data As New SheetData()
                Dim rowNo As UInteger = 0
                If includeHeader Then
                    rowNo += 1UI
                    Dim header As New Row() With {.RowIndex = rowNo}
                    For c As Integer = 0 To table.Columns.Count - 1
                        header.Append(TextCell(c, rowNo, table.Columns(c).ColumnName))
                    Next
                    data.Append(header)
                End If
                For Each dr As DataRow In table.Rows
                    If dr.RowState = DataRowState.Deleted Then Continue For
                    rowNo += 1UI
                    Dim row As New Row() With {.RowIndex = rowNo}
                    For c As Integer = 0 To table.Columns.Count - 1
                        Dim cell As Cell = ValueCell(c, rowNo, dr(c))
                        If cell IsNot Nothing Then row.Append(cell)
                    Next
                    data.Append(row)
                Next
                wsPart.Worksheet = New Worksheet(data)
                Dim sheets As Sheets = wbPart.Workbook.AppendChild(New Sheets())
                sheets.Append(New Sheet() With {.Id = wbPart.GetIdOfPart(wsPart), .SheetId = 1UI, .Name = sheetName})
            End Using
        End Sub

        Private Shared Function Reference(col As Integer, rowNo As UInteger) As String
            Dim letters As String = ""
            Dim n As Integer = col + 1
            Do While n > 0
                letters = ChrW(AscW("A"c) + (n - 1) Mod 26) & letters
                n = (n - 1) \ 26
            Loop
            Return letters & rowNo.ToString(CultureInfo.InvariantCulture)
        End Function

        Private Shared Function TextCell(col As Integer, rowNo As UInteger, text As String) As Cell
            Return New Cell(New InlineString(New Text(text) With {.Space = SpaceProcessingModeValues.Preserve})) With {
                .CellReference = Reference(col, rowNo), .DataType = CellValues.InlineString}
        End Function

        ''' <summary>Numbers and booleans keep their kind; everything else is text; DBNull leaves the cell empty.</summary>
        Private Shared Function ValueCell(col As Integer, rowNo As UInteger, value As Object) As Cell
            If value Is Nothing OrElse value Is DBNull.Value Then Return Nothing
            Select Case Type.GetTypeCode(value.GetType())
                Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                     TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                    Return New Cell(New CellValue(Convert.ToString(value, CultureInfo.InvariantCulture))) With {
                        .CellReference = Reference(col, rowNo), .DataType = CellValues.Number}
                Case TypeCode.Boolean
                    Return New Cell(New CellValue(If(CBool(value), "1", "0"))) With {
                        .CellReference = Reference(col, rowNo), .DataType = CellValues.Boolean}
                Case TypeCode.DateTime
                    Return TextCell(col, rowNo, CDate(value).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture))
                Case Else
                    Return TextCell(col, rowNo, Convert.ToString(value, CultureInfo.InvariantCulture))
            End Select
        End Function
    End Class

End Namespace

' Stands in for VM.xPort.ExcelClient (xPortTools' ADO.NET-like Excel provider); reading hands on to the NuGet package ExcelDataReader (.xls and .xlsx).
Imports System.Data.Common
Imports System.IO

Namespace VM.xPort.ExcelClient

    ''' <summary>"Data Source=path;Format=ext;HDR=True;": Open reads every sheet of the workbook.</summary>
    Public Class ExcelConnection
        Implements IDisposable

        Private ReadOnly _fileName As String
        Private ReadOnly _hasHeader As Boolean = True
        Friend Sheets As Dictionary(Of String, List(Of Object()))

        Public Sub New(connectionString As String)
            Dim b As New DbConnectionStringBuilder()
            b.ConnectionString = connectionString
            Dim v As Object = Nothing
            If b.TryGetValue("Data Source", v) Then _fileName = CStr(v)
            If b.TryGetValue("HDR", v) Then _hasHeader = Not String.Equals(CStr(v), "False", StringComparison.OrdinalIgnoreCase)
        End Sub

        Public Sub Open()
            Dim read As New Dictionary(Of String, List(Of Object()))(StringComparer.OrdinalIgnoreCase)
            Using s As New FileStream(_fileName, FileMode.Open, FileAccess.Read, FileShare.ReadWrite)
                Using r As Global.ExcelDataReader.IExcelDataReader = Global.ExcelDataReader.ExcelReaderFactory.CreateReader(s)
                    Do
                        Dim rows As New List(Of Object())
                        While r.Read()
                            Dim values(r.FieldCount - 1) As Object
                            For i As Integer = 0 To r.FieldCount - 1
                                values(i) = r.GetValue(i)
                            Next
                            rows.Add(values)
                        End While
                        read(r.Name) = rows
                    Loop While r.NextResult()
                End Using
            End Using
            Sheets = read
        End Sub

        Friend ReadOnly Property HasHeader As Boolean
            Get
                Return _hasHeader
            End Get
        End Property

        Public Sub Close()
            Sheets = Nothing
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    Public Class ExcelCommand
        Implements IDisposable

        Private ReadOnly _sheetName As String
        Private ReadOnly _connection As ExcelConnection

        Public Sub New(sheetName As String, connection As ExcelConnection)
            _sheetName = sheetName
            _connection = connection
        End Sub

        ''' <summary>Each call starts again from the first data row of the sheet; a sheet the workbook lacks throws.</summary>
        Public Function ExecuteReader() As ExcelDataReader
            Return New ExcelDataReader(_connection, GetRows())
        End Function

        Public Function ExecutePicker(behavior As CommandBehavior) As ExcelDataPicker
            Return New ExcelDataPicker(_connection, GetRows())
        End Function

        Private Function GetRows() As List(Of Object())
            If _connection Is Nothing OrElse _connection.Sheets Is Nothing Then Throw New InvalidOperationException("The connection is not open.")
            Dim rows As List(Of Object()) = Nothing
            If Not _connection.Sheets.TryGetValue(_sheetName, rows) Then
                Throw New ArgumentException("The workbook has no sheet named '" & _sheetName & "'.")
            End If
            Return rows
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>Forward-only rows of one sheet; columns by header name (HDR=True) or F1, F2, ...; empty cells are DBNull.</summary>
    Public Class ExcelDataReader
        Implements IDisposable

        Friend ReadOnly Names As New List(Of String)
        Friend ReadOnly Rows As New List(Of Object())
        Private _position As Integer = -1

        Friend Sub New(connection As ExcelConnection, sheetRows As List(Of Object()))
            Dim width As Integer = 0
            For Each r As Object() In sheetRows
                width = Math.Max(width, r.Length)
            Next
            Dim first As Integer = 0
            For i As Integer = 0 To width - 1
                Dim name As String = ""
                If connection.HasHeader AndAlso sheetRows.Count > 0 AndAlso i < sheetRows(0).Length AndAlso sheetRows(0)(i) IsNot Nothing Then
                    name = Convert.ToString(sheetRows(0)(i)).Trim()
                End If
                Names.Add(If(name = "", "F" & (i + 1), name))
            Next
            If connection.HasHeader Then first = 1
            ' Blank rows after the last filled one are not data.
            Dim last As Integer = sheetRows.Count - 1
            Do While last >= first AndAlso Array.TrueForAll(sheetRows(last), Function(v) IsEmpty(v))
                last -= 1
            Loop
            For i As Integer = first To last
                Dim values(width - 1) As Object
                For j As Integer = 0 To width - 1
                    Dim v As Object = If(j < sheetRows(i).Length, sheetRows(i)(j), Nothing)
                    values(j) = If(IsEmpty(v), DBNull.Value, v)
                Next
                Rows.Add(values)
            Next
        End Sub

        Private Shared Function IsEmpty(v As Object) As Boolean
            Return v Is Nothing OrElse v Is DBNull.Value OrElse (TypeOf v Is String AndAlso CStr(v) = "")
        End Function

        Public Function Read() As Boolean
            If _position < Rows.Count Then _position += 1
            Return _position < Rows.Count
        End Function

        Public ReadOnly Property HasRows As Boolean
            Get
                Return Rows.Count > 0
            End Get
        End Property

        ''' <summary>The current row's cell under this header; a header the sheet lacks throws.</summary>
        Default Public ReadOnly Property Item(name As String) As Object
            Get
                Dim i As Integer = Names.FindIndex(Function(n) String.Equals(n, name, StringComparison.OrdinalIgnoreCase))
                If i < 0 Then Throw New IndexOutOfRangeException("The sheet has no column named '" & name & "'.")
                If _position < 0 OrElse _position >= Rows.Count Then Throw New InvalidOperationException("No current row.")
                Return Rows(_position)(i)
            End Get
        End Property

        Public Sub Close()
            _position = Rows.Count
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

    ''' <summary>What ExecutePicker returns: the same rows as a reader.</summary>
    Public Class ExcelDataPicker
        Inherits ExcelDataReader

        Friend Sub New(connection As ExcelConnection, sheetRows As List(Of Object()))
            MyBase.New(connection, sheetRows)
        End Sub
    End Class

    Public Class ExcelDataAdapter
        Private ReadOnly _command As ExcelCommand

        Public Sub New(command As ExcelCommand)
            _command = command
        End Sub

        ''' <summary>Adds one text column per header and one row per sheet row (empty cells DBNull); returns the row count.</summary>
        Public Function Fill(table As DataTable) As Integer
            Dim r As ExcelDataReader = _command.ExecuteReader()
            For Each n As String In r.Names
                If Not table.Columns.Contains(n) Then table.Columns.Add(n, GetType(String))
            Next
            For Each values As Object() In r.Rows
                Dim row As DataRow = table.NewRow()
                For i As Integer = 0 To r.Names.Count - 1
                    row(r.Names(i)) = If(values(i) Is DBNull.Value, DBNull.Value, CObj(Convert.ToString(values(i))))
                Next
                table.Rows.Add(row)
            Next
            Return r.Rows.Count
        End Function
    End Class

End Namespace

' Turns typed lists into DataTables by reflection for export, with one column per public instance
' property and one row per item. The three methods share one pattern and differ only in element
' type and final table name.
Imports QuaneRex.BAL
Imports QuaneRex.DAL
Imports System.Collections.Generic
Imports RijnDaelEncrypter
Imports System.Data.SqlClient
Imports System.Reflection
Imports VM.xPort.Ds2xl
Imports VM.xPort.ExcelClient
Imports System.Data.Entity.Core.EntityClient

Public Class clsConvertToDataTable

    ''' <summary>
    ''' Columns are added by name only, so they are string columns. An empty list gives the columns
    ''' but no rows, and the table ends up named "Products".
    ''' </summary>
    Public Function vwExcelExportToDataTable(ByVal items As List(Of vwExcelExport)) As DataTable
        Dim table As New DataTable(GetType(vwExcelExport).Name)

        ' One props array feeds both columns and values, which keeps each value under its own
        ' column whatever order GetProperties returns.
        Dim props As PropertyInfo() = GetType(vwExcelExport).GetProperties(BindingFlags.Instance Or BindingFlags.[Public])
        For Each prop As PropertyInfo In props
            table.Columns.Add(prop.Name)
        Next

        For Each item As vwExcelExport In items
            Dim values As Object() = New Object(props.Length - 1) {}
            For i As Integer = 0 To props.Length - 1
                'inserting property values to datatable rows
                values(i) = props(i).GetValue(item, Nothing)
            Next
            table.Rows.Add(values)
        Next
        table.TableName = "Products"
        Return table
    End Function
    ''' <summary>
    ''' Same steps for TierPriceImport; the table is renamed QuaneRexTierPrices after building,
    ''' replacing the type name used at construction.
    ''' </summary>
    Public Function TierPriceExportToDataTable(ByVal items As List(Of TierPriceImport)) As DataTable
        Dim table As New DataTable(GetType(TierPriceImport).Name)

        Dim props As PropertyInfo() = GetType(TierPriceImport).GetProperties(BindingFlags.Instance Or BindingFlags.[Public])
        For Each prop As PropertyInfo In props
            table.Columns.Add(prop.Name)
        Next

        For Each item As TierPriceImport In items
            Dim values As Object() = New Object(props.Length - 1) {}
            For i As Integer = 0 To props.Length - 1
                'inserting property values to datatable rows
                values(i) = props(i).GetValue(item, Nothing)
            Next
            table.Rows.Add(values)
        Next
        table.TableName = "QuaneRexTierPrices"
        Return table
    End Function
    ''' <summary>
    ''' Same steps for ManufacturerImport, with the table named QuaneRexManufacturers.
    ''' </summary>
    Public Function ManufacturerExportToDataTable(ByVal items As List(Of ManufacturerImport)) As DataTable
        Dim table As New DataTable(GetType(ManufacturerImport).Name)

        Dim props As PropertyInfo() = GetType(ManufacturerImport).GetProperties(BindingFlags.Instance Or BindingFlags.[Public])
        For Each prop As PropertyInfo In props
            table.Columns.Add(prop.Name)
        Next

        For Each item As ManufacturerImport In items
            Dim values As Object() = New Object(props.Length - 1) {}
            For i As Integer = 0 To props.Length - 1
                'inserting property values to datatable rows
                values(i) = props(i).GetValue(item, Nothing)
            Next
            table.Rows.Add(values)
        Next
        table.TableName = "QuaneRexManufacturers"
        Return table
    End Function
End Class

Imports System.Reflection
Imports System.Runtime.CompilerServices

''' <summary>
''' AsDataView for LINQ queries over a DataTable. Mono's System.Data.DataSetExtensions throws
''' PlatformNotSupportedException from its own AsDataView, so this one, nearer in scope, serves every
''' caller in Normevel.Libs: a view over a table with the source's columns and the selected rows.
''' </summary>
Module JS_DataView
    <Extension>
    Public Function AsDataView(Of T As DataRow)(source As EnumerableRowCollection(Of T)) As DataView
        ' The query keeps its source table in a private field; it gives the columns when no row is selected.
        Dim field = source.GetType().GetField("_table", BindingFlags.NonPublic Or BindingFlags.Instance)
        ' A query over a query (JS_Combo.ColumnLoad) keeps no table: the rows' own table gives the columns then.
        Dim table As DataTable = If(CType(field.GetValue(source), DataTable), If(source.FirstOrDefault()?.Table, New DataTable)).Clone()
        For Each row In source
            table.ImportRow(row)
        Next
        Return table.DefaultView
    End Function
End Module

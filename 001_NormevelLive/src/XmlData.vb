' Converts DataTables to XML and back. Tables can be saved to and loaded from a file with an
' inline schema, or turned into an XML string, which the file-writing overload reuses. When a
' DataSet name is given, the table is put in a DataSet so that name becomes the XML root. The
' file-based methods return False or Nothing on failure instead of throwing.
Imports System.Data
Imports System.Text
Imports System.IO

Public Class XmlData

    Public Function Table2XmlSchema(ByVal _dtData As DataTable, _dtName As String, _dsName As String, ByVal xmlFile As String) As Boolean
        Try
            ' A table that already belongs to another DataSet makes Tables.Add throw, so the
            ' method returns False without writing.
            If (Not _dsName.Equals("")) Then
                Dim _ds As New DataSet(_dsName)
                _ds.Tables.Add(_dtData)
            End If
            _dtData.TableName = _dtName
            _dtData.WriteXml(xmlFile, XmlWriteMode.WriteSchema)
        Catch ex As Exception
            Return False
        End Try
        Return True
    End Function

    Public Function Table1XmlSchema(ByVal xmlFile As String) As DataTable
        If Not Libs.JS_FileExists(xmlFile) Then Return Nothing
        Dim _dt As New DataTable()
        Try
            ' A read error returns Nothing rather than a partly filled table.
            _dt.ReadXml(xmlFile)
        Catch ex As Exception
            Return Nothing
        End Try
        Return _dt
    End Function

    Public Function Table2Xml(ByVal _Table As DataTable, _dtName As String, _dsName As String) As String
        Dim _str As String = ""
        If _Table Is Nothing Then Return _str
        _Table.TableName = _dtName
        If Not _dsName.Equals("") Then
            If _Table.DataSet Is Nothing Then
                Dim _ds As New DataSet(_dsName)
                _ds.Tables.Add(_Table)
            Else
                _Table.DataSet.DataSetName = _dsName
            End If
        End If
        Dim writer As New StringWriter() ' writer will contain the xml
        ' True is writeHierarchy, so child tables related through the DataSet are written too.
        _Table.WriteXml(writer, True)
        Return writer.ToString()

    End Function

    Public Function Table2Xml(ByVal _Table As DataTable, _dtName As String, _dsName As String, ByVal _xmlFile As String, _Append As Boolean) As Boolean
        Dim _Save As Boolean = False
        Try
            Dim _strXml As String = Table2Xml(_Table, _dtName, _dsName)
            Dim strLotWrite As New StringBuilder
            ' AppendLine plus WriteLine end each block with a blank line, which keeps appended
            ' blocks apart.
            strLotWrite.AppendLine(_strXml)
            ' A path that does not exist yet is treated as a name under the application's Temp
            ' folder, so a missing "out.xml" becomes "<appdir>\Temp\out.xml".
            If Not Libs.JS_FileExists(_xmlFile) Then
                Dim DirPath As String = My.Application.Info.DirectoryPath & "\Temp\"
                _xmlFile = DirPath & _xmlFile
            End If
            If _Append Then
                Using sw As StreamWriter = File.AppendText(_xmlFile)
                    sw.WriteLine(strLotWrite.ToString())
                End Using
            Else
                Using sw As StreamWriter = File.CreateText(_xmlFile)
                    sw.WriteLine(strLotWrite.ToString())
                End Using
            End If
            _Save = True
        Catch ex As Exception
        End Try
        Return _Save
    End Function
End Class

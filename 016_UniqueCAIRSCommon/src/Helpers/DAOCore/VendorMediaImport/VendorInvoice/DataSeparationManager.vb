Namespace Helpers.DAOCore.VendorMediaImport.VendorInvoice
''' <summary>
''' Picks the row splitter for a template's media type: delimited files split on the template's
''' delimiter, CSV files on commas outside double quotes, fixed width files by the template's
''' comma-separated column widths, and XLSX rows (whose cells the reader joins with tabs) on tabs.
''' </summary>
Public Class DataSeparationManager

    Private Sub New()
    End Sub

    Public Shared Function GetSeparationManager(ByVal templateManager As Template.VMITemplateManager) As IDataSeparator
        Select Case templateManager.MediaType
            Case DTO.Table.VendorMediaImportTemplate.MediaType.CSV
                Return New CsvSeparator()
            Case DTO.Table.VendorMediaImportTemplate.MediaType.Fixed_Width
                Return New FixedWidthSeparator(templateManager.Template.FixedWidthString)
            Case DTO.Table.VendorMediaImportTemplate.MediaType.XLSX
                Return New DelimitedSeparator(Unique.DataFile.XLSX.Reader.XLSXReader.CellSeparator)
            Case Else
                Return New DelimitedSeparator(templateManager.Delimiter)
        End Select
    End Function

    ''' <summary>
    ''' Splits on every occurrence of the delimiter. An empty delimiter gives the whole row as one
    ''' field.
    ''' </summary>
    Private Class DelimitedSeparator
        Implements IDataSeparator

        Private ReadOnly m_delimiter As String

        Public Sub New(ByVal delimiter As String)
            m_delimiter = delimiter
        End Sub

        Public Function SplitRow(ByVal rawData As String) As String() Implements IDataSeparator.SplitRow
            If rawData Is Nothing Then
                Return New String() {}
            End If
            If String.IsNullOrEmpty(m_delimiter) Then
                Return New String() {rawData}
            End If
            Return rawData.Split(New String() {m_delimiter}, StringSplitOptions.None)
        End Function
    End Class

    ''' <summary>
    ''' Commas inside double quotes belong to the field, and a doubled quote inside quotes is one
    ''' quote: "a,b",c gives a,b and c.
    ''' </summary>
    Private Class CsvSeparator
        Implements IDataSeparator

        Public Function SplitRow(ByVal rawData As String) As String() Implements IDataSeparator.SplitRow
            Dim fields As New List(Of String)
            If rawData Is Nothing Then
                Return fields.ToArray
            End If
            Dim field As New System.Text.StringBuilder
            Dim quoted As Boolean = False
            Dim i As Integer = 0
            While i < rawData.Length
                Dim c As Char = rawData(i)
                If quoted Then
                    If c = """"c Then
                        If i + 1 < rawData.Length AndAlso rawData(i + 1) = """"c Then
                            field.Append(""""c)
                            i += 1
                        Else
                            quoted = False
                        End If
                    Else
                        field.Append(c)
                    End If
                ElseIf c = ","c Then
                    fields.Add(field.ToString)
                    field.Clear()
                ElseIf c = """"c AndAlso field.ToString.Trim.Length = 0 Then
                    field.Clear()
                    quoted = True
                Else
                    field.Append(c)
                End If
                i += 1
            End While
            fields.Add(field.ToString)
            Return fields.ToArray
        End Function
    End Class

    ''' <summary>
    ''' Widths such as "10,5,8" cut the row into fields of 10, 5 and 8 characters. A row shorter
    ''' than the widths gives what is left, then empty fields.
    ''' </summary>
    Private Class FixedWidthSeparator
        Implements IDataSeparator

        Private ReadOnly m_widths As New List(Of Integer)

        Public Sub New(ByVal fixedWidthString As String)
            If Not String.IsNullOrEmpty(fixedWidthString) Then
                For Each part As String In fixedWidthString.Split(","c)
                    Dim width As Integer
                    If Integer.TryParse(part.Trim, width) AndAlso width > 0 Then
                        m_widths.Add(width)
                    End If
                Next
            End If
        End Sub

        Public Function SplitRow(ByVal rawData As String) As String() Implements IDataSeparator.SplitRow
            Dim row As String = If(rawData, String.Empty)
            Dim fields(m_widths.Count - 1) As String
            Dim index As Integer = 0
            For i As Integer = 0 To m_widths.Count - 1
                If index >= row.Length Then
                    fields(i) = String.Empty
                Else
                    fields(i) = row.Substring(index, Math.Min(m_widths(i), row.Length - index))
                End If
                index += m_widths(i)
            Next
            Return fields
        End Function
    End Class

End Class
End Namespace

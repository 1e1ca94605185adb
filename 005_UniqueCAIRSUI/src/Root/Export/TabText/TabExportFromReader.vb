Imports System.Data.Common
Imports System.IO

Namespace Root.Export.TabText

    ''' <summary>
    ''' Keeps the running total of one exported field.
    ''' </summary>
    Public Interface ITotalManager
        Sub Add(ByVal value As Object)
        ReadOnly Property Total As Object
    End Interface

    ''' <summary>
    ''' Sums the numeric values of a field; empty and non-numeric values are skipped.
    ''' </summary>
    Public Class SumTotalManager
        Implements ITotalManager

        Private m_total As Decimal

        Public Sub Add(ByVal value As Object) Implements ITotalManager.Add
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return
            Dim number As Decimal
            If Decimal.TryParse(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture), Globalization.NumberStyles.Any, Globalization.CultureInfo.InvariantCulture, number) Then
                m_total += number
            End If
        End Sub

        Public ReadOnly Property Total As Object Implements ITotalManager.Total
            Get
                Return m_total
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Writes the rows of a data reader as tab-delimited text: a header line with the field names,
    ''' one line per row, then a line with the totals of the numeric fields. Subclasses can add
    ''' virtual fields (values they compute) and leave values out of the totals.
    ''' </summary>
    Public Class TabExportFromReader

        Private ReadOnly m_reader As DbDataReader
        Private m_lstFields As New List(Of FieldReaderInfo)

        Public Sub New(ByVal p_reader As DbDataReader)
            m_reader = p_reader
        End Sub

        Protected ReadOnly Property Reader As DbDataReader
            Get
                Return m_reader
            End Get
        End Property

        ''' <summary>
        ''' The exported fields in file order: one per reader column, plus any virtual fields.
        ''' </summary>
        Public ReadOnly Property LstFields As List(Of FieldReaderInfo)
            Get
                Return m_lstFields
            End Get
        End Property

        Public Sub ExportToTabTextFile(ByVal fileName As String)
            Using writer As New StreamWriter(fileName, False)
                ExportToTabText(writer)
            End Using
        End Sub

        Public Sub ExportToTabText(ByVal writer As TextWriter)
            m_lstFields = New List(Of FieldReaderInfo)
            For ordinal As Integer = 0 To m_reader.FieldCount - 1
                Dim fieldInfo As FieldReaderInfo = FieldReaderInfo.NewReaderField(m_reader.GetName(ordinal), ordinal)
                If IsNumericType(m_reader.GetFieldType(ordinal)) Then fieldInfo.TotalManager = New SumTotalManager()
                m_lstFields.Add(fieldInfo)
                AfterFieldAdded(fieldInfo)
            Next

            BeforeGenerateFile()

            writer.WriteLine(String.Join(vbTab, m_lstFields.Select(Function(f) CleanText(f.FieldName))))
            While m_reader.Read()
                Dim values As New List(Of String)
                For Each fieldInfo As FieldReaderInfo In m_lstFields
                    Dim value As Object = If(fieldInfo.IsVirtualField, GetVirtualFieldValue(fieldInfo), GetCurrentFieldValue(fieldInfo))
                    IncrementTotalIfNeeded(value, fieldInfo)
                    values.Add(FormatValue(value))
                Next
                writer.WriteLine(String.Join(vbTab, values))
            End While

            If m_lstFields.Any(Function(f) f.TotalManager IsNot Nothing) Then
                writer.WriteLine(String.Join(vbTab, m_lstFields.Select(Function(f) If(f.TotalManager Is Nothing, String.Empty, FormatValue(f.TotalManager.Total)))))
            End If
        End Sub

        ''' <summary>
        ''' Called after each reader field is added to LstFields.
        ''' </summary>
        Protected Overridable Sub AfterFieldAdded(ByVal fieldInfo As FieldReaderInfo)
        End Sub

        ''' <summary>
        ''' Called once, after the fields are known and before the first line is written.
        ''' </summary>
        Protected Overridable Sub BeforeGenerateFile()
        End Sub

        ''' <summary>
        ''' Adds the value to the field's total, when the field keeps one.
        ''' </summary>
        Protected Overridable Sub IncrementTotalIfNeeded(ByVal exportData As Object, ByVal fieldInfo As FieldReaderInfo)
            If fieldInfo.TotalManager IsNot Nothing Then fieldInfo.TotalManager.Add(exportData)
        End Sub

        ''' <summary>
        ''' The value of a reader field in the current row.
        ''' </summary>
        Protected Function GetCurrentFieldValue(ByVal fieldInfo As FieldReaderInfo) As Object
            Return m_reader.GetValue(fieldInfo.Position.Value)
        End Function

        ''' <summary>
        ''' The value of a virtual field in the current row; subclasses compute their own fields.
        ''' </summary>
        Protected Overridable Function GetVirtualFieldValue(ByVal fieldInfo As FieldReaderInfo) As Object
            Return String.Empty
        End Function

        Private Shared Function IsNumericType(ByVal t As Type) As Boolean
            Return t Is GetType(Decimal) OrElse t Is GetType(Double) OrElse t Is GetType(Single) OrElse t Is GetType(Integer) OrElse t Is GetType(Long) OrElse t Is GetType(Short)
        End Function

        Private Shared Function FormatValue(ByVal value As Object) As String
            If value Is Nothing OrElse TypeOf value Is DBNull Then Return String.Empty
            Return CleanText(Convert.ToString(value))
        End Function

        ''' <summary>
        ''' Tabs and line breaks inside a value would split it, so they become spaces.
        ''' </summary>
        Private Shared Function CleanText(ByVal text As String) As String
            Return text.Replace(vbTab, " ").Replace(vbCr, " ").Replace(vbLf, " ")
        End Function
    End Class
End Namespace

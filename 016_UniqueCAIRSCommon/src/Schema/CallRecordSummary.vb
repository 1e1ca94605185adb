' Describes the three-column call summary as DB field metadata and can turn it into an empty typed
' DataTable. DbFields builds the field collection on first access and caches it in m_dbFields.
' DbFieldItem and BuildTable both read through that property. The Fields enum also names the
' aggregate aliases, but GetFields registers only Total_Calls, Total_Cost and Total_Call_Duration,
' so only those three have field entries.
Namespace Schema
Public Class CallRecordSummary
    Private m_dbFields As Unique.Utilities.DBFieldCollection

    Public Const TblName As String = "CallRecordSummary"

    Public Enum Fields
        Total_Calls
        Total_Cost
        Total_Call_Duration
        ' Aliases of the summary columns 018 ArchivedCalls and ActiveCalls select (COUNT/SUM ... AS); not table columns.
        TotalRecords
        TotalAttempts
        TotalDurationSeconds
        RecordCount
        ChargeAmount
        ChargeableDuration

    End Enum

    ''' <summary>
    ''' Returns the enum member's name; with removeUnderscores each underscore becomes one space,
    ''' e.g. Total_Call_Duration gives "Total Call Duration". Being Default,
    ''' summary(Fields.Total_Cost) reads it directly.
    ''' </summary>
    Default Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal removeUnderscores As Boolean = False) As String
        Get
            If removeUnderscores = True Then
                Return Replace(whichField.ToString, "_", Space(1))
            Else
                Return whichField.ToString
            End If
        End Get
    End Property

    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        GetFields = New Unique.Utilities.DBFieldCollection
        GetFields.Add(New Utilities.DBField(TableName, CallRecordSummary.Fields.Total_Calls.ToString, True, GetType(Integer)))
        GetFields.Add(New Utilities.DBField(TableName, CallRecordSummary.Fields.Total_Cost.ToString, True, GetType(Decimal)))
        GetFields.Add(New Utilities.DBField(TableName, CallRecordSummary.Fields.Total_Call_Duration.ToString, True, GetType(Integer)))

    End Function

    Public ReadOnly Property DbFields() As Unique.Utilities.DBFieldCollection
        Get
            ' The collection is built once per instance; later reads return the same cached
            ' object.
            If m_dbFields Is Nothing Then
                m_dbFields = GetFields()
            End If
            Return m_dbFields
        End Get
    End Property

    '//PermName based
    Public ReadOnly Property DbFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DbFields.Item(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property TableName() As String
        Get
            Return TblName
        End Get
    End Property

    Public Function BuildTable() As DataTable
        Dim newTable As New DataTable(TableName)

        For Each f As Utilities.DBField In DbFields
            ' Columns are named by each field's NameInView and typed Integer, Decimal, Integer, in
            ' the order GetFields added them.
            newTable.Columns.Add(f.NameInView, f.DataType)
        Next
        Return newTable
    End Function

End Class
End Namespace

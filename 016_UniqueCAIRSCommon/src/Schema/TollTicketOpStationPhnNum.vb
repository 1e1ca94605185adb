' Defines the table of operator phone numbers and stations that, per its Description, call records
' are matched against. Each row can link to a CallRecord. Field definitions are built lazily into
' m_DbFields through DBFields. The Fields enum is the key that DBFieldItem, Fn and SQLJoin use to
' reach them. GetChanges reports no schema changes.
Imports Unique.Utilities
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports Unique.Cairs.Common.Schema
Imports Unique.Meta

Namespace Schema
Partial Public Class TollTicketOpStationPhnNum
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " META Properties "

    ''' <summary>
    ''' Tags the table with two ActionClass entries, "Organization" and "TollTicketMain", in a new
    ''' object on each call.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p As New Meta.DBSchema.MetaSchemaProperties()
        p.ActionClass.Add("Organization")
        p.ActionClass.Add("TollTicketMain")
        Return p
    End Function

#End Region

#Region " Table Name         "

    Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
        Get
            TableName = TblName
        End Get
    End Property
#End Region

#Region " Field definitions "

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.Phone_Number.ToString, True, GetType(String),25,2,,,,"Operator Phone Number"))
        ' Per its own description, the Station value must fit the extension field of a call
        ' record. Resizing this column therefore means checking the CallRecord side too.
        m_DbFields.Add(New DBField(TableName, Fields.Station.ToString, True, GetType(String),16,2,,,,"Stations Operator sits at (must fit in extension field in call record)"))
        ' CallRecordGUID is the only column given a foreign key; see CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, Fields.CallRecordGUID.ToString, False, GetType(Guid),,2,,,,"Calls related to each operator; used for tracking"))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' First read builds and caches the collection; later reads reuse it for this instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property


#End Region

#Region " Create Table      "
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique, so the same Phone_Number or Station may appear on several rows.
        ADOMod.CreateUNIQUEConstraint( _
            dsNew.Tables(TableName), _
            New String() {Fn(Fields.GUID)} _
        )
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Links CallRecordGUID to the GUID of CallRecord. It passes None and Cascade in the
        ' positions where RelateToGroupGUID passes its delete and update rules.
        ADOMod.CreateForeignKey(dsNew, TableName, "CallRecord", Fields.CallRecordGUID.ToString, CallRecord.Fields.GUID.ToString, Data.Rule.None, "", Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub


#End Region

#Region " Individual Schema Fields and functions "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As TollTicketOpStationPhnNum.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Qualified with the table name and a dot only when IncludeTableInName is True; otherwise just
    ''' the PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Same plain concatenation as the other schema classes: the qualified column, then
        ' Operator and Value unchanged.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Description = "Operator Phone numbers to be matched against Call Records to see if call made was a Toll Ticket call."
        End Get
    End Property


    Public ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Returns an empty list, so this table reports no recorded schema changes. A new list is still
    ''' built on every call.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim listOfChanges = New List(Of Utility.ChangeSchemaItem)

        Return listOfChanges
    End Function
    Public Enum Fields
        GUID
        Phone_Number
        Station
        CallRecordGUID
    End Enum
End Class
End Namespace

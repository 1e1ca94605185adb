' Defines the columns, key constraints and lookup helpers for the table of participants assigned
' to a conference call: one row per participant, with name, phone number, availability flags and
' connect times. Callers reach columns through the Fields enum. DBFields builds the DBField
' collection once per instance and caches it in m_DbFields, and DBFieldItem, Fn and SQLJoin all
' read from that cache. The constraint methods work on a DataSet that already holds this table,
' and the foreign keys name ConferenceCallTicketDetail and CallRecord as parent tables.
Imports Unique.Utilities
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports Unique.Cairs.Common.Schema
Namespace Schema
Partial Public Class ConferenceCallParticipantAssignment
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " META Properties "

    ''' <summary>
    ''' Builds a new MetaSchemaProperties on every call, with the single ActionClass entry
    ''' "ActiveCalls".
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim p As New Meta.DBSchema.MetaSchemaProperties()
        p.ActionClass.Add("ActiveCalls")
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

    ''' <summary>
    ''' Rebuilds the whole collection, stores it in m_DbFields and also returns it, so DBFields can
    ''' cache the same object.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' The relationship argument ties this column to ConferenceCallTicketDetail, with the label
        ' "Conference Call GUID". CreateForeignKeyConstraints adds the matching DataSet
        ' constraint.
        m_DbFields.Add(New DBField(TableName, Fields.Conference_Call_Detail_GUID.ToString, True, GetType(Guid), , 2, ConferenceCallTicketDetail.GUIDRelationship("Conference Call GUID")))
        m_DbFields.Add(New DBField(TableName, Fields.ParticipantGUID.ToString, False, GetType(Guid), , DbFieldDefault.None))
        m_DbFields.Add(New DBField(TableName, Fields.Not_Available.ToString, False,GetType(Boolean), 0, 2))
        m_DbFields.Add(New DBField(TableName, Fields.No_Answer.ToString, False,GetType(Boolean), 0, 2))
        m_DbFields.Add(New DBField(TableName, Fields.Participant_Name.ToString, False,GetType(String), 100, 2))
        m_DbFields.Add(New DBField(TableName, Fields.Participant_Phone_Number.ToString, False, GetType(String), 50, 2))
        m_DbFields.Add(New DBField(TableName, Fields.Connect_Date_Time.ToString, False, GetType(DateTime), 0, 2))
        m_DbFields.Add(New DBField(TableName, Fields.UTC_Connect_Date_Time.ToString, False, GetType(DateTime),0,2))
        m_DbFields.Add(New DBField(TableName, Fields.CallRecordGUID.ToString, False, GetType(Guid), , DbFieldDefault.None))
        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy build: the first read calls GetFields, and later reads on the same instance
            ' return the cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

#Region " Create Table      "
    Public Sub CreateTableConstraints(dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Only GUID is unique. The same ParticipantGUID or Conference_Call_Detail_GUID may repeat
        ' across rows. The DataSet must already hold a table under TableName.
        ADOMod.CreateUNIQUEConstraint( _
            dsNew.Tables(TableName), _
            New String() {Fn(Fields.GUID)} _
        )
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' The sixth and eighth arguments are the positions where
        ' UCE_CallPricingGroup.RelateToGroupGUID passes its DeleteRule and UpdateRule. So both
        ' keys here pass None for delete and Cascade for update.
        ADOMod.CreateForeignKey(dsNew, TableName, "ConferenceCallTicketDetail", Fields.Conference_Call_Detail_GUID.ToString, ConferenceCallTicketDetail.Fields.GUID.ToString, Data.Rule.None, "", Data.Rule.Cascade)
        ADOMod.CreateForeignKey(dsNew, TableName, "CallRecord", Fields.CallRecordGUID.ToString, CallRecord.Fields.GUID.ToString, Data.Rule.None, "", Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region

#Region " Individual Schema Fields and functions "

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As ConferenceCallParticipantAssignment.Fields) As DBField
        Get
            Return Me.DBFields.Item(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the field's PermName, optionally qualified. For a table named T and a PermName of
    ''' GUID, Fn(Fields.GUID, True) yields "T.GUID".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                Fn = TableName & "." & Fn
            End If
        End Get
    End Property

    ''' <summary>
    ''' Appends Value exactly as given after Operator. The caller must therefore pass a ready-made SQL
    ''' literal or a qualified column name.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' No spaces are inserted, so the operator must carry its own. SQLJoin(Fields.GUID, " = ",
        ' "X.ID") gives the qualified GUID column followed directly by " = X.ID".
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property Description As String
        Get
            Description = "People assigned to conference call with name and phone number" 
        End Get
    End Property

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            VisibleToUser = True
        End Get
    End Property

#End Region


    ''' <summary>
    ''' Rebuilds the list on each call. It returns three ChangeSchemaItem entries, each made from a
    ''' name string and a DateTime.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim listOfChanges = New List(Of Utility.ChangeSchemaItem)
        listOfChanges.Add(New Utility.ChangeSchemaItem("Call_Record_Updated", New DateTime(2011, 1, 31)))
        listOfChanges.Add(New Utility.ChangeSchemaItem("Participant_Name", New DateTime(2014, 12, 2)))
        listOfChanges.Add(New Utility.ChangeSchemaItem("Participant_Phone_Number", New DateTime(2014, 12, 2)))

        Return listOfChanges
    End Function
    ''' <summary>
    ''' Only the members up to CallRecordGUID are added in GetFields. Passing a later member to
    ''' DBFieldItem, Fn or SQLJoin asks DBFields for a name that was never added.
    ''' </summary>
    Public Enum Fields
        GUID
        Conference_Call_Detail_GUID
        ParticipantGUID
        Not_Available
        No_Answer
        Participant_Name
        Participant_Phone_Number
        Connect_Date_Time
        UTC_Connect_Date_Time
        CallRecordGUID
        ParticipantName
        ConnectedToRequestorHyperlink
        ConnectedToRequestorDateTime
        ConnectedToRequestorButton
        ConferenceGUID
        AGENTKEY
        CONNECTIONTIME
        CONNECTIONTIME_ZULU
        EndForBoth
        ToTollTicketConferenceCallGuid
    End Enum
End Class
End Namespace

' Defines the detail table for regular toll tickets: the calling and called numbers and parties,
' connection timestamps, and a link to a call record. GetFields builds the column list, and
' DBFields caches it in m_DbFields on first use. DBFieldItem, Fn, SQLJoin and the constraint
' methods all resolve names through that cache. CreateTableConstraints and
' CreateForeignKeyConstraints tie each row to one TollTicketMain row and to a CallRecord row.
Option Explicit On
Imports Unique.Utilities
Namespace Schema
Partial Public Class TollTicketDetail
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsChangedSchema

    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

        Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
        props.ActionClass.Add("ActiveCalls")

        Return props

    End Function

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Returns the same six names as the conference detail table. None of them is a member of this
    ''' table's Fields.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim items As New List(Of Utility.ChangeSchemaItem)
        items.Add(New Utility.ChangeSchemaItem("Control_Number", #12/10/2010#))
        items.Add(New Utility.ChangeSchemaItem("TCOGuid", #12/10/2010#))
        items.Add(New Utility.ChangeSchemaItem("OrgGUID", #12/10/2010#))
        items.Add(New Utility.ChangeSchemaItem("Call_Record_Updated", #1/31/2011#))
        items.Add(New Utility.ChangeSchemaItem("Call_Record_Update_Status", #2/1/2011#))
        items.Add(New Utility.ChangeSchemaItem("Bill_To_Number", #3/10/2011#))

        Return items
    End Function
#Region "DBFields definition"
    ''' <summary>
    ''' Rebuilds m_DbFields from scratch in a fixed order. String columns carry their length, and
    ''' Guid and DateTime columns use 0.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection

        m_DbFields = New Unique.Utilities.DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuidItem))
        ' Links to TollTicketMain's GUID under the label "Toll Ticket ID".
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.TTMainGUID.ToString, True, GetType(System.Guid), 0, , TollTicketMain.GUIDRelationship("Toll Ticket ID")))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.From_Number.ToString, True, GetType(System.String), 50))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.Called_Number.ToString, True, GetType(System.String), 50))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.Calling_Party.ToString, True, GetType(System.String), 100))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.Called_Party.ToString, True, GetType(System.String), 100))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.Called_Party_Location.ToString, True, GetType(System.String), 100))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.Connection_Made_TimeStamp.ToString, False, GetType(System.DateTime), 0))
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.UTC_Connection_Made_TimeStamp.ToString, False, GetType(System.DateTime), 0))
        ' No relationship argument is given here; the link to CallRecord is made only by the
        ' foreign key in CreateForeignKeyConstraints.
        m_DbFields.Add(New DBField(TableName, TollTicketDetail.Fields.CallRecordGUID.ToString, False, GetType(System.Guid), 0))

        Return m_DbFields

    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The list is built once per instance; later reads return the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Looks the table up by TableName in dsNew. The unique constraint on TTMainGUID allows
        ' only one regular detail row per toll ticket.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.TTMainGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ADOMod.CreateForeignKey(dsNew, Me.TableName, "TollTicketMain", TollTicketDetail.Fields.TTMainGUID.ToString, TollTicketMain.Fields.GUID.ToString, System.Data.Rule.None, "", System.Data.Rule.Cascade)
        ' The second key points CallRecordGUID at CallRecord.GUID and uses the same rule arguments
        ' as the TollTicketMain key.
        Unique.Utilities.ADOMod.CreateForeignKey(dsNew, Me.TableName, "CallRecord", TollTicketDetail.Fields.CallRecordGUID.ToString, CallRecord.Fields.GUID.ToString, System.Data.Rule.None, "", System.Data.Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Adds no indexes.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region
#Region "Data Properties"

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Returns the field's PermName. With IncludeTableInName it is prefixed by TableName
            ' and a dot.
            Fn = Me.DBFieldItem(WhichField).PermName

            If IncludeTableInName = True Then Fn = Me.TableName & "." & Fn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Adds no spaces or quotes, so the caller must pass them in [Operator] and Value.
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region


    Public ReadOnly Property Description() As String
        Get
            Return "Detail information for regular toll tickets"
        End Get
    End Property

#Region "IClsDataDefinition Implementation"

    ''' <summary>
    ''' Each member's text is the key used to find its DBField, so a member that GetFields does not
    ''' add cannot be resolved by DBFieldItem or Fn.
    ''' </summary>
    Public Enum Fields
        GUID
        TTMainGUID
        From_Number
        Called_Number
        Calling_Party
        Called_Party
        Called_Party_Location
        Connection_Made_TimeStamp
        UTC_Connection_Made_TimeStamp
        CallRecordGUID
        ' Names the client forms look up a grid column by (FrmTollTicketDockedDetail); no column of the table holds them, so the lookups find none.
        NumberOrCodeDialedCallRoutingCodes
    End Enum

#End Region

#Region "IClsDatabaseSchema Implementation"
    ''' <summary>
    ''' Always True.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region

End Class
End Namespace

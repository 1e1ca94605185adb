' Defines the conference-call detail table that belongs to a toll ticket: its columns, types and
' sizes, its constraints, and a list of column names paired with dates. GetFields builds the
' column list, and the DBFields property caches it in m_DbFields on first use. DBFieldItem, Fn,
' SQLJoin and the constraint methods all read through that cache, so the names they return come
' from each DBField's PermName rather than straight from the enum text. GUIDRelationship lets
' other tables link a column to this table's GUID.
Option Explicit On
Imports Unique.Utilities
Namespace Schema
Partial Public Class ConferenceCallTicketDetail
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsChangedSchema
#Region "IClsDatabase,DBField declaraions"
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties

        Dim props As New Unique.Meta.DBSchema.MetaSchemaProperties
        ' The only meta property set is the single action class name; a new object is returned on
        ' each call, so changes a caller makes don't carry over to the next call.
        props.ActionClass.Add("ActiveCalls")

        Return props

    End Function

    Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Builds a new list on each call with six column names, each paired with a date literal. None
    ''' of these names is a member of Fields, so they are never added by GetFields.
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
    ''' <summary>
    ''' Replaces m_DbFields with a fresh collection and fills it in a fixed order. Sizes are lengths
    ''' for strings and 0 for the Guid, DateTime and Byte columns. The trailing string argument,
    ''' where given, is a caption for the column.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection

        m_DbFields = New Unique.Utilities.DBFieldCollection()

        ' The sixth argument makes the key column default to a new Guid.
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuidItem))
        ' Links this column to TollTicketMain's GUID through that class's relationship helper,
        ' using the label "Toll Ticket ID".
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.TTMainGUID.ToString, True, GetType(System.Guid), 0, , TollTicketMain.GUIDRelationship("Toll Ticket ID")))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.Requestor_Phone_Number.ToString, True, GetType(System.String), 50))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.Requestor.ToString, True, GetType(System.String), 50))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.Requestor_Duty_Location.ToString, False, GetType(System.String), 100))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.Scheduled_Date_Time.ToString, False, GetType(System.DateTime), 0))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.Reminder_Date_Time.ToString, False, GetType(System.DateTime), 0))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.CallRecordGUIDForRequestor.ToString, False, GetType(System.Guid), 0, , , , , "Call Record GUID for conference call requestor"))
        ' Stored as a Byte. The dropdown offers the ParticipantsCallRecordStatus members, whose
        ' values are 0 and 1, so they fit in a byte.
        Dim byteField = New DBField(TableName, ConferenceCallTicketDetail.Fields.Participants_Call_Record_Status.ToString, True, GetType(System.Byte), 0)
        byteField.DropdownManager = New DBField.DropdownManagerClass(GetType(ParticipantsCallRecordStatus))
        m_DbFields.Add(byteField)
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.Connection_To_Requestor_Made_TimeStamp.ToString, False, GetType(System.DateTime), 0, , , , , "Requestor connected Time Stamp"))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.UTC_Connection_To_Requestor_Made_TimeStamp.ToString, False, GetType(System.DateTime), 0, , , , , "ZULU (UTC) Requestor connected Time Stamp"))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.OperatorStationNumber.ToString, False, GetType(String), 40, , , , , "The station number of the operator."))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.ConferenceTime.ToString, False, GetType(System.DateTime), 0, , , , , "The date and time the conference took place."))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.ConferenceBroke.ToString, False, GetType(System.DateTime), 0, , , , , "The date and time the conference broke up."))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.ResponseTime.ToString, False, GetType(System.DateTime), 0, , , , , "The date and time the operator responded."))
        m_DbFields.Add(New DBField(TableName, ConferenceCallTicketDetail.Fields.CallIndicator.ToString, False, GetType(String), 40, , , , , "Whether the call was direct or forwarded."))

        Return m_DbFields

    End Function

    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            ' The list is built once per instance and reused afterward. GetFields also sets
            ' m_DbFields itself, so the assignment here stores the same collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Looks up the table by TableName, so dsNew must already hold it. The unique constraint on
    ''' TTMainGUID allows at most one conference detail row per toll ticket.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.GUID))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Fn(Fields.TTMainGUID))
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Ties TTMainGUID to TollTicketMain.GUID. It passes Rule.None and Rule.Cascade as the two
        ' relation rules and an empty string for the argument between them.
        ADOMod.CreateForeignKey(dsNew, Me.TableName, "TollTicketMain", ConferenceCallTicketDetail.Fields.TTMainGUID.ToString, TollTicketMain.Fields.GUID.ToString, System.Data.Rule.None, "", System.Data.Rule.Cascade)
    End Sub

    ''' <summary>
    ''' Adds no indexes. The unique constraints are the only keys this table sets up.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region
#Region "Data Properties"
    ''' <summary>
    ''' Looks the field up by the enum member's text. Members that GetFields never adds, such as the
    ''' two noted below, have no matching entry.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DBFields(WhichField.ToString())
        End Get
    End Property

    ''' <summary>
    ''' For example, Fn(Fields.GUID, True) returns TableName, a dot, and then the GUID field's
    ''' PermName.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = Me.DBFieldItem(WhichField).PermName

            If IncludeTableInName = True Then Fn = Me.TableName & "." & Fn
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        SQLJoin = Fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    Public ReadOnly Property Description() As String
        Get
            Return "Enter table description"
        End Get
    End Property
    Friend Shared Function GUIDRelationship(Optional ByVal customName As String = "Conference Call GUID") As DBField.SchemaRelationship
        ' A throwaway instance is created only to resolve the GUID column name, and calling Fn on
        ' it builds that instance's field list.
        Dim tempTable As New ConferenceCallTicketDetail
        Dim sr As New DBField.SchemaRelationship(tempTable, tempTable.Fn(ConferenceCallTicketDetail.Fields.GUID))

        Return sr
    End Function
#Region "IClsDataDefinition Implementation"


    ''' <summary>
    ''' Member values are 0 and 1 in declaration order. They are the values the
    ''' Participants_Call_Record_Status byte column holds.
    ''' </summary>
    Enum ParticipantsCallRecordStatus
        A_Added_Successfully
        B_Action_Failed
    End Enum
    ''' <summary>
    ''' Each member's text is the key DBFieldItem uses, so renaming a member changes the lookup key
    ''' and the column name passed to DBField.
    ''' </summary>
    Public Enum Fields
        GUID
        TTMainGUID
        Requestor_Phone_Number
        Requestor
        Requestor_Duty_Location
        Scheduled_Date_Time
        Reminder_Date_Time
        CallRecordGUIDForRequestor
        Participants_Call_Record_Status
        Connection_To_Requestor_Made_TimeStamp
        UTC_Connection_To_Requestor_Made_TimeStamp
        OperatorStationNumber
        ' Names the client forms look up a grid column by (FrmTollTicketDockedDetail); no column of the table holds them, so the lookups find none.
        NumberOfParticipants
        ConferenceCallRoutingCodes
        ' The conference's times and call indicator, which 018 TollTicketConference shows.
        ConferenceTime
        ConferenceBroke
        ResponseTime
        CallIndicator
    End Enum

#End Region

#Region "IClsDatabaseSchema Implementation"
    ''' <summary>
    ''' Always True for this table.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

#End Region
End Class
End Namespace

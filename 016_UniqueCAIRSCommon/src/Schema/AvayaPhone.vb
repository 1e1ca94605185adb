' Defines the phone table's schema: its sixteen columns, a unique GUID, foreign keys to three
' other tables, sync metadata and a list of renamed and deleted columns. DBFields builds the
' column list once on first use, and DBFieldItem and the constraint methods resolve columns
' through Fn, which returns the Fields member's name. The shared RelateToGUID lets other tables,
' such as the button table, point a column at this table's GUID. The constraint methods expect
' dsNew to already hold this table and every table it relates to.
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema.Utility

Namespace Schema
Partial Public Class AvayaPhone
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

    ''' <summary>
    ''' Maps three old column names to their current Fields names and reports three columns as
    ''' deleted; the new names come from the enum, so renaming a member changes what is reported.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim itmList As New List(Of ChangeSchemaItem)
        itmList.Add(ChangeSchemaItem.RenamedField("AvayaUserGuid", Fields.AvayaSipUserGuid.ToString, New DateTime(2022, 5, 10)))
        itmList.Add(ChangeSchemaItem.RenamedField("CosGuid", Fields.Cos.ToString, New DateTime(2022, 5, 10)))
        itmList.Add(ChangeSchemaItem.RenamedField("CorGuid", Fields.Cor.ToString, New DateTime(2022, 5, 10)))
        itmList.Add(ChangeSchemaItem.DeletedField("SiteGuid", New DateTime(2022, 5, 10)))
        itmList.Add(ChangeSchemaItem.DeletedField("SetTypeGuid", New DateTime(2022, 5, 10)))
        itmList.Add(ChangeSchemaItem.DeletedField("OrganizationGuid", New DateTime(2022, 5, 10)))
        Return itmList
    End Function


    Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim prop As New MetaSchemaProperties
        With prop
            .ActionClass.Add("SetManagement")
            ' Unlike the button table, this table is marked as included in switch sync, and sync
            ' needs the switch and SIP user links.
            .SwitchSyncProps.Included = True
            .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.SwitchGuid))
            .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.AvayaSipUserGuid))
        End With

        Return prop
    End Function

    ''' <summary>
    ''' Relationship-bearing fields pass an object built by the related schema (switch, port detail
    ''' and SIP user). Primary_Extension is added last even though the enum lists it before TN, so
    ''' the collection's order differs from the enum's; DBFieldItem looks up by name and is
    ''' unaffected by that order.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGuid.ToString, True, GetType(System.Guid), , DbFieldDefault.Null, Switch.GUIDRelationship(Nothing), , , "The GUID to the Avaya Switch."))
        m_DbFields.Add(New DBField(TableName, Fields.PortGuid.ToString, True, GetType(System.Guid), , DbFieldDefault.Null, PortDetail.GUIDRelationship(), , , "Guid to PortDetail."))
        m_DbFields.Add(New DBField(TableName, Fields.StandardSetGuid.ToString, True, GetType(System.Guid), , DbFieldDefault.Null, , , , "Guid relates to the respective standard set"))
        m_DbFields.Add(New DBField(TableName, Fields.AvayaSipUserGuid.ToString, False, GetType(System.Guid), , DbFieldDefault.Null, AvayaSipUser.GUIDRelationship(Nothing), , , "The GUID to the related AvayaUser."))
        m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, False, GetType(System.String), 256, DbFieldDefault.Null, , , , "Name value from switch"))
        ' Cos, Cor, the coverage paths, BCC and TN are stored as Short; Name, Voicemail and
        ' Sync_Status have lengths 256, 32 and 128.
        m_DbFields.Add(New DBField(TableName, Fields.Cos.ToString, False, GetType(Short), , DbFieldDefault.Null, , , , "COS value from switch"))
        m_DbFields.Add(New DBField(TableName, Fields.Cor.ToString, False, GetType(Short), , DbFieldDefault.Null, , , , "COR value from switch"))
        m_DbFields.Add(New DBField(TableName, Fields.Coverage_Path_1.ToString, False, GetType(Short), , DbFieldDefault.Null, , , , "Coverage Path 1 value from switch"))
        m_DbFields.Add(New DBField(TableName, Fields.Coverage_Path_2.ToString, False, GetType(Short), , DbFieldDefault.Null, , , , "Coverage Path 2 value from switch"))
        m_DbFields.Add(New DBField(TableName, Fields.BCC.ToString, False, GetType(Short), , DbFieldDefault.Null, , , , "BCC value from switch"))
        m_DbFields.Add(New DBField(TableName, Fields.TN.ToString, False, GetType(Short), , DbFieldDefault.Null, , , , "TN value from switch"))
        m_DbFields.Add(New DBField(TableName, Fields.Voicemail.ToString, False, GetType(System.String), 32, DbFieldDefault.Null, , , , "Voice mail number assigned"))
        m_DbFields.Add(New DBField(TableName, Fields.Sync_Status.ToString, False, GetType(System.String), 128, DbFieldDefault.Null, , , , "Status of the Phone i.e in sync, Removed"))
        m_DbFields.Add(New DBField(TableName, Fields.Sync_Date.ToString, False, GetType(System.DateTime), , DbFieldDefault.Null, , , , "Last time the sync ran (possiblity updated) on a set"))

        m_DbFields.Add(New DBField(TableName, Fields.Primary_Extension.ToString, True, GetType(System.String), 32, DbFieldDefault.Null, , , , "Primary Number on set"))
        Return m_DbFields

    End Function

    Public  Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' Makes GUID unique within the DataSet table; this is the column RelateToGUID uses as the
        ' parent side of other tables' keys.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
    End Sub

    Public  Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' All three keys use Rule.None for delete and update. The switch link goes through
        ' RelateToGroupGUID rather than the Switch table's GUID helper.
        AvayaSipUser.RelateToGUID(dsNew, TableName, Fn(Fields.AvayaSipUserGuid), System.Data.Rule.None, System.Data.Rule.None)
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGuid), System.Data.Rule.None, System.Data.Rule.None)
        StandardSetDevice.RelateToGUID(dsNew, TableName, Fn(Fields.StandardSetGuid), System.Data.Rule.None, System.Data.Rule.None)
    End Sub

    Public  Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Returns the column name, optionally qualified: Fn(Fields.Cos, True) gives "AvayaPhone.Cos".
    ''' </summary>
    Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Fn = WhichField.ToString
            If IncludeTableInName Then Fn = TableName & "." & Fn
        End Get
    End Property

#Region "Get Table Properties"
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Avaya base phone record"
        End Get
    End Property

    Public ReadOnly Property DBFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' The first call builds the collection, and later calls return that same instance.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property
#End Region

#Region "Table Properties"
    Enum Fields
        GUID
        SwitchGuid
        PortGuid
        StandardSetGuid
        AvayaSipUserGuid
        Name
        Cos
        Cor
        Coverage_Path_1
        Coverage_Path_2
        BCC
        Primary_Extension
        TN
        Voicemail
        Sync_Status
        Sync_Date
    End Enum

    ''' <summary>
    ''' TableName returns this shared value, so every instance reports the same table name.
    ''' </summary>
    Public Shared TblName As String = "AvayaPhone"
    ''' <summary>
    ''' Creates a throwaway schema instance only to get TableName and the GUID column name. It then
    ''' asks ADOMod to make p_TableToRelate.p_GUIDFieldToRelate a child of this table's GUID, using
    ''' the caller's delete and update rules. The button table passes Cascade for both.
    ''' </summary>
    Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
        Dim SchemaItem As New AvayaPhone
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SchemaItem.TableName, p_GUIDFieldToRelate, SchemaItem.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
    End Sub


#End Region


End Class
End Namespace

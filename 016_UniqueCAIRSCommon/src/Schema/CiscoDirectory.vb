' Defines the schema for the user-visible table of directory numbers, one row for each number on a
' switch. Each row is linked to a switch, an optional Call Manager line and an optional
' number-plan listing. The metadata marks the table for switch sync and ties Directory_Number to
' BilledAssignment by name. The constraint, foreign-key and index methods add this table's rules
' to a DataSet that already contains the table. The shared helpers let other schema classes point
' a column at CiscoDirectory.GUID without holding an instance.
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
    ''' <summary>
    ''' This table stores the listing in the CCM of phones.
    ''' </summary>
    Public Class CiscoDirectory
        Implements Utilities.IClsDataDefinition, IClsDatabaseSchema

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim retval As New Meta.DBSchema.MetaSchemaProperties

            retval.ActionClass.Add("SetManagement")

            ' This ties Directory_Number to BilledAssignment.Item_Number_or_Name only in the
            ' metadata; CreateForeignKeyConstraints adds no matching DataSet constraint.
            retval.CustomRelationshipList.Add(Meta.DBSchema.ForeignKeyDefinition.NewSingle(TableName, Fn(Fields.Directory_Number), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString))


            ' Switch sync is turned on here, unlike CiscoAPICache, which leaves SwitchSyncProps
            ' untouched.
            retval.SwitchSyncProps.Included = True

            Return retval

        End Function

        Const TblName As String = "CiscoDirectory"
        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Column collection; it stays Nothing until DBFields first reads it.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection
        ''' <summary>
        ''' Column names are the Fields enum names, so the enum and the column names must stay in
        ''' step. CUCMLineGUID and NumberPlanListingGuid pass False where the other columns pass
        ''' True.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection

            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.UseGlobalValue, p_fieldDescription:="Relates to the switch that this directory number came from."))
            m_DbFields.Add(New DBField(TableName, Fields.Directory_Number.ToString, True, GetType(String), 64, DbFieldDefault.UseGlobalValue, p_fieldDescription:="The directory number."))
            m_DbFields.Add(New DBField(TableName, Fields.CUCMLineGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.UseGlobalValue, p_fieldDescription:="The LineGUID from the related line in the Cisco Call Manager, if the number is assigned."))
            m_DbFields.Add(New DBField(TableName, Fields.NumberPlanListingGuid.ToString, False, GetType(Guid), 0, DbFieldDefault.UseGlobalValue, p_fieldDescription:="The NumberPlanListing Guid for the Directory Number being used in the NumberPlanListing table"), Fields.NumberPlanListingGuid.ToString, , Guid.Empty.ToString, GetType(Guid))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The columns are built on first access and then reused.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' The compound key allows one number under several switches but not twice under one.
            ' For example, "1000" may appear for switch A and for switch B, but not twice for
            ' switch A.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.SwitchGUID), Fn(Fields.Directory_Number)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            ' Both links pass Rule.None for delete and update, where CiscoAPICache passes Cascade.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Data.Rule.None, Data.Rule.None)
            NumberPlanListing.RelateToGuid(dsNew, TableName, Fn(Fields.NumberPlanListingGuid), Data.Rule.None, Data.Rule.None)

        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Builds one clustered, non-unique index keyed on SwitchGUID, with
            ' NumberPlanListingGuid added as an included column.
            Dim inx As New BuildIndexArgs
            inx.Table = dsNew.Tables(TableName)
            inx.ClusterOption = ClusterType.CLUSTERED
            inx.SetFieldsToIndex({Fn(Fields.SwitchGUID)})
            inx.SetAdditionalIncludeFieldsInIndex({Fn(Fields.NumberPlanListingGuid)})
            ADOMod.CreateIndexNonUnique(inx)

        End Sub

        Public Enum Fields
            GUID
            SwitchGUID
            Directory_Number
            CUCMLineGUID
            NumberPlanListingGuid
        End Enum

        ''' <summary>
        ''' Looks a column up by the enum member's name.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.SwitchGUID, True) returns "CiscoDirectory.SwitchGUID".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String = WhichField.ToString
                If IncludeTableInName Then str = TableName & "." & str
                Return str
            End Get
        End Property
        Public ReadOnly Property Description As String
            Get
                Return "The directory listing in the Cisco Call Manager."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Called by other schema classes to point their column at this table's GUID. A throwaway
        ''' instance is created only to read the table name and the GUID column name. An empty
        ''' string is passed as the argument between the delete rule and the update rule.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim obj As New CiscoDirectory
            Dim FieldToAction As String = obj.Fn(Fields.GUID), newTbl As String = obj.TableName
            CreateForeignKey(p_dsNew, p_TableToRelate, newTbl, p_GUIDFieldToRelate, FieldToAction, DeleteRule, "", UpdateRule)

        End Sub

        ''' <summary>
        ''' Returns a relationship keyed on this table's GUID, with Directory_Number as the single
        ''' accompanying field name.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim obj As New CiscoDirectory()
            Return New Utilities.DBField.SchemaRelationship(obj, Fields.GUID.ToString, {Fields.Directory_Number.ToString})
        End Function
    End Class

End Namespace

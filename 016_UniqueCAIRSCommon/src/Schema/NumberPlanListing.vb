' Describes the table of individual directory numbers within a number plan. It defines the table's
' columns and the relationships that other tables and screens use to resolve a directory number.
' It also builds the table's constraints and indexes into a DataSet. The field collection is built
' lazily on the first read of DBFields and then reused, and Fn, SQLJoin and the default indexer
' all derive column names from the text of the Fields enum. CreateTableConstraints, CreateIndexes
' and CreateForeignKeyConstraints each look the table up by TableName, so the DataSet passed to
' them must already hold this table.
Option Strict On
Option Explicit On
Option Infer Off

Imports Unique.Meta.DbSchema
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Namespace Schema
    Partial Public Class NumberPlanListing
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region " Constructor "
#End Region

#Region " Interface Implementation "
#Region "Meta Class"
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim retVal As New MetaSchemaProperties

            With retVal
                .ActionClass.Add("Switch")
                ' These links match by value, not by key: Directory_Number is paired with
                ' extension, item or handle columns in the named tables, so a listing can be
                ' joined to rows that store the number as text.
                .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(NumberPlanListing.Fields.Directory_Number), "VendorImportedCallRecord", VendorImportedCallRecord.Fields.Extension.ToString()))
                .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(NumberPlanListing.Fields.Directory_Number), "BilledAssignment", BilledAssignment.Fields.Item_Number_or_Name.ToString()))
                .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(NumberPlanListing.Fields.Directory_Number), "CallRecord", CallRecord.Fields.Extension.ToString()))
                ' The archive table is matched on the same Extension column name that CallRecord
                ' uses.
                .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(NumberPlanListing.Fields.Directory_Number), "CallRecordArchive", CallRecord.Fields.Extension.ToString()))
                .CustomRelationshipList.Add(ForeignKeyDefinition.NewSingle(TableName, Fn(NumberPlanListing.Fields.Directory_Number), "AvayaSipUser", AvayaSipUser.Fields.SIP_Handle.ToString()))
                ' Directory_Number also serves as the display field and as a column that the
                ' switch sync needs.
                .PrimaryDisplayFieldList.Add(Fn(NumberPlanListing.Fields.Directory_Number))
                .SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Directory_Number))
            End With

            Return retVal
        End Function
#End Region

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
#End Region

#Region " Class Information "
#Region "Site Settings Fields Definition"
        ''' <summary>
        ''' Member names are the column names, because Fn and GetFields both use ToString on them,
        ''' so renaming a member renames the column.
        ''' </summary>
        Public Enum Fields As Integer
            GUID
            NumberPlanGUID
            Directory_Number
            Number_Type
            SwitchGUID
            Date_Last_Deleted
            CAIR_Flag
            CS2100_Assoc_Data
            LineAccessClassIndex
            NumberPlanAssignGUID
        End Enum

        '----------------------------------------------------------------------------------
        Private Function GetFields() As DBFieldCollection
            ' This assigns the cache field itself as well as returning it, and DBFields then
            ' stores the same collection again. The fifth argument is the maximum length for text
            ' columns; for example, Directory_Number holds up to 40 characters.
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            ' NumberPlanGUID and SwitchGUID carry relationships to the plan and switch tables, and
            ' the matching DataSet foreign keys are added separately in
            ' CreateForeignKeyConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.NumberPlanGUID.ToString(), True, GetType(System.Guid),, DbFieldDefault.NotSpecified, NumberPlanMain.GUIDRelationship(),, , "Identifies the Dial Plan.", , , True))
            m_DbFields.Add(New DBField(TableName, Fields.Directory_Number.ToString(), True, GetType(String), 40, , , , , "Provides the Directory Number for the selected Dial Plan Number."))
            m_DbFields.Add(New DBField(TableName, Fields.Number_Type.ToString(), True, GetType(Byte),,,,,, "Provides the Number Type for the selected Dial Plan Number."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString(), False, GetType(Guid),,,
                                        Switch.SwitchGUIDRelationship(),,,
                                         "Identifies the Switch for the selected Dial Plan Number."))
            m_DbFields.Add(New DBField(TableName, Fields.Date_Last_Deleted.ToString(), False, GetType(DateTime),,,,,, "The date that a number was last deleted and removed from use."))
            m_DbFields.Add(New DBField(TableName, Fields.CAIR_Flag.ToString, False, GetType(String), 10, , , , , "The CAIRS flag of the number."))
            m_DbFields.Add(New DBField(TableName, Fields.CS2100_Assoc_Data.ToString, False, GetType(String), 255, , , , , "The CS2100 association data of the number."))
            m_DbFields.Add(New DBField(TableName, Fields.LineAccessClassIndex.ToString, False, GetType(String), 20, , , , , "The line access class index of the number."))
            m_DbFields.Add(New DBField(TableName, Fields.NumberPlanAssignGUID.ToString, False, GetType(Guid), , , , , , "The number plan assignment of the number."))

            Return m_DbFields

        End Function
        ''' <summary>
        ''' Default indexer, so obj(Fields.X) returns the DBField whose name equals the enum text;
        ''' it reads through DBFields and so triggers the lazy build.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString())
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the collection and later reads return that same instance,
                ' so any change a caller makes to it stays for the life of this object.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Returns the enum name without consulting the field collection. For example,
        ''' Fields.Directory_Number gives "Directory_Number", or "&lt;table&gt;.Directory_Number"
        ''' when IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String = WhichField.ToString()

                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Produces "<table>.<field><Operator><value>". Value is inserted exactly as given, so the
            ' caller must supply any quoting.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        'Sub called to create foreign key constraint
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Deleting a number plan cascades to its listing rows, while the switch link uses rule
            ' None for both delete and update.
            NumberPlanMain.RelateToDialPlanGuid(dsNew, TableName, Fn(NumberPlanListing.Fields.NumberPlanGUID), System.Data.Rule.Cascade)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(NumberPlanListing.Fields.SwitchGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub
        'Customize Table Constraints
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' A directory number may appear only once within a number plan, though the same digits
            ' may exist in different plans; GUID is also unique on its own.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {NumberPlanListing.Fields.NumberPlanGUID.ToString(), NumberPlanListing.Fields.Directory_Number.ToString()})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {NumberPlanListing.Fields.GUID.ToString()})
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {NumberPlanListing.Fields.SwitchGUID.ToString()})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {NumberPlanListing.Fields.NumberPlanGUID.ToString()})
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {NumberPlanListing.Fields.Number_Type.ToString()})

            ' The clustered index orders rows by Directory_Number and carries GUID as an included
            ' column, so a search by number can get the row key from the index alone.
            Dim args As New BuildIndexArgs
            ' Build a clustered index to improve performance while querying large dataset.
            args.Table = dsNew.Tables(TableName)
            args.ClusterOption = ClusterType.Clustered
            args.SetFieldsToIndex(New String() {NumberPlanListing.Fields.Directory_Number.ToString()})
            args.SetAdditionalIncludeFieldsInIndex(New String() {NumberPlanListing.Fields.GUID.ToString()})
            CreateIndexNonUnique(args)
        End Sub
        ''' <summary>
        ''' Adds a foreign key from p_GuidToRelate in p_TableToRelate to this table's GUID. A
        ''' throwaway instance supplies the table and column names, and both rules default to None.
        ''' </summary>
        Friend Overloads Shared Sub RelateToGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GuidToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = System.Data.Rule.None)
            Dim obj As New NumberPlanListing()

            CreateForeignKey(p_dsNew, p_TableToRelate, obj.TableName, p_GuidToRelate, obj.Fn(NumberPlanListing.Fields.GUID), deleteRule, "", updateRule)
        End Sub
        ''' <summary>
        ''' Builds a relationship keyed on GUID that shows Directory_Number as the readable value. A
        ''' Nothing or empty p_customFieldName keeps the default translated name, since VB compares
        ''' Nothing as equal to an empty string.
        ''' </summary>
        Friend Overloads Shared Function GUIDRelationship(Optional ByVal p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim obj As New NumberPlanListing
            Dim retVal As New DBField.SchemaRelationship(obj, NumberPlanListing.Fields.GUID.ToString(), NumberPlanListing.Fields.Directory_Number.ToString())
            If p_customFieldName <> String.Empty Then
                retVal.CustomTranslatedFieldName = p_customFieldName
            End If
            Return retVal
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Provides information regarding the identity of the Number Plan and the identity of the Switch associated to the plan.  In addition it defines the number type for the plan and the Directory numbers for the plan."

            End Get
        End Property
#End Region

#End Region
    End Class
End Namespace

Option Explicit On
Imports Unique.Utilities
Imports Unique.Cairs.APIBase
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
    ''' <summary>
    ''' Schema for a flat list of realm or domain values. The table has no SwitchGUID column and no
    ''' foreign keys of its own, so each value is global rather than held per switch.
    ''' </summary>
    Public Class CALTETIXRealmOrDomain
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region "TABLE DEFINITION"
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            'If any metadata properties are different from the default properties, then put those specific properties in the function below.
            Dim cSchemaProps As New DBSchema.MetaSchemaProperties
            ' Sync is enabled, but no FieldsNeededBySync are added. CALTETIXProfile, by contrast, lists
            ' its switch and name columns.
            cSchemaProps.SwitchSyncProps.Included = True
            cSchemaProps.ActionClass.Add("CALTETIXDevice")
            cSchemaProps.ActionClass.Add("CALTETIXStation")

            Return cSchemaProps
        End Function
        Const TblName As String = "CALTETIXRealmOrDomain"
        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ' field name constants
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' ------------ Config Settings --------------------------------
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))
            ' Holds up to 255 characters. This column alone carries a table-wide unique
            ' constraint.
            m_DbFields.Add(New DBField(TableName, Fields.CALTETIX_Realm_or_Domain.ToString, True, GetType(String), 255, , , , , _
               "The realm or domain, which is related to an CALTETIX Station Authorization record."))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The collection is built once per instance on first access, and later calls
                ' return the same collection.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Private m_DbFields As DBFieldCollection


        'A table can have multiple fields that are marked as unique.
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CALTETIXRealmOrDomain.Fields.GUID)})
            ' The key has no switch column, so the same realm cannot be stored twice, even for
            ' different switches.
            CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Fn(CALTETIXRealmOrDomain.Fields.CALTETIX_Realm_or_Domain)})
        End Sub

        'Note: One should be careful about filling out Delete and Update Rules.
        'A General Rule should be:
        '1. If you are 100% certain you want the record to be gone when the parent field is gone, With no exceptions, then you can set the delete rule to Cascade.
        '2. If you need to know that a record was Orphaned, indicating an Error or Tracking the lifetime of a record, then set the delete rule to None. 
        '   You should also Address Orphaned Records on a regular basis by Adding a FrameworkAuditor Test.
        '3. In the event that a record should be left the same, and that the null condition is not satisfactory with respect to how the framework works,
        '   use SetDefault or SetNull. Use these at your own risk though, as these are rarely required. 
        '
        'An important consequence of #2 is that it boils down to a logical decision. 
        'If you delete a parent record, and you expect that the relationship will be Null in the 
        'children that are orphaned, then use SetNull. On the other hand if it would considered an 
        'Error to delete a Parent when children exist, then use "None". 
        '
        'In almost every case, the Locator modules will assist you in Blocking deletes when it is 
        'Wrong to delete a Parent, and when used with a Locator, the action "None" implies that 
        'orphaned records are an error, and the Auditor, who runs Daily, should check for Orphans, 
        'and Report them. 

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        ''' <summary>
        ''' Like CreateForeignKeyConstraints above, this adds nothing. References to this table are
        ''' created only by other tables through RelateToGUID.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ' Fields
        Enum Fields
            ''' <summary>
            ''' Member names double as column names through ToString, so renaming a member renames
            ''' its column.
            ''' </summary>
            GUID
            ' -- Config Settings --
            CALTETIX_Realm_or_Domain
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields(WhichField.ToString)
            End Get
        End Property

        ' add table name to specified field
        Public ReadOnly Property Fn(ByVal WhichField As CALTETIXRealmOrDomain.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Example: Fn(Fields.CALTETIX_Realm_or_Domain, True) gives
                ' "CALTETIXRealmOrDomain.CALTETIX_Realm_or_Domain".
                Dim ReturnString As String = WhichField.ToString
                If IncludeTableInName = True Then
                    ReturnString = Me.TableName + "." + ReturnString
                End If

                Return ReturnString
            End Get
        End Property

#End Region

        '------------------------------------------------------------------------------------------------------------------
        '   Description
        '------------------------------------------------------------------------------------------------------------------
        Public ReadOnly Property Description() As String
            Get
                Return "Realm or Domain, which is related to a Station Authorization record."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        '------------------------------------------------------------------------------------------------------------------
        '   Create a DB relationship based on the GUID. e.g. "CableGuid for some table"
        '------------------------------------------------------------------------------------------------------------------
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As System.Data.Rule, ByVal UpdateRule As System.Data.Rule)
            Dim MySchemaObj As New CALTETIXRealmOrDomain
            ' Links other tables to this one. The caller's column becomes a foreign key to
            ' CALTETIXRealmOrDomain.GUID, with the delete and update rules the caller chooses.
            CreateForeignKey(p_dsNew, p_TableToRelate, MySchemaObj.TableName, p_GUIDFieldToRelate, MySchemaObj.Fn(CALTETIXRealmOrDomain.Fields.GUID), DeleteRule, , UpdateRule)
        End Sub

        '------------------------------------------------------------------------------------------------------------------
        '   Create a SchemaRelationship
        '------------------------------------------------------------------------------------------------------------------
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim MySchemaObj As New CALTETIXRealmOrDomain
            ' The relationship is keyed on GUID and lists the realm value with it.
            Return New DBField.SchemaRelationship(MySchemaObj, Fields.GUID.ToString, New String() {Fields.CALTETIX_Realm_or_Domain.ToString})
        End Function

    End Class
End Namespace

Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta
Namespace Schema


    Partial Public Class TDMToVoipTranslationMain

        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

#Region "Table Declarations"
        ''' <summary>
        ''' Member names become field names and DBFieldItem keys through ToString, so renaming a
        ''' member renames the field.
        ''' </summary>
        Public Enum Fields
            GUID
            Translation_Table_Name
        End Enum
#End Region


#Region "Table Definition"


        ''' <summary>
        ''' This function gets the Extended Properties for the table
        ''' </summary>
        ''' <returns>MetaSchemaProperties object</returns>
        ''' <remarks>This function is called automatically, and hands the routine defined Extended Properties.</remarks>
        Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New DBSchema.MetaSchemaProperties
            p.ActionClass.Add("Switch")

            Return p
        End Function

        Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.Translation_Table_Name.ToString, True, GetType(String), 250, , , , , "Translation Name"))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' Built on first access, then the cached collection is returned on every later
                ' call.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' This function sets up any type of table constraint
        ''' where the functionality is not exposed to the UI.
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks>This is automatically called when a new table is being created</remarks>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID)})
            ' Translation names must be unique, since GUIDRelationship pairs each GUID with this
            ' name.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Translation_Table_Name)})

        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'Add any non-unique indexes for the table here.

        End Sub

#End Region


#Region "Simple Field Functions"


        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                ' Assigning to the property name sets its return value. Without IncludeTableInName
                ' the bare PermName is returned; with it, TableName and a dot are prefixed.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Return TableName & "." & Fn
                End If

            End Get

        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            ' Returns the qualified field name, Operator and Value unchanged. For "T.GUID"
            ' "=" and "@id" the result is "T.GUID=@id".
            Return Fn(WhichField, True) & [Operator] & Value

        End Function


#End Region

#Region "Table Relationships"

        ''' <summary>
        ''' This function sets up any foreign key constraints
        ''' where the functionality is not exposed to the UI.
        ''' </summary>
        ''' <param name="dsNew"></param>
        ''' <remarks>This is automatically called when a new table is being created</remarks>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public ReadOnly Property Description() As String
            Get
                Return "Table for storing translation table names for TDM to VoIP conversion"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Adds a foreign key from p_FieldToRelate in p_TableToRelate to this table's GUID. Delete
        ''' and update rules default to Rule.None, so no cascade is requested unless given.
        ''' TDMToVoipTranslationItems takes the defaults.
        ''' </summary>
        Friend Shared Sub RelateToTdmTranslationMain(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, Optional DeleteRule As Rule = Rule.None, Optional UpdateRule As Rule = Rule.None)
            Dim table As New TDMToVoipTranslationMain
            CreateForeignKey(p_dsNew, p_TableToRelate, table.TableName, p_FieldToRelate, table.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub


#End Region

#Region "Table Field Relationships"
        Public Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim table As New TDMToVoipTranslationMain

            ' Pairs the GUID key with Translation_Table_Name, the field kept unique per set.
            Dim newRule As DBField.SchemaRelationship = New DBField.SchemaRelationship(table, Fields.GUID.ToString, Fields.Translation_Table_Name.ToString)
            ' VB string comparison treats Nothing as equal to String.Empty, so both leave
            ' CustomTranslatedFieldName unset.
            If Not p_customFieldName = String.Empty Then
                newRule.CustomTranslatedFieldName = p_customFieldName
            End If

            Return newRule
        End Function


#End Region


    End Class


End Namespace

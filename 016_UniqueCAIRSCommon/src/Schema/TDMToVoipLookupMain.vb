Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Meta
Namespace Schema


    Partial Public Class TDMToVoipLookupMain

        Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

#Region "Table Declarations"
        ''' <summary>
        ''' Member names are passed through ToString as the field names given to DBField and as the
        ''' keys DBFieldItem looks up, so renaming a member renames the field.
        ''' </summary>
        Public Enum Fields
            GUID
            Lookup_Table_Name
            SpreadsheetFieldAssociations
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
            m_DbFields.Add(New DBField(TableName, Fields.Lookup_Table_Name.ToString, True, GetType(String), 250, , , , , "Lookup Table Name"))
            m_DbFields.Add(New DBField(TableName, Fields.SpreadsheetFieldAssociations.ToString, False, GetType(String), , , , , , "Which Cairs fields are associated to which file fields."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                ' The collection is built on first access and cached in m_DbFields; every later
                ' call returns that same collection.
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
            ' Set names must be unique across rows, since GUIDRelationship pairs each GUID with
            ' this name.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Lookup_Table_Name)})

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

                ' Assigning to the property name sets its return value. When IncludeTableInName is
                ' False the bare PermName is returned; when True the result is TableName, a dot,
                ' then that name.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Return TableName & "." & Fn
                End If

            End Get

        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String

            ' Builds the qualified field name, Operator and Value exactly as passed. For a
            ' qualified name "T.GUID", "=" and Value "@id" the result is "T.GUID=@id".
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
                Return "Table for storing lookup table for TDM to VoIP conversion"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Adds a foreign key from p_FieldToRelate in p_TableToRelate to this table's GUID. Both
        ''' rules default to Rule.None, so no cascade is requested unless a caller passes another
        ''' rule. TDMToVoipLookupItems takes the defaults.
        ''' </summary>
        Friend Shared Sub RelateToTdmLookupMain(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, Optional DeleteRule As Rule = Rule.None, Optional UpdateRule As Rule = Rule.None)
            Dim table As New TDMToVoipLookupMain
            CreateForeignKey(p_dsNew, p_TableToRelate, table.TableName, p_FieldToRelate, table.Fn(Fields.GUID), DeleteRule, "", UpdateRule)

        End Sub


#End Region

#Region "Table Field Relationships"
        Public Shared Function GUIDRelationship(Optional p_customFieldName As String = Nothing) As DBField.SchemaRelationship
            Dim table As New TDMToVoipLookupMain
            ' Pairs the GUID key with Lookup_Table_Name, the field kept unique per set.
            Dim newRule As DBField.SchemaRelationship = New DBField.SchemaRelationship(table, Fields.GUID.ToString, Fields.Lookup_Table_Name.ToString)
            ' In VB string comparison Nothing equals String.Empty, so both the default and an
            ' empty name leave CustomTranslatedFieldName unset.
            If Not p_customFieldName = String.Empty Then
                newRule.CustomTranslatedFieldName = p_customFieldName
            End If

            Return newRule
        End Function


#End Region


    End Class


End Namespace

' Defines the database table of templates for importing funded program data: its columns,
' uniqueness rules and a relationship that other tables use to reference a template. As in the
' other schema classes, the field list is built once on the first read of DBFields and cached in
' m_DbFields, and Fn maps a Fields member to its column name. The table declares no foreign keys
' or indexes of its own; other tables point to it through RelateToGUID or GUIDRelationship.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class BillingFundedProgramImportTemplateMain
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

#Region " Constructor "
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Props As New Meta.DBSchema.MetaSchemaProperties
            Props.ActionClass.Add("BillingAccount")
            Return Props
        End Function

#End Region
        'METHODS
#Region " Objects "
        ''' <summary>
        ''' Member names become column names through ToString, so renaming a member renames the
        ''' column.
        ''' </summary>
        Public Enum Fields
            GUID
            Template_Name
            Import_Type
            Model_File_Path
            Rows_Before_Header
            Disabled
            Sheet_Number
        End Enum

        ''' <summary>
        ''' Byte-backed so its values fit the Byte Import_Type column, which offers them through
        ''' EnumDropdownManagerClass; Unknown is 0.
        ''' </summary>
        Enum ImportType As Byte

            Unknown = 0
            Funded_Program = 1

        End Enum

#End Region

#Region " Metadata "
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Rows_Before_Header is a Byte, which limits it to 0 to 255, and Sheet_Number counts
        ''' worksheets from 1.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.None))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Template_Name.ToString, True, GetType(System.String), 255, p_fieldDescription:="A name for the template that identifies the data being imported."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Import_Type.ToString, True, GetType(System.Byte), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_fieldDescription:="The type of data being imported.", p_dropdownClass:=New Utilities.DBField.EnumDropdownManagerClass(Of ImportType)))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Model_File_Path.ToString, True, GetType(System.String), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_fieldDescription:="The path and file name of the file that was used to create this template."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Rows_Before_Header.ToString, False, GetType(System.Byte), 0, p_fieldDescription:="The number of rows above the header row that need to be skipped, up to 255."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Disabled.ToString, True, GetType(System.Boolean), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_fieldDescription:="If True, then this Template will not be used when importing data."))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Sheet_Number.ToString, False, GetType(System.Int16), 0, p_fieldDefaultValue:=Utilities.DbFieldDefault.Blank, p_fieldDescription:="If the media type is xlsx, then this is the number of the worksheet, starting with 1 and counting from left to right."))

            Return m_DbFields
        End Function
        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                'CHECK FOR BLANK
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
        ''' <summary>
        ''' Template_Name is unique by itself, so a second template named the same as an existing
        ''' one is refused.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Template_Name)})
        End Sub
        ''' <summary>
        ''' Left empty because this table holds no references to other tables.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        ''' <summary>
        ''' No extra indexes are defined beyond the unique constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        'USED FOR RELATIONSHIPS
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, DeleteRule As System.Data.Rule, UpdateRule As System.Data.Rule)
            ' Unlike the association table's version, both rules are required here and have no
            ' default.
            With New BillingFundedProgramImportTemplateMain
                ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, .TableName, p_GUIDFieldToRelate, .Fn(Fields.GUID), DeleteRule, "", UpdateRule)
            End With
        End Sub
        ''' <summary>
        ''' Builds a relationship that names this table's GUID as the key, with Template_Name as the
        ''' only entry in the accompanying column list.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
            Dim template As New BillingFundedProgramImportTemplateMain
            GUIDRelationship = New Utilities.DBField.SchemaRelationship(template, Fields.GUID.ToString, New String() {Fields.Template_Name.ToString()})
        End Function
        'WHICHFIELD USEFUL FOR MANUAL FIELD ASSOCIATION
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
            Get
                ' Looks the field up by its enum name, and reading DBFields builds the collection
                ' on first use.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.Template_Name, True) returns TableName followed by
        ''' ".Template_Name".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim name As String = WhichField.ToString
                If IncludeTableInName Then name = TableName & "." & name
                Return name
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Tracks templates for importing Funded Program data."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
#End Region

    End Class
End Namespace

' Defines the lookup table of standard report types, holding a GUID and a type name. It has no
' foreign keys of its own; other tables point at it. They do so either through CreateForeignKey
' calls that name this table or through the shared helpers RelateToGUID and GUIDRelationship,
' which build a throwaway instance to read TableName and Fn. As in the sibling schema classes,
' DBFields caches the result of GetFields in m_DbFields.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class StandardReportType
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim p = New MetaSchemaProperties
            p.ActionClass.Add("Users")
            return p
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = new DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' No fifth argument is given here, unlike the 500 passed for string fields in
            ' StandardReportMain, so this field takes whatever DBField uses when that argument is
            ' omitted.
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Type.ToString, True,
                                       GetType(String),, DbFieldDefault.String_Blank,,,, "The standard report type that categorized standard reports"))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Only GUID is unique, so two rows may carry the same type name.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID, False)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'There are no foreign key constraints to create.
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'There are no indexes to create.
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                ' Works only for members that GetFields added under the same name; both Fields
                ' members are added.
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Get the field name for use in queries.
        ''' </summary>
        ''' <param name="IncludeTableInName">True to let the function add the table name to the field</param>
        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim s As String
                ' With IncludeTableInName, Standard_Report_Type becomes the table name, a dot and
                ' Standard_Report_Type.
                s = WhichField.ToString
                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Standard Report Types to categorize Standard Reports"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        '**************************************************************************************************
        '''<exclude />'
        '''<summary> Creates a child relation from standard_report_main to Standard_Report_Type.</summary>
        '''<param name="p_dsNew">The dataset to use/modify.</param>
        '''<param name="p_TableToRelate">The name of the table to relate</param>
        '''<param name="p_GUIDFieldToRelate">The name of the standard_report_main GUID field.</param>
        '''<param name="DeleteRule">The delete rule - the default rule is "None"</param>
        '''<param name="UpdateRule">The update rule - the default rule is "None"</param>
        '**************************************************************************************************
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
            Dim objStandardReportType As New StandardReportType
            ' Adds a foreign key from the given table and column to this table's GUID, taking the
            ' parent name from TableName rather than literal text. The caller chooses the delete
            ' and update rules, and String.Empty is passed in the same position as in the other
            ' classes' foreign keys.
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, objStandardReportType.TableName, p_GUIDFieldToRelate, objStandardReportType.Fn(StandardReportType.Fields.GUID, False), DeleteRule, String.Empty, UpdateRule)
        End Sub

        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim objStandardReportType As New StandardReportType
            ' Returns a relationship keyed on this table's GUID with Standard_Report_Type as its
            ' one listed column. StandardReportMain passes it when defining its
            ' StandardReportTypeGUID field.
            Return New DBField.SchemaRelationship(objStandardReportType, StandardReportType.Fields.GUID.ToString, {StandardReportType.Fields.Standard_Report_Type.ToString})
        End Function

        Public Enum Fields
            GUID
            Standard_Report_Type
        End Enum
    End Class
End Namespace

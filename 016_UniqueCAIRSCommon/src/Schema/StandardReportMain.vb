' Defines the table of standard reports: its field list, the uniqueness and foreign-key rules it
' applies to a DataSet, and one field recorded as deleted. DBFields builds the field collection on
' first use and caches it in m_DbFields. DBFieldItem and Fn both rely on a Fields member's text
' being the column name, so enum names and added field names must match. Each report is tied to a
' StandardReportType row, through that class's GUIDRelationship for the field and its Fn for the
' foreign-key column.
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    Partial Public Class StandardReportMain
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition
        Implements IClsChangedSchema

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

        ''' <summary>
        ''' Lists Standard_Report_Start_Date as a deleted field of this table, passed together with
        ''' Date.MinValue; it is the only change listed.
        ''' </summary>
        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim ls = New List(Of Utility.ChangeSchemaItem)
            ls.Add(Utility.ChangeSchemaItem.DeletedField("Standard_Report_Start_Date", Date.MinValue))
            Return ls
        End Function

        ''' <summary>
        ''' Builds a new collection on every call and also stores it in m_DbFields. Each column name
        ''' is the text of its Fields member, so renaming an enum member renames the column.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = new DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
            ' Passing StandardReportType.GUIDRelationship links this column to the type table's
            ' GUID, with Standard_Report_Type as the column named for it.
            m_DbFields.Add(New DBField(TableName, Fields.StandardReportTypeGUID.ToString, True, GetType(Guid),, DbFieldDefault.String_Blank, StandardReportType.GUIDRelationship(),,, "Relates the Standard Report to it's type"))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Name.ToString, True, GetType(String), 500,
                                    DbFieldDefault.String_Blank,,,, "The name of the standard report."))
            m_DbFields.Add(New DBField(TableName, Fields.File_Name_Prefix.ToString, True, GetType(String), 500,
                                    DbFieldDefault.String_Blank,,,, "The name of the file containing the standard report."))
            m_DbFields.Add(New DBField(TableName, Fields.ReportFileType.ToString, True, GetType(String), 500,
                                    DbFieldDefault.String_Blank,,,, "The file extension."))
            m_DbFields.Add(New DBField(TableName, Fields.Body.ToString, True, GetType(String), 500,
                                    DbFieldDefault.String_Blank,,,, "The subject on the email."))
            m_DbFields.Add(New DBField(TableName, Fields.Standard_Report_Description.ToString, True, GetType(String), 500,
                                    DbFieldDefault.String_Blank,,,, "Description of what the standard report displays"))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Fields are built only on the first access that finds m_DbFields empty; later
                ' reads reuse the cached collection.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.GUID, False)})
            ' Name and file prefix are passed together in one array, so the pair must be unique
            ' rather than each column: two reports named Sales may exist with prefixes a and b,
            ' but a second Sales with prefix a is rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Standard_Report_Name, False), Fn(Fields.File_Name_Prefix, False)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Dim objStandardReportType As New StandardReportType
            ' The parent table is named by literal text, which must match StandardReportType's
            ' TableName. The delete rule is Rule.None, so removing a type does not remove its
            ' reports, while the update rule Rule.Cascade carries a changed type GUID into them.
            ADOMod.CreateForeignKey(dsNew, TableName, "StandardReportType", Fn(Fields.StandardReportTypeGUID, False), objStandardReportType.Fn(StandardReportType.Fields.GUID, False), Rule.None, String.Empty, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'There are no indexes to create.
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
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
                ' For Fields.Body this gives Body, or with IncludeTableInName the table name, a
                ' dot and Body, for queries where joined tables share column names.
                s = WhichField.ToString
                If IncludeTableInName Then
                    s = TableName & "." & s
                End If
                Return s
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Keeps track of Standard Report Names and their files"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property

        Public Enum Fields
            GUID
            StandardReportTypeGUID
            Standard_Report_Name
            File_Name_Prefix
            ReportFileType
            Body
            Standard_Report_Description
        End Enum
    End Class
End Namespace

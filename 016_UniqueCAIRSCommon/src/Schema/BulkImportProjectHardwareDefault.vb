' Describes a table that holds one set of default hardware values for each bulk import project,
' together with the column definitions and DataSet constraints that tie it to its parent project.
' Column names come from the Fields enum through ToString, so GetFields, the default indexer and
' Fn all use the same names. The column collection is built the first time DBFields is read and is
' then cached in m_DbFields. CreateTableConstraints and CreateForeignKeyConstraints look up the
' table in the supplied DataSet by TableName, so that table must already be present.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

    ''' <summary>
    ''' Provides default values for hardware fields to use during import process
    ''' </summary>
    Partial Public Class BulkImportProjectHardwareDefault
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' A new properties object is built on every call, so changes a caller makes to it are not
        ''' seen by later callers.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim result As New MetaSchemaProperties
            result.ActionClass.Add("BulkImportProject")
            Return result
        End Function

        ''' <summary>
        ''' Returns TblName. Every DBField, constraint and table-qualified name in this class is
        ''' keyed by this value.
        ''' </summary>
        Public ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Each member name is also the column name, so renaming a member renames the column and
        ''' changes every lookup that goes through Fn or the default indexer.
        ''' </summary>
        Public Enum Fields
            GUID
            BulkImportProjectGUID
            Hardware_Purchase_Date
            HardwareTypeGUID
            VendorGUID
            OrganizationGUID
            SiteGUID
            Hardware_Manufacturer
            Hardware_Model_Number
            Hardware_Model_Description
            Hardware_User_Name
            Hardware_User_Phone
            Hardware_User_Email
            Hardware_Memo
            Hardware_Date_1
            Hardware_Date_2
            Hardware_Date_3
            Hardware_Misc_1
            Hardware_Misc_2
            Hardware_Misc_3
            Hardware_Misc_4
            Hardware_Misc_5
        End Enum

        ''' <summary>
        ''' Replaces m_DbFields with a new collection before returning it, so calling this again
        ''' throws away any cached collection. Only GUID and BulkImportProjectGUID pass True as the
        ''' third argument.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, 0))
            m_DbFields.Add(New DBField(TableName, Fields.BulkImportProjectGUID.ToString, True, GetType(System.Guid), 0, 2, , , , "Reference to the parent import project."))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Purchase_Date.ToString, False, GetType(Date), 0, 2, , , , "The date that the hardware was purchased."))
            ' The type, vendor, organization and site columns carry relationship objects from
            ' their own classes. However, CreateForeignKeyConstraints builds only the constraint
            ' to the parent project.
            m_DbFields.Add(New DBField(TableName, Fields.HardwareTypeGUID.ToString, False, GetType(System.Guid), 0, 2, HardwareType.GUIDRelationship(), , , "Identifies the type of Hardware."))
            m_DbFields.Add(New DBField(TableName, Fields.VendorGUID.ToString, False, GetType(System.Guid), 0, 2, Vendor.GUIDRelationship(), , , ))
            m_DbFields.Add(New DBField(TableName, Fields.OrganizationGUID.ToString, False, GetType(System.Guid), 0, 2, OrgData.GUIDRelationship(Nothing), , , ))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), 0, 2, Site.GUIDRelationship(Nothing, False), , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Manufacturer.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Model_Number.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Model_Description.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_User_Name.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_User_Phone.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_User_Email.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Memo.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Date_1.ToString, False, GetType(Date), 0, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Date_2.ToString, False, GetType(Date), 0, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Date_3.ToString, False, GetType(Date), 0, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_1.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_2.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_3.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_4.ToString, False, GetType(String), 150, 2, , , , ))
            m_DbFields.Add(New DBField(TableName, Fields.Hardware_Misc_5.ToString, False, GetType(String), 150, 2, , , , ))
            Return m_DbFields

        End Function

        Dim m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                ' The collection is built lazily on the first read and the same instance is
                ' returned after that.
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

            ' Because this column is unique, a project can have at most one defaults row, and
            ' adding a second row for the same project breaks the constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.BulkImportProjectGUID)})

        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both rules passed are Cascade, so changes made to the parent project row carry
            ' through to its defaults row rather than being blocked.
            Unique.Cairs.Common.Schema.BulkImportProject.RelateToGUID(dsNew, TableName, Fn(Fields.BulkImportProjectGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As DBField
            Get
                ' The lookup succeeds because GetFields adds each column under the same ToString
                ' name that is used here.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' For example, Fn(Fields.SiteGUID) returns "SiteGUID", and Fn(Fields.SiteGUID, True)
        ''' returns TableName followed by ".SiteGUID".
        ''' </summary>
        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                Dim result As String = WhichField.ToString
                If IncludeTableInName Then result = TableName & "." & result
                Return result
            End Get
        End Property

        Public ReadOnly Property Description As String
            Get
                Return "Provides default values for hardware fields to use during the import process."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class
End Namespace

' Five partial classes each describe one table to the schema builder: its name, its typed field
' list, its unique and foreign key constraints, and lookups from an enum member to a column name.
' In each class, the DBFields property builds the field collection through GetFields on first use
' and keeps it in m_DbFields. DBFieldItem and Fn find a field by the enum member's ToString text,
' so each Fields enum member must match the name given when that field is added. The constraint
' methods call Fn, so reading field names also builds the field list. Every table named by
' TableName, and every related parent table, must already be in the DataSet passed in.
Imports Unique.Utilities
Imports System.ComponentModel
Imports Unique.Meta.DBSchema
Imports System.Data.SqlTypes

Namespace Schema
#Region "Subscriber Alterations"
    Partial Public Class SubscriberColumnDefs
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, with "Subscribers" as its only action
        ''' class entry.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Subscribers")
        End Function
        ''' <summary>
        ''' Shared, so callers can get the table name without an instance; the instance TableName
        ''' property returns this same text to meet the interface.
        ''' </summary>
        Public Shared ReadOnly Property TblName As String
            Get
                Return "SubscriberColumnDefs"
            End Get
        End Property
        ''' <summary>
        ''' Builds a new collection, stores it in m_DbFields and also returns it, so calling this
        ''' again replaces any collection already cached. Each field name is an enum member's
        ''' ToString, which keeps the names in step with the lookups done by DBFieldItem.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            ' Only the GUID field passes DbFieldDefault.Is_Guid, in the sixth argument position;
            ' the other fields leave that position empty.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Is_Guid))
            m_DbFields.Add(New DBField(TableName, Fields.SubscriberGUID.ToString, True, GetType(Guid), , , , , , "", ))
            m_DbFields.Add(New DBField(TableName, Fields.DynamicViewsGUID.ToString, True, GetType(Guid), , , , , , "Relates to DynamicViews Table", ))
            m_DbFields.Add(New DBField(TableName, Fields.JsonColumnDefs.ToString, True, GetType(String), , , , , , "Contains serialized JSON Data in the context of column defs for Dynamic Views in Subscriber Portal"))
            Return m_DbFields
        End Function
#Region "Properties"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Builds the field list lazily: the first read calls GetFields, and later reads return the
        ''' cached collection until m_DbFields is set to Nothing again.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region
        ''' <summary>
        ''' dsNew must already contain a table named TableName; the DataTableCollection indexer
        ''' returns Nothing for an unknown name, and that Nothing is passed straight on.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' A composite key, so each subscriber can hold at most one row per dynamic view. For
            ' example, a second row with the same DynamicViewsGUID and SubscriberGUID as an
            ' existing row breaks the constraint, while the same view GUID with a different
            ' subscriber is allowed.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.DynamicViewsGUID), Fn(Fields.SubscriberGUID)})
        End Sub
        ''' <summary>
        ''' Both parent tables must already be in dsNew before this runs, so call it after every
        ''' table has been added.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' This is the only relation in these classes that passes Rule.Cascade. In ADO.NET a
            ' Cascade rule carries a change to the parent row on to its child rows;
            ' RelateToSubscriberMainGuid decides which rule position means delete and which means
            ' update.
            SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), Rule.Cascade, Rule.None)
            ' Both rules are None, so a change to the parent DynamicViews row is not carried on to
            ' these rows.
            DynamicViews.RelateToGUID(dsNew, TableName, Fn(Fields.DynamicViewsGUID), Rule.None, Rule.None)
        End Sub
        ''' <summary>
        ''' Adds no indexes; for this table the two unique constraints above are the only keys
        ''' defined.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

#Region "ADO Ease of Use Routines"
        ''' <summary>
        ''' Default property, so an instance can be indexed directly with a Fields value. The lookup
        ''' is by the enum member's name in DBFields, which also triggers the lazy build on first
        ''' use.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Gives the column name used in constraint calls. For example, Fn(Fields.GUID, True)
        ''' returns "SubscriberColumnDefs." followed by the GUID field's PermName, while the default
        ''' False returns the PermName alone.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
#End Region
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Allows subscribers to save column orders in Dynamic Views in SP"
            End Get
        End Property
        ''' <summary>
        ''' Member names double as field names in GetFields and as lookup keys in DBFieldItem, so
        ''' renaming a member renames the column it resolves to.
        ''' </summary>
        Public Enum Fields
            GUID
            SubscriberGUID
            DynamicViewsGUID
            JsonColumnDefs
        End Enum
    End Class
#End Region

#Region "Subscriber Help Links"
    Partial Public Class HelpLinks
        Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Table Definitions"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Subscribers")
        End Function
        Public Shared ReadOnly Property TblName As String
            Get
                Return "HelpLinks"
            End Get
        End Property
        ''' <summary>
        ''' Same build-and-cache pattern as the other classes. This table has seven fields, keyed
        ''' through HelpCategoryGUID to HelpCategory.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Is_Guid))
            m_DbFields.Add(New DBField(TableName, Fields.HelpCategoryGUID.ToString, True, GetType(Guid), , , , , , "Relates to HelpCategory Table", ))
            m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, True, GetType(String), , , , , , "Name", ))
            m_DbFields.Add(New DBField(TableName, Fields.NameType.ToString, True, GetType(String), , , , , , "Name Type", ))
            ' Description passes 0 in the fifth argument position, as SortOrder and NoteHeight do
            ' here. The same fields in HelpFiles leave that position empty.
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, True, GetType(String), 0, , , , , "Describes the Link"))
            ' SortOrder and NoteHeight are the only fields in this class that pass False as the
            ' third argument; every other field passes True.
            m_DbFields.Add(New DBField(TableName, Fields.SortOrder.ToString, False, GetType(Integer), 0, , , , , "sort position amongst items under HelpCategoryGUID", ))
            m_DbFields.Add(New DBField(TableName, Fields.NoteHeight.ToString, False, GetType(Integer), 0, , , , , "used to set note height in edit mode", ))
            Return m_DbFields
        End Function
#Region "Properties"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Only GUID is made unique. Rows are not unique per HelpCategoryGUID, so many links can
        ''' share a category.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' HelpCategory must already be in dsNew. With both rules None, changes to a category
            ' are not carried on to its links.
            HelpCategory.RelateToGUID(dsNew, TableName, Fn(Fields.HelpCategoryGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Resolves through DBFieldItem, so it needs the same match between enum names and field
        ''' names; with True, "HelpLinks." goes in front of the name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
#End Region
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Allows Subscriber to save links in categories"
            End Get
        End Property
        ''' <summary>
        ''' The Description member resolves to a column named "Description". It is separate from the
        ''' read-only Description property above, which returns text about the table.
        ''' </summary>
        Public Enum Fields
            GUID
            HelpCategoryGUID
            Name
            NameType
            Description
            SortOrder
            NoteHeight
        End Enum
    End Class
#End Region
#Region "Subscriber Help Files"
    Partial Public Class HelpFiles
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Table Definitions"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Subscribers")
        End Function
        Public Shared ReadOnly Property TblName As String
            Get
                Return "HelpFiles"
            End Get
        End Property
        ''' <summary>
        ''' Like HelpLinks, but it adds Extension and a binary FileData field, so this table has
        ''' nine fields.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Is_Guid))
            m_DbFields.Add(New DBField(TableName, Fields.HelpCategoryGUID.ToString, True, GetType(Guid), , , , , , "Relates to HelpCategory Table", ))
            m_DbFields.Add(New DBField(TableName, Fields.Name.ToString, True, GetType(String), , , , , , "Name", ))
            m_DbFields.Add(New DBField(TableName, Fields.NameType.ToString, True, GetType(String), , , , , , "Name Type", ))
            m_DbFields.Add(New DBField(TableName, Fields.Extension.ToString, True, GetType(String), , , , , , "File Extension", ))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, True, GetType(String), , , , , , "file description", ))
            ' FileData is typed as SqlBinary, from the System.Data.SqlTypes import, and not as
            ' Byte().
            m_DbFields.Add(New DBField(TableName, Fields.FileData.ToString, True, GetType(SqlBinary), , , , , , "binary data for file", )) 'SqlBinary, is the binary data equivilant to String
            ' Unlike HelpLinks, SortOrder and NoteHeight pass no value in the fifth position here;
            ' only the third argument, False, is the same.
            m_DbFields.Add(New DBField(TableName, Fields.SortOrder.ToString, False, GetType(Integer), , , , , , "sort position amongst items under HelpCategoryGUID", ))
            m_DbFields.Add(New DBField(TableName, Fields.NoteHeight.ToString, False, GetType(Integer), , , , , , "used to set note height in edit mode", ))
            Return m_DbFields
        End Function
#Region "Properties"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region
        ''' <summary>
        ''' One unique key on GUID; many file rows may share a HelpCategoryGUID.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Uses the same HelpCategory relation with no cascading as HelpLinks, so both child
            ' tables depend on HelpCategory being in dsNew first.
            HelpCategory.RelateToGUID(dsNew, TableName, Fn(Fields.HelpCategoryGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
#End Region
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Allows Subscriber to save files in categories"
            End Get
        End Property
        ''' <summary>
        ''' Order here has no effect on lookups, which go by name, but GetFields adds the fields in
        ''' this same order.
        ''' </summary>
        Public Enum Fields
            GUID
            HelpCategoryGUID
            Name
            NameType
            Extension
            Description
            FileData
            SortOrder
            NoteHeight
        End Enum
    End Class
#End Region
#Region "Logos"
    Partial Public Class SPLogos
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Table Definitions"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Subscribers")
        End Function
        Public Shared ReadOnly Property TblName As String
            Get
                Return "SPLogos"
            End Get
        End Property
        ''' <summary>
        ''' Five fields and no foreign key column, so this table stands alone in the schema.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Is_Guid))
            m_DbFields.Add(New DBField(TableName, Fields.FileName.ToString, True, GetType(String), , , , , , "Name", ))
            m_DbFields.Add(New DBField(TableName, Fields.Extension.ToString, True, GetType(String), , , , , , "File Extension", ))
            m_DbFields.Add(New DBField(TableName, Fields.FileData.ToString, True, GetType(SqlBinary), , , , , , "binary data for file", )) 'SqlBinary, is the binary data equivilant to String
            ' Selected is a Boolean stored on each row. Nothing here limits how many rows may have
            ' it set to true.
            m_DbFields.Add(New DBField(TableName, Fields.Selected.ToString, True, GetType(Boolean), , , , , , "if true, this logo will show up in SP", ))
            Return m_DbFields
        End Function
#Region "Properties"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region
        ''' <summary>
        ''' GUID is the only unique key; FileName is not unique, so two logos may share a name.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub
        ''' <summary>
        ''' Left empty because the table has no column that refers to another table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' With True this returns "SPLogos." followed by the field's PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
#End Region
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Allows Subscriber to save files in categories"
            End Get
        End Property
        ''' <summary>
        ''' The names FileName, Extension and FileData match SPFilesToDownload, but each class has
        ''' its own Fields enum type, so their values can't be swapped between classes.
        ''' </summary>
        Public Enum Fields
            GUID
            FileName
            Extension
            FileData
            Selected
        End Enum
    End Class
#End Region
#Region "SPFilesToDownload"
    Partial Public Class SPFilesToDownload
        Implements IClsDatabaseSchema, IClsDataDefinition
#Region "Table Definitions"

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            GetMetaProperties = New MetaSchemaProperties
            GetMetaProperties.ActionClass.Add("Subscribers")
        End Function
        Public Shared ReadOnly Property TblName As String
            Get
                Return "SPFilesToDownload"
            End Get
        End Property
        ''' <summary>
        ''' The smallest field list of these classes: four fields, with a GUID key and file content
        ''' stored as SqlBinary.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.Is_Guid))
            m_DbFields.Add(New DBField(TableName, Fields.FileName.ToString, True, GetType(String), , , , , , "Name", ))
            m_DbFields.Add(New DBField(TableName, Fields.Extension.ToString, True, GetType(String), , , , , , "File Extension", ))
            m_DbFields.Add(New DBField(TableName, Fields.FileData.ToString, True, GetType(SqlBinary), , , , , , "binary data for file", )) 'SqlBinary, is the binary data equivilant to String
            Return m_DbFields
        End Function
#Region "Properties"
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property
#End Region
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' A unique GUID is the only constraint. Duplicate file names or contents are allowed.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub
        ''' <summary>
        ''' Left empty because the table has no relation to any other table.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Same lookup as in the other classes; with True, "SPFilesToDownload." goes in front of
        ''' the name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property
#End Region
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property
        Public ReadOnly Property Description() As String
            Get
                Return "Allows TCO's to download files when they register to SP"
            End Get
        End Property
        ''' <summary>
        ''' Each member must match a field name added in GetFields, or DBFieldItem will not find it.
        ''' </summary>
        Public Enum Fields
            GUID
            FileName
            Extension
            FileData
        End Enum
    End Class
#End Region
End Namespace

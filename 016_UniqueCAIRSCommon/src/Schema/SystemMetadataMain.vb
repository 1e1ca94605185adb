' Declares four table schemas that follow one pattern. Each builds its column list lazily on the
' first read of DBFields and offers enum-keyed lookups of those columns. Each adds unique and
' foreign-key constraints to a DataSet passed in by the caller, and reports system-table metadata
' through GetMetaProperties. The constraint methods look up their table by TableName inside that
' DataSet, so the table must already be there before they run. SystemMetadataMain and
' MetadataByUser describe composite relationships from their (MetadataKey, MetadataCategory) pair
' to the association and history tables, while the pending table links to an import record by
' GUID.
Namespace Schema
  ''' <summary>
  ''' Holds rows shaped like SystemMetadataMain, without IsLimitByProfile and the version stamp,
  ''' plus a GUID pointing at the import record they belong to.
  ''' </summary>
  Public Class SystemMetadataMainPending
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    ''' <summary>
    ''' TblName is resolved from the enclosing scope; every column definition, constraint lookup and
    ''' table-qualified Fn result depends on it.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
    ''' <summary>
    ''' Builds the column definitions in enum order. It assigns m_DbFields itself, so when DBFields
    ''' stores the result again the same collection stays in place.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
      m_DbFields = New Utilities.DBFieldCollection

      ' The category is stored as a Byte while the dropdown manager offers SystemMetadataCategory
      ' values, so every category value must fit in 0 to 255.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), , , , , Utilities.DBField.SqlAggregateType.None, "The category that this record provides metadata for. Also part of the lookup.", , New Utilities.DBField.EnumDropdownManagerClass(Of Unique.Meta.Def.SystemMetadataCategory)))
      ' The key length here is the literal 150, whereas the main and per-user tables take theirs
      ' from MetadataKeyLength.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetadataKey.ToString, True, GetType(String), 150, , , , Utilities.DBField.SqlAggregateType.None, "The key used to look up this metadata."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Caption.ToString, True, GetType(String), 250, , , , Utilities.DBField.SqlAggregateType.None, "The name of the metadata, as the user sees it."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.JSONStandard.ToString, True, GetType(String), , , , , , "A serialized JSON object that provides standard configuration information about this configuration."))
      ' JSONCustom is the only column in this list declared with False in the third argument; the
      ' others pass True.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.JSONCustom.ToString, False, GetType(String), , , , , , "A serialized JSON object that provides customization information about this configuration."))
      ' This GUID column is the child side of the link made in CreateForeignKeyConstraints.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetaFileImportGUID.ToString(), True, GetType(System.Guid), , , , , , "This is the SystemMetadataFileImport.Guid value to link to the parent import"))

      Return m_DbFields
    End Function

    ''' <summary>
    ''' Stays Nothing until DBFields is first read; after that every read returns the same
    ''' collection.
    ''' </summary>
    Private m_DbFields As Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Builds a composite unique constraint on category plus key. Rows (1, "A") and (2, "A") can
    ''' coexist, but a second (1, "A") is rejected. dsNew must already contain this table, because
    ''' Tables(TableName) is read directly.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Enforce that each keys is unique to that particular category as well.
      Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
          {Fn(Fields.MetadataCategory), Fn(Fields.MetadataKey)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' With Rule.None for both delete and update, ADO.NET changes nothing in these rows when the
      ' parent import row is deleted or its GUID changes.
      SystemMetadataImportFile.RelateToGUID(dsNew, TableName, Fn(Fields.MetaFileImportGUID), System.Data.Rule.None, System.Data.Rule.None)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      'Currently no indexes
    End Sub

    ''' <summary>
    ''' Member names double as column names through ToString, so renaming a member renames the
    ''' column and every Fn result built from it.
    ''' </summary>
    Public Enum Fields
      MetadataCategory
      MetadataKey
      Caption
      JSONStandard
      JSONCustom
      MetaFileImportGUID
    End Enum

    ''' <summary>
    ''' Default property, so schema(Fields.Caption) returns that column's definition; reading it
    ''' triggers the lazy build in DBFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Returns the bare column name, or the table-qualified one when asked. For example,
    ''' Fn(Fields.MetadataKey, True) yields TableName &amp; ".MetadataKey".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim n As String = WhichField.ToString
        If IncludeTableInName Then n = TableName & "." & n
        Return n
      End Get
    End Property

    ''' <summary>
    ''' Description and VisibleToUser belong to neither implemented interface, so callers reach them
    ''' only through this class type.
    ''' </summary>
    Public ReadOnly Property Description() As String
      Get
        Return "Pending table to hold future SystemMetaDataMain data."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Marks the table as a system table and files it under the "SystemMetadataMain" action class,
    ''' with no custom relationships or display fields.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim ret As New Meta.DBSchema.MetaSchemaProperties
      ret.IsSystemTable = True
      ret.ActionClass.Add("SystemMetadataMain")
      Return ret
    End Function

  End Class

  ''' <summary>
  ''' Main store of metadata rows, one per category and key pair, each carrying a caption and
  ''' standard and custom JSON payloads.
  ''' </summary>
  Public Class SystemMetadataMain
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
    Private Function GetFields() As Utilities.DBFieldCollection
      m_DbFields = New Utilities.DBFieldCollection

      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), , , , , Utilities.DBField.SqlAggregateType.None, "The category that this record provides metadata for. Also part of the lookup.", , New Utilities.DBField.EnumDropdownManagerClass(Of Unique.Meta.Def.SystemMetadataCategory)))
      ' Key length comes from MetadataKeyLength, the same constant MetadataByUser uses, so both
      ' tables accept the same maximum key length.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetadataKey.ToString, True, GetType(String), MetadataKeyLength, , , , Utilities.DBField.SqlAggregateType.None, "The key used to look up this metadata."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Caption.ToString, True, GetType(String), 250, , , , Utilities.DBField.SqlAggregateType.None, "The name of the metadata, as the user sees it."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.JSONStandard.ToString, True, GetType(String), , , , , , "A serialized JSON object that provides standard configuration information about this configuration."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.JSONCustom.ToString, False, GetType(String), , , , , , "A serialized JSON object that provides customization information about this configuration."))
      ' DbFieldDefault.T supplies the default for new rows of this Boolean column.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.IsLimitByProfile.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.T, , , , "Used to determine if metadata should get limited by profile"))
      ' The version-stamp column comes from a shared definition, so its name and type follow
      ' Definition.General.VersionStamp rather than anything declared here.
      m_DbFields.Add(Definition.General.VersionStamp.CreateField(Me.TableName))
      Return m_DbFields
    End Function

    Private m_DbFields As Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Same composite uniqueness as the pending table: a key may repeat across categories but not
    ''' within one category.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Enforce that each keys is unique to that particular category as well.
      Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
          {Fn(Fields.MetadataCategory), Fn(Fields.MetadataKey)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      'n/a
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      'Currently no indexes
    End Sub

    Public Enum Fields
      MetadataCategory
      MetadataKey
      Caption
      JSONStandard
      JSONCustom
      IsLimitByProfile
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim n As String = WhichField.ToString
        If IncludeTableInName Then n = TableName & "." & n
        Return n
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of metadata to configure the system."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Builds three relationships, each pairing this table's MetadataKey and MetadataCategory with
    ''' a key and a category column in the child table. NewSingle starts each one with the key
    ''' columns. The two Add calls then append the category on both sides in step, so the parent and
    ''' child lists stay aligned position by position. Two of the relationships target
    ''' SystemMetadataAssociation, once through its child columns and once through its parent
    ''' columns.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim ret As New Meta.DBSchema.MetaSchemaProperties
      ret.IsSystemTable = True
      ret.ActionClass.Add(TblName)
      Dim fk As Meta.DBSchema.ForeignKeyDefinition
      fk = Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(SystemMetadataMain.Fields.MetadataKey), "SystemMetadataAssociation", SystemMetadataAssociation.Fields.ChildKey.ToString)
      fk.ParentFieldList.Add(Me.Fn(Fields.MetadataCategory))
      fk.ChildFieldList.Add(SystemMetadataAssociation.Fields.ChildCategory.ToString)
      ret.CustomRelationshipList.Add(fk)

      fk = Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(SystemMetadataMain.Fields.MetadataKey), "SystemMetadataAssociation", SystemMetadataAssociation.Fields.ParentKey.ToString)
      fk.ParentFieldList.Add(Me.Fn(Fields.MetadataCategory))
      fk.ChildFieldList.Add(SystemMetadataAssociation.Fields.ParentCategory.ToString)
      ret.CustomRelationshipList.Add(fk)

      ' The history relationship keeps the same key-then-category order, matched against the
      ' history table's MetadataKey and MetadataCategory columns.
      fk = Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(SystemMetadataMain.Fields.MetadataKey), "SystemMetadataHistory", SystemMetadataHistory.Fields.MetadataKey.ToString)
      fk.ParentFieldList.Add(Me.Fn(Fields.MetadataCategory))
      fk.ChildFieldList.Add(SystemMetadataHistory.Fields.MetadataCategory.ToString)
      ret.CustomRelationshipList.Add(fk)

      ' Display fields are Caption followed by the category; MetadataKey is not among them.
      ret.PrimaryDisplayFieldList.Add(Fn(Fields.Caption))
      ret.PrimaryDisplayFieldList.Add(Fn(Fields.MetadataCategory))

      Return ret

    End Function

    ''' <summary>
    ''' Returns a relationship built from a fresh instance that names only MetadataKey, not the
    ''' category that the unique constraint pairs it with.
    ''' </summary>
    Friend Shared Function KeyRelationship() As Utilities.DBField.SchemaRelationship
      Dim ds As New SystemMetadataMain
      Return New Utilities.DBField.SchemaRelationship(ds, Fields.MetadataKey.ToString, {Fields.MetadataKey.ToString})
    End Function

  End Class

  ''' <summary>
  ''' Per-user copy of the SystemMetadataMain columns, adding UserGUID so each user can hold a row
  ''' for a given category and key.
  ''' </summary>
  Public Class MetadataByUser
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
    Private Function GetFields() As Utilities.DBFieldCollection
      m_DbFields = New Utilities.DBFieldCollection

      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetadataCategory.ToString, True, GetType(Byte), , , , , Utilities.DBField.SqlAggregateType.None, "The category that this record provides metadata for. Also part of the lookup.", , New Utilities.DBField.EnumDropdownManagerClass(Of Unique.Meta.Def.SystemMetadataCategory)))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.MetadataKey.ToString, True, GetType(String), MetadataKeyLength, , , , Utilities.DBField.SqlAggregateType.None, "The key used to look up this metadata."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Caption.ToString, True, GetType(String), 250, , , , Utilities.DBField.SqlAggregateType.None, "The name of the metadata, as the user sees it."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.JSONStandard.ToString, True, GetType(String), , , , , , "A serialized JSON object that provides standard configuration information about this configuration."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.JSONCustom.ToString, False, GetType(String), , , , , , "A serialized JSON object that provides customization information about this configuration."))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.IsLimitByProfile.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.T, , , , "Used to determine if metadata should get limited by profile"))
      ' UserGUID is a plain column here; CreateForeignKeyConstraints adds no link from it to any
      ' other table.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , , , , , "The user that is ."))
      m_DbFields.Add(Definition.General.VersionStamp.CreateField(Me.TableName))
      Return m_DbFields
    End Function

    Private m_DbFields As Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property

    ''' <summary>
    ''' Adding UserGUID to the constraint lets a (category, key) pair appear once per user. (1, "A",
    ''' user X) and (1, "A", user Y) both pass, but a second (1, "A", user X) is rejected.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      'Enforce that each keys is unique to that particular category as well.
      Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
          {Fn(Fields.MetadataCategory), Fn(Fields.MetadataKey), Fn(Fields.UserGUID)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      'n/a
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      'Currently no indexes
    End Sub

    Public Enum Fields
      MetadataCategory
      MetadataKey
      Caption
      JSONStandard
      JSONCustom
      IsLimitByProfile
      UserGUID
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim n As String = WhichField.ToString
        If IncludeTableInName Then n = TableName & "." & n
        Return n
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of metadata to configure the system by user."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Mirrors SystemMetadataMain's three relationships with this table as the parent side. It
    ''' registers under the action class by the literal "SystemMetadataMain" rather than by TblName.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim ret As New Meta.DBSchema.MetaSchemaProperties
      ret.IsSystemTable = True
      ret.ActionClass.Add("SystemMetadataMain")

      Dim fk As Meta.DBSchema.ForeignKeyDefinition
      fk = Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(MetadataByUser.Fields.MetadataKey), "SystemMetadataAssociation", SystemMetadataAssociation.Fields.ChildKey.ToString)
      fk.ParentFieldList.Add(Me.Fn(Fields.MetadataCategory))
      fk.ChildFieldList.Add(SystemMetadataAssociation.Fields.ChildCategory.ToString)
      ret.CustomRelationshipList.Add(fk)

      fk = Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(MetadataByUser.Fields.MetadataKey), "SystemMetadataAssociation", SystemMetadataAssociation.Fields.ParentKey.ToString)
      fk.ParentFieldList.Add(Me.Fn(Fields.MetadataCategory))
      fk.ChildFieldList.Add(SystemMetadataAssociation.Fields.ParentCategory.ToString)
      ret.CustomRelationshipList.Add(fk)

      fk = Meta.DBSchema.ForeignKeyDefinition.NewSingle(Me.TableName, Me.Fn(MetadataByUser.Fields.MetadataKey), "SystemMetadataHistory", SystemMetadataHistory.Fields.MetadataKey.ToString)
      fk.ParentFieldList.Add(Me.Fn(Fields.MetadataCategory))
      fk.ChildFieldList.Add(SystemMetadataHistory.Fields.MetadataCategory.ToString)
      ret.CustomRelationshipList.Add(fk)

      ret.PrimaryDisplayFieldList.Add(Fn(Fields.Caption))
      ret.PrimaryDisplayFieldList.Add(Fn(Fields.MetadataCategory))
      Return ret
    End Function

    ''' <summary>
    ''' Like SystemMetadataMain.KeyRelationship, it relates on MetadataKey alone, leaving out both
    ''' category and UserGUID.
    ''' </summary>
    Friend Shared Function KeyRelationship() As Utilities.DBField.SchemaRelationship
      Dim ds As New MetadataByUser
      Return New Utilities.DBField.SchemaRelationship(ds, Fields.MetadataKey.ToString, {Fields.MetadataKey.ToString})
    End Function

  End Class

  ''' <summary>
  ''' Records, per user, a layout key tied to a schema key, with each row identified by its own Guid
  ''' column.
  ''' </summary>
  Public Class LastLayoutByUser
    Implements IClsDatabaseSchema, Utilities.IClsDataDefinition

    Public ReadOnly Property TableName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
      Get
        Return TblName
      End Get
    End Property
    Private Function GetFields() As Utilities.DBFieldCollection
      m_DbFields = New Utilities.DBFieldCollection

      ' Guid takes DbFieldDefault.None and RecordLayoutKey takes DbFieldDefault.NOTSET with no
      ' length given, unlike SchemaKey, which is capped at 250.
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.Guid.ToString, True, GetType(System.Guid), , Utilities.DbFieldDefault.None))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.RecordLayoutKey.ToString, True, GetType(String), , Utilities.DbFieldDefault.NOTSET))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.SchemaKey.ToString, True, GetType(String), 250, , , , , "The schemakey associated to this layout"))
      m_DbFields.Add(New Utilities.DBField(Me.TableName, Fields.UserGUID.ToString, True, GetType(System.Guid), , , , , , "The user."))


      Return m_DbFields
    End Function

    Private m_DbFields As Utilities.DBFieldCollection
    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If

        Return m_DbFields
      End Get
    End Property

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
      ' Only Guid must be unique, so rows sharing the same UserGUID and SchemaKey are all
      ' accepted.
      Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), {Fn(Fields.Guid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      'n/a
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
      'Currently no indexes
    End Sub

    Public Enum Fields
      Guid
      RecordLayoutKey
      SchemaKey
      UserGUID
    End Enum

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim n As String = WhichField.ToString
        If IncludeTableInName Then n = TableName & "." & n
        Return n
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Keeps track of last layout by user."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return False
      End Get
    End Property

    ''' <summary>
    ''' Files the table under the "SystemMetadataMain" action class and declares no relationships or
    ''' display fields.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
      Dim ret As New Meta.DBSchema.MetaSchemaProperties
      ret.IsSystemTable = True
      ret.ActionClass.Add("SystemMetadataMain")
      Return ret
    End Function

  End Class

End Namespace

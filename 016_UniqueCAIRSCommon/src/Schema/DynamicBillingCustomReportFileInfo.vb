' Describes the table whose rows are the parts of one custom billing report's file name, each tied
' to a parent row of DynamicBillingCustomReportMain. Field definitions are built once per
' instance, on first read of DBFields, and cached in m_DbFields. Fn turns enum members into column
' names for constraints, indexes and the foreign key. Each Create method looks up the table by
' TableName in the given DataSet, so that table must already exist there.
Imports Unique.Utilities
Imports Unique.Utilities.StringManip
Imports Unique.Meta.DBSchema

Namespace Schema

  Partial Public Class DynamicBillingCustomReportFileInfo
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region "Database Constants"
    ''' <summary>
    ''' The value is both the DataSet table name and the exact string BuildOption compares against
    ''' to set IsFileSource for the Data_Source dropdown.
    ''' </summary>
    Private Const TblName As String = "DynamicBillingCustomReportFileInfo"

    ''' <summary>
    ''' Members are used by name through ToString in GetFields and Fn, so renaming a member renames
    ''' its column.
    ''' </summary>
    Public Enum Fields
      GUID
      DynamicBillingCustomReportMainGUID
      Position
      Data_Source
      Data_Mask
      Text
      Prompt_User_For_Value
      Prompt_Heading
        ' Name the client's report setup form (FrmDynamicBillingCustomReportSetupDetail) sets on a new row when found; no column of the table holds it.
        IsFixedSize
    End Enum

#End Region

#Region "Schema"

#Region "SubClasses"

#Region "Properties"

#Region "Table Properties"

    ''' <summary>
    ''' A new object is built on each call, listing the same two action classes every time.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim returnValue As New MetaSchemaProperties
      returnValue.ActionClass.Add("BillingAccount")
      returnValue.ActionClass.Add("BillingReportTemplate")
      Return returnValue
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
      Get
        Return DynamicBillingCustomReportFileInfo.TblName
      End Get
    End Property

    ''' <summary>
    ''' Replaces m_DbFields on each call; DBFields calls it only while m_DbFields is Nothing, so the
    ''' collection is normally built once.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection

      m_DbFields = New DBFieldCollection()

      With m_DbFields

        'Add each field to the collection.
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGUID, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.DynamicBillingCustomReportMainGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Relates to the report that this file information is for.", False, Nothing, False, Nothing, Nothing))
        ' The parent GUID plus Position make up the index created in CreateIndexes, which fits
        ' reading one report's parts in position order.
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.Position.ToString, True, GetType(Integer), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The position in the file name.  The elements are combined in order by position, from lowest to highest.", False, Nothing, False, Nothing, Nothing))
        ' The dropdown gets this table's name, so BuildOption sets IsFileSource and clears
        ' IncludeSummaryTables. The list then holds (None), the special value items, the totals
        ' items, Current User: EDIPI and the static report tables, with no summary views and no
        ' element-only items.
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.Data_Source.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The source of the data for this element.  This value has predefined custom dropdown values.", False, New DynamicBillingCustomReportMain.DataSourceDropdown(TableName), False, Nothing, Nothing))
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.Data_Mask.ToString, False, GetType(String), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "The mask for the data.", False, Nothing, False, Nothing, Nothing))
        ' Text and Prompt_Heading are the only fields given a length of 255; every other field
        ' passes 0.
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.Text.ToString, False, GetType(String), 255, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "Literal Text to include in the file name.  Characters invalid in a file name will be replaced with an underscore character (_)", False, Nothing, False, Nothing, Nothing))
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.Prompt_User_For_Value.ToString, True, GetType(Boolean), 0, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "If true, the system will prompt the user for this information every time they export data.", False, Nothing, False, Nothing, Nothing))
        .Add(New DBField(TableName, DynamicBillingCustomReportFileInfo.Fields.Prompt_Heading.ToString, False, GetType(String), 255, DbFieldDefault.NoDefault, Nothing, Nothing, Nothing, "If the user is prompted for the value, this is the caption that is displayed so the user knows what to enter.", False, Nothing, False, Nothing, Nothing))


      End With

      Return m_DbFields

    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
      Get
        If m_DbFields Is Nothing Then
          m_DbFields = GetFields()
        End If
        Return m_DbFields
      End Get
    End Property

#End Region

#End Region

#Region "Public Methods"

    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' Only GUID is unique, so two parts of one report may share a Position; the index in
      ' CreateIndexes is non-unique too.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
      ' Cascade for both rules means deleting or re-keying a parent report row deletes or updates
      ' its file-name parts in the DataSet.
      DynamicBillingCustomReportMain.RelateToGUID(dsNew, Me.TableName, Me.Fn(DynamicBillingCustomReportFileInfo.Fields.DynamicBillingCustomReportMainGUID), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
      ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Me.Fn(DynamicBillingCustomReportFileInfo.Fields.DynamicBillingCustomReportMainGUID),
                                                                            Me.Fn(DynamicBillingCustomReportFileInfo.Fields.Position)})
    End Sub

    ''' <summary>
    ''' As the default property, instance(Fields.Text) returns that DBField through DBFields, so the
    ''' collection is built first if needed.
    ''' </summary>
    Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString)
      End Get
    End Property

    ''' <summary>
    ''' Example: Fn(Fields.Position) gives "Position", and Fn(Fields.Position, True) gives
    ''' "DynamicBillingCustomReportFileInfo.Position".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        Dim Field As String = WhichField.ToString
        If IncludeTableInName = True Then
          Field = Me.TableName & "." & Field
        End If
        Return Field
      End Get
    End Property
#End Region

#Region " Helper Functions"


    Public ReadOnly Property Description() As String
      Get
        Return "Defines an element of the custom report file.  These elements are combined to form the file name."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

#End Region

#End Region

#End Region

  End Class

End Namespace

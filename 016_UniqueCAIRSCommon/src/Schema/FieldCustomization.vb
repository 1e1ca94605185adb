' Describes a table of per-field customizations: a custom name, mask, length bounds, dropdown,
' currency and required flags, help text and visibility, one row for each field. Each row is
' identified by a table name and an original field name. As in the other schema classes here,
' DBFields builds the field list on first use through GetFields and caches it in m_DbFields, and
' the lookups and constraint methods read through that cache. GetFields also appends a
' version-stamp field from General.VersionStamp. This table declares no foreign keys or indexes of
' its own, but RelateToFieldCustomizationGUID lets other tables add a foreign key to its GUID.
Imports System.Data.SqlClient
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Cairs.Common.Schema.Definition
Namespace Schema
  Partial Public Class FieldCustomization
    Implements IClsDatabaseSchema
    Implements Utilities.IClsDataDefinition


        ''' <summary>
        ''' Unlike the dropdown tables, which tag themselves with the fixed string
        ''' "FieldCustomization", this class uses its own TblName as the action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim sc As New MetaSchemaProperties
            sc.ActionClass.Add(TblName)
            Return sc
        End Function


  Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property


  ''' <summary>
  ''' The key is the enum member's name, so every Fields member must have a field of the same name
  ''' in GetFields.
  ''' </summary>
  Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return Me.DBFields.Item(WhichField.ToString)
    End Get
  End Property
  ReadOnly Property DBFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
    Get
      ' The field list is built on the first read only; later reads return the same collection.
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property
  Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      ' Returns PermName, which is prefixed with "TableName." when IncludeTableInName is True.
      Dim s As String = Me.DBFields.Item(WhichField.ToString).PermName
      If IncludeTableInName Then
        s = TableName & "." & s
      End If
      Return s
    End Get
  End Property
  Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
    ' The three parts are joined with no spaces or quoting, so the caller supplies the spacing.
    ' For example, SQLJoin(Fields.GUID, " = ", "X.Y") gives "<TableName>.<PermName> = X.Y".
    Return Fn(WhichField, True) & [Operator] & Value
  End Function
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    ' The length argument is left out here, and the default is DbFieldDefault.NewGuid, unlike the
    ' other fields.
    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
    m_DbFields.Add(New DBField(TableName, Fields.Original_Field_Name.ToString, True, GetType(String), 256, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides the Original Field Name for Field Customization."))
    m_DbFields.Add(New DBField(TableName, Fields.Table_Name.ToString, True, GetType(String), 256, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides the Table Name for Field Customization."))
    m_DbFields.Add(New DBField(TableName, Fields.Custom_Field_Name.ToString, False, GetType(String), 256, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides the Custom Field Name for Field Customization."))
    m_DbFields.Add(New DBField(TableName, Fields.Mask.ToString, False, GetType(String), 120, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides the Mask for Field Customization."))
    ' Minimum_Length and Maximum_Length are Byte columns, so each bound can only hold a value from
    ' 0 to 255.
    m_DbFields.Add(New DBField(TableName, Fields.Minimum_Length.ToString, False, GetType(Byte), 0, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides the Minimum Length for Field Customization."))
    m_DbFields.Add(New DBField(TableName, Fields.Maximum_Length.ToString, False, GetType(Byte), Nothing, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides the Maximum Length for Field Customization."))
    m_DbFields.Add(New DBField(TableName, Fields.Data_Type.ToString, False, GetType(String), 50, DbFieldDefault.AllowBlank, Nothing))
    ' The Boolean flag fields default to False through DbFieldDefault.DefaultFalse.
    m_DbFields.Add(New DBField(TableName, Fields.Is_Drop_Down.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.DefaultFalse, Nothing, p_fieldDescription:="Allows the use of a Drop Down Menu for the Custom Field."))
    m_DbFields.Add(New DBField(TableName, Fields.Is_Currency.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.DefaultFalse, Nothing, p_fieldDescription:="Provides a location for Currency information. "))
    m_DbFields.Add(New DBField(TableName, Fields.Required_By_Admin.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.DefaultFalse, Nothing, p_fieldDescription:="Determines whether or not a field is required by the administrator."))
    m_DbFields.Add(New DBField(TableName, Fields.Required_By_System.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.DefaultFalse, Nothing, p_fieldDescription:="Shows whether or not a field is required by the system."))
    m_DbFields.Add(New DBField(TableName, Fields.Custom_Field_Help.ToString, False, GetType(String), Nothing, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="Provides Custom Field Help."))
    m_DbFields.Add(New DBField(TableName, Fields.Visible_In_SP.ToString, False, GetType(Boolean), Nothing, DbFieldDefault.AllowBlank, Nothing, p_fieldDescription:="If this field is checked, it will appear in SP."))
    ' The version-stamp field is added last, and General.VersionStamp supplies its definition for
    ' this table name.
    m_DbFields.Add(General.VersionStamp.CreateField(TableName))

    Return m_DbFields
  End Function

  Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' Table_Name plus Original_Field_Name is unique, so each field of a table can have at most one
    ' customization row. The same Original_Field_Name may still appear under different Table_Name
    ' values.
    CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Table_Name), Fn(Fields.Original_Field_Name)})
    CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
  End Sub


  Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
  End Sub

#Region "support for table relationships"
  ''' <summary>
  ''' Unlike CustomDropdownMain's version, the DeleteRule and UpdateRule arguments are required
  ''' here. The calling table's field becomes the child of this table's GUID column.
  ''' </summary>
  Friend Shared Sub RelateToFieldCustomizationGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
    Dim FC As New FieldCustomization
        CreateForeignKey(p_dsNew, p_TableToRelate, FC.TableName, p_FieldToRelate,
      FC.Fn(FieldCustomization.Fields.GUID), DeleteRule:=DeleteRule, UpdateRule:=UpdateRule)
  End Sub
#End Region

#Region "Composed Functions"

    Public ReadOnly Property VisibleToUser As Boolean
        Get
            Return False
        End Get
    End Property

    Public ReadOnly Property Description As String
        Get
            Return "Provides the capability for the user to create custom names for Fields that reflect their specific location terminology"
        End Get
    End Property

#End Region

    ''' <summary>
    ''' The member names become the field names through ToString, so renaming or removing a member
    ''' changes what GetFields, Fn and DBFieldItem look up.
    ''' </summary>
    Public Enum Fields
        GUID
        Original_Field_Name
        Table_Name
        Custom_Field_Name
        Mask
        Minimum_Length
        Maximum_Length
        Data_Type
        Is_Drop_Down
        Is_Currency
        Required_By_Admin
        Required_By_System
        Custom_Field_Help
        Visible_In_SP
    End Enum
End Class


End Namespace

' Defines the table of switch setting definitions. Each row names a setting by type, category and
' name, and records its switch type, data type, description and help text. GetFields builds the
' columns once on the first DBFields access. Two columns carry dropdown managers: one is built
' from the SettingType enum, and the nested manager class returns a fixed list of data type words.
' The table constraints make GUID unique and make the type, category and name triple unique. Other
' tables link to a definition through RelateToSettingGUID or GUIDRelationship, both of which
' target GUID.
Imports System.Data
Imports Unique.CUtil
Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Identifies the Code Field and provides the Value for the Code Field.
''' </summary>
Partial Public Class SwitchSettingDefinition
    Implements IClsDatabaseSchema, IClsDataDefinition

    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim properties As New MetaSchemaProperties()
        properties.ActionClass.Add("Switch")
        Return properties
    End Function

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()

        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))

        ' Setting_Type is built as a separate variable so its dropdown manager can be attached
        ' before it is added; the field's type is Byte, and its choices come from the SettingType
        ' enum.
        Dim setting_Type As New DBField(TableName, Fields.Setting_Type.ToString, True, GetType(Byte), , , , , , "")
        setting_Type.DropdownManager = DropdownManagerForSettingType()
        m_DbFields.Add(setting_Type)
        m_DbFields.Add(New DBField(TableName, Fields.Setting_Category.ToString, True, GetType(String), 200, , , , , "Provides the Setting Category for the Switch Setting Definitions."))
        m_DbFields.Add(New DBField(TableName, Fields.Setting_Name.ToString, True, GetType(String), 50, , , , , "Provides the Name for the Switch Setting Definitions."))
        m_DbFields.Add(New DBField(TableName, Fields.Switch_Type.ToString, False, GetType(Byte), , , , , , "Provides the Switch Type for the Switch Setting Definitions."))
        Dim dt As New DBField(TableName, Fields.Data_Type.ToString, False, GetType(String), 100, , , , , "Provides the Data Type for the Switch Setting Definitions.")
        ' Because the custom list uses the same text for key and shown value, the stored Data_Type
        ' is the word itself, e.g. "Number".
        dt.DropdownManager = New SwitchSettingDefinition_DataTypeField_DropDownManager()
        m_DbFields.Add(dt)
        ' Unlike the other string columns, Description and Help are given no length.
        m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String), , , , , , "Provides the Description for the Switch Setting Definitions."))
        m_DbFields.Add(New DBField(TableName, Fields.Help.ToString, False, GetType(String), , , , , , "Provides Help Information for the Switch Setting Definitions."))

        Return m_DbFields
    End Function

    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        ' The key spans type, category and name only, so a name may repeat in another category or
        ' type. Switch_Type is not in the key, so the same triple cannot be stored once for each
        ' of two switch types.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.Setting_Type, False), Fn(Fields.Setting_Category, False), Fn(Fields.Setting_Name, False))
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID, False))

    End Sub

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim ReturnString As String = Me(WhichField).PermName

            If IncludeTableInName Then ReturnString = String.Concat(Me.TableName, ".", ReturnString)

            Return ReturnString
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

    Public Overloads Shared Sub RelateToSettingGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String, Optional ByVal DeleteRule As System.Data.Rule = Rule.None, Optional ByVal UpdateRule As System.Data.Rule = Rule.None)
        Dim s As New SwitchSettingDefinition()
        ' Links the caller's column to this table's GUID, and both rules default to Rule.None.
        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, s.TableName, p_FieldToRelate, s.Fn(Fields.GUID, False), DeleteRule, , UpdateRule)
    End Sub

    Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
        Dim s As New SwitchSettingDefinition()
        ' Pairs GUID as the key with Setting_Name for relationships declared on other tables'
        ' fields.
        Return New DBField.SchemaRelationship(s, Fields.GUID.ToString, Fields.Setting_Name.ToString)
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Identifies the Code Field and provides the Value for the Code Field. Also provides Help Information."
        End Get
    End Property

    Public Shared Function DropdownManagerForSettingType() As DBField.DropdownManagerClass
        ' Returns a new manager on each call, built from the SettingType enum type.
        Return New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSettingDefinition.SettingType))
    End Function

    Public Class SwitchSettingDefinition_DataTypeField_DropDownManager
        Inherits DBField.DropdownManagerClass

        Public Sub New()
            MyBase.New()
            ' Sets the inherited flag that this class pairs with its CustomDropdown override.
            m_hasCustomDropdown = True
        End Sub

        ''' <summary>
        ''' Ignores dropArgs and builds a fresh table on each call, so every caller gets the same
        ''' three rows in the order String, Number, Boolean.
        ''' </summary>
        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
            Dim dt As New DataTable()
            ' Columns added without a type default to String; by position, row(0) fills ValueKEY
            ' and row(1) fills DataVALUE, and here both hold the same word.
            dt.Columns.Add("ValueKEY")
            dt.Columns.Add("DataVALUE")

            Dim row As System.Data.DataRow = dt.NewRow
            row(0) = "String"
            row(1) = "String"
            Dim row1 As System.Data.DataRow = dt.NewRow
            row1(0) = "Number"
            row1(1) = "Number"
            Dim row2 As System.Data.DataRow = dt.NewRow
            row2(0) = "Boolean"
            row2(1) = "Boolean"

            dt.Rows.Add(row)
            dt.Rows.Add(row1)
            dt.Rows.Add(row2)

            Return dt
        End Function
    End Class
    ''' <summary>
    ''' The Switch_Type value a setting definition group is stored under. Global_Settings is 0
    ''' (no particular switch type): those definitions apply to every switch.
    ''' </summary>
    Public Enum EnumSWITCH_SettingGroup As Byte
        Global_Settings = 0
    End Enum

    Public Enum Fields
        GUID
        Setting_Type
        Setting_Category
        Setting_Name
        Switch_Type
        Data_Type
        Description
        Help
    End Enum
End Class
End Namespace

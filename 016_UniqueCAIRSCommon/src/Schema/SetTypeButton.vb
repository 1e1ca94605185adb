' Defines the SetTypeButton table, which holds each button of a set type with its physical number,
' type code, position, size, text color and alignment. DBFields builds the field list once and
' caches it. DBFieldItem, Fn, SQLJoin and GetMetaProperties all read through that cache, so the
' first call to any of them builds it. CreateTableConstraints and CreateForeignKeyConstraints
' expect a DataSet that contains this table, and they tie each button to its set type with
' cascading rules. The shared helpers let other tables point at a button by GUID alone, or by GUID
' plus Button_Type.
Imports Unique.Utilities
Imports Unique.CoreBase

Namespace Schema
Public Class SetTypeButton
    Implements IClsDatabaseSchema, IClsDataDefinition

#Region " Class Information "
    Public Shared ReadOnly Property TblName() As String
        Get
            Return "SetTypeButton"
        End Get
    End Property
#End Region

#Region " Properties "
    ''' <summary>
    ''' Builds a new MetaSchemaProperties on each call. The two sync fields are resolved through Fn,
    ''' so the sync receives their PermName text rather than the enum text, and calling this builds
    ''' the cached field list if it does not exist yet.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New Meta.DBSchema.MetaSchemaProperties
        oProps.ActionClass.Add("SetManagement")
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(SetTypeButton.Fields.SetTypeGUID))
        oProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(SetTypeButton.Fields.Physical_Button_Number))
        Return oProps
    End Function
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Cache of the field definitions. It stays Nothing until DBFields first reads it; after that,
    ''' the same collection is returned on every access.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    ''' <summary>
    ''' Creates a new collection and stores it in m_DbFields before returning it. Each field name is
    ''' its Fields member's ToString, which is also the key DBFieldItem looks up, so the enum and
    ''' these names must stay in step.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid)))
        ' SetType.GUIDRelationship ties this column to SetType's GUID, lists Set_Type_Name as its
        ' related field, and keeps the default translated name Set_Type_Name.
        m_DbFields.Add(New DBField(TableName, Fields.SetTypeGUID.ToString, True, GetType(Guid), , DbFieldDefault.MeaningOfBlank, SetType.GUIDRelationship(), , , "Identifies the Set Type selected."))

        m_DbFields.Add(New DBField(TableName, Fields.Physical_Button_Number.ToString, True, GetType(Byte), , DbFieldDefault.MeaningOfBlank, , , , "Provides a number relating to each Physical Button."))

        ' Button_Type stores a Byte code whose choices come from the ButtonType enum through
        ' DropdownManagerForButtonType.
        Dim oFieldLink As New DBField(TableName, Fields.Button_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.MeaningOfBlank, , , , "")
        oFieldLink.DropdownManager = DropdownManagerForButtonType()
        m_DbFields.Add(oFieldLink)

        m_DbFields.Add(New DBField(TableName, Fields.LeftPosition.ToString, True, GetType(System.Int32), , DbFieldDefault.MeaningOfBlank, , , , "Provides a position of a selected button."))
        m_DbFields.Add(New DBField(TableName, Fields.TopPosition.ToString, True, GetType(System.Int32), , DbFieldDefault.MeaningOfBlank, , , , "Provides a position of a selected button."))
        m_DbFields.Add(New DBField(TableName, Fields.Width.ToString, True, GetType(System.Int32), , DbFieldDefault.MeaningOfBlank, , , , "Provides a dimension of a selected button."))
        m_DbFields.Add(New DBField(TableName, Fields.Height.ToString, True, GetType(System.Int32), , DbFieldDefault.MeaningOfBlank, , , , "Provides a dimension of a selected button."))
        m_DbFields.Add(New DBField(TableName, Fields.Text_Color.ToString, False, GetType(System.Int32), , DbFieldDefault.MeaningOfBlank, , , , "Allows the setup of a text color."))
        m_DbFields.Add(New DBField(TableName, Fields.Text_Alignment.ToString, False, GetType(Short), , DbFieldDefault.MeaningOfBlank, , , , "Allows an authorized administrator or user to set up the Text."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Only the first read calls GetFields; later reads on the same instance return the cached
    ''' collection.
    ''' </summary>
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
#End Region
#Region " Table Constraints "
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        '-----------------------------------------------------------------------------------------------
        ' Purpose:  To create and indentify Table constraints within Setup Tables and other flexible
        '           file permission.
        '
        ' Inputs:   dsNew           Main Dataset for which the adjustments will take place.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID))
        ' GUID paired with Button_Type is the same column pair that RelateToSetTypeButtonGuid uses
        ' as the parent key when a button type field is given.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.GUID), Fn(Fields.Button_Type))
        ' Within one set type, each pair of physical button number and button type may occur only
        ' once. For example, set type A can hold button 3 of type 1 once, while button 3 of type 2
        ' is a separate row that is allowed.
        ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), Fn(Fields.SetTypeGUID), Fn(Fields.Physical_Button_Number), Fn(Fields.Button_Type))
    End Sub
#End Region

#Region " Relation Constraints "
    ''' <summary>
    ''' Passes Rule.Cascade as both the delete rule and the update rule to
    ''' SetType.RelateToSetTypeGuid, so under DataSet cascade rules, deleting or re-keying a set
    ''' type row carries through to its button rows.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        '-----------------------------------------------------------------------------------------------
        ' Purpose:  To create and indentify foreign keys between this table and other tables.
        '
        ' Inputs:   dsNew       Dataset containing specific relationships between tables.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
        SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID), Rule.Cascade, Rule.Cascade)
    End Sub
#End Region

#Region " Indexes "
    ''' <summary>
    ''' Has no body, so no index beyond the constraints is defined for this table.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        '-----------------------------------------------------------------------------------------------
        ' Purpose:  To create and indentify indexes in addition to the primary key (in table design/modify).
        '
        ' Inputs:   dsNew       Dataset containing specific relationships between tables.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
    End Sub
#End Region

#Region " Schema Information "

    ''' <summary>
    ''' Default property, so schema(Fields.Width) returns that DBField; the lookup uses the enum
    ''' member's text.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Returns the field's PermName. With IncludeTableInName True, Fields.Width gives
    ''' "SetTypeButton.Width" when its PermName is Width.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim stFN As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then stFN = TableName & "." & stFN
            Return stFN
        End Get
    End Property
    ''' <summary>
    ''' Joins the parts with no spaces or quoting. SQLJoin(Fields.SetTypeGUID, "=", "SetType.GUID")
    ''' yields "SetTypeButton.SetTypeGUID=SetType.GUID" when the PermName is SetTypeGUID.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        '-----------------------------------------------------------------------------------------------
        ' Purpose:  Produces SQL string for use in JOIN statements.
        '
        ' Revisions:    Date            By      Reason
        '               July 16,2004
        '-----------------------------------------------------------------------------------------------
        Return fn(WhichField, True) & [Operator] & Value
    End Function
#End Region

    '**********************************************************************************************************
    'FIELD ENUM
    '**********************************************************************************************************
    Public Enum Fields
        GUID
        SetTypeGUID
        Physical_Button_Number
        Button_Type
        LeftPosition
        TopPosition
        Width
        Height
        Text_Color
        Text_Alignment '-1 left; 0 center, 1 right
    End Enum

#Region "Utility Functions"
    ''' <summary>
    ''' Adds a foreign key from another table to SetTypeButton. When relatedButtonTypeField is
    ''' given, the key has two columns paired by position: the given GUID field with GUID, and
    ''' relatedButtonTypeField with Button_Type. Otherwise only the GUID field is related. Both
    ''' rules default to Rule.None.
    ''' </summary>
    Friend Shared Sub RelateToSetTypeButtonGuid(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_SetTypeButtonGUIDFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = Data.Rule.None, Optional ByVal updateRule As System.Data.Rule = Data.Rule.None, Optional ByVal relatedButtonTypeField As String = Nothing)
        ' An instance is created because Fn and TableName are instance members.
        Dim oSchema As New SetTypeButton
        If relatedButtonTypeField <> Nothing Then
            ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, p_TableToRelate, oSchema.TableName, New String() {p_SetTypeButtonGUIDFieldToRelate, relatedButtonTypeField}, New String() {oSchema.fn(Fields.GUID, False), oSchema.fn(Fields.Button_Type, False)}, deleteRule, , updateRule)
        Else
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, oSchema.TableName, p_SetTypeButtonGUIDFieldToRelate, oSchema.fn(Fields.GUID, False), deleteRule, , updateRule)
        End If

    End Sub
#End Region

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Identifies Set Type Buttons and provides information on position and dimensions for the buttons."
        End Get
    End Property

#Region "Relationships"
    ''' <summary>
    ''' Builds a relationship for a column that stores a button GUID. It is keyed on this table's
    ''' GUID and lists Physical_Button_Number and Button_Type as the related fields. Unlike
    ''' SetType.GUIDRelationship, it sets no custom translated name.
    ''' </summary>
    Friend Shared Function GUIDRelationShip() As DBField.SchemaRelationship
        Dim oSchema As New SetTypeButton
        Return New DBField.SchemaRelationship(oSchema, Fields.GUID.ToString, New String() {Fields.Physical_Button_Number.ToString, Fields.Button_Type.ToString})
    End Function
#End Region

#Region "Dropdown Mangers"
    ''' <summary>
    ''' Shared, so GetFields can build the Button_Type dropdown without an instance.
    ''' </summary>
    Public Shared Function DropdownManagerForButtonType() As Unique.Utilities.DBField.DropdownManagerClass
        Return New Unique.Utilities.DBField.DropdownManagerClass(GetType(DTO.Table.SetTypeButton.ButtonType))
    End Function
#End Region

End Class
End Namespace

' Describes the table of custom field definitions for sets: each row has a name, the place the
' field attaches, and optional switch type and set category values. Columns are built on the first
' DBFields read and cached per instance. Fn here returns the enum name directly, so naming a
' column does not build the field list. Other tables link to a definition through the Shared
' RelateToGUID, which the value table uses for its FieldDefinitionGUID column.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class SetManagementCustomFieldDefinition
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsBetaSchema


        ''' <summary>
        ''' Member names become column names through ToString.
        ''' </summary>
        Public Enum Fields
            GUID
            Field_Name
            Field_Location
            Switch_Type
            Set_Category
        End Enum

        Public Const TblName As String = "SetManagement_Custom_Field_Definition"
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim Props As New Unique.Meta.DBSchema.MetaSchemaProperties
            Props.ActionClass.Add("Switch")
            Props.ActionClass.Add("SetManagement")
            Return Props
        End Function
        ''' <summary>
        ''' Returns the same SetDevice category string as the set device tables, which groups this
        ''' table with them.
        ''' </summary>
        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return "SetDevice"
            End Get
        End Property
        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Stores the new collection in m_DbFields and returns it; a second call replaces the
        ''' cache.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldDefinition.Fields.GUID.ToString, True, GetType(System.Guid)))

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldDefinition.Fields.Field_Name.ToString, True, GetType(String), 40, , , , , "The desired name of this field as it will appear on a set."))

            ' Byte column whose choices come from the FieldLocation enum through
            ' DropdownManagerClass. The third argument is True here, as for GUID and Field_Name,
            ' but False for the two columns below.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldDefinition.Fields.Field_Location.ToString, True, GetType(Byte), , , , , , "Where the field record will be attached to on a set.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.SetManagementCustomFieldDefinition.FieldLocation))))

            ' Choices come from the SwitchType enum.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldDefinition.Fields.Switch_Type.ToString, False, GetType(Byte), , , , , , "The type of switch to show this record on.", , New DBField.DropdownManagerClass(GetType(Unique.DTO.Table.Switch.SwitchType))))

            ' Choices come from SetType.CategoryType.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetManagementCustomFieldDefinition.Fields.Set_Category.ToString, False, GetType(Byte), , , , , , "The type of switch to show this record on.", , New DBField.DropdownManagerClass(GetType(SetType.CategoryType))))
       
            Return m_DbFields

        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID, False)})
            ' The second constraint lets the same Field_Name repeat only with a different
            ' Set_Category or Switch_Type. For example, name Room with category 1 and switch type
            ' 2 can sit beside Room with category 1 and switch type 3, but not beside a second
            ' Room with category 1 and switch type 2.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.Field_Name, False), Fn(Fields.Set_Category, False), Fn(Fields.Switch_Type, False)})
        End Sub

        ''' <summary>
        ''' Defines no outgoing foreign keys; other tables point here through RelateToGUID.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub


        ''' <summary>
        ''' Adds no indexes beyond the unique constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns WhichField.ToString, optionally prefixed with the table name and a dot. For
        ''' example, Fn(Fields.Field_Name, True) gives
        ''' SetManagement_Custom_Field_Definition.Field_Name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = WhichField.ToString
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        ''' <summary>
        ''' No spacing is added, so [Operator] must carry any spaces, and Value is appended exactly
        ''' as given.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property Description() As String
            Get
                Return "Keeps track of custom fields for sets."
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property


        ''' <summary>
        ''' Shared, so callers need no instance. It creates a temporary instance only to read
        ''' TableName and the GUID column name, then ties the caller's column to that GUID with the
        ''' given delete and update rules.
        ''' </summary>
        Friend Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            Dim myTable As New SetManagementCustomFieldDefinition
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, myTable.TableName, p_GUIDFieldToRelate, myTable.Fn(SetManagementCustomFieldDefinition.Fields.GUID, False), DeleteRule, , UpdateRule)
        End Sub

    End Class

End Namespace

' Defines the table of items inside a configuration package: each row ties a package to an
' equipment or service entry, optionally to one specific item of it, with a quantity and a sort
' position. Column definitions are built once by GetFields and cached through DBFields, and Fn,
' the constraints, the foreign keys and the indexes all read column names from that cache.
' GetChanges reports two renamed columns, mapping their older names to the current enum names.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class ConfigurationPackageItems : Implements IClsDatabaseSchema, Utilities.IClsDataDefinition, IClsChangedSchema

        Public Enum Fields
            GUID
            PackageGUID
            EquipmentServiceMainGUID
            EquipmentServiceItemGUID
            Quantity_Needed
            Sort_Position
        End Enum

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim Ret As New Meta.DBSchema.MetaSchemaProperties()
            Ret.ActionClass.Add("ConfigurationPackage")
            Return Ret
        End Function

        Public ReadOnly Property TableName As String Implements Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.GUID.ToString, p_dataType:=GetType(Guid), required:=True))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.PackageGUID.ToString, p_dataType:=GetType(Guid), required:=True, p_fieldDescription:="The package that this item is associated with"))
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.EquipmentServiceMainGUID.ToString, p_dataType:=GetType(Guid), required:=True, p_fieldDescription:="The equipment or service that this item refers to.", AutoIncludeWithSelects:=True))
            ' This GUID column alone is not required, so an item can name an equipment or service
            ' entry without picking one of its specific items.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.EquipmentServiceItemGUID.ToString, required:=False, p_dataType:=GetType(Guid), p_fieldDescription:="If selected, this is the specific item within the billable cost that the inventory should come from.", AutoIncludeWithSelects:=True))
            ' Optional and Decimal, so fractional quantities fit; the one-if-missing default in
            ' the description is not applied anywhere in this file.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Quantity_Needed.ToString, False, p_dataType:=GetType(Decimal), p_fieldDescription:="If selected, then this is the number of items needed by this package.  If not provided, one is assumed."))
            ' Short limits positions to -32768 through 32767; lower values sort above higher ones.
            m_DbFields.Add(New Utilities.DBField(TableName, Fields.Sort_Position.ToString, False, p_dataType:=GetType(Short), p_fieldDescription:="The order in which the items are sorted.  Items with lower sort numbers appear above items with higher sort numbers."))
            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
        End Sub

        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Cascade on both rules: deleting a package or changing its GUID carries through to
            ' its item rows.
            ConfigurationPackage.RelateToConfigurationPackage(dsNew,
                                                   TableName,
                                                   Fn(Fields.PackageGUID),
                                                   Rule.Cascade,
                                                   Rule.Cascade)
            ' Rule.None on this key and the next means changes to equipment, service or item rows
            ' are not carried down to the package item rows.
            EquipmentServiceMain.RelateToBillableCost(dsNew,
                                                    TableName,
                                                    Fn(Fields.EquipmentServiceMainGUID),
                                                    Rule.None,
                                                    Rule.None)
            EquipmentServiceItem.RelateToEquipmentServiceItemGUID(dsNew,
                                                    TableName,
                                                    Fn(Fields.EquipmentServiceItemGUID),
                                                    Rule.None,
                                                    Rule.None)
        End Sub

        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique indexes on each key column, since many items can share a package or an
            ' equipment entry.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.PackageGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.EquipmentServiceMainGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.EquipmentServiceItemGUID)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(WhichField As Fields) As Utilities.DBField
            Get
                ' Default property, so an instance can be indexed directly with a Fields value.
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                'Returns the field name of a field
                Dim fieldName As String = Me.DBFieldItem(WhichField).PermName
                ' With IncludeTableInName True the result is TableName & "." & PermName, the form
                ' SQLJoin builds on.
                If IncludeTableInName = True Then
                    fieldName = Me.TableName & "." & fieldName
                End If
                Return fieldName
            End Get
        End Property

        ''' <summary>
        ''' Gives "TableName.ColumnName&lt;Operator&gt;Value", with Value placed exactly as passed.
        ''' </summary>
        Public Function SQLJoin(WhichField As Fields, [Operator] As String, Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            ' Schema changes for this table.
            Dim Ret As New Generic.List(Of Utility.ChangeSchemaItem)
            ' Records that the column once called BillableCostGUID is now
            ' EquipmentServiceMainGUID; the target comes from the enum, so renaming that enum
            ' member also changes the rename target.
            Ret.Add(Utility.ChangeSchemaItem.RenamedField("BillableCostGUID", Fields.EquipmentServiceMainGUID.ToString, New Date(2021, 11, 4)))
            ' Same mapping for the optional specific-item column, from BillableItemGUID to
            ' EquipmentServiceItemGUID.
            Ret.Add(Utility.ChangeSchemaItem.RenamedField("BillableItemGUID", Fields.EquipmentServiceItemGUID.ToString, New Date(2021, 11, 4)))
            Return Ret
        End Function


        Public ReadOnly Property Description As String
            Get
                Return "Enter table description"
            End Get
        End Property

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property
    End Class

End Namespace

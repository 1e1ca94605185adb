' Defines the columns, unique key, index and set type foreign key shared by the set device tables,
' and leaves the table name, description and version stamp column to each derived class. DBFields
' builds the field list once per instance on first use. Fn, the indexer, the Create methods and
' RelateToGUID all read column names through that list. Whichever of them runs first therefore
' also calls the derived TableName and CreateVersionStampField. The Create methods look the table
' up in the passed DataSet by TableName.
Imports Unique.Utilities

Namespace Schema

    Partial Public MustInherit Class SetDeviceBase
        Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition, IClsBetaSchema

        ''' <summary>
        ''' Column names come from these member names through ToString, so renaming a member renames
        ''' the column and the key that DBFieldItem looks up.
        ''' </summary>
        Public Enum Fields
            GUID
            SetTypeGUID
            SetAddonTypeGUID
            Set_Addon_Count
            Hardware_Serial_Number
            MAC_Address
            IP_Address
        End Enum

        Public MustOverride ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Public MustOverride ReadOnly Property Description As String
        ''' <summary>
        ''' GetFields calls this once, after the seven enum columns. The stamp column is not a
        ''' Fields member, so the enum indexer cannot reach it.
        ''' </summary>
        Protected MustOverride Function CreateVersionStampField() As DBField

        ''' <summary>Table the set device family is named after (SetDevice; SetDeviceProposed derives from it), as the other set tables' Category.</summary>
        Protected Const BaseTableName As String = "SetDevice"

        ''' <summary>
        ''' Tags the table with the single action class Switch.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim Props As New Unique.Meta.DBSchema.MetaSchemaProperties
            Props.ActionClass.Add("Switch")
            Return Props
        End Function

        Public ReadOnly Property Category As String Implements IClsBetaSchema.Category
            Get
                Return BaseTableName
            End Get
        End Property

        ''' <summary>
        ''' Cache filled on the first DBFields read; it stays Nothing until then.
        ''' </summary>
        Dim m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Builds a fresh collection, stores it in m_DbFields and also returns it. Calling it again
        ''' would replace the cached instance and lose any changes callers made to it.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.GUID.ToString, True, GetType(System.Guid)))

            Dim dbFld As New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.SetTypeGUID.ToString, False, GetType(System.Guid), , , , , , "Identifies the Set Type.")
            m_DbFields.Add(dbFld)

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.SetAddonTypeGUID.ToString, False, GetType(System.Guid), , , , , , "Identifies the type of addon bound to this set, if any."))

            ' Byte limits the addon count to 0 through 255.
            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.Set_Addon_Count.ToString, False, GetType(Byte), , , , , , "The total number of addons bound to the set.  All addons for a set must be the same addon type."))

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.Hardware_Serial_Number.ToString, False, GetType(String), 35, , , , , "The serial number of the set device."))

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.MAC_Address.ToString, False, GetType(String), 17, , , , , "The MAC address of the set device."))

            m_DbFields.Add(New Unique.Utilities.DBField(TableName, SetDeviceBase.Fields.IP_Address.ToString, False, GetType(String), 39, , , , , "The MAC address of the set device."))

            ' Added last, so the version stamp column follows the enum columns in collection
            ' order.
            m_DbFields.Add(CreateVersionStampField())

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
            ' GUID alone is unique, giving one row per device.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SetDeviceBase.Fields.GUID, False)})

        End Sub

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Links SetTypeGUID to the set type table, passing Rule.None and then Rule.Cascade as
            ' the two rules.
            SetType.RelateToSetTypeGuid(dsNew, TableName, Fn(Fields.SetTypeGUID, False), Data.Rule.None, Data.Rule.Cascade)
        End Sub


        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on the same SetTypeGUID column the foreign key uses.
            Unique.Utilities.ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(SetDeviceBase.Fields.SetTypeGUID, False)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Unlike the sibling tables, this reads the name from the field's PermName, so calling it
        ''' forces the field list to be built. With True, the result is TableName, a dot, then that
        ''' PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Fn = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    Fn = TableName & "." & Fn
                End If
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            SQLJoin = Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' An instance method because TableName comes from the derived class. It ties the other
        ''' table's p_GUIDFieldToRelate column to this table's GUID and passes the two rules through
        ''' unchanged.
        ''' </summary>
        Friend Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Data.Rule, ByVal UpdateRule As Data.Rule)
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, TableName, p_GUIDFieldToRelate, Fn(SetDeviceBase.Fields.GUID, False), DeleteRule, , UpdateRule)
        End Sub
    End Class
End Namespace

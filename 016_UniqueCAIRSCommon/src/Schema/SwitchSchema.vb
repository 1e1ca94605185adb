' Holds the table definitions for four switch-related tables: switch-to-site associations,
' per-switch global settings, common settings and port groups. Each class lists its columns in a
' Fields enum and builds a DBFieldCollection the first time DBFields is read. DBFieldItem and Fn
' find a column by the enum member's name text. The IClsDatabaseSchema methods add unique
' constraints and foreign keys to a DataSet that is expected to already hold a table named
' TableName. PortGroup also has shared helpers that let other tables point a foreign key or
' metadata relationship at its GUID column.
Imports System.Configuration
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CUtil
Imports Unique.CUtil.ConnectionClass
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.ClsDatabase
Imports Unique.CAIRS.Common.Schema.ClsNumberPlanMgmt
Imports System.Data
Imports Unique.CAIRS.Common.Schema.Definitions

Namespace Schema


    Partial Public Class SwitchSiteAssociation
        Implements IClsDatabaseSchema, IClsDataDefinition, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema


        ''' <summary>
        ''' Tags the table with the "Switch" action class, building a new MetaSchemaProperties on
        ''' every call.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProperties As New MetaSchemaProperties
            NewProperties.ActionClass.Add("Switch")
            Return NewProperties
        End Function


        ''' <summary>
        ''' This one property also implements IClsSiteAssociationSchema.TableName, so both
        ''' interfaces report the same TblName value.
        ''' </summary>
        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName, Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.TableName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' The member names double as column keys: GetFields registers each column under
        ''' Fields.X.ToString, and DBFieldItem looks it up by the same text, so renaming a member
        ''' changes the key used on both sides.
        ''' </summary>
        Public Enum Fields
            GUID
            SiteGUID
            SwitchGUID
        End Enum

        ''' <summary>
        ''' As the default property, an expression such as assoc(Fields.SiteGUID) resolves here and
        ''' goes through DBFields, so the first lookup builds the whole collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get

        End Property

        ''' <summary>
        ''' Lazy build: GetFields already assigns m_DbFields itself, so the assignment here stores
        ''' the same collection again, and later reads reuse it.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' Returns the field's PermName, prefixed with the table when asked; for example
        ''' Fn(Fields.SwitchGUID, True) gives TblName &amp; "." &amp; PermName. Constraint code
        ''' passes the bare form, SQLJoin the qualified one.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim TmpFn As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then TmpFn = TableName & "." & TmpFn
                Return TmpFn
            End Get
        End Property

        ''' <summary>
        ''' No spaces are added around Operator, so a caller wanting "col = x" passes " = " as the
        ''' operator.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Emits Operator between the qualified column and Value. Value is inserted as given,
            ' so the caller supplies any quoting.
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function
        ''' <summary>
        ''' GUID carries no relationship, while SiteGUID and SwitchGUID carry metadata relationships
        ''' to the Site and Switch GUID columns with a Zeros default; these are separate from the
        ''' DataSet foreign keys added in CreateForeignKeyConstraints.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_schemaRelationship:=Site.GUIDRelationship(Nothing, False), p_fieldDescription:=""))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_schemaRelationship:=Switch.GUIDRelationship(Nothing), p_fieldDescription:=""))
            Return m_DbFields
        End Function


        ''' <summary>
        ''' Site is related with Rule.None for both rules, whereas Switch gets Rule.Cascade for
        ''' both, so changes to a switch row flow to its association rows and changes to a site row
        ''' do not.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Site.RelateToSiteGuid(dsNew, TableName, Fn(Fields.SiteGUID), Rule.None, Rule.None)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.Cascade)

        End Sub

        ''' <summary>
        ''' GUID is unique on its own, and the SiteGUID plus SwitchGUID pair is unique, so a given
        ''' switch can be linked to a given site once but may still be linked to several different
        ''' sites.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SiteGUID), Fn(Fields.SwitchGUID)})
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes


        End Sub


        ''' <summary>
        ''' Reads the enum member name directly rather than going through Fn, so it does not force
        ''' the field collection to be built.
        ''' </summary>
        Public ReadOnly Property RecordGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.RecordGuidFieldName
            Get
                Return Fields.SwitchGUID.ToString
            End Get
        End Property

        ''' <summary>
        ''' Like RecordGuidFieldName, this returns the enum name text, which is also the key
        ''' GetFields used for the column.
        ''' </summary>
        Public ReadOnly Property SiteGuidFieldName() As String Implements Unique.CAIRS.Common.Schema.Interfaces.IClsSiteAssociationSchema.SiteGuidFieldName
            Get
                Return Fields.SiteGUID.ToString()
            End Get
        End Property


        ''' <summary>
        ''' Returns False, unlike the other three classes here, which all return True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Establishes the Association between the Switch and the Site."
            End Get
        End Property

    End Class
    Partial Public Class SwitchGlobalSetting
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Tags this table with the same "Switch" action class as the association table.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProperties As New MetaSchemaProperties
            NewProperties.ActionClass.Add("Switch")
            Return NewProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Setting_Type is an Int32 and Initial_Value a string; SettingGUID relates to
        ''' SwitchSettingDefinition and SwitchGUID to Switch in metadata. Initial_Value is the only
        ''' column built with False as the third argument.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.SettingGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_schemaRelationship:=SwitchSettingDefinition.GUIDRelationship()))
            m_DbFields.Add(New DBField(TableName, Fields.Setting_Type.ToString, True, GetType(System.Int32), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_fieldDescription:="Provides the Setting Type for the specified Switch Global Setting."))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_schemaRelationship:=Switch.GUIDRelationship(Nothing), p_fieldDescription:="Identifies the Switch for the specified Switch Global Setting."))
            m_DbFields.Add(New DBField(TableName, Fields.Initial_Value.ToString, False, GetType(System.String), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_fieldDescription:="Identifies the Initial Value for specified Switch Global Setting."))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Same lazy build as SwitchSiteAssociation.DBFields: the first read calls GetFields, and
        ''' later reads reuse the stored collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' Both rules are Cascade toward the setting definition, but toward Switch the first rule
        ''' is Cascade and the second None, so the two parents do not propagate the same changes.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            SwitchSettingDefinition.RelateToSettingGUID(dsNew, TableName, Fn(Fields.SettingGUID), Rule.Cascade, Rule.Cascade)
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.Cascade, Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' This table has no GUID column of its own, so the SettingGUID plus SwitchGUID pair is its
        ''' only unique key: one row per setting for each switch.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SettingGUID), Fn(Fields.SwitchGUID)})
        End Sub

        Public Enum Fields
            SettingGUID
            Setting_Type
            SwitchGUID
            Initial_Value
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get

        End Property

        ''' <summary>
        ''' Same lookup as the other Fn properties, built over this class's own Fields enum and
        ''' TblName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim TmpFn As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then TmpFn = TableName & "." & TmpFn
                Return TmpFn
            End Get
        End Property

        ''' <summary>
        ''' Concatenates with no spacing or quoting, exactly as SwitchSiteAssociation.SQLJoin does.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch, and provides Setting Type Initial Value for Switch Common Settings."
            End Get
        End Property

    End Class
    Partial Public Class SwitchCommonSetting
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Uses the same "Switch" action class tag as its sibling setting tables.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProperties As New MetaSchemaProperties
            NewProperties.ActionClass.Add("Switch")
            Return NewProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Unlike SwitchGlobalSetting there is no SwitchGUID column, so rows are tied only to a
        ''' setting definition.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.SettingGUID.ToString, True, GetType(System.Guid), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_schemaRelationship:=SwitchSettingDefinition.GUIDRelationship()))
            m_DbFields.Add(New DBField(TableName, Fields.Setting_Type.ToString, True, GetType(System.Int32), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_fieldDescription:="Provides the Setting Type for this Switch Common Setting."))
            m_DbFields.Add(New DBField(TableName, Fields.Initial_Value.ToString, False, GetType(System.String), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_fieldDescription:="Provides the Initial Value for the Switch Common Setting."))
            Return m_DbFields
        End Function
        ''' <summary>
        ''' Builds the collection on the first read and then returns the same instance each time
        ''' after that.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' The only foreign key is to SwitchSettingDefinition, with Cascade for both rules.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

            SwitchSettingDefinition.RelateToSettingGUID(dsNew, TableName, Fn(Fields.SettingGUID), Rule.Cascade, Rule.Cascade)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' SettingGUID alone is unique, so each setting definition has at most one common-setting
        ''' row.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SettingGUID)})
        End Sub

        Public Enum Fields
            SettingGUID
            Setting_Type
            Initial_Value
        End Enum

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get

        End Property

        ''' <summary>
        ''' Resolves a column name the same way as the other classes, optionally prefixed with
        ''' TblName and a dot.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim TmpFn As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then TmpFn = TableName & "." & TmpFn
                Return TmpFn
            End Get
        End Property

        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Setting and provides the Setting Type and Inital Value for the Switch Common Settings."
            End Get
        End Property

    End Class

    Partial Public Class PortGroup
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Tags the port group table with the "Switch" action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim NewProperties As New MetaSchemaProperties
            NewProperties.ActionClass.Add("Switch")
            Return NewProperties
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        Public Enum Fields
            GUID
            SwitchGUID
            SiteGUID
            Port_Group_Name
            Description
            Port_Range_Mask
        End Enum

        ''' <summary>
        ''' Port_Group_Name is passed a length of 50 and the Zeros default positionally. SwitchGUID
        ''' has no metadata relationship here, although CreateForeignKeyConstraints relates it in
        ''' the DataSet. SiteGUID is the reverse case: a metadata relationship, but no DataSet
        ''' foreign key.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), p_fieldDescription:="Identifies the Switch."))
            m_DbFields.Add(New DBField(TableName, Fields.SiteGUID.ToString, False, GetType(System.Guid), p_schemaRelationship:=Site.GUIDRelationship(Nothing, False), p_fieldDescription:="Identifies the Site."))
            m_DbFields.Add(New DBField(TableName, Fields.Port_Group_Name.ToString, True, GetType(System.String), 50, DbFieldDefault.Zeros, p_fieldDescription:="Provides the Port Group Name."))
            m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(System.String), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_fieldDescription:="Provides information about the Port Group - Description."))
            m_DbFields.Add(New DBField(TableName, Fields.Port_Range_Mask.ToString, False, GetType(System.String), p_fieldDefaultValue:=DbFieldDefault.Zeros, p_fieldDescription:="For managing port ranges.  This is the default mask used."))

            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazily builds the port group columns; because GetFields sets m_DbFields itself, calling
        ''' it again would replace the stored collection.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get

        End Property

        ''' <summary>
        ''' GUID is unique, and so is the SwitchGUID plus Port_Group_Name pair: two switches may
        ''' each have a group with the same name, but one switch cannot have that name twice.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Port_Group_Name)})
        End Sub


        ''' <summary>
        ''' Uses Rule.None for both rules, so changes to a switch row are not cascaded to its port
        ''' groups.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get

        End Property
        ''' <summary>
        ''' Same name lookup as the other classes; RelateToPortGroupGuid also uses it on a temporary
        ''' instance to get the GUID column name.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim TmpFn As String = DBFieldItem(WhichField).PermName

                If IncludeTableInName Then TmpFn = TableName & "." & TmpFn
                Return TmpFn
            End Get
        End Property
        ''' <summary>
        ''' Produces the table-qualified column, then the operator, then the value, with nothing
        ''' added between them.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return (Fn(WhichField, True) & [Operator] & Value)
        End Function
        ''' <summary>
        ''' Shared so other schemas can add a foreign key to PortGroup without holding an instance.
        ''' A temporary PortGroup supplies the parent table name and GUID column, the caller's
        ''' column becomes the child side, and both rules default to None.
        ''' </summary>
        Friend Shared Sub RelateToPortGroupGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_PortGroupGUIDFieldToRelate As String, Optional ByVal deleteRule As Rule = Rule.None, Optional ByVal updateRule As Rule = Rule.None)
            Dim tmpPortGroup As New PortGroup
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tmpPortGroup.TableName, p_PortGroupGUIDFieldToRelate, tmpPortGroup.Fn(Fields.GUID), deleteRule, "", updateRule)

        End Sub
        ''' <summary>
        ''' Builds the metadata relationship other tables attach to their port group GUID columns,
        ''' keyed on GUID and naming Port_Group_Name as its single extra column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim tmpPortGroup As New PortGroup
            Return New DBField.SchemaRelationship(tmpPortGroup, Fields.GUID.ToString, New String() {Fields.Port_Group_Name.ToString})

        End Function
        ''' <summary>
        ''' Returns True, so this table is marked visible in the same way as the two setting tables.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Switch and provides the Port Group Name and Description."
            End Get
        End Property


    End Class

End Namespace

' Defines the schema metadata for three related tables: switch script parameters,
' switch-script-to-workflow associations, and the per-association field rows. Each class builds
' its DBFieldCollection lazily through DBFields and caches it in m_DbFields; Fn, DBFieldItem and
' SQLJoin all read column names from that cached collection. The IClsDatabaseSchema methods add
' constraints and indexes to a DataSet that must already hold each table under TableName. Foreign
' keys point to parent tables: parameters and associations to SwitchScriptMain, associations to
' WorkFlowMain, and field rows to SwitchScriptWorkFlowAssociation, so those parent tables have to
' be in the same DataSet.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class SwitchScriptParameter
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Returns a new MetaSchemaProperties on each call, with "Switch" as its only ActionClass
        ''' entry, so callers never share or mutate a cached instance.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim meta As New MetaSchemaProperties
            meta.ActionClass.Add("Switch")
            Return meta
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Builds the thirteen parameter columns in the order they are added. ScriptGUID carries
        ''' SwitchScriptMain.GUIDRelationship so the column is tied to the script table. GetFields
        ''' assigns m_DbFields itself as well as returning it, so calling it again would replace any
        ''' collection already cached.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.ScriptGUID.ToString, True, GetType(Guid), , , SwitchScriptMain.GUIDRelationship))
            m_DbFields.Add(New DBField(TableName, Fields.Parameter_Name.ToString, True, GetType(String), 255, , , , , "Provides the Parameter Name."))
            m_DbFields.Add(New DBField(TableName, Fields.SortPosition.ToString, True, GetType(Integer), , , , , , "Provides the Sort Position."))
            m_DbFields.Add(New DBField(TableName, Fields.IsOptional.ToString, True, GetType(Boolean), , , , , , "Data is not required for the selected Parameter."))
            m_DbFields.Add(New DBField(TableName, Fields.IsByRef.ToString, True, GetType(Boolean), , , , , , "This reference is used internally by WOPR."))
            ' This is the only parameter column given a default (DbFieldDefault.DefaultFalse), and
            ' its description is left empty.
            m_DbFields.Add(New DBField(TableName, Fields.Ignore_On_Change.ToString, False, GetType(Boolean), , DbFieldDefault.DefaultFalse, , , , ""))
            m_DbFields.Add(New DBField(TableName, Fields.DefaultValue.ToString, False, GetType(String), 255, , , , , "Provides the Default Value."))
            m_DbFields.Add(New DBField(TableName, Fields.Data_Type.ToString, False, GetType(String), 64, , , , , "Provides the Data Type."))
            m_DbFields.Add(New DBField(TableName, Fields.RelatedCAIRSTable.ToString, False, GetType(String), 256, , , , , "Provides the Related Cairs Table."))
            m_DbFields.Add(New DBField(TableName, Fields.RelatedCAIRSField.ToString, False, GetType(String), 256, , , , , "Provides the Related Cairs Field."))
            m_DbFields.Add(New DBField(TableName, Fields.Needs_Original_Value.ToString, False, GetType(Boolean), , , , , , "If True on a modify action, the original value is needed instead of the current value."))
            m_DbFields.Add(New DBField(TableName, Fields.Parameter_Display_Name.ToString, False, GetType(String), 100, , , , , "Provides the Parameter Display Name."))
            m_DbFields.Add(New DBField(TableName, Fields.Parameter_Help.ToString, False, GetType(String), , , , , , "Provides Help for Switch Script Parameter."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Lazy cache: GetFields runs only on the first access, and later reads return the same
        ''' collection. Every lookup through DBFieldItem and Fn goes through this getter.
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
        ''' Cascades both delete and update from the script table, so removing or re-keying a script
        ''' also removes or re-keys its parameter rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(SwitchScriptParameter.Fields.ScriptGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' No indexes are added for this table beyond those implied by its constraints.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        ''' <summary>
        ''' Each script may declare a given Parameter_Name only once. This composite key is also the
        ''' parent key that RelateToPrimaryKey points other tables at.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                New String() {Fn(SwitchScriptParameter.Fields.ScriptGUID), Fn(Fields.Parameter_Name)})
        End Sub

        ''' <summary>
        ''' Looks up the DBField by the enum member's name. This works only for members that
        ''' GetFields actually added to the collection.
        ''' </summary>
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, optionally qualified by the table. For example, with table
        ''' name "T" and PermName "SortPosition", passing True gives "T.SortPosition".
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim n As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then n = TableName & "." & n
                Return n
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the qualified column, the operator and the value with no added spaces or
        ''' quoting. For example, Parameter_Name with "=" and "'x'" gives "T.Parameter_Name='x'", so
        ''' the caller must supply any quotes or spacing the value needs.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchScriptParameter.Fields, _
                                ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Script.  Provides Parameter Name, Sort Position, Default Value, Data Type, and Parameter Display Name. Also provides Help for Switch Script Parameter."
            End Get
        End Property

        ''' <summary>
        ''' Lets another table reference a parameter row through the two-column key (ScriptGUID,
        ''' Parameter_Name). p_FieldToRelate must list the child columns in the same order. A
        ''' temporary instance is created only because Fn is an instance member. The delete and
        ''' update rules default to Rule.None, unlike the cascading defaults of
        ''' RelateToScriptWorkFlowGUID.
        ''' </summary>
        Public Shared Sub RelateToPrimaryKey(ByVal p_dsNew As DataSet, _
                                     ByVal p_TableToRelate As String, _
                                     ByVal p_FieldToRelate() As String, _
                                     Optional ByVal DeleteRule As Rule = Rule.None, _
                                     Optional ByVal UpdateRule As Rule = Rule.None)
            Dim SwitchScriptParameterTable As New SwitchScriptParameter
            ADOMod.CreateForeignKeyMultipleKeys(p_dsNew, _
                p_TableToRelate, _
                SwitchScriptParameter.TblName, _
                New String() {SwitchScriptParameterTable.Fn(Fields.ScriptGUID), SwitchScriptParameterTable.Fn(Fields.Parameter_Name)}, _
                p_FieldToRelate, _
                DeleteRule, _
                "", _
                UpdateRule)
        End Sub
        ''' <summary>
        ''' The first thirteen members name the parameter table's columns and match the DBField
        ''' entries built in GetFields.
        ''' </summary>
        Public Enum Fields
            ScriptGUID
            Parameter_Name
            SortPosition
            IsOptional
            IsByRef
            Ignore_On_Change
            DefaultValue
            Data_Type
            RelatedCAIRSTable
            RelatedCAIRSField
            Needs_Original_Value
            Parameter_Display_Name
            Parameter_Help
            ''' <summary>
            ''' GetFields adds no DBField for this member or any after it, so DBFieldItem and Fn are
            ''' not given a column to return for them by this class.
            ''' </summary>
            TABLE
            FIELD
            REPLACE_ORIG_BUTTON_REF
            DEFAULT_VALUE_OBJECT
            TableName
            FieldName
            DestinationTableName
            DestinationField
            SwitchScriptRetrieveFromTableName
            SwitchScriptRetrieveFromFieldName
            Value
            GUID
            Hidden
            inversion_flag
            Translate
            Pound_Key
            SubframeRequestName
            Button_Number
            Field_Name
            ActiveInScript
            FieldLabel
            RequestId
            RequestBtnNumber
            RequestBtnType
            ParameterName
            ParameterIOR
            CairsRelatedTable
            CairsRelatedField
            SearchItemGuid
            IsHidden
            Label
            ParamId
            LookupTable
            IsChanged
            ParamType
            LookupFieldList
            Name
            ColumnName
            FieldOriginal
            ParameterSequence
            ScriptParameterArgType
            ScriptParameterInputType
            ScriptListDefault
            ScriptListBltValues
            ValueInput2
            ValueInput1
            RestrictToSwitchAtInitializationDrivenByDataFilter
            RestrictToSwitchBasedOnArgFrom
            CreatedOn
            SwitchScriptGUID
            SwitchScriptMainGuid
            Description
            paramName
            relatedFieldGuid
            Argument
            text
        End Enum
    End Class

    Partial Public Class SwitchScriptWorkFlowAssociation
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        ''' <summary>
        ''' Same shape as the parameter class: a fresh MetaSchemaProperties tagged with the "Switch"
        ''' action class on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim meta As New MetaSchemaProperties
            meta.ActionClass.Add("Switch")
            Return meta
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' GUID is given DbFieldDefault.NewGuid so each association row gets its own key.
        ''' WorkFlowGUID, ScriptGUID and CancelScriptGUID carry relationships to their parent
        ''' tables, and both script columns use the same SwitchScriptMain relationship.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.Runtime.ToString, True, GetType(Integer), , , , , , "Provides the Runtime Information."))
            m_DbFields.Add(New DBField(TableName, Fields.WorkFlowGUID.ToString, True, GetType(Guid), , , WorkFlowMain.GUIDRelationship(Nothing), , , "Identifies the Work Flow."))
            m_DbFields.Add(New DBField(TableName, Fields.ScriptGUID.ToString, True, GetType(Guid), , , SwitchScriptMain.GUIDRelationship, , , "Indentifies the Script."))
            m_DbFields.Add(New DBField(TableName, Fields.CancelScriptGUID.ToString, True, GetType(Guid), , , SwitchScriptMain.GUIDRelationship, , , "Identifies the Cancel Script."))
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(Byte), , , , , , "Provides the Switch Type."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Same lazy caching as the parameter class: the collection is built on first read and
        ''' reused afterwards.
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
        ''' Adds three foreign keys, two of them to the same script table (the run script and the
        ''' cancel script). All use Rule.None, so parent rows are not cascaded into association
        ''' rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(SwitchScriptWorkFlowAssociation.Fields.ScriptGUID), System.Data.Rule.None, System.Data.Rule.None)
            SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(SwitchScriptWorkFlowAssociation.Fields.CancelScriptGUID), System.Data.Rule.None, System.Data.Rule.None)
            WorkFlowMain.RelateToWorkFlowGUID(dsNew, TableName, Fn(SwitchScriptWorkFlowAssociation.Fields.WorkFlowGUID), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique indexes support lookups by workflow and by script. Several associations
            ' can share either value.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.WorkFlowGUID)})
            ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.ScriptGUID)})
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' GUID is made unique because other tables refer to it: RelateToScriptWorkFlowGUID and
            ' GUIDRelationship both use it as the parent key.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' A workflow may link a given script once per Switch_Type. For example, rows with the
            ' same workflow and script and Switch_Type 1 and 2 are both accepted, but a second row
            ' with Switch_Type 1 violates the constraint.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), _
                New String() {Fn(Fields.WorkFlowGUID), Fn(Fields.ScriptGUID), Fn(Fields.Switch_Type)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as the parameter class's Fn: PermName alone, or TableName &amp; "."
        ''' &amp; PermName when qualified.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim n As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then n = TableName & "." & n
                Return n
            End Get
        End Property

        ''' <summary>
        ''' Builds "table.column" followed directly by the operator and the value, with nothing
        ''' escaped or spaced.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchScriptWorkFlowAssociation.Fields, _
                                ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Creates a single-column foreign key from p_FieldToRelate to this table's GUID. The rules
        ''' default to Cascade, so child rows follow deletes and key changes unless the caller
        ''' passes other rules.
        ''' </summary>
        Public Shared Sub RelateToScriptWorkFlowGUID(ByVal p_dsNew As DataSet, _
            ByVal p_TableToRelate As String, _
            ByVal p_FieldToRelate As String, _
            Optional ByVal DeleteRule As Rule = Rule.Cascade, _
                                Optional ByVal UpdateRule As Rule = Rule.Cascade)
            Dim SwitchScriptWorkFlowAssociationTable As New SwitchScriptWorkFlowAssociation
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, SwitchScriptWorkFlowAssociationTable.TableName, p_FieldToRelate, SwitchScriptWorkFlowAssociationTable.Fn(Fields.GUID), DeleteRule, "", _
                                    UpdateRule)
        End Sub

        ''' <summary>
        ''' Describes this table as a relationship target keyed on GUID, with Runtime as the
        ''' associated column list. SwitchScriptWorkFlowAssociationFld uses it when defining its
        ''' ScriptWorkFlowGUID column.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim WorkFlowRuns As New SwitchScriptWorkFlowAssociation
            Return New DBField.SchemaRelationship(WorkFlowRuns, Fields.GUID.ToString, New String() {Fields.Runtime.ToString})
        End Function

        ''' <summary>
        ''' Association tables report False here, while the parameter table reports True.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Estalishes an Association between Switch Script, Cancel Script, and Work Flow. Identifes the Work Flow and the Script. Provides Run Time Information"
            End Get
        End Property
        ''' <summary>
        ''' Each member's name matches a column added in GetFields, which is what lets DBFieldItem
        ''' find it by ToString.
        ''' </summary>
        Public Enum Fields
            GUID
            Runtime
            WorkFlowGUID
            ScriptGUID
            CancelScriptGUID
            Switch_Type
        End Enum
    End Class

    Partial Public Class SwitchScriptWorkFlowAssociationFld
        Implements IClsDatabaseSchema
        Implements IClsDataDefinition

        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim meta As New MetaSchemaProperties
            meta.ActionClass.Add("Switch")
            Return meta
        End Function

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Defines four columns. ScriptWorkFlowGUID links each row to an association through
        ''' SwitchScriptWorkFlowAssociation.GUIDRelationship, and the table and field names are
        ''' limited to 256 characters.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.ScriptWorkFlowGUID.ToString, True, GetType(Guid), , , SwitchScriptWorkFlowAssociation.GUIDRelationship))
            m_DbFields.Add(New DBField(TableName, Fields.Script_Parameter_SortPosition.ToString, True, GetType(Integer), , , , , , "Provides the Sort Position for the Script Parameter."))
            m_DbFields.Add(New DBField(TableName, Fields.CAIRS_Table_Name.ToString, True, GetType(String), 256, , , , , "Provides the Table Name."))
            m_DbFields.Add(New DBField(TableName, Fields.CAIRS_Field_Name.ToString, True, GetType(String), 256, , , , , "Provides the Field Name."))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Built once on first access and then reused, as in the other two classes.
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
        ''' Cascades both delete and update from the association's GUID, so removing an association
        ''' also removes its field rows.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            SwitchScriptWorkFlowAssociation.RelateToScriptWorkFlowGUID(dsNew, TableName, Fn(SwitchScriptWorkFlowAssociationFld.Fields.ScriptWorkFlowGUID), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
        End Sub

        ''' <summary>
        ''' No indexes are added here.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ' Within one association each Script_Parameter_SortPosition may appear only once. For
            ' example, two rows for the same association both at position 3 are rejected.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(SwitchScriptWorkFlowAssociationFld.Fields.ScriptWorkFlowGUID), Fn(SwitchScriptWorkFlowAssociationFld.Fields.Script_Parameter_SortPosition)})
        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields.Item(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Qualified names use this table's TableName, not the association table's, even though the
        ''' rows belong to an association.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim n As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then n = TableName & "." & n
                Return n
            End Get
        End Property

        ''' <summary>
        ''' Value is appended verbatim after the qualified column and operator, so the caller must
        ''' supply any quoting.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchScriptWorkFlowAssociationFld.Fields, _
                                ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Field rows are marked as not visible to the user, the same as their parent associations.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Identifies the Script Flow.  Provides the Sort Position for the Script Parameter, Table Name, and Filed Name."
            End Get
        End Property

        ''' <summary>
        ''' These four members cover every column GetFields adds, so each one resolves through
        ''' DBFieldItem.
        ''' </summary>
        Public Enum Fields
            ScriptWorkFlowGUID
            Script_Parameter_SortPosition
            CAIRS_Table_Name
            CAIRS_Field_Name
        End Enum
    End Class

End Namespace

' Describes the main switch script table: its seventeen columns, two enum-backed dropdowns, its
' unique keys, and the helpers other schemas use to point at a script's GUID. DBFields builds the
' column list once and caches it, and DBFieldItem, Fn and SQLJoin read names back from that cache
' by Fields member. The table declares no foreign keys of its own. Dependent tables, such as
' SwitchScriptCode, call RelateToScriptGUID for their constraint and GUIDRelationship for their
' column definition. CreateTableConstraints expects a DataSet that already holds a table named by
' TableName.
Option Explicit On
Option Strict On

Imports Unique.Meta.DBSchema
Imports Unique.Utilities


Namespace Schema

    Partial Public Class SwitchScriptMain
        Implements IClsDatabaseSchema, IClsDataDefinition

        ''' <summary>
        ''' Returns a new object on each call, tagged with the Switch action class.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim SchemaProps As New MetaSchemaProperties

            ' CAIRS Action Class
            '===================
            SchemaProps.ActionClass.Add("Switch")

            Return SchemaProps
        End Function

        Public ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property


        ''' <summary>
        ''' Builds 17 columns: one for each Fields member from GUID through Script_Help, plus
        ''' AddAtEnd and MOPCodeName. The other 27 members of Fields have no column in this
        ''' collection.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            ' GUID passes Nothing for the default and the description, while the other
            ' positionally built columns pass DbFieldDefault.User.
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), 0, Nothing, Nothing, Nothing, Nothing, Nothing, False, Nothing, False, Nothing, Nothing))

            ' Script_Category (size 200) and Script_Name (size 150) together form the composite
            ' unique key set in CreateTableConstraints.
            m_DbFields.Add(New DBField(TableName, Fields.Script_Category.ToString(), True, GetType(String), 200, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides the Script Category.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Script_Name.ToString(), True, GetType(String), 150, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides  the Script Name.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.IsPublic.ToString(), True, GetType(Boolean), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "If Is Public is True then the Script can be used from cairs.net.", False, Nothing, False, Nothing, Nothing))

            ' SetCategory and SwitchType are Byte columns that get a DropdownManager built from an
            ' enum type. The manager is assigned before Add, so the collection receives the
            ' configured field.
            Dim PubField As New DBField(TableName, Fields.SetCategory.ToString(), False, GetType(Byte), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "", False, Nothing, False, Nothing, Nothing)
            PubField.DropdownManager = DropdownManagerForSetCategory()
            m_DbFields.Add(PubField)

            m_DbFields.Add(New DBField(TableName, Fields.ReleasePhase.ToString(), True, GetType(Byte), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides the Release Phase of the Switch Script Release.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Last_Updated_Date.ToString(), True, GetType(DateTime), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides the Date and time of the Last Update.", False, Nothing, False, Nothing, Nothing))

            Dim typeField As New DBField(TableName, Fields.SwitchType.ToString(), False,
                                        GetType(Byte), 0, DbFieldDefault.User, Nothing, Nothing, Nothing,
                                        "Provides the Switch Type.", False, Nothing, False, Nothing, Nothing)

            typeField.DropdownManager = DropdownManagerForSwitchType()
            m_DbFields.Add(typeField)

            m_DbFields.Add(New DBField(TableName, Fields.RoutingConfiguration.ToString(), False, GetType(Byte), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides the Routing  Configuration.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.DefaultWorkOrderRuntime.ToString(), False, GetType(Byte), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides the Default Work Order Runtime.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.DataRowState.ToString(), False, GetType(Byte), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides the Data Row State.", False, Nothing, False, Nothing, Nothing))

            ' RelatedCAIRSTable is text of size 256; Related_WorkFlow_Type is an Integer, and
            ' Related_WorkFlow_Name is text of size 80.
            m_DbFields.Add(New DBField(TableName, Fields.RelatedCAIRSTable.ToString(), False, GetType(String), 256, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides information about the Related CAIRS Table.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Related_WorkFlow_Type.ToString(), False, GetType(Integer), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides information about the Related Work Flow Table.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Related_WorkFlow_Name.ToString(), False, GetType(String), 80, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides information about the Related Work Flow Name.", False, Nothing, False, Nothing, Nothing))

            m_DbFields.Add(New DBField(TableName, Fields.Script_Help.ToString(), False, GetType(String), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Provides Help for Switch Script Information.", False, Nothing, False, Nothing, Nothing))

            ' Set for scripts that run after the other scripts of a change; an added row picks only scripts without it.
            m_DbFields.Add(New DBField(TableName, Fields.AddAtEnd.ToString(), False, GetType(Boolean), 0, DbFieldDefault.User, Nothing, Nothing, Nothing, "Runs the script after the other scripts of the change.", False, Nothing, False, Nothing, Nothing))

            ' MOPCodeName (named by the client's ConfiguredSetDevice, which removes the scripts whose MOP code name holds the primary key code); nullable, session-8 ruling.
            m_DbFields.Add(New DBField(TableName, Fields.MOPCodeName.ToString, False, GetType(String), p_maxLength:=100, p_fieldDescription:="The MOPCode Name of the switch script (named by the client's set management)."))
            ' This is the same reference now held in m_DbFields, so DBFields storing it again
            ' changes nothing.
            Return m_DbFields
        End Function


        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' The first read builds the list; later reads reuse the same instance.
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

            ' A Script_Name may repeat across categories but may appear only once per
            ' Script_Category. For example, two rows both named Reset conflict only if their
            ' Script_Category values match.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName),
                                                           New String() {Fn(Fields.Script_Category),
                                                                         Fn(Fields.Script_Name)})

            ' GUID is unique on its own as well. It is the column that RelateToScriptGUID and
            ' GUIDRelationship point other tables at.
            Unique.Utilities.ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})

        End Sub

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property
        ''' <summary>
        ''' Returns the column's PermName, prefixed with TableName and a dot when IncludeTableInName
        ''' is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get

                Dim FieldName As String = Me.DBFieldItem(WhichField).PermName
                If IncludeTableInName = True Then
                    FieldName = TableName & "." & FieldName
                End If

                Return FieldName
            End Get
        End Property

        ''' <summary>
        ''' Joins the pieces exactly as passed, with no spaces or quoting: (Fields.Script_Name, "
        ''' LIKE ", "'A%'") gives the qualified Script_Name column, then " LIKE ", then 'A%'.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

        ''' <summary>
        ''' Creates a throwaway SwitchScriptMain only to read TableName and the stored name of GUID,
        ''' then links p_FieldToRelate in p_TableToRelate to that column. Both rules default to
        ''' Rule.None; SwitchScriptCode passes Rule.Cascade for both. Both tables must already be in
        ''' p_dsNew.
        ''' </summary>
        Public Shared Sub RelateToScriptGUID(p_dsNew As DataSet, p_TableToRelate As String, p_FieldToRelate As String, Optional DeleteRule As Rule = Rule.None, Optional UpdateRule As Rule = Rule.None)
            Dim tblen As New SwitchScriptMain
            Unique.Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tblen.TableName, p_FieldToRelate, tblen.Fn(Fields.GUID), DeleteRule, "", UpdateRule)
        End Sub

        ''' <summary>
        ''' Builds the relationship from raw enum text, with GUID as the key and Script_Name as the
        ''' shown column, rather than from the PermName values that Fn returns. Because it is
        ''' Friend, only code in this assembly can call it.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            ' Used for define structure relationship from other tables.
            Dim sc As New SwitchScriptMain
            Return New DBField.SchemaRelationship(sc, Fields.GUID.ToString, New String() {Fields.Script_Name.ToString})
        End Function

        Public ReadOnly Property VisibleToUser As Boolean
            Get
                Return True
            End Get
        End Property


        Public ReadOnly Property Description() As String
            Get
                Return "Provides Script Category and Name, Date and Time of Most Recent Update, Switch Type, Routing Configuration, Data Row State, Related Work Flow Table and Name, and provides Help for Switch Script."
            End Get
        End Property


        ''' <summary>
        ''' Each call returns a new manager over DTO.Table.Switch.SwitchType. GetFields calls it
        ''' once per build, for the SwitchType column.
        ''' </summary>
        Public Shared Function DropdownManagerForSwitchType() As DBField.DropdownManagerClass
            Dim dropdownManager As New DBField.DropdownManagerClass(GetType(DTO.Table.Switch.SwitchType))
            Return dropdownManager
        End Function
        ''' <summary>
        ''' Each call returns a new manager over SetType.CategoryType, used by GetFields for the
        ''' SetCategory column.
        ''' </summary>
        Public Shared Function DropdownManagerForSetCategory() As DBField.DropdownManagerClass
            Dim dropdownManager As New DBField.DropdownManagerClass(GetType(SetType.CategoryType))
            Return dropdownManager
        End Function
        ''' <summary>
        ''' Member names are the keys GetFields gives each column. Renaming a member therefore
        ''' changes the key DBFieldItem looks up and the text GUIDRelationship passes.
        ''' </summary>
        Public Enum Fields
            GUID
            Script_Category
            Script_Name
            IsPublic
            SetCategory
            ReleasePhase
            Last_Updated_Date
            SwitchType
            RoutingConfiguration
            DefaultWorkOrderRuntime
            DataRowState
            RelatedCAIRSTable
            Related_WorkFlow_Type
            Related_WorkFlow_Name
            Script_Help
            Table
            ButtonNumber
            display_order
            category
            RequestId
            MOPCodeName
            ScriptTypeGuid
            ScriptId
            IsExtension
            ScriptName
            ScriptDescription
            Command
            SoftwareVersion
            ScriptTableName
            ScriptStatus
            TableName
            ScriptType
            SwitchGUID
            SearchGUID
            SearchName
            CreatedBy
            CreatedOn
            ModifiedBy
            ModifiedOn
            Seq
            ScriptReqStatus
            ScriptParameters
            IgnoreDelayEndTime
            AddAtEnd
        End Enum

        ''' <summary>
        ''' Codes a script's MOPCodeName holds. PrimaryKey marks the scripts written for the set's
        ''' primary key (its primary number button); the client removes those when the set's switch
        ''' unit and category both change.
        ''' </summary>
        Public NotInheritable Class MOPCodeNames
            ''' <summary>
            ''' Ten characters, well within the size of 100 given to MOPCodeName.
            ''' </summary>
            Public Const PrimaryKey As String = "PrimaryKey"
        End Class
    End Class
End Namespace

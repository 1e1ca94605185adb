' Describes the ExpansionModule table (GUID key, 25-character Expansion_Module text, Switch_Type
' byte) for both schema creation and data definition. DBFields builds the field collection lazily
' into m_DbFields, and every name lookup (DBFieldItem, Fn, SQLJoin, the constraint builder)
' resolves through it to PermName. Schema setup puts a unique constraint on GUID in the DataSet.
' Other tables point at that GUID through RelateToExpansionModule or describe the link with
' GUIDRelationship. The nested dropdown manager queries the table directly and shows Switch_Type
' through the SwitchType enum.
Imports System.Data
Imports System.Data.SqlClient

Imports Utilities = Unique.Utilities
Imports Unique.Utilities

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO.Table

Namespace Schema
    Public Class ExpansionModule
        Implements IClsDatabaseSchema, IClsDataDefinition

        Private m_DbFields As DBFieldCollection
        Public Const TblName As String = "ExpansionModule"

        '//NOTE that the order below needs to be the same across: DBFieldDefinition
        Public Enum Fields
            GUID
            Expansion_Module
            Switch_Type

        End Enum

        ''' <summary>
        ''' Fn returns the PermName of Expansion_Module for the sync's needed-field list; calling it
        ''' forces the field collection to be built.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim MetaProps As New Unique.Meta.DBSchema.MetaSchemaProperties

            'Set Action Classes so that this schema has the proper permissions
            MetaProps.ActionClass.Add("SetManagement")
            MetaProps.SwitchSyncProps.FieldsNeededBySync.Add(Fn(Fields.Expansion_Module))

            Return MetaProps
        End Function

        Public ReadOnly Property TableName() As String
            Get
                Return TblName
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            m_DbFields = New DBFieldCollection

            '//for cairs.net 2.0
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid), 0, DbFieldDefault.NewGuid))
            m_DbFields.Add(New DBField(TableName, Fields.Expansion_Module.ToString, True, GetType(System.String), 25,
                                       p_fieldDescription:=""))
            ' Switch_Type defaults to zero and takes its dropdown from
            ' Switch.DropdownManagerForSwitchType.
            m_DbFields.Add(New DBField(TableName, Fields.Switch_Type.ToString, True, GetType(Byte), 0, DbFieldDefault.Zero,
                                       p_fieldDescription:="", p_dropdownClass:=Switch.DropdownManagerForSwitchType))

            Return m_DbFields
        End Function

        Public ReadOnly Property DBFields() As DBFieldCollection
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If

                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' The DataSet must already hold a table named ExpansionModule. The unique constraint makes
        ''' GUID the key that RelateToExpansionModule references.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})
        End Sub

        ''' <summary>
        ''' This table declares no foreign keys of its own; other tables relate to it through
        ''' RelateToExpansionModule.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        End Sub

        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

        End Sub

        ''' <summary>
        ''' The constructor sets m_hasCustomDropdown, marking this manager as one that supplies its
        ''' own query in CustomDropdown.
        ''' </summary>
        Friend Class DropdownExpansionModule
            Inherits DBField.DropdownManagerClass

            Public Sub New()
                m_hasCustomDropdown = True
            End Sub

            ''' <summary>
            ''' The command reads SELECT GUID, Expansion_Module, &lt;Switch_Type expression&gt; FROM
            ''' ExpansionModule, with every name resolved to its PermName through a fresh
            ''' ExpansionModule instance.
            ''' </summary>
            Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
                '//this dropdown command is used by both CustomDropdown and Filterable Dropdown.  
                '//It will include all of the required fields for each of those dropdowns
                Dim cmdBuilder As ICommandBuilder

                Dim daoMan As IDAOManager = DAOFactory.CreateGeneralDAOManager(Nothing)
                Dim expMod As New ExpansionModule
                cmdBuilder = daoMan.CreateCommandBuilder

                cmdBuilder.AddSelectClause()
                cmdBuilder.AddRawSQLText(expMod.Fn(Fields.GUID))
                cmdBuilder.AddCommaToSQLText()
                cmdBuilder.AddRawSQLText(expMod.Fn(Fields.Expansion_Module))
                cmdBuilder.AddCommaToSQLText()

                Dim enumType As Type
                Dim swtField As String

                enumType = GetType(DTO.Table.Switch.SwitchType)
                swtField = expMod.Fn(Fields.Switch_Type)
                ' Both the source column and the alias are the Switch_Type PermName. The
                ' SwitchType enum type and the text "(Unknown)" are passed to the helper that
                ' builds the expression.
                cmdBuilder.AddRawSQLText(ADOMod.CreateViewFieldFromEnum(swtField, swtField, enumType, "(Unknown)"))

                cmdBuilder.AddFromClause()
                cmdBuilder.AddRawSQLText(expMod.TableName)

                ' The command is disposed by Using once FillDataTable has filled a table named
                ' ExpansionModule.
                Using dbCmd As System.Data.Common.DbCommand = cmdBuilder.BuildDbCommand(True)
                    Return daoMan.FillManager.FillDataTable(dbCmd, expMod.TableName, False, False)
                End Using
            End Function

        End Class

        ''' <summary>
        ''' Adds a foreign key from p_TableToRelate's column to ExpansionModule.GUID. Both tables
        ''' must already be in p_dsNew. With the default Rule.None, deleting or changing a module
        ''' takes no action on the related rows.
        ''' </summary>
        Friend Shared Sub RelateToExpansionModule(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_ExpModGUIDFieldToRelate As String,
            Optional ByVal deleteRule As Rule = Rule.None, Optional ByVal updateRule As Rule = Rule.None)

            Dim emObject As New ExpansionModule
            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, emObject.TableName, p_ExpModGUIDFieldToRelate, emObject.Fn(Fields.GUID), deleteRule, "", updateRule)
        End Sub

        ''' <summary>
        ''' Builds a relationship keyed on GUID that carries Expansion_Module and Switch_Type as the
        ''' fields tied to that key.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim emObject As New ExpansionModule
            Return New DBField.SchemaRelationship(emObject, Fields.GUID.ToString, {Fields.Expansion_Module.ToString, Fields.Switch_Type.ToString})
        End Function

        '//PermName based
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return Me.DBFields.Item(WhichField.ToString)
            End Get
        End Property

        '//This function was moved from Aliases to this inherited class. This change
        '//  also created a Meta File. Removed Aliases references
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim Purename As String

                ' Example: Fields.GUID with IncludeTableInName True gives "ExpansionModule."
                ' followed by GUID's PermName.
                Purename = DBFieldItem(WhichField).PermName

                If IncludeTableInName = True Then
                    Return Me.TableName & "." & Purename
                Else
                    Return Purename
                End If
            End Get
        End Property

        ''' <summary>
        ''' Joins the qualified name, the operator and the value exactly as passed, with no spacing
        ''' or quoting added.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        '//DB fields interface
        Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Both interface members forward here, so DataFields and DBFields share the one
                ' cached collection.
                Return DBFields
            End Get
        End Property

        Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TableName
            End Get
        End Property

        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                'Just leave this "blank" at this time
                Return ""
            End Get
        End Property

    End Class
End Namespace

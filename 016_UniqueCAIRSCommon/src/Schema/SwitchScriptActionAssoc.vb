' Defines a hidden link table that attaches scripts to a switch action, with Process_Order per
' script. Fields are built by GetFields and cached by DBFields, and Fn maps Fields members to
' column names. The pair of action and script is unique, so a script appears at most once per
' action. The script field uses DropDownManagerScripts, which fills its choices from the
' SwitchScriptActionAssociation view, filtered by the action GUID of the row being edited. Foreign
' keys cascade from both the action and the script.
Option Explicit On

Imports Unique.CoreBase.ClsClientGeneralInterface
Imports Unique.Utilities.DBField.DropDownInfo
Imports Unique.Utilities.DBField
Imports Unique.CoreBase.ClsCoreBase
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Utility
Imports Unique.Utilities.EasyProxy
Imports Unique.Utilities.ADOProxy
Imports Unique.Utilities.EasyDS
Imports System.Data.SqlTypes

Namespace Schema
    Partial Public Class SwitchScriptActionAssoc : Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition


#Region "Meta Properties"
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New MetaSchemaProperties
            p.ActionClass.Add("Switch")
            Return p
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return SwitchScriptActionAssoc.TblName
            End Get
        End Property
#End Region
#Region "Fields"
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchActionGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.[True]))
            ' Besides the view relationship, this field gets the custom DropDownManagerScripts, so
            ' its choices depend on the row's action.
            m_DbFields.Add(New DBField(TableName, Fields.SwitchScriptGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.[True], View.SwitchScriptActionAssociation.GUIDRelationship(), , , , , New DropDownManagerScripts()))

            ' Process_Order is a required Integer, and no constraint makes it unique, so two
            ' scripts under one action may share an order value.
            m_DbFields.Add(New DBField(TableName, Fields.Process_Order.ToString, True, GetType(Integer), , DbFieldDefault.[True]))
            Return m_DbFields
        End Function
#End Region


#Region "DBField Related properties"
        Private m_DbFields As Utilities.DBFieldCollection
        Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

#Region "Create Constraints"
        Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
            ' Unique on the action and script pair; one script may still belong to many actions.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchActionGUID), Fn(Fields.SwitchScriptGUID)})
        End Sub

        ''' <summary>
        ''' Private drop-down manager used only by the SwitchScriptGUID field. Its constructor sets
        ''' the base flag that marks it as supplying its own CustomDropdown.
        ''' </summary>
        Private Class DropDownManagerScripts : Inherits DBField.DropdownManagerClass
            Public Sub New()
                MyBase.New()
                m_hasCustomDropdown = True
            End Sub
            Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
                Dim lssav As New View.SwitchScriptActionAssociation
                Dim lscriptFromClause As String = lssav.ViewName
                Dim lscriptDescColName As String = lssav.Fn(View.SwitchScriptActionAssociation.Fields.Script_Name)
                ' Reads the action GUID from the model state, keyed by the view's SwitchActionGUID
                ' column name. This makes the list follow the action chosen on the current row;
                ' the value is Nothing when that key is absent.
                Dim lSwitchActionGUID As Object = dropArgs.ModelState.HashTable(lssav.Fn(View.SwitchScriptActionAssociation.Fields.SwitchActionGUID))
                Dim lScriptsSearchGroup As New Group
                ' Builds a single equality filter on the view's action GUID, typed as DbType.Guid.
                lScriptsSearchGroup.AddItemToSearch(New Item(lssav.Fn(View.SwitchScriptActionAssociation.Fields.SwitchActionGUID), "=", lSwitchActionGUID, DbType.Guid))
                ' Selects the literal GUID column and the script name column from the view, with
                ' each column name wrapped in brackets.
                Dim lselectFromClause As String = String.Format("SELECT [{0}], [{1}] FROM {2}", "GUID", lscriptDescColName, lscriptFromClause)
                Dim lorderBy As String = " ORDER BY " & lssav.Fn(View.SwitchScriptActionAssociation.Fields.Script_Name)
                Dim fillTableArgs As New Unique.Utilities.DBField.DropdownManagerClass.FillTableArgs With {.SearchGroup = lScriptsSearchGroup, .SelectFromClause = lselectFromClause, .OrderByClause = lorderBy}
                ' FillTablePointer is a delegate supplied by the caller, which runs the query
                ' built from the search group, the select clause and the order clause.
                Dim lhd As DataTable = dropArgs.FillTablePointer.Invoke(fillTableArgs)
                ' The drop-down consumer reads ValueKEY and DataVALUE, so the GUID and script name
                ' columns are renamed to match. A missing column here would fail at this point.
                lhd.Columns("GUID").ColumnName = "ValueKEY"
                lhd.Columns(lscriptDescColName).ColumnName = "DataVALUE"
                Return lhd
            End Function
        End Class

        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Both links cascade: removing an action or a script removes the association rows that
            ' point at it.
            SwitchAction.RelateToGUID(dsNew, TableName, Fn(Fields.SwitchActionGUID))
            SwitchScriptMain.RelateToScriptGUID(dsNew, TableName, Fn(Fields.SwitchScriptGUID), Rule.Cascade, Rule.Cascade)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on SwitchActionGUID, which covers loading all scripts of one
            ' action.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchActionGUID)})
        End Sub

#End Region  'Create constraints

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Returns the field's PermName, prefixed with the table name and a dot when
                ' requested.
                Dim lfn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    lfn = TableName & "." & lfn
                End If
                Return lfn
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Table containing the relationships between a script action and which scripts to run"
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Returns False, marking this link table as not shown to users, unlike the other switch
        ''' schemas.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

        ''' <summary>
        ''' Gives child tables a foreign key to this table's GUID, with Rule.Cascade for both delete
        ''' and update.
        ''' </summary>
        Overloads Public Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
            Dim lSsav As New SwitchScriptActionAssoc
            CreateForeignKey(p_dsNew, p_TableToRelate, lSsav.TableName, p_FieldToRelate, lSsav.Fn(Fields.GUID), Rule.Cascade, , Rule.Cascade)
        End Sub

        Public Enum Fields
            GUID
            SwitchActionGUID
            SwitchScriptGUID
            Process_Order
            ScriptGUID
        End Enum
    End Class
End Namespace
'Namespace Unique.CAIRS.Common.Schema

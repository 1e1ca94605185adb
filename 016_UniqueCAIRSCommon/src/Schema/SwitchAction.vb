' Defines the switch action table, where each row names an action for a switch and carries a byte
' CairsAction and an optional SetCategory. Fields are built by GetFields and cached by DBFields;
' Fn turns Fields members into column names for the constraints and indexes. The composite unique
' key on switch, name and category lets one switch reuse an action name only under a different
' category. RelateToGUID is how child tables, such as the script association table, point at an
' action with cascade rules.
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
    Partial Public Class SwitchAction : Implements IClsDatabaseSchema, Unique.Utilities.IClsDataDefinition


#Region "Meta Properties"
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim p As New MetaSchemaProperties
            p.ActionClass.Add("Switch")
            Return p
        End Function

        Public ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return SwitchAction.TblName
            End Get
        End Property
#End Region
#Region "Fields"
        ''' <summary>
        ''' Builds the five columns named by the first five Fields members.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            m_DbFields = New Utilities.DBFieldCollection
            m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))
            m_DbFields.Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(System.Guid), , DbFieldDefault.[True]))
            m_DbFields.Add(New DBField(TableName, Fields.Action_Name.ToString, True, GetType(String), 100, DbFieldDefault.[True]))
            m_DbFields.Add(New DBField(TableName, Fields.CairsAction.ToString, True, GetType(Byte), , DbFieldDefault.[True]))
            ' SetCategory is a Byte that takes part in both the composite unique key and the
            ' index.
            m_DbFields.Add(New DBField(TableName, Fields.SetCategory.ToString, False, GetType(Byte), , DbFieldDefault.[True]))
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
            ' Example: for one switch, rows named "Backup" with SetCategory 1 and with SetCategory
            ' 2 can both exist, but a second "Backup" with SetCategory 1 breaks this constraint.
            CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.Action_Name), Fn(Fields.SetCategory)})
        End Sub


        Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            ' Relates SwitchGUID to the switch table with Rule.None for both delete and update, so
            ' changes to a switch are not cascaded to its actions.
            Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID), Rule.None, Rule.None)
        End Sub
        Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' Non-unique index on switch and category, which covers reading all actions of one
            ' switch in a given category.
            CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.SwitchGUID), Fn(Fields.SetCategory)})
        End Sub

#End Region  'Create constraints

        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the PermName of the field, prefixed with the table name and a dot when
        ''' IncludeTableInName is True.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim lfn As String = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then
                    lfn = TableName & "." & lfn
                End If
                Return lfn
            End Get
        End Property
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            ' Concatenates the parts verbatim, so Value must already be valid SQL.
            Return Fn(WhichField, True) & [Operator] & Value
        End Function
        Public ReadOnly Property Description() As String
            Get
                Return "Defines the relationship between a Switch and the scripts"
            End Get
        End Property
#End Region
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        ''' <summary>
        ''' Uses Rule.Cascade for both delete and update, unlike this table's own link to Switch. A
        ''' child row therefore follows its action when the action is removed or its GUID changes.
        ''' </summary>
        Overloads Public Shared Sub RelateToGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_FieldToRelate As String)
            Dim lSA As New SwitchAction
            CreateForeignKey(p_dsNew, p_TableToRelate, lSA.TableName, p_FieldToRelate, lSA.Fn(Fields.GUID), Rule.Cascade, , Rule.Cascade)
        End Sub

        ''' <summary>
        ''' Only the first five members are used by GetFields.
        ''' </summary>
        Public Enum Fields
            GUID
            SwitchGUID
            Action_Name
            CairsAction
            SetCategory
            _1
            _4
        End Enum
    End Class
End Namespace
'Namespace Unique.CAIRS.Common.Schema

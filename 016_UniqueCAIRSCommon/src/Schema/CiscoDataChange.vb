Option Strict On
Option Explicit On

Imports System.Collections.Generic
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.DBField
Imports Unique.Utilities.TypeUtils
Imports Unique.Meta.DBSchema

Namespace Schema
''' <summary>
''' Schema for the Cisco_Data_Change table, which holds the switch change-queue position used
''' between syncs. The unique SwitchGuid keeps one row per switch.
''' </summary>
Public Class CiscoDataChange
    Implements IClsDatabaseSchema, IClsDataDefinition

    'TableName is defined in the schema framework.  Changes to the TBLName must also be made in Inheriting classes.  TableName is required and defined in IClsDatabaseSchema.
    'All DB Fields must have an associated Enum value so that the columns are known across all components.
    'All DB Fields must define their column name and DB Type.  Optional items such as Length, Nullable and IsGUIDRelated have default values if not set.
    Public Const TblName As String = "Cisco_Data_Change"


#Region "DB Fields Definition"
#Region "Add/Remove DB Fields"

    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection
        'Add all non-relational fields first
        m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(Guid), , DbFieldDefault.NewGUID))
        m_DbFields.Add(New DBField(TableName, Fields.SwitchGuid.ToString, True, GetType(Guid), , , , , , "Reference to the switch related to the Phone Model."))
        m_DbFields.Add(New DBField(TableName, Fields.Last_Update_Date.ToString, True, GetType(Date), , , , , , "Time of last update."))
        m_DbFields.Add(New DBField(TableName, Fields.Queue_Id.ToString, True, GetType(String), 255, , , , , "ID assigned by the AXL Service for all changes. This is regenerated when the AXL service is restarted."))
        m_DbFields.Add(New DBField(TableName, Fields.First_Change_Id.ToString, True, GetType(String), , , , , , "ID assigned by the AXL Service indicating the first change to have occurred."))
        m_DbFields.Add(New DBField(TableName, Fields.Last_Change_Id.ToString, True, GetType(String), , , , , , "ID assigned by the AXL Service indicating the last change to have occurred."))
        ' This is the value to advance after each sync, per its field description. The three
        ' change IDs are kept as strings.
        m_DbFields.Add(New DBField(TableName, Fields.Next_Start_Change_Id.ToString, True, GetType(String), , , , , , "ID assigned by the AXL Service that will be applied to the next change in the Cisco switch. This is the ID used to lookup the next set of changes for the syncs.  This should be updated after every sync."))


        Return m_DbFields
    End Function
#End Region
#End Region


    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim MetaProperties As New MetaSchemaProperties
        ' Returns properties with no action class, unlike the template table.
        Return MetaProperties
    End Function


    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    Private m_DbFields As DBFieldCollection 'you can cache the fields and overwrite one themebers edits when they are done but I'm avoiding this now to save memory until someone needs it
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' The field collection is built lazily once per instance and then reused, so any edits
            ' persist until the instance is discarded.
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Column names come from these member names via ToString, so a rename breaks existing data.
    ''' Only adding members is safe.
    ''' </summary>
    Public Enum Fields 'Do NOT change text values once in production.  Only acceptable outside of development is to ADD new fields.
        GUID
        SwitchGuid
        Last_Update_Date
        Queue_Id
        First_Change_Id
        Last_Change_Id
        Next_Start_Change_Id
    End Enum


    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CiscoDataChange.Fields.GUID)})
        ' Only one queue position can exist per switch, so recording a new position must update
        ' that switch's row instead of adding a new one.
        CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(CiscoDataChange.Fields.SwitchGuid)})
    End Sub

    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Both rules are Cascade, so the queue row is removed or re-keyed along with its switch.
        Switch.RelateToGroupGUID(dsNew, Me.TableName, Fn(CiscoDataChange.Fields.SwitchGuid), System.Data.Rule.Cascade, System.Data.Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub


    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As CiscoDataChange.Fields) As DBField
        Get
            Dim RetObj As DBField
            RetObj = DBFields(WhichField.ToString)
            Return RetObj
        End Get
    End Property


    ''' <summary>
    ''' Fn(Fields.Queue_Id) gives "Queue_Id", and with IncludeTableInName = True it gives
    ''' "Cisco_Data_Change.Queue_Id".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As CiscoDataChange.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetString As String
            RetString = WhichField.ToString
            If IncludeTableInName = True Then
                RetString = TableName & "." & RetString
            End If
            Return RetString
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return "Table holding the cisco queue info to lookup changes in the cisco for the syncs."
        End Get
    End Property


    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property


End Class
End Namespace

' Describes the columns of the AssignmentListData table or view as DBField definitions, which are
' built on the first read of DataFields and cached in m_DbFields. Callers pick a column by its
' Fields value. The default indexer finds it by the member's name. Fn turns it into its PermName,
' optionally prefixed with the table name. SQLJoin builds a comparison fragment from that name.
' GetMetaProperties adds the single action class "SetManagement".
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.Utilities.DBField
Imports System.ComponentModel

Namespace Schema
Public Class AssignmentListData
    Implements IClsDataDefinition

    ''' <summary>
    ''' Stays Nothing until DataFields first runs GetFields; after that every lookup reuses this
    ''' collection.
    ''' </summary>
    Private m_DbFields As DBFieldCollection
    Public Const TblName As String = "AssignmentListData"

    ''' <summary>
    ''' Returns a new properties object on every call, so changes a caller makes to it are not kept
    ''' here.
    ''' </summary>
    Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim ogProperties As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties()
        ogProperties.ActionClass.Add("SetManagement")
        Return ogProperties
    End Function

    ''' <summary>
    ''' Each member's name is also the field name given to DBField, so these names are the keys the
    ''' indexer searches by.
    ''' </summary>
    Enum Fields
        Directory_Number
        Circuit_Name
        Local_Circuit_ID
        Port
        SetGUID
        CircuitGUID
        CrossConnectGUID
        SegmentGUID
        CiscoGUID
        AS5300GUID
    End Enum

    Public ReadOnly Property TableOrViewName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Assigns m_DbFields itself as well as returning it, and each call replaces the whole
    ''' collection with new DBField objects.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        m_DbFields.Add(New DBField(TableOrViewName, Fields.Directory_Number.ToString, False, GetType(String)))
        ' Port uses the longer constructor form with the same trailing arguments as the Guid
        ' columns, unlike the other three String columns.
        m_DbFields.Add(New DBField(TableOrViewName, Fields.Port.ToString, False, GetType(String), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.Circuit_Name.ToString, False, GetType(String)))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.Local_Circuit_ID.ToString, False, GetType(String)))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.SetGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.CircuitGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.CrossConnectGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.SegmentGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.CiscoGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        m_DbFields.Add(New DBField(TableOrViewName, Fields.AS5300GUID.ToString, False, GetType(Guid), 0, DbFieldDefault.None, Nothing, Nothing, Nothing, "None"))
        Return m_DbFields
    End Function

    Public ReadOnly Property DataFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then
                m_DbFields = GetFields()
            End If
            Return m_DbFields
        End Get
    End Property

    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            ' Looks the field up by the member's name, so Fields.Port searches for "Port", the
            ' name it was added under in GetFields.
            Return DataFields(WhichField.ToString)
        End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            ' Uses the field's PermName rather than the enum name, so Fn(Fields.Port, True) gives
            ' "AssignmentListData." followed by that PermName.
            Dim TableAndName As String = DBFieldItem(WhichField).PermName
            If IncludeTableInName Then
                TableAndName = TableOrViewName & "." & TableAndName
            End If
            Return TableAndName
        End Get
    End Property

    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' The left side is always the view-qualified column. Value is appended as given, e.g.
        ' "AssignmentListData.<PermName>" & [Operator] & Value.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

End Class
End Namespace

' Defines the schema for a table of set-device rows parsed from an SDNDAT switch report, holding
' rows for several switches keyed by SwitchGUID. DBFields builds the column list through GetFields
' on first access and caches it in m_DbFields. Fn, SQLJoin and the default DBFieldItem property
' all find a column by the text name of a Fields member, so every member used with them needs a
' DBField of the same name in GetFields. GetChanges records dated column changes, and
' CreateForeignKeyConstraints is the only schema hook that adds anything to the DataSet.
Option Strict On
Option Explicit On

Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Microsoft.VisualBasic
Imports Unique.Utility
Imports Unique.Utilities.Converters
Imports Utility
Imports VB = Microsoft.VisualBasic
Imports System.Data
Imports System.Collections.Generic
Imports System.Linq

Namespace Schema
Partial Public Class SwitchReports_EWSD_SetDevice
    Implements IClsDatabaseSchema
    Implements IClsDataDefinition
    Implements IClsChangedSchema
#Region "Schema Properties"
    ''' <summary>
    ''' Builds a new properties object on every call, carrying the single action class name
    ''' "SwitchSyncProject".
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim oProps As New MetaSchemaProperties()
        oProps.ActionClass.Add("SwitchSyncProject")
        Return oProps
    End Function
#End Region
#Region "Schema Implementations"

#Region "IClsDataDefinition Implementations"

    ''' <summary>
    ''' Every DBField in GetFields is stamped with this name, and Fn and SQLJoin use it as the table
    ''' prefix.
    ''' </summary>
    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    ''' <summary>
    ''' Replaces m_DbFields with a fresh collection on each call, so anything holding the old
    ''' collection keeps a separate copy. It adds nineteen columns, matching the enum members from
    ''' SwitchGUID through IntercomGroup in the same order. SwitchGUID and the six line-class-code
    ''' columns are Guid, and all others are String.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
        m_DbFields = New DBFieldCollection()
        With m_DbFields
            .Add(New DBField(TableName, Fields.SwitchGUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "Since this table can hold data for multiple EWSD switches, this field will be used to track specifically which switch this row of data pertains to"))
            .Add(New DBField(TableName, Fields.Number.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "Number Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.Port.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "Port Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.SetType.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "SetType Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.LineClassCodeGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "LineClassCode Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.LCCAccessGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "LCCAccess extraoplated through Cairs from LineClassCode"))
            .Add(New DBField(TableName, Fields.LCCRestrictionGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "LCCRestriction extraoplated through Cairs from LineClassCode"))
            .Add(New DBField(TableName, Fields.DataLineClassCodeGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "DataLineClassCode Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.DataLCCAccessGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "DataLCCAccess extraoplated through Cairs from DataLineClassCode"))
            .Add(New DBField(TableName, Fields.DataLCCRestrictionGUID.ToString, False, GetType(Guid), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "DataLCCRestriction extraoplated through Cairs from DataLineClassCode"))
            .Add(New DBField(TableName, Fields.ButtonNumber.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "ButtonNumber Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.CallAppearanceNumber.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "CallAppearanceNumber Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.FeatureKeyMap.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "FeatureKeyMap Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.RAX.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "RAX Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.RingType.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "Ring Type Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.OPTIONS.ToString, True, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "Features Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.CXGRP.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "CXGRP Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.CallPickUpGroup.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "CallPickUpGroup Field from Cairs parsed SDNDAT report"))
            .Add(New DBField(TableName, Fields.IntercomGroup.ToString, False, GetType(String), 0, DbFieldDefault.NullAllowed, Nothing, Nothing, Nothing, "IntercomGroup Field from Cairs parsed SDNDAT report"))
        End With
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Callers receive a new list on each call, and a new change belongs at the end of it.
    ''' </summary>
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        'These are sorted in chronological order
        Dim List As New List(Of ChangeSchemaItem)
        ' This is the only three-argument entry. It pairs the earlier name "Features" with the
        ' current column name taken from Fields.OPTIONS, whose DBField description still says
        ' Features.
        List.Add(New ChangeSchemaItem("Features", Fields.OPTIONS.ToString, New Date(2009, 6, 23)))
        ' This entry and the five after it share one date and pass only a name. Each name is the
        ' matching current column's name without its GUID suffix.
        List.Add(New ChangeSchemaItem("LineClassCode", New Date(2010, 7, 9)))
        List.Add(New ChangeSchemaItem("LCCAccess", New Date(2010, 7, 9)))
        List.Add(New ChangeSchemaItem("LCCRestriction", New Date(2010, 7, 9)))
        List.Add(New ChangeSchemaItem("DataLineClassCode", New Date(2010, 7, 9)))
        List.Add(New ChangeSchemaItem("DataLCCAccess", New Date(2010, 7, 9)))
        List.Add(New ChangeSchemaItem("DataLCCRestriction", New Date(2010, 7, 9)))
        Return List
    End Function
    Public ReadOnly Property DBFields() As DBFieldCollection Implements IClsDataDefinition.DataFields
        Get
            ' Lazy cache: GetFields runs only while m_DbFields is Nothing, and later reads return
            ' the same collection. Nothing locks this check, so two threads reading it for the
            ' first time can each build a collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Adds no key or unique constraint, so the DataSet gets none for this table from here.
    ''' </summary>
    Public Sub CreateTableConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    End Sub

    'Set up the Foreign Key Constraints & Dependencies
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        ' Passes the bare column name, with no table prefix, and Rule.Cascade for both rule
        ' arguments, so changes to the related switch row cascade to this table's rows.
        Switch.RelateToGroupGUID(dsNew, TableName, Fn(Fields.SwitchGUID, False), Rule.Cascade, Rule.Cascade)
    End Sub

    Public Sub CreateIndexes(ByVal dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    End Sub

#End Region
#Region "Schema Helper Functions/Enumarations/Consts/Dependencies"

    ''' <summary>
    ''' The default property, so schema(Fields.Port) returns the Port DBField. It looks the column
    ''' up by the member's name through DBFields, which builds the collection if needed. Members
    ''' from LineSimpleGUID onward have no column added in GetFields.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
        Get
            Return DBFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' The name comes from the DBField's PermName rather than the enum text. For example, if Port's
    ''' PermName is "Port", Fn(Fields.Port, True) gives TableName &amp; ".Port" and Fn(Fields.Port)
    ''' gives "Port".
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            'Standard function for referincing a fields DB name currently.  May need to make this more sophisticated 
            'To organization the format of the name better later.
            Dim sName As String = Me(WhichField).PermName
            If IncludeTableInName Then sName = TableName & "." & sName
            Return sName
        End Get
    End Property
    ''' <summary>
    ''' The result has the form "TableName.Column&lt;Operator&gt;Value", and Value is appended exactly as given, so
    ''' the caller must supply any quoting or formatting it needs.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' SQLJoin(Fields.Number, "=", "'100'") joins the prefixed column name from Fn, the
        ' operator and the value with no spaces added, giving TableName.Number='100' when the
        ' PermName is Number.
        Return Fn(WhichField, True) & [Operator] & Value
    End Function

#End Region
#Region "Helper Functions"

#End Region

#Region "IClsDatabaseSchema Implementations"

    ''' <summary>
    ''' Always True; no state changes it.
    ''' </summary>
    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Fixed text that does not depend on any switch or row.
    ''' </summary>
    Public ReadOnly Property Description As String
        Get
            Return "This table holds the parsed out and cleaned out EWSDSetDevice table from a SDNDAT switch report."
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Members are used only through ToString, so renaming one changes which column it finds, while
    ''' reordering changes nothing. Only SwitchGUID through IntercomGroup have columns defined in
    ''' GetFields.
    ''' </summary>
    Public Enum Fields
        SwitchGUID
        Number
        Port
        SetType
        LineClassCodeGUID
        LCCAccessGUID
        LCCRestrictionGUID
        DataLineClassCodeGUID
        DataLCCAccessGUID
        DataLCCRestrictionGUID
        ButtonNumber
        CallAppearanceNumber
        FeatureKeyMap
        RAX
        RingType
        OPTIONS
        CXGRP
        CallPickUpGroup
        IntercomGroup
        LineSimpleGUID
        SetMainGUID
        SetTemplateGUID
        SetDeviceGUID
        SetTypeGUID
        NumberPlanSiteAssociationGUID
        NumberPlanListingGUID
        SwitchLineClassCodeGUID
        ClassOfServiceGUID
        ClassOfRestrictionGUID
        DataSwitchLineClassCodeGUID
        DataClassOfServiceGUID
        DataClassOfRestrictionGUID
        PortBoardNo
        GUID
        STN
        Set_Name
        Features
        OFCV
        Port_Type
        MAC_GUID
        MAC_GUID_Difference
    End Enum
End Class
End Namespace

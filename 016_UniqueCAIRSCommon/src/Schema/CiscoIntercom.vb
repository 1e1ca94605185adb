' Defines three table schemas for Cisco intercom, BLF directed call park and BLF speed dial
' records, and ties each row to a StandardButton row through StandardButtonGUID. Each class builds
' its DBField list lazily through DBFields, which calls GetFields once and caches the result in
' m_DbFields. The default indexer reads from that cache. Column names come from each class's
' Fields enum through ToString, so the enum member names are the names used by the field list, the
' constraints and the switch-sync metadata alike. CreateTableConstraints and
' CreateForeignKeyConstraints look tables up in the passed DataSet by TableName, so those tables
' must already be in it when they are called.
Imports Unique.Utilities
Imports System.Data
Imports Unique.Meta.DBSchema

Namespace Schema
  ''' -----------------------------------------------------------------------------
  ''' <summary>
  ''' 	Provides the schema for the cisco intercom records
  ''' </summary>
  ''' -----------------------------------------------------------------------------
  Partial Public Class CiscoIntercom
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " Schema Collection Implementation "

#Region " Interface Implementations"

    ''' <summary>
    ''' Describes how the intercom table takes part in switch sync: it falls under the
    ''' "SetManagement" action class, the listed columns are the ones sync needs, and each row has a
    ''' StandardButton parent found through StandardButtonGUID. Unlike the two schemas below, this
    ''' one does not set Included, so it keeps whatever default MetaSchemaProperties gives it.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim MetaPropsObj As New MetaSchemaProperties

      With MetaPropsObj
        .ActionClass.Add("SetManagement")
        ' Fn is called without the table prefix, so these entries are bare column names such as
        ' "Intercom_Number".
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Intercom_Number))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.SwitchIndex))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Alerting_Name))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.ASCII_Alerting_Name))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Unassigned))
        .SwitchSyncProps.AddRequiredParent("StandardButton", Me.Fn(Fields.StandardButtonGUID), "")
      End With

      Return MetaPropsObj
    End Function

#End Region

    ''' ---------------------------------------------------------------------------------------
    ''' <summary>
    ''' Builds a list of changes to this schema in the same chronological order they happened
    ''' in the actual schema.
    ''' </summary>
    ''' ---------------------------------------------------------------------------------------
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

      ' A new empty list is returned on each call, so no schema changes are reported for this
      ' table.
      Dim oColl As New List(Of Utility.ChangeSchemaItem)

      Return oColl

    End Function

#End Region

#Region " CreateTableProvider Implementation"

    ''' <summary>
    ''' Builds the full column list and both stores it in m_DbFields and returns it. DBFields calls
    ''' this only while the cache is Nothing, so a direct second call would replace the cached
    ''' collection with new DBField objects. Every column name is the matching Fields member's
    ''' ToString.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' Row identity: DbFieldDefault.NewGuid gives each new row its own Guid, and
      ' CreateTableConstraints makes this column unique.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.StandardButtonGUID.ToString(), True, GetType(System.Guid), , , , , , "GUID for the associated Standard Button."))
      ' String columns pass a size right after the type: 64 for the number, 128 for the names and
      ' 256 for the ASCII variant. The Description column passes no size.
      m_DbFields.Add(New DBField(TableName, Fields.Intercom_Number.ToString(), True, GetType(System.String), 64, , , , , "Intercom number"))
      m_DbFields.Add(New DBField(TableName, Fields.Alerting_Name.ToString(), False, GetType(System.String), 128, , , , , "Alerting name for intercom record"))
      m_DbFields.Add(New DBField(TableName, Fields.ASCII_Alerting_Name.ToString(), False, GetType(System.String), 256, , , , , "ASCII Alerting name for intercom record"))
      m_DbFields.Add(New DBField(TableName, Fields.Description.ToString(), False, GetType(System.String), , , , , , "Description for intercom record"))
      m_DbFields.Add(New DBField(TableName, Fields.Route_Partition.ToString(), False, GetType(System.String), 128, , , , , "Alerting name for intercom record"))
      m_DbFields.Add(New DBField(TableName, Fields.Calling_Search_Space.ToString(), False, GetType(System.String), 128, , , , , "Alerting name for intercom record"))
      ' Links to the presence group table through CiscoPresenceGroup.GUIDRelationship(). The
      ' matching DataSet relation is added in CreateForeignKeyConstraints, with Rule.None for both
      ' rules.
      m_DbFields.Add(New DBField(TableName, Fields.PresenceGroupGuid.ToString(), False, GetType(System.Guid), , , CiscoPresenceGroup.GUIDRelationship(), , , "Presence group in Cisco."))
      ' Reuses the AutoAnswer dropdown defined under CiscoPhone, so this column offers its choices
      ' from that same static set. The value is stored as a Byte.
      m_DbFields.Add(New DBField(TableName, Fields.Auto_Answer.ToString(), False, GetType(System.Byte), , , , , , "Auto Answer value.", , New DBField.DropdownManagerClass(GetType(DTO.Table.CiscoPhone.StaticDropdowns.AutoAnswer))))
      ' A Byte holds 0 to 255; the description marks the position as counted from 1 within buttons
      ' of the same type.
      m_DbFields.Add(New DBField(TableName, Fields.SwitchIndex.ToString(), False, GetType(System.Byte), , , , , , "Index position (1 based) in switch for respective btn type"))
      ' New rows start with Unassigned set to True.
      m_DbFields.Add(New DBField(TableName, Fields.Unassigned.ToString(), True, GetType(System.Boolean), , DbFieldDefault.True))

      Return m_DbFields
    End Function

#End Region

#Region " IClsDataDefinition Implementation "

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Create any table constraints
    ''' </summary>
    ''' <param name="dsNew">The dataset</param>
    ''' -------------------------------------------------------------------------------------------
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' dsNew.Tables(name) returns Nothing when no table of that name is present, so this table
      ' must be added to dsNew before this call. The constraint covers only the GUID column.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

    End Sub

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' Create any Foreign Key relationships
    ''' </summary>
    ''' <param name="dsNew">The data set</param>
    '''-----------------------------------------------------------------------------
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' The StandardButton relation passes Rule.Cascade then Rule.None, while the presence group
      ' relation passes Rule.None twice, so only the button link cascades from its parent. Both
      ' parent tables must already be in dsNew.
      StandardButton.RelateToGUID(dsNew, Me.TableName, Me.Fn(CiscoIntercom.Fields.StandardButtonGUID), Rule.Cascade, Rule.None)
      CiscoPresenceGroup.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.PresenceGroupGuid), Rule.None, Rule.None)

    End Sub

    ''' <summary>
    ''' Creates no indexes; the only uniqueness rule for this table is the GUID constraint.
    ''' </summary>
    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

#Region " DTO interface"

    ''' <summary>
    ''' Default indexer, so schema(Fields.Label)-style access works; it reads through DBFields,
    ''' which builds the cached field list on first use.
    ''' </summary>
    Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString())
      End Get
    End Property

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' The description of this schema table
    ''' </summary>
    ''' <value>A ReadOnly String property: its the description of this schema</value>
    '''-----------------------------------------------------------------------------
    Public ReadOnly Property Description() As String
      Get
        Return "Table for all cisco intercom records."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' Returns the name of the passed in field
    ''' </summary>
    ''' <param name="WhichField">the field</param>
    ''' <param name="IncludeTableInName">whether to include the table name</param>
    ''' <value>A ReadOnly Enum property: the name of the passed in field</value>
    '''-----------------------------------------------------------------------------
    Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Worked example: Fn(Fields.Intercom_Number) gives "Intercom_Number", and
        ' Fn(Fields.Intercom_Number, True) gives "CiscoIntercom.Intercom_Number".
        Dim sName As String = WhichField.ToString()
        If IncludeTableInName Then sName = Me.TableName & "." & sName
        Return sName
      End Get
    End Property

#End Region

#Region "IDataDefinition Member"

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields

      Get
        ' The first read builds the collection; later reads return the same instance. GetFields
        ' already assigns m_DbFields itself, so the assignment here stores that same reference
        ' again.
        If IsNothing(m_DbFields) Then m_DbFields = Me.GetFields()
        Return m_DbFields
      End Get

    End Property

    ''' <summary>
    ''' TableName, the DataSet lookups and the qualified names from Fn all take their text from this
    ''' constant.
    ''' </summary>
    Public Const TblName As String = "CiscoIntercom"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName

      Get
        Return Me.TblName
      End Get

    End Property

#End Region

      ''' <summary>
      ''' Members are not in column order. Only their names matter, because every use goes through
      ''' ToString, so renaming a member renames the column and its sync entry.
      ''' </summary>
      Public Enum Fields
          Intercom_Number
          SwitchIndex
          Alerting_Name
          ASCII_Alerting_Name
          Unassigned
          StandardButtonGUID
          GUID
          Description
          Route_Partition
          Calling_Search_Space
          PresenceGroupGuid
          Auto_Answer
      End Enum
  End Class

  Partial Public Class CiscoBlfDirectedCallPark
    Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

#Region " Schema Collection Implementation "

#Region " Interface Implementations"

    ''' <summary>
    ''' Follows the same sync pattern as the intercom schema, but keys on the partition label
    ''' instead of a number and sets Included to True.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim MetaPropsObj As New MetaSchemaProperties

      With MetaPropsObj
        .ActionClass.Add("SetManagement")
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Directory_Number_Partition_Label))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.SwitchIndex))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Label))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.ASCII_Label))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Unassigned))
        .SwitchSyncProps.AddRequiredParent("StandardButton", Me.Fn(Fields.StandardButtonGUID), "")
        .SwitchSyncProps.Included = True
      End With

      Return MetaPropsObj
    End Function

#End Region

    ''' ---------------------------------------------------------------------------------------
    ''' <summary>
    ''' Builds a list of changes to this schema in the same chronological order they happened
    ''' in the actual schema.
    ''' </summary>
    ''' ---------------------------------------------------------------------------------------
    Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges

      ' Returns a new empty list on each call, so no changes are recorded for this table.
      Dim oColl As New List(Of Utility.ChangeSchemaItem)

      Return oColl

    End Function

#End Region

#Region " CreateTableProvider Implementation"

    ''' <summary>
    ''' Builds seven columns and caches them in m_DbFields, as the intercom GetFields does.
    ''' Directory_Number_Partition_Label is the only string column here passed True in the third
    ''' argument, alongside GUID, StandardButtonGUID and Unassigned.
    ''' </summary>
    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.StandardButtonGUID.ToString(), True, GetType(System.Guid), , , , , , "GUID for the associated Standard Button."))
      m_DbFields.Add(New DBField(TableName, Fields.Directory_Number_Partition_Label.ToString(), True, GetType(System.String), 64, , , , , "blf directed call park dn partition label"))
      m_DbFields.Add(New DBField(TableName, Fields.Label.ToString(), False, GetType(System.String), 128, , , , , "label for blf directed call park"))
      m_DbFields.Add(New DBField(TableName, Fields.ASCII_Label.ToString(), False, GetType(System.String), 256, , , , , "ASCII label for blf directed call park"))
      m_DbFields.Add(New DBField(TableName, Fields.SwitchIndex.ToString(), False, GetType(System.Byte), , , , , , "Index position (1 based) in switch for respective btn type"))
      m_DbFields.Add(New DBField(TableName, Fields.Unassigned.ToString(), True, GetType(System.Boolean), , DbFieldDefault.True))

      Return m_DbFields
    End Function

#End Region

#Region " IClsDataDefinition Implementation "

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Create any table constraints
    ''' </summary>
    ''' <param name="dsNew">The dataset</param>
    ''' -------------------------------------------------------------------------------------------
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' The table must already be in dsNew; only GUID is made unique.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

    End Sub

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' Create any Foreign Key relationships
    ''' </summary>
    ''' <param name="dsNew">The data set</param>
    '''-----------------------------------------------------------------------------
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' This is the only relation, since this table has no presence group column. It cascades from
      ' StandardButton with the same rule pair the intercom table uses.
      StandardButton.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.StandardButtonGUID), Rule.Cascade, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

#Region " DTO interface"

    ''' <summary>
    ''' Indexer by enum member; the first use builds the field cache.
    ''' </summary>
    Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString())
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Table for all cisco BLF Directed Call Park records."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Worked example: Fn(Fields.Label, True) gives "CiscoBlfDirectedCallPark.Label".
        Dim sName As String = WhichField.ToString()
        If IncludeTableInName Then sName = Me.TableName & "." & sName
        Return sName
      End Get
    End Property

#End Region

#Region "IDataDefinition Member"

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields

      Get
        ' Builds the field list on the first read and reuses the same collection afterwards.
        If IsNothing(m_DbFields) Then m_DbFields = Me.GetFields()
        Return m_DbFields
      End Get

    End Property

    Public Const TblName As String = "CiscoBlfDirectedCallPark"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName

      Get
        Return Me.TblName
      End Get

    End Property

#End Region

      ''' <summary>
      ''' The member names are the column names; changing one changes the column, its constraint and
      ''' its sync entry together.
      ''' </summary>
      Public Enum Fields
          Directory_Number_Partition_Label
          SwitchIndex
          Label
          ASCII_Label
          Unassigned
          StandardButtonGUID
          GUID
      End Enum
  End Class

  Partial Public Class CiscoSpeedDialBlf
    Implements IClsDatabaseSchema, IClsDataDefinition


#Region " Interface Implementations"

    ''' <summary>
    ''' This class implements IClsDatabaseSchema and IClsDataDefinition only, so it has no
    ''' GetChanges. Sync needs Directory_Number and Destination in addition to the label, index and
    ''' Unassigned columns, and Included is set to True.
    ''' </summary>
    Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
      Dim MetaPropsObj As New MetaSchemaProperties

      With MetaPropsObj
        .ActionClass.Add("SetManagement")
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Directory_Number))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Destination))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.SwitchIndex))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Label))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.ASCII_Label))
        .SwitchSyncProps.FieldsNeededBySync.Add(Me.Fn(Fields.Unassigned))
        .SwitchSyncProps.AddRequiredParent("StandardButton", Me.Fn(Fields.StandardButtonGUID), "")
        .SwitchSyncProps.Included = True
      End With

      Return MetaPropsObj
    End Function

#End Region

#Region " CreateTableProvider Implementation"

    Private Function GetFields() As DBFieldCollection
      m_DbFields = New DBFieldCollection

      ' Every new row gets its own Guid, and CreateTableConstraints makes this column unique.
      m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString(), True, GetType(System.Guid), , DbFieldDefault.NewGuid))
      m_DbFields.Add(New DBField(TableName, Fields.StandardButtonGUID.ToString(), True, GetType(System.Guid), , , , , , "GUID for the speed dials Standard Button."))
      ' Unlike the key string columns of the other two tables, Directory_Number passes False in
      ' the third argument.
      m_DbFields.Add(New DBField(TableName, Fields.Directory_Number.ToString(), False, GetType(System.String), 64, , , , , "speed dial number"))
      m_DbFields.Add(New DBField(TableName, Fields.Label.ToString(), False, GetType(System.String), 128, , , , , "Label for the sd record"))
      m_DbFields.Add(New DBField(TableName, Fields.ASCII_Label.ToString(), False, GetType(System.String), 256, , , , , "Label for the sd record"))
      ' Destination passes the largest size in this file, 528, compared with 256 for ASCII_Label.
      m_DbFields.Add(New DBField(TableName, Fields.Destination.ToString(), False, GetType(System.String), 528, , , , , "Label for the sd record"))
      m_DbFields.Add(New DBField(TableName, Fields.SwitchIndex.ToString(), False, GetType(System.Byte), , , , , , "Index position (1 based) in switch for respective btn type"))
      m_DbFields.Add(New DBField(TableName, Fields.Unassigned.ToString(), True, GetType(System.Boolean), , DbFieldDefault.True))

      Return m_DbFields
    End Function

#End Region

#Region " IClsDataDefinition Implementation "

    ''' -------------------------------------------------------------------------------------------
    ''' <summary>
    ''' Create any table constraints
    ''' </summary>
    ''' <param name="dsNew">The dataset</param>
    ''' -------------------------------------------------------------------------------------------
    Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints

      ' The table named CiscoSpeedDialBlf must already be in dsNew, or the indexer yields Nothing.
      ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), New String() {Me.Fn(Fields.GUID)})

    End Sub

    '-----------------------------------------------------------------------------
    ''' <summary>
    ''' Create any Foreign Key relationships
    ''' </summary>
    ''' <param name="dsNew">The data set</param>
    '''-----------------------------------------------------------------------------
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

      ' Uses the same Cascade/None rule pair as the other button-child tables, so speed dial rows
      ' cascade from their StandardButton.
      StandardButton.RelateToGUID(dsNew, Me.TableName, Me.Fn(Fields.StandardButtonGUID), Rule.Cascade, Rule.None)

    End Sub

    Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes

    End Sub

#End Region

#Region " DTO interface"

    ''' <summary>
    ''' Looks up a column by enum member through the lazily built DBFields.
    ''' </summary>
    Default Public ReadOnly Property [DBFieldItem](ByVal WhichField As Fields) As DBField
      Get
        Return DBFields(WhichField.ToString())
      End Get
    End Property

    Public ReadOnly Property Description() As String
      Get
        Return "Table for all cisco BLF speed dial records."
      End Get
    End Property

    Public ReadOnly Property VisibleToUser() As Boolean
      Get
        Return True
      End Get
    End Property

    Public ReadOnly Property Fn(ByVal WhichField As Fields, _
                                Optional ByVal IncludeTableInName As Boolean = False) As String
      Get
        ' Worked example: Fn(Fields.Destination, True) gives "CiscoSpeedDialBlf.Destination", and
        ' without the flag it gives "Destination".
        Dim sName As String = WhichField.ToString()
        If IncludeTableInName Then sName = Me.TableName & "." & sName
        Return sName
      End Get
    End Property

#End Region

#Region "IDataDefinition Member"

    Public ReadOnly Property DBFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields

      Get
        ' GetFields runs only while m_DbFields is Nothing; after that the cached collection is
        ' returned unchanged.
        If IsNothing(m_DbFields) Then m_DbFields = Me.GetFields()
        Return m_DbFields
      End Get

    End Property

    Public Const TblName As String = "CiscoSpeedDialBlf"

    Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName

      Get
        Return Me.TblName
      End Get

    End Property

#End Region

      ''' <summary>
      ''' Columns, constraints and sync metadata all find their column by these member names through
      ''' ToString; the numeric enum values are not used.
      ''' </summary>
      Public Enum Fields
          Directory_Number
          Destination
          SwitchIndex
          Label
          ASCII_Label
          Unassigned
          StandardButtonGUID
          GUID
      End Enum
  End Class

End Namespace

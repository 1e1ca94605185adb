' Defines the SystemAppointmentScheduleOld table of appointments: subject, start and end times,
' recurrence data, an owning system, a related record GUID and reminder settings. DBFields builds
' the field collection once and caches it. Fn and SQLJoin read column names from that collection
' through PermName. Owner_Key uses the nested DropdownOwner class, which builds its choices from
' the OwnerKey enum. Reminder_Units draws its choices from a DTO enum. CreateIndexes adds
' non-unique indexes for lookups by start time and by related record.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class SystemAppointmentScheduleOld : Implements IClsDatabaseSchema, IClsDataDefinition

  Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
    Dim retVal As New MetaSchemaProperties
    retVal.ActionClass.Add("SystemSettings")

    Return retVal

  End Function

#Region " Table Name "
  ReadOnly Property TableName As String Implements IClsDataDefinition.TableOrViewName
    Get
      Return TblName
    End Get
  End Property
#End Region

#Region " Public Enums and Constants "
  ''' <summary>
  ''' The systems that can own an appointment; Owner_Key holds the member name.
  ''' </summary>
  Enum OwnerKey
    ''' <summary>
    ''' Each member becomes one dropdown row: Switch_Sync is stored as "Switch_Sync" and shown as
    ''' "Switch Sync". Adding a member adds a row with no other change.
    ''' </summary>
    Switch_Sync
  End Enum
#End Region

#Region " Fields Enum "
  Enum Fields
    GUID
    Subject
    Description
    Original_Start_Date_And_Time
    Start_Date_And_Time
    End_Date_And_Time
    All_Day_Event
    Owner_Key
    Recurrence
    RecurrenceGUID
    DataKeyGUID
    Reminder_Enabled
    Reminder_Interval
    Reminder_Units
  End Enum

  Private m_DbFields As DBFieldCollection
#End Region

#Region " Table Creation "
  ''' <summary>
  ''' Assigns m_DbFields directly, so DBFields caches the collection built here.
  ''' </summary>
  Private Function GetFields() As DBFieldCollection
    m_DbFields = New DBFieldCollection

    m_DbFields.Add(New DBField(TableName, Fields.GUID.ToString, True, GetType(System.Guid)))

    m_DbFields.Add(New DBField(TableName, Fields.Subject.ToString, True, GetType(String),
                               100, p_fieldDefaultValue:=DbFieldDefault.String_Empty, p_fieldDescription:="The subject of the appointment."))
    m_DbFields.Add(New DBField(TableName, Fields.Description.ToString, False, GetType(String),
                               0, p_fieldDefaultValue:=DbFieldDefault.String_Empty, p_fieldDescription:="Extra description for the appointment."))

    ' All three date fields share the same date default, so a row missing any of them still gets a
    ' value.
    m_DbFields.Add(New DBField(TableName, Fields.Original_Start_Date_And_Time.ToString, True, GetType(DateTime),
                               p_fieldDefaultValue:=DbFieldDefault.Unsupported_Date, p_fieldDescription:="The date and time that the appointment was originally set for."))
    m_DbFields.Add(New DBField(TableName, Fields.Start_Date_And_Time.ToString, True, GetType(DateTime),
                               p_fieldDefaultValue:=DbFieldDefault.Unsupported_Date, p_fieldDescription:="The date and time of the appointment after any changes have been made to the appointment date or time."))

    m_DbFields.Add(New DBField(TableName, Fields.End_Date_And_Time.ToString, True, GetType(DateTime),
                               p_fieldDefaultValue:=DbFieldDefault.Unsupported_Date, p_fieldDescription:="The date and time that the appointment should end."))

    m_DbFields.Add(New DBField(TableName, Fields.All_Day_Event.ToString, False, GetType(Boolean),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="Determines whether or not this appointment is an all day event."))

    ' The 50-character string holds an OwnerKey member name; DropdownOwner supplies the valid
    ' choices.
    m_DbFields.Add(New DBField(TableName, Fields.Owner_Key.ToString, True, GetType(String), 50, p_fieldDefaultValue:=DbFieldDefault.String_Empty,
                               p_dropdownClass:=(New DropdownOwner), p_fieldDescription:="Defines the system that owns."))

    m_DbFields.Add(New DBField(TableName, Fields.Recurrence.ToString, False, GetType(SqlTypes.SqlBinary),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="Keeps track of recurrence patterns for this appointment."))
    m_DbFields.Add(New DBField(TableName, Fields.RecurrenceGUID.ToString, False, GetType(Guid),
                               p_fieldDefaultValue:=DbFieldDefault.String_Empty, p_fieldDescription:="A GUID value that represents the recurrence that this appointment relates to."))

    m_DbFields.Add(New DBField(TableName, Fields.DataKeyGUID.ToString, False, GetType(Guid),
                               p_fieldDefaultValue:=DbFieldDefault.String_Empty, p_fieldDescription:="The record in cairs.net that this appointment relates to, if any."))

    m_DbFields.Add(New DBField(TableName, Fields.Reminder_Enabled.ToString, False, GetType(Boolean),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="Determines whether or not there is a reminder for this appointment."))

    m_DbFields.Add(New DBField(TableName, Fields.Reminder_Interval.ToString, False, GetType(Integer),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_fieldDescription:="The interval at which reminders are displayed."))

    ' The units dropdown lists the members of the DTO DisplayIntervalUnits enum, while the column
    ' stores them as Integer.
    Dim retVal As New DBField.DropdownManagerClass(GetType(DTO.Table.SystemAppointmentScheduleOld.DisplayIntervalUnits))
    m_DbFields.Add(New DBField(TableName, Fields.Reminder_Units.ToString, False, GetType(Integer),
                               p_fieldDefaultValue:=DbFieldDefault.Numeric_zero, p_dropdownClass:=retVal, p_fieldDescription:="The time interval units related to the reminder display interval."))

    Return m_DbFields
  End Function

  ''' <summary>
  ''' A dropdown manager that builds its choices in code rather than from a stored list.
  ''' </summary>
  Private Class DropdownOwner : Inherits DBField.DropdownManagerClass
    Sub New()
      ' Setting this flag makes the base class call CustomDropdown instead of its default dropdown
      ' source.
      MyBase.m_hasCustomDropdown = True
    End Sub

    ''' <summary>
    ''' Takes the column name from the dropdown arguments and passes it to the string overload, so
    ''' both entry points build the same table.
    ''' </summary>
    Public Overrides Function CustomDropdown(dropArgs As DBField.CustomDropdownArgs) As DataTable
      Return CustomDropdown(dropArgs.DataColumnForDropdown.ColumnName)
    End Function

    ''' <summary>
    ''' Derives the dropdown table name from the column name, then makes an empty table shaped by
    ''' DropdownTableStandard with a String key.
    ''' </summary>
    Public Overloads Function CustomDropdown(columnName As String) As DataTable
      Dim DropdownTableName As String = Common.Display.Properties.DropDownTableName(columnName)
      Dim tblDropdown As New Schema.Utility.DropdownTableStandard(DropdownTableName, GetType(String))
      Dim retVal As DataTable = Helpers.Utility.GetDataTableFromSchema(tblDropdown, False, False)

      Dim dhInsert As New DropdownHelper

      ' Adds one row per OwnerKey member in enum order, keeping the member name as the stored
      ' value and showing it with underscores replaced by spaces.
      For Each Key As OwnerKey In System.Enum.GetValues(GetType(OwnerKey))
        Dim Item As String = Key.ToString
        tblDropdown.AddToTable(retVal, Item, Replace(Item, "_", " "))
      Next

      Return retVal
    End Function

  End Class

  ''' <summary>
  ''' Passes Fn(Owner_Key), the field's PermName, as the column name, so the result matches the
  ''' dropdown built for that column through the field.
  ''' </summary>
  Public Function BuildOwnerDropdown() As DataTable
    Dim owner As New DropdownOwner
    Return owner.CustomDropdown(Fn(Fields.Owner_Key))
  End Function

  ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
    Get
      If m_DbFields Is Nothing Then m_DbFields = GetFields()
      Return m_DbFields
    End Get
  End Property

  Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
    ' Only GUID is unique; several appointments may share any other value, including times and
    ' owner.
    ADOMod.CreateUNIQUEConstraint(dsNew.Tables(TableName), New String() {Fn(Fields.GUID)})
  End Sub
  Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
  End Sub

  ''' <summary>
  ''' Non-unique indexes on Start_Date_And_Time and DataKeyGUID let duplicates through and support
  ''' lookups by time and by related record.
  ''' </summary>
  Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.Start_Date_And_Time)})
    ADOMod.CreateIndexNonUnique(dsNew.Tables(TableName), New String() {Fn(Fields.DataKeyGUID)})
  End Sub

  Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
    Get
      Return DBFields(WhichField.ToString())
    End Get
  End Property
  ''' <summary>
  ''' Reads PermName from the cached field, so the first call builds DBFields. With
  ''' IncludeTableInName the result is TableName.PermName.
  ''' </summary>
  ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
    Get
      Dim retVal As String = DBFieldItem(WhichField).PermName
      If IncludeTableInName Then retVal = TableName & "." & retVal
      Return retVal
    End Get
  End Property

  Function SQLJoin(ByVal WhichField As Fields, [Operator] As String, ByVal Value As String) As String
    Return Fn(WhichField, True) & [Operator] & Value
  End Function

#End Region

#Region " Data Definition "
  ''' <summary>
  ''' VisibleToUser below returns True for this table.
  ''' </summary>
  ReadOnly Property Description As String
    Get
      Return "Manages the schedule for the entire cairs.net system."
    End Get
  End Property
  ReadOnly Property VisibleToUser As Boolean
    Get
      Return True
    End Get
  End Property
#End Region

End Class
End Namespace

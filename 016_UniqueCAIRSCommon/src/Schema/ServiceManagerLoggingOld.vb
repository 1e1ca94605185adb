' Defines the process-logging table under the name ServiceManagerLogging, with one column per
' Fields member, and lets other definitions link to its GUID key. DataFields builds the column
' collection once and caches it; the indexer, Fn and SQLJoin read through it and use each column's
' PermName. The byte-backed enums supply the dropdown choices for the status and startup columns,
' and the shared members create throwaway instances to reach the table and GUID column names.
Namespace Schema
''' <summary>
''' This table holds logging and error notifications for each time the process runs.
''' </summary>
Public Class ServiceManagerLoggingOld
    Implements Utilities.IClsDataDefinition

    Implements IClsChangedSchema
    ''' <summary>
    ''' Backed by Byte to match the Byte Last_Status column; values run from Completed = 0 up to
    ''' Paused = 7, so a stored 2 shows as Failed.
    ''' </summary>
    Public Enum StatusOption As Byte
        Completed
        Processing
        Failed
        Disabled
        Blank
        Partial_Failure
        Not_Available
        Paused
    End Enum
    ''' <summary>
    ''' Also Byte-backed, for the Startup_Type column: By_Cycle_Time is 0 and Manual is 1.
    ''' </summary>
    Public Enum StartupType As Byte
        By_Cycle_Time
        Manual
    End Enum
    ''' <summary>
    ''' Returns one change item linking the name Status_Option with the current Last_Status column
    ''' name, built through the ChangeSchemaItem constructor.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim lstChanges As New List(Of Utility.ChangeSchemaItem)

        lstChanges.Add(New Utility.ChangeSchemaItem("Status_Option", Fields.Last_Status.ToString, New DateTime(2010, 1, 4)))

        Return lstChanges
    End Function

    ''' <summary>
    ''' Each call returns a new properties object carrying two action classes.
    ''' </summary>
    Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
        Dim RetVal As New Meta.DBSchema.MetaSchemaProperties
        RetVal.ActionClass.Add("ServiceExceptionLog")
        RetVal.ActionClass.Add("ServiceManagerConfiguration")

        Return RetVal
    End Function
    Public Enum Fields
        GUID
        Service_Action_Name
        Date_Last_Started
        Date_Last_Completed
        Last_Status
        Start_Wait_Time_Sec
        Cycle_Period_Sec
        Disabled
        Startup_Type
        Run_Process_Now
        Notification_Level
        Process_Current_Record
        Total_Records_To_Process
        Additional_Process_Information
        Once_A_Month_Date
        Next_Run_Time_For_Process
        Status_Last_Updated
    End Enum
    ''' <summary>
    ''' The stored table name has no Old suffix; every qualified column name and foreign key built
    ''' here uses this name.
    ''' </summary>
    Public Const TblName As String = "ServiceManagerLogging"
    Public ReadOnly Property TableOrViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property
    Private m_DbFields As Utilities.DBFieldCollection
    ''' <summary>
    ''' Adds seventeen columns, one for each Fields member and in enum order, so DBFieldItem finds a
    ''' column for any member.
    ''' </summary>
    Private Function GetFields() As Utilities.DBFieldCollection
        m_DbFields = New Utilities.DBFieldCollection
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.GUID.ToString, True, GetType(Guid), , Utilities.DbFieldDefault.NewGuid))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Service_Action_Name.ToString, True, GetType(String), 250, , , , , "Name of service action being performed"))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Date_Last_Started.ToString, False, GetType(Date), , , , , , "Date the action was last initiated"))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Date_Last_Completed.ToString, False, GetType(Date), , , , , , "Date the action last completed successfully"))
        ' Built as its own variable so the status dropdown can be assigned before the column is
        ' added. The dropdown comes from DropdownManagerForStatusType, which is public and shared,
        ' so the same choice list is available without an instance.
        Dim StatusField As New Utilities.DBField(TableOrViewName, Fields.Last_Status.ToString, True, GetType(Byte), , , , , , "")
        StatusField.DropdownManager = DropdownManagerForStatusType()
        m_DbFields.Add(StatusField)
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Start_Wait_Time_Sec.ToString, False, GetType(Integer), , , , , , "How long a process will wait after service restart"))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Cycle_Period_Sec.ToString, False, GetType(Integer), , , , , , "How ofter a process runs"))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Disabled.ToString, False, GetType(Boolean), , , , , , "Process disabled or not"))
        ' Startup_Type and Notification_Level get their dropdowns through the constructor instead:
        ' one from StartupType, and one from the NotificationLevel enum in the DTO namespace.
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Startup_Type.ToString, True, GetType(Byte), , Utilities.DbFieldDefault.DefaultValue, , , , "Determines how the startup frequency of a service is determined.", , New Utilities.DBField.DropdownManagerClass(GetType(StartupType))))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Run_Process_Now.ToString, True, GetType(Boolean), , Utilities.DbFieldDefault.DefaultValue, , , , "Setting this value to True is a request for CES to start this service now."))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Notification_Level.ToString, True, GetType(Byte), , Utilities.DbFieldDefault.DefaultValue, , , , "Determines how much feedback is provided during the execution of processes.", , New Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.ServiceManagerLogging.NotificationLevel))))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Process_Current_Record.ToString, False, GetType(Integer), , , , , , "If standard notification or higher is used, then this is the number of the current record being processed."))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Total_Records_To_Process.ToString, False, GetType(Integer), , , , , , "If standard notification or higher is used, then this is the number of the total number of records being processed."))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Additional_Process_Information.ToString, False, GetType(String), 1000, , , , , "If Detail Current notification or higher is used, then this is additional information about the current process.  For some processes, some additional information can be provided at a standard notification level."))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Once_A_Month_Date.ToString, False, GetType(Date), , , , , , "Date used for processes which need a date that can be kept for more than ONE Cycle Period."))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Next_Run_Time_For_Process.ToString, False, GetType(Date), , , , , , "The time the status for this process was last updated."))
        m_DbFields.Add(New Utilities.DBField(TableOrViewName, Fields.Status_Last_Updated.ToString, False, GetType(Date), , , , , , "The time the status for this process was last updated."))
        Return m_DbFields
    End Function
    ''' <summary>
    ''' Returns a new manager built from StatusOption on every call, so each caller holds its own
    ''' instance.
    ''' </summary>
    Public Shared Function DropdownManagerForStatusType() As Utilities.DBField.DropdownManagerClass
        Return New Utilities.DBField.DropdownManagerClass(GetType(StatusOption))
    End Function
    Public ReadOnly Property DataFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields
        Get
            ' Only the first read calls GetFields; later reads return the same cached collection.
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Utilities.DBField
        Get
            Return DataFields.Item(WhichField.ToString)
        End Get
    End Property
    ''' <summary>
    ''' Example: Fn(Fields.GUID, True) returns "ServiceManagerLogging." followed by the GUID
    ''' column's PermName; without the flag, only the PermName is returned.
    ''' </summary>
    Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim RetVal As String = Me.DBFieldItem(WhichField).PermName
            If IncludeTableInName Then RetVal = Me.TableOrViewName & "." & RetVal
            Return RetVal
        End Get
    End Property
    ''' <summary>
    ''' Returns the string for joining two tables for the action field on the left and the specified field on the right.
    ''' </summary>
    Public Overloads Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
        ' Value is appended unchanged after the operator, so callers supply any quoting or table
        ' prefix on the right side.
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function
    ''' <summary>
    ''' Creates a throwaway instance only to hand it, with the GUID column name, to a
    ''' SchemaRelationship.
    ''' </summary>
    Friend Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
        Dim ObjService As New ServiceManagerLoggingOld
        Return New Utilities.DBField.SchemaRelationship(ObjService, Fields.GUID.ToString)
    End Function
    Friend Shared Sub RelateToServiceManagerLoggingGUID(ByVal p_dsNew As DataSet, ByVal p_TableToRelate As String, ByVal p_GUIDFieldToRelate As String, ByVal DeleteRule As Rule, ByVal UpdateRule As Rule)
        Dim DefService As New ServiceManagerLoggingOld
        ' Uses the unqualified Fn name of GUID for this table's side, and passes the caller's
        ' table, column, delete rule and update rule straight through.
        Utilities.ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, DefService.TableOrViewName, p_GUIDFieldToRelate, DefService.Fn(Fields.GUID), DeleteRule, , UpdateRule)
    End Sub
End Class
End Namespace

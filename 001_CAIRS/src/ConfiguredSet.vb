' Wraps a set record held in a DataSet and builds the helper objects that edit it: SetMain, hunt
' group, numbers, device, call pickup, intercom, speed dial, special switch fields, office hunt
' group and ACD managers. The constructor first makes sure a SetMain row exists, then creates the
' helpers and adds the DeviceProperties, ButtonProperties and ImportTable tables. Only after that
' does it attach the ColumnChanged, RowChanged and RowDeleted handlers, so they see the finished
' table set. Changes in the record tables reach the outside through custom events. Each event
' keeps exactly one subscriber delegate in its own backing field.
Option Explicit On

Imports System.ComponentModel
Imports System.Security.Cryptography
Imports System.Web.Services
Imports GNTEnterpriseServices
Imports Infragistics
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinChart
Imports Infragistics.Win.UltraWinTree
Imports System.Data.OleDb
Imports Unique.CAIRS.Framework
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.DAO.RecordTypes
Imports Unique.CAIRS.Common.DAO
Imports Unique.CAIRS.Common.DAO.TypedDAO
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports Unique.CAIRS.CUtil
Imports Unique.CAIRS.Common.Business
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.CoreBusiness
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CoreBase
Imports Unique.CAIRS.Common.Helpers.SetDevice
Imports Unique.CAIRS.CoreBusiness.AutomaticCallDistribution
Imports Unique.CAIRS.CoreBusiness.AutomaticCallDistribution.DeviceProperties
Imports Unique.CAIRS.CoreBusiness.DirectoryListing
Imports Unique.DTO.Table.Switch
Imports SetMain = Unique.CAIRS.Common.Helpers.SetDevice.SetMain

Partial Public Class ConfiguredSet
    Implements IDisposable
    ''' <summary>
    ''' Made in the constructor over m_setRecord and positioned on its first SetMain row, or on a
    ''' newly added one when the table is empty.
    ''' </summary>
    Private m_setMainHelper As SetMain
    Private m_setRecord As DataSet
    Private m_pendingScripts As ScriptParametersNew
    Protected m_useWopr As Boolean
    Private m_numbers As AssignedButtons
    Private m_device As Device
    Private m_cpu As CallPickupGroup
    ''' <summary>
    ''' m_hunt and m_huntMem are created only when the record has a SwitchHuntGroup table. In any
    ''' other record they stay Nothing.
    ''' </summary>
    Private m_hunt As SwitchHuntGroup
    Private m_huntMem As SwitchHuntGroupMember
    Private m_intercom As IntercomGroup
    Private m_spd As SpeedDialGroup
    Private m_specialSwitch As SpecialSwitchFields
    Public Const CallingGroupTblName As String = "CallingGroups"
    Private m_changingParent As Boolean
    Public Const SourceTableName As String = "SourceTable"
    Public Const SourceColumnName As String = "SourceColumn"
    ''' <summary>
    ''' Assignment GUID passed to the constructor and kept unchanged for the life of the instance.
    ''' </summary>
    Private m_assignGuid As Guid
    Private m_officeHuntGroupManage As ConfiguredSetOfficeHuntGroupManager
    Private m_callAppearanceManager As NumberAppearanceManager
    Private m_acd As AutomaticCallDistributionManager
    Private m_switchType As Unique.DTO.Table.Switch.SwitchType
    Private m_SetTypeChanged As Boolean
    Private m_NewMultilineHuntSet As Boolean
    ''' <summary>
    ''' A new value is generated for each instance when it is built, so two instances built over the
    ''' same record still have different RandomGuid values.
    ''' </summary>
    Private m_randomGuid As Guid = Guid.NewGuid()
    Public ReadOnly Property RandomGuid As Guid
        Get
            Return m_randomGuid
        End Get
    End Property

    ''' <summary>
    ''' useWopr and assignmentGuid are only stored here. setRecord must already contain SetMain,
    ''' DirectoryLine and DirectoryLineProperties tables, because AddRecordTableHandlers looks these
    ''' up by name without checking.
    ''' </summary>
    Public Sub New(ByVal setRecord As DataSet, ByVal useWopr As Boolean, ByVal assignmentGuid As Guid)
        Debug.Assert(setRecord IsNot Nothing, "setRecord Is Nothing")
        m_setRecord = setRecord
        m_useWopr = useWopr
        m_assignGuid = assignmentGuid
        m_setMainHelper = New SetMain(m_setRecord)
        ' When the helper cannot position on a first row, a new SetMain row is built, filled and
        ' added, so every later helper has a current row to work on.
        If Not m_setMainHelper.SetCurrentRowToFirstRow Then
            m_setMainHelper.NewRow()
            Dim setMainTable As DataTable = m_setMainHelper.Table
            Dim setMainRow As DataRow = m_setMainHelper.CurrentRow
            ' The GUID column gets a new key. Every other Guid column that rejects DBNull gets
            ' Guid.Empty, because adding a row with a null in a non-nullable column throws.
            ' Non-nullable columns of other types are left as NewRow made them.
            For i As Integer = 0 To setMainTable.Columns.Count - 1
                If setMainTable.Columns(i).ColumnName = "GUID" Then
                    setMainRow(i) = Guid.NewGuid()
                Else
                    If setMainTable.Columns(i).DataType Is GetType(Guid) Then
                        If setMainTable.Columns(i).AllowDBNull = False Then
                            setMainRow(i) = Guid.Empty
                        End If
                    End If
                End If
            Next
            m_setMainHelper.AddCurrentRow()
        End If
        If m_setRecord.Tables.Contains("SwitchHuntGroup") = True Then
            m_hunt = New SwitchHuntGroup(Me)
            m_huntMem = New SwitchHuntGroupMember(Me)
        End If

        ' InitializeNumbers runs before Device, CallPickupGroup and the other helpers are created.
        ' Each helper receives Me, so moving these lines changes which members are already set
        ' when a helper's constructor runs.
        InitializeNumbers()

        m_device = New ConfiguredSet.Device(Me)
        m_cpu = New CallPickupGroup(Me)
        InitializeIntercomGroups()
        m_spd = New SpeedDialGroup(Me)
        m_specialSwitch = New ConfiguredSet.SpecialSwitchFields(Me)
        m_officeHuntGroupManage = New ConfiguredSetOfficeHuntGroupManager(Me)
        m_acd = New AutomaticCallDistributionManager(Me)

        ' The table is added only if missing, so a record reused across instances keeps its
        ' existing property rows. AcceptChanges marks the built rows Unchanged, so they do not
        ' show up as pending inserts in GetChanges.
        If (Not setRecord.Tables.Contains("DeviceProperties")) Then
            Dim tbl = BuildDevicePropertiesTable()
            If (Not tbl Is Nothing) Then
                setRecord.Tables.Add(tbl)
                tbl.AcceptChanges()
            End If
        End If

        If (Not setRecord.Tables.Contains("ButtonProperties")) Then
            Dim tbl = BuildButtonPropertiesTable()
            If (Not tbl Is Nothing) Then
                setRecord.Tables.Add(tbl)
                tbl.AcceptChanges()
            End If
        End If

        ' Custom grid handlers are attached only after both property tables have been ensured
        ' above. Record handlers are attached before ImportTable is rebuilt and before constraints
        ' are relaxed.
        AddCustomGridTableHandlers()
        AddRecordTableHandlers()

        ' ImportTable is always dropped and rebuilt, so each construction starts with a fresh one.
        ' If BuildImportTable returns Nothing, the record ends up with no ImportTable at all.
        ' Unlike the two property tables, its rows keep whatever row state BuildImportTable gave
        ' them.
        If setRecord.Tables.Contains("ImportTable") Then
            setRecord.Tables.Remove("ImportTable")
        End If

        Dim importTable As DataTable = BuildImportTable()
        If Not importTable Is Nothing Then
            setRecord.Tables.Add(importTable)
        End If
        ' This is set last, so everything added above went in with constraints enforced. From here
        ' on, unique and foreign-key violations raise no error until EnforceConstraints is set
        ' back to True, and that setting then checks every row.
        m_setRecord.EnforceConstraints = False
    End Sub

    Public Shared Function Create(ByVal setRecord As DataSet, ByVal switchType As Integer, ByVal useWopr As Boolean, ByVal assignmentGuid As Guid,
                                  ConfigType As ConfigurationType) As ConfiguredSet
        Return Nothing
    End Function

    ''' <summary>
    ''' Looks up the SetManagement flags for one SetMain GUID and maps them to a configuration type.
    ''' With no matching row the result is ConfiguredSet.
    ''' </summary>
    Friend Shared Function GetConfigurationType(ByVal setMainGuid As Guid) As ConfigurationType
        'build the sql command
        Dim state As New ModelState("SetManagement.SELECT.GetConfigurationType")
        ' The parameter key is the SetMain GUID field name as a string. The code expects
        ' TransferControl to put back a DataSet, with at least one table, under the "DataSet" key.
        state.HashTable(Unique.CAIRS.Common.Schema.SetMain.Fields.GUID.ToString) = setMainGuid
        WinController.TransferControl(state)
        Dim setData As DataSet = CType(state.HashTable("DataSet"), DataSet)
        If setData.Tables(0).Rows.Count = 0 Then
            Return ConfigurationType.ConfiguredSet
        Else
            ' This instance is used only to resolve column names through Fn.
            Dim sm As New SetManagement
            ' The flags are tested in order and the first True one wins. A row with both
            ' IsSubloaderScript and IsHuntGroupScript set yields ConfiguredSet, and a row with all
            ' three flags False also yields ConfiguredSet.
            If setData.Tables(0).Rows(0).Item(sm.Fn(SetManagement.Fields.IsSubloaderScript, False)) Then
                Return ConfigurationType.ConfiguredSet
            ElseIf setData.Tables(0).Rows(0).Item(sm.Fn(SetManagement.Fields.IsHuntGroupScript, False)) Then
                Return ConfigurationType.MultiLineHuntPrimary
            ElseIf setData.Tables(0).Rows(0).Item(sm.Fn(SetManagement.Fields.IsHuntGroupMemberScript, False)) Then
                Return ConfigurationType.MultiLineHuntMember
            Else
                Return ConfigurationType.ConfiguredSet
            End If
        End If
    End Function

    ''' <summary>
    ''' For the switch type tested first, the SetMain primary number button is returned. For any
    ''' other switch type, the result starts at 1 and moves only to a smaller button number found
    ''' among group-0 buttons. Group-0 buttons numbered 2 and 4 give 1; numbered 3 and 0 give 0.
    ''' </summary>
    Public Function GetLowestConfSetBtn() As Integer
        Dim retval As Integer = 1
        If SwitchType = Unique.DTO.Table.Switch.SwitchType.CS1000_M1 Then
            'get the lowest numbered primary line
            retval = SetMainHelper.Values.PrimaryNumberButtonNumber
        Else
            For Each row As DataRow In Buttons
                ' Deleted rows are skipped because reading a field of a deleted DataRow throws
                ' DeletedRowInaccessibleException.
                If row.RowState = DataRowState.Deleted Then Continue For
                ' Only buttons whose SetButtonGroup, converted to a byte, is 0 take part in the
                ' search.
                If CByte(row(Schema.SetButton.Fields.SetButtonGroup.ToString)) = 0 Then
                    Dim retvalAsInt As Integer = CInt(row(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number.ToString))
                    If retvalAsInt < retval Then
                        retval = CInt(row(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number.ToString))
                    End If
                End If
            Next
        End If
        Return retval
    End Function

    ''' <summary>
    ''' This and the other ConvertFrom methods below have empty bodies, so calling them on this
    ''' class has no effect. A derived class can override them.
    ''' </summary>
    Public Overridable Sub ConvertFromAvaya()

    End Sub

    Public Overridable Sub ConvertFromCS1000()

    End Sub

    Public Overridable Sub ConvertFromCS2100()

    End Sub

    Public Overridable Sub ConvertFromEWSD()

    End Sub

    Public Overridable Sub ConvertFromMultilineHunt()

    End Sub

    Public Overridable Sub ConvertFromSL100()

    End Sub

    Public Overridable Sub ConvertFromHiPath()

    End Sub

    Public Overridable Sub ConvertFromStandardDevice(ByVal configType As ConfigurationType)

    End Sub

    ''' <summary>
    ''' A handler is attached only when its data source is not Nothing. Each call attaches again, so
    ''' calling this twice makes each change run its handler twice.
    ''' </summary>
    Public Sub AddCustomGridTableHandlers()
        ' Add ColumnChanged handlers to tables that are not linked to the record. These are:
        ' ButtonProperties
        ' DeviceProperties
        If Not DevicePropertyDataSource Is Nothing Then
            AddHandler DevicePropertyDataSource.ColumnChanged, AddressOf DevicePropertyTableColumnChanged
        End If
        If Not ButtonPropertyDataSource Is Nothing Then
            AddHandler ButtonPropertyDataSource.ColumnChanged, AddressOf ButtonPropertyTableColumnChanged
        End If
    End Sub

    ''' <summary>
    ''' SetMain, DirectoryLine and DirectoryLineProperties are looked up without a Contains check.
    ''' The DataTableCollection indexer returns Nothing for an unknown name, and AddHandler on
    ''' Nothing throws. Hunt group, intercom member and call pickup member handlers are attached
    ''' only when those tables exist.
    ''' </summary>
    Public Sub AddRecordTableHandlers()
        ' Add ColumnChange handlers to other tables referencing the setmain table. Some services
        ' e.g. cpu listings, depend on values in the setmain record.
        ' These are currently:
        ' DirectoryLine
        ' SwitchHuntGroup
        ' SwitchHuntGroupMember
        ' also IntercomGroupMember is handled so that the GUI is 
        ' updated to reflect the membership change.
        AddHandler m_setRecord.Tables("SetMain").ColumnChanged, AddressOf SetMainColumnChanged
        AddHandler m_setRecord.Tables("DirectoryLine").ColumnChanged, AddressOf DirectoryLineColumnChanged
        AddHandler m_setRecord.Tables("DirectoryLineProperties").ColumnChanged, AddressOf DirectoryLinePropertiesColumnChanged
        If m_setRecord.Tables.Contains("SwitchHuntGroup") Then
            AddHandler m_setRecord.Tables("SwitchHuntGroup").ColumnChanged, AddressOf SwitchHuntGroupColumnChanged
            ' SwitchHuntGroupMember is assumed to be present whenever SwitchHuntGroup is, because
            ' only the latter is checked.
            AddHandler m_setRecord.Tables("SwitchHuntGroupMember").ColumnChanged, AddressOf SwitchHuntGroupMemberColumnChanged
        End If
        If m_setRecord.Tables.Contains("IntercomGroupMember") Then
            ' Intercom membership is watched per row, through RowDeleted and RowChanged, rather
            ' than per column like the other tables.
            AddHandler m_setRecord.Tables("IntercomGroupMember").RowDeleted, AddressOf IntercomMemberDeleted
            AddHandler m_setRecord.Tables("IntercomGroupMember").RowChanged, AddressOf IntercomMemberRowChanged
        End If
        If m_setRecord.Tables.Contains(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName) Then
            AddHandler m_setRecord.Tables(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName).ColumnChanged, AddressOf CallPickupMemberRowChanged
        End If
    End Sub

    ''' <summary>
    ''' Returns the value of col's column name in relatedRow, filling in defaults for required
    ''' columns. A required column with no row or a DBNull value gets Guid.Empty, DateTime.Now, an
    ''' empty string or False by type, and 0 for any other type. A non-required column gets DBNull
    ''' when relatedRow is Nothing and otherwise copies the row's value, DBNull included.
    ''' </summary>
    Private Function GetRelatedValue(ByVal relatedRow As DataRow, ByVal col As DataColumn) As Object
        Dim colName As String = col.ColumnName
        Dim retVal As Object = DBNull.Value
        ' Whether a column counts as required is decided by Display.Properties.ColumnRequired, not
        ' by col.AllowDBNull directly.
        If Unique.CAIRS.Common.Display.Properties.ColumnRequired(col) Then
            If relatedRow Is Nothing OrElse relatedRow(colName) Is DBNull.Value Then
                If col.DataType Is GetType(Guid) Then
                    retVal = Guid.Empty
                ElseIf col.DataType Is GetType(DateTime) Then
                    ' A required date with no source value gets the current time when this runs,
                    ' so two calls give different values.
                    retVal = DateTime.Now
                ElseIf col.DataType Is GetType(String) Then
                    retVal = String.Empty
                ElseIf col.DataType Is GetType(Boolean) Then
                    retVal = False
                Else
                    ' The fallback is a boxed Integer 0 whatever the column's numeric type, for
                    ' example Decimal or Byte.
                    retVal = 0
                End If
            Else
                retVal = relatedRow(colName)
            End If
        Else
            If relatedRow IsNot Nothing Then
                retVal = relatedRow(colName)
            End If
        End If
        Return retVal
    End Function

#Region " Events "
    ''' <summary>
    ''' Backing delegates for the custom events below. Each field holds at most one handler, and
    ''' Nothing means no subscriber.
    ''' </summary>
    Private _buttonPropertyChanged As DataColumnChangeEventHandler
    Private _callPickupGroupChanged As DataColumnChangeEventHandler
    Private _devicePropertyChanged As DataColumnChangeEventHandler
    Private _directoryHuntGroupChanged As DataColumnChangeEventHandler
    Private _directoryLineChanged As DataColumnChangeEventHandler
    Private _directoryLinePropertiesChanged As DataColumnChangeEventHandler
    Private _fkmChanged As DataColumnChangeEventHandler
    Private _huntGroupValueChanged As DataColumnChangeEventHandler
    Private _intercomGroupRowChanged As DataRowChangeEventHandler
    Private _intercomGroupDeleted As DataRowChangeEventHandler
    Private _numberPlanChanged As DataColumnChangeEventHandler
    Private _organizationChanged As DataColumnChangeEventHandler
    Private _portChanged As DataColumnChangeEventHandler
    Private _setMainChanged As DataColumnChangeEventHandler
    Private _setTemplateChanged As DataColumnChangeEventHandler
    Private _setTypeChanged As DataColumnChangeEventHandler
    Private _siteChanged As DataColumnChangeEventHandler
    Private _switchChanged As DataColumnChangeEventHandler
    Private _subscriberChanged As DataColumnChangeEventHandler
    Private _acdChanged As DataColumnChangeEventHandler

    ''' <summary>
    ''' Every custom event in this region follows the same pattern. AddHandler replaces the stored
    ''' delegate instead of combining, so only the last subscriber is called. RemoveHandler clears
    ''' the field whatever delegate is passed. RaiseEvent calls the stored delegate only when one is
    ''' set.
    ''' </summary>
    Public Custom Event ButtonPropertyChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _buttonPropertyChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _buttonPropertyChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _buttonPropertyChanged IsNot Nothing Then _buttonPropertyChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event CallPickupGroupChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _callPickupGroupChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _callPickupGroupChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _callPickupGroupChanged IsNot Nothing Then _callPickupGroupChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event DevicePropertyChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _devicePropertyChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _devicePropertyChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _devicePropertyChanged IsNot Nothing Then _devicePropertyChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event DirectoryHuntGroupChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _directoryHuntGroupChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _directoryHuntGroupChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
            If _directoryHuntGroupChanged IsNot Nothing Then _directoryHuntGroupChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event DirectoryLineChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _directoryLineChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _directoryLineChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
            If _directoryLineChanged IsNot Nothing Then _directoryLineChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event DirectoryLinePropertiesChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _directoryLinePropertiesChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _directoryLinePropertiesChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
            If _directoryLinePropertiesChanged IsNot Nothing Then _directoryLinePropertiesChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event FkmChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _fkmChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _fkmChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _fkmChanged IsNot Nothing Then _fkmChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event HuntGroupValueChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _huntGroupValueChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _huntGroupValueChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _huntGroupValueChanged IsNot Nothing Then _huntGroupValueChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The two intercom events carry DataRowChangeEventArgs instead of column-change arguments,
    ''' matching the RowChanged and RowDeleted handlers attached in AddRecordTableHandlers.
    ''' </summary>
    Public Custom Event IntercomGroupRowChanged As DataRowChangeEventHandler
        AddHandler(ByVal value As DataRowChangeEventHandler)
            _intercomGroupRowChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataRowChangeEventHandler)
            _intercomGroupRowChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
            If _intercomGroupRowChanged IsNot Nothing Then _intercomGroupRowChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event IntercomGroupDeleted As DataRowChangeEventHandler
        AddHandler(ByVal value As DataRowChangeEventHandler)
            _intercomGroupDeleted = value
        End AddHandler
        RemoveHandler(ByVal value As DataRowChangeEventHandler)
            _intercomGroupDeleted = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs)
            If _intercomGroupDeleted IsNot Nothing Then _intercomGroupDeleted.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event NumberPlanChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _numberPlanChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _numberPlanChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _numberPlanChanged IsNot Nothing Then _numberPlanChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event OrganizationChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _organizationChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _organizationChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _organizationChanged IsNot Nothing Then _organizationChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event PortChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _portChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _portChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _portChanged IsNot Nothing Then _portChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event SetMainChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _setMainChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _setMainChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _setMainChanged IsNot Nothing Then _setMainChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The event is named SetTemplatedChanged, while its backing field is _setTemplateChanged.
    ''' </summary>
    Public Custom Event SetTemplatedChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _setTemplateChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _setTemplateChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _setTemplateChanged IsNot Nothing Then _setTemplateChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event SetTypeChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _setTypeChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _setTypeChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _setTypeChanged IsNot Nothing Then _setTypeChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event SiteChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _siteChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _siteChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _siteChanged IsNot Nothing Then _siteChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event SwitchChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _switchChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _switchChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _switchChanged IsNot Nothing Then _switchChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event SubscriberChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _subscriberChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _subscriberChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
            If _subscriberChanged IsNot Nothing Then _subscriberChanged.Invoke(sender, e)
        End RaiseEvent
    End Event

    Public Custom Event AcdChanged As DataColumnChangeEventHandler
        AddHandler(ByVal value As DataColumnChangeEventHandler)
            _acdChanged = value
        End AddHandler
        RemoveHandler(ByVal value As DataColumnChangeEventHandler)
            _acdChanged = Nothing
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
            If _acdChanged IsNot Nothing Then _acdChanged.Invoke(sender, e)
        End RaiseEvent
    End Event
#End Region ' Events

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls
#End Region

End Class

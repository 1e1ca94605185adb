' Holds one configured set device: its device table and row, a merged set-record DataSet, the
' detected switch type, button and feature groupings, and the subscriber lists for its load and
' change notifications. Field reads go through GetDeviceValue, which picks the row version so that
' edits in progress are visible, and GetDeviceValueTranslated, which maps stored keys to display
' text through drop-down tables in SetRecord. SetRecord is guarded by a lock, and the first
' assignment adopts the DataSet while later ones merge into it. The SwitchType getter waits while
' a switch type load is pending, and SwitchTypeLoaded ends that wait. ConvertToConfigurdSet builds
' another subclass from an existing device by sharing its state, then runs multiline-hunt, digital
' and speed-dial conversion steps that depend on the source and target types.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.CairsExtensions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.SwitchTypeFields
Imports System.ComponentModel
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.Common.Schema.SetManagementDerived
Imports UniqueWPF.EverLink
Imports System.Threading
Imports CAIRS.Dao
Imports UniqueWPF.SetDesign
Imports Newtonsoft.Json
Imports Unique.CAIRS.Common.ButtonsAppearance
Imports Unique.CAIRS.Common.Schema.SpecialCodes
Imports Unique.CAIRS.Common.SpecializedLogic
Imports Unique.CAIRS.Common.StartupTimeAlgorithmManager
Imports Unique.CAIRS.Common.API.Base
Imports Unique.Utilities
Imports Unique.DTO.Table.Switch

Partial Public Class ConfiguredSetDevice
    Implements IDisposable

    Private clearButtonsWhenChangingSetType As Boolean


#Region "Events"

    ''' <summary>
    ''' ButtonsLoaded keeps every subscriber. Raising it calls them in the order they were added,
    ''' and a handler added twice runs twice.
    ''' </summary>
    Private _buttonsLoadeds As New List(Of EventHandler)
    Public Custom Event ButtonsLoaded As EventHandler
        AddHandler(value As EventHandler)
            _buttonsLoadeds.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler)
            _buttonsLoadeds.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            For Each handler As EventHandler In _buttonsLoadeds
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    ''' <summary>
    ''' DeviceLoaded holds one handler at a time. Each AddHandler replaces the earlier subscriber,
    ''' and RemoveHandler clears the slot whatever handler is passed.
    ''' </summary>
    Private _deviceLoaded As EventHandler
    Public Custom Event DeviceLoaded As EventHandler
        AddHandler(value As EventHandler)
            _deviceLoaded = value
        End AddHandler
        RemoveHandler(value As EventHandler)
            _deviceLoaded = Nothing
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            If _deviceLoaded IsNot Nothing Then
                _deviceLoaded.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' A standard event, so unlike the single-slot custom events here it supports several
    ''' subscribers.
    ''' </summary>
    Public Event DeviceLoadFailed As DeviceLoadFailedEventHandler

    ''' <summary>
    ''' Multicast like ButtonsLoaded: every added handler is kept and invoked in the order it was
    ''' added.
    ''' </summary>
    Private _setTypeLoadedHandlers As New List(Of EventHandler)
    Public Custom Event SetTypeLoaded As EventHandler
        AddHandler(value As EventHandler)
            _setTypeLoadedHandlers.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler)
            _setTypeLoadedHandlers.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            For Each handler As EventHandler In _setTypeLoadedHandlers
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Single-slot: a new subscriber replaces the previous one, and any RemoveHandler empties the
    ''' slot.
    ''' </summary>
    Private _deleteScriptsLoaded As DeleteScriptsLoadedEventHander
    Public Custom Event DeleteScriptsLoaded As DeleteScriptsLoadedEventHander
        AddHandler(value As DeleteScriptsLoadedEventHander)
            _deleteScriptsLoaded = value
        End AddHandler
        RemoveHandler(value As DeleteScriptsLoadedEventHander)
            _deleteScriptsLoaded = Nothing
        End RemoveHandler
        RaiseEvent(sender As Object, e As DeleteScriptsLoadedEventArgs)
            If _deleteScriptsLoaded IsNot Nothing Then
                _deleteScriptsLoaded.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Single-slot like DeviceLoaded. Raising it with no subscriber does nothing.
    ''' </summary>
    Private _beforeLoadDefaultGuidFromScript As BeforeLoadDefaultGuidFromScriptHandler
    Public Custom Event BeforeLoadDefaultGuidFromScript As BeforeLoadDefaultGuidFromScriptHandler
        AddHandler(value As BeforeLoadDefaultGuidFromScriptHandler)
            _beforeLoadDefaultGuidFromScript = value
        End AddHandler
        RemoveHandler(value As BeforeLoadDefaultGuidFromScriptHandler)
            _beforeLoadDefaultGuidFromScript = Nothing
        End RemoveHandler
        RaiseEvent(s As Object, e As BeforeLoadDefaultGuidFromScriptEventArgs)
            If _beforeLoadDefaultGuidFromScript IsNot Nothing Then
                _beforeLoadDefaultGuidFromScript.Invoke(s, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Single-slot. Only the most recently added handler receives IndirectDeleteRequested.
    ''' </summary>
    Private _indirectDeleteRequested As EventHandler
    Public Custom Event IndirectDeleteRequested As EventHandler
        AddHandler(value As EventHandler)
            _indirectDeleteRequested = value
        End AddHandler
        RemoveHandler(value As EventHandler)
            _indirectDeleteRequested = Nothing
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            If _indirectDeleteRequested IsNot Nothing Then
                _indirectDeleteRequested.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event
#End Region


#Region "Properties"

    Public Const SourceTableName As String = "SourceTable"
    Public Const SourceColumnName As String = "SourceColumn"

    Private Const ADD_COMMAND As String = "AddCommand"
    Private Const SWITCH_GUID As String = "SwitchGUID"
    Private Const DO_CODE As String = "DoCode"
    Private Const SWITCH_FEATURE_TEXT As String = "SwitchFeatureText"

    Public Property NewSetGuid As Guid
    Public Property SetGuid As Guid

    ''' <summary>
    ''' Prefers the saved set's key and falls back to the key for a set not yet saved. For example,
    ''' SetGuid X gives X, while SetGuid Empty with NewSetGuid Y gives Y.
    ''' </summary>
    Public ReadOnly Property ResolvedSetGuid As Guid
        Get
            If SetGuid <> Guid.Empty Then
                Return SetGuid
            Else
                Return NewSetGuid
            End If
        End Get
    End Property

    ''' <summary>
    ''' Every read and write of _setRecord goes through this lock, so a merge never runs alongside a
    ''' reader.
    ''' </summary>
    Private ReadOnly _setRecordSyncObject As New Object
    Private _setRecord As DataSet
    Public Property SetRecord As DataSet
        Get
            SyncLock _setRecordSyncObject
                Return _setRecord
            End SyncLock
        End Get
        Friend Set(set_record As DataSet)

            ' This is a double-checked first assignment. If two threads race to set the first
            ' record, one adopts its DataSet and the other merges into it under the lock.
            ' Constraint checking is turned off on the adopted DataSet so later merges and
            ' ImportRow calls with overlapping rows don't throw.
            If _setRecord Is Nothing Then
                SyncLock _setRecordSyncObject
                    If _setRecord Is Nothing Then
                        _setRecord = set_record
                        _setRecord.EnforceConstraints = False
                    Else
                        MergeDataSet(set_record)
                    End If

                End SyncLock
            Else
                SyncLock _setRecordSyncObject
                    MergeDataSet(set_record)
                End SyncLock

            End If
        End Set
    End Property

    ''' <summary>
    ''' The caller must hold _setRecordSyncObject. Existing tables whose name contains "DropDown_"
    ''' only receive rows with a ValueKEY they lack. For example, keys {1,2} plus incoming {2,3}
    ''' imports only 3. Every other table goes through DataSet.Merge.
    ''' </summary>
    Private Sub MergeDataSet(ds As DataSet)
        For Each otherTable As DataTable In ds.Tables
            'set record will only contain the tables for the dialing plan that has been saved and by merging tables here we may end up with multiple dial plan information coming in
            If _setRecord.Tables.Contains(otherTable.TableName) AndAlso otherTable.TableName.Contains("DropDown_") Then
                ' DataTable.Select() runs immediately and returns a snapshot array, so the key set
                ' reflects only the rows present before this table's import starts.
                Dim ids = _setRecord.Tables(otherTable.TableName).Select().[Select](Function(r) r("ValueKEY")) 'table contains duplicate rows when more than dial plan is associated to the siteguid, hence filter out the valuekey already present in the original setrecord
                Dim otherRows = otherTable.Select().Where(Function(r) Not ids.Contains(r("ValueKEY"))).[Select](Function(r) r)

                For Each otherRow As DataRow In otherRows
                    _setRecord.Tables(otherTable.TableName).ImportRow(otherRow)
                Next
            Else
                _setRecord.Merge(otherTable)
            End If
        Next
    End Sub

    Private _useWopr As Boolean
    Public Property UseWopr As Boolean
        Get
            ' Reads True only when the flag was set and the device row holds a non-empty
            ' FlexiblySequencedWOPR value. Setting True on a device with an empty field still
            ' reads False. DeviceTbl must be assigned first because GetDeviceValue inspects its
            ' columns.
            Return _useWopr AndAlso Not GuidHelper.IsGuidValueEmpty(GetDeviceValue(View.ConfiguredSetDevice.Fields.FlexiblySequencedWOPR))
        End Get
        Set(value As Boolean)
            _useWopr = value
        End Set
    End Property

    Public Property AssignmentGuid As Guid

    Public Const FEATURES As String = "Features"
    Private ReadOnly _customScriptFields As String() = {FEATURES, View.ConfiguredSetDevice.Fields.SetTypeGUID.ToString, View.ConfiguredSetDevice.Fields.FeatureKeyMapGUID.ToString, View.ConfiguredSetDevice.Fields.SetTemplateGUID.ToString, View.ConfiguredSetDevice.Fields.PortGUID.ToString, View.ConfiguredSetButton.Fields.NumberPlanListingGUID.ToString, View.ConfiguredSetButton.Fields.CallPickUpGroupGUID.ToString, View.ConfiguredSetButton.Fields.IntercomGroupGUID.ToString, View.ConfiguredSetButton.Fields.AcdGroupGUID.ToString}
    Private _newMultilineHuntSet As Boolean
#End Region

    Private _isNew As Boolean
    Private _BaseSet As Boolean
    Private _LoadedFromConfiguredBaseSetView As Boolean

    ''' <summary>
    ''' Assigned internally. ConvertToConfigurdSet copies it from the source device to the converted
    ''' one.
    ''' </summary>
    Public ReadOnly Property IsNew() As Boolean
        Get
            Return _isNew
        End Get
    End Property

    Private _siteChangedEventHandlers As New List(Of EventHandler)
    ''' <summary>
    ''' Multicast: every SiteChanged subscriber is kept and invoked in the order it was added.
    ''' </summary>
    Public Custom Event SiteChanged As EventHandler
        AddHandler(value As EventHandler)
            _siteChangedEventHandlers.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler)
            _siteChangedEventHandlers.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            For Each handler As EventHandler In _siteChangedEventHandlers
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    Private _switchTypeChangedHandler As EventHandler
    ''' <summary>
    ''' Single-slot: only the last subscriber is notified when the private SwitchType setter changes
    ''' the value.
    ''' </summary>
    Public Custom Event SwitchTypeChanged As EventHandler
        AddHandler(value As EventHandler)
            _switchTypeChangedHandler = value
        End AddHandler
        RemoveHandler(value As EventHandler)
            _switchTypeChangedHandler = Nothing
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            If _switchTypeChangedHandler IsNot Nothing Then
                _switchTypeChangedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' While this is True the SwitchType getter keeps polling instead of returning. The private
    ''' setter clears it on every assignment.
    ''' </summary>
    Private _switchTypeChanging As Boolean
    <EditorBrowsable(EditorBrowsableState.Never)>
    Protected _switchType As SwitchType

    Public Property SwitchType As SwitchType
        Get
            ' Polls every 100 ms and pumps queued window messages with Application.DoEvents. This
            ' lets other UI work, including re-entrant code, run while the caller waits.
            Do While _switchTypeChanging
                Thread.Sleep(100)
                Application.DoEvents()
            Loop
            Return _switchType
        End Get
        Private Set(value As SwitchType)
            ' The flag is cleared before the comparison, so waiters are released even when the
            ' value doesn't change. SwitchTypeChanged is raised only on a real change.
            _switchTypeChanging = False
            If Not _switchType = value Then
                _switchType = value
                RaiseEvent SwitchTypeChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' Completion callback for the switch type load. It first decrements the running async process
    ''' count. A failed load, or a value CByte can't convert (non-numeric or above 255), sets
    ''' SwitchType to its default value. A byte such as 3 becomes the SwitchType member with that
    ''' value. Every branch goes through the setter, so pending getters are released.
    ''' </summary>
    Private Sub SwitchTypeLoaded(s As Object, e As ModelState)
        UpdateAsyncProcessesRunning(-1)
        If e.Exception IsNot Nothing Then
            SwitchType = Nothing
        Else
            Try
                SwitchType = CType(CByte(e.HashTable("SwitchType")), SwitchType)
            Catch ex As Exception
                SwitchType = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Builds a device of type T that shares the source's reference-type state, such as
    ''' dictionaries, DataSets, rows and the template. Changes through either object are visible in
    ''' both. Only the NumberAppearanceManager is rebuilt so it is bound to the new object.
    ''' _expansionGrps is not copied.
    ''' </summary>
    Public Shared Function ConvertToConfigurdSet(Of T As {ConfiguredSetDevice, New})(configSet As ConfiguredSetDevice) As T

        Dim newSet As T = New T()
        newSet.SetGuid = configSet.SetGuid
        newSet.UseWopr = configSet.UseWopr
        newSet.AssignmentGuid = configSet.AssignmentGuid

        newSet._featureGrps = configSet._featureGrps
        newSet._featureKeyMap = configSet._featureKeyMap
        newSet._newMultilineHuntSet = configSet._newMultilineHuntSet
        newSet._numberAppManager = New NumberAppearanceManager(newSet)

        newSet._scripts = configSet._scripts
        newSet._selectedAppearance = configSet._selectedAppearance
        newSet._setDevice = configSet._setDevice
        newSet._setRecord = configSet._setRecord
        newSet._setTemplate = configSet._setTemplate
        newSet._setTypeImage = configSet._setTypeImage
        newSet._softGrps = configSet._softGrps
        newSet._standardGrps = configSet._standardGrps
        newSet._switchType = configSet._switchType

        newSet.ButtonModelState = configSet.ButtonModelState
        newSet.Buttons = configSet.Buttons
        newSet.DeviceModelState = configSet.DeviceModelState
        newSet.DeviceTbl = configSet.DeviceTbl
        newSet.DeviceRow = configSet.DeviceRow

        ' Events are turned on only after the raw field copy. The property assignments below then
        ' run on an object whose events are active.
        newSet.TurnOnEventsAfterConversion()

        newSet._isNew = configSet._isNew
        newSet.ConfigurationType = configSet.ConfigurationType
        newSet.SetType = configSet.SetType
        ' Replaces the raw field copied earlier with the value from the SwitchType getter, which
        ' first waits out any pending switch type load on the source.
        newSet._switchType = configSet.SwitchType
        newSet.ShouldLoadImage = configSet.ShouldLoadImage


        ' Conversion into a multiline hunt type loads the group first. It is marked as converted
        ' from standard only when the source is an already saved set of a non-hunt type.
        ' ConvertToMLHG runs after that.
        If GetType(IMultilineHunt).IsAssignableFrom(GetType(T)) Then
            With DirectCast(newSet, IMultilineHunt)
                .LoadMLHG()
                If Not configSet.IsNew AndAlso Not GetType(IMultilineHunt).IsAssignableFrom(configSet.GetType) Then
                    .MLHG.ConvertedFromStandard = True
                End If
                .ConvertToMLHG()
            End With
        End If

        ' Converting out of a multiline hunt type deletes the hunt group and reloads install
        ' scripts only when the group can be deleted. Otherwise the source reverts to
        ' ConfigurationType.ConfiguredSet and Nothing is returned, so callers must handle a
        ' Nothing result.
        If GetType(IMultilineHunt).IsAssignableFrom(configSet.GetType) AndAlso Not GetType(IMultilineHunt).IsAssignableFrom(GetType(T)) Then
            With DirectCast(configSet, IMultilineHunt)
                If .MLHG.CanDelete Then
                    newSet.Delete(ActionProcessing.IgnoreRecord, True)
                    .MLHG.Delete()
                    newSet.LoadInstallScriptsForExistingSet()
                Else
                    DisplayMessage.Show("Unable to delete this multiline hunt group while it contains members")
                    configSet.ConfigurationType = ConfigurationType.ConfiguredSet
                    Return Nothing
                End If

            End With
        End If
        ' This is an exact type match, so subclasses of ConfiguredSetEWSD don't take this digital
        ' conversion step.
        If GetType(T) Is GetType(ConfiguredSetEWSD) Then
            If newSet.SetTypeCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.Digital Then
                newSet.ConvertToDigital()
            End If
        End If


        ' Targets that implement ISpeedDialGroup load their speed dial group as the last step,
        ' after any hunt-group or digital conversion.
        If GetType(ISpeedDialGroup).IsAssignableFrom(GetType(T)) Then
            CType(DirectCast(newSet, Object), ISpeedDialGroup).LoadSpdGrp()
        End If

        Return newSet
    End Function

    ''' <summary>
    ''' Conversion hooks that do nothing by default. Subclasses override the ones that apply to
    ''' them.
    ''' </summary>
    Public Overridable Sub ConvertFromAvaya()
    End Sub

    Public Overridable Sub ConvertFromCS1000()
    End Sub

    Public Overridable Sub ConvertFromCS2100()
    End Sub

    Public Overridable Sub ConvertFromEWSD()
    End Sub

    Public Overridable Sub ConvertFromSL100()
    End Sub

    Public Overridable Sub ConvertFromHiPath()
    End Sub

    Public Overridable Sub ConvertFromMultilineHunt()
    End Sub

    Public Overridable Sub ConvertFromStandardDevice()
    End Sub

    ''' <summary>
    ''' The default analog conversion keeps only the primary button and drops the feature key map.
    ''' </summary>
    Public Overridable Sub ConvertToAnalog()
        DeleteAllButtonsExceptPrimary(ActionProcessing.All, False)
        RemoveFeatureKeyMap()
    End Sub

    Public Overridable Sub ConvertToDigital()
    End Sub

    Public Overridable Sub ConvertToIP()
    End Sub

    Public Overridable Sub ConvertToISDN()
    End Sub

    Private _confSetDevice As New View.ConfiguredSetDevice

    Public ReadOnly Property ConfSetDeviceSchema As View.ConfiguredSetDevice
        Get
            Return _confSetDevice
        End Get
    End Property

    ''' <summary>
    ''' DeviceTbl must be set before any GetDeviceValue call, since that call checks
    ''' DeviceTbl.Columns before touching the row.
    ''' </summary>
    Public Property DeviceTbl() As DataTable
    Public Property DeviceRow() As DataRow
    Public Property DeviceModelState() As ModelState


    Private _isNewSpeedDial As Boolean

    ''' <summary>
    ''' -1 marks a primary key that has not been computed. Once a value is stored it is returned
    ''' without recomputation.
    ''' </summary>
    Private _primaryKey As Integer = -1
    Public ReadOnly Property PrimaryKey As Integer
        Get
            ' With a set type that has virtual buttons, EWSD switches read Primary_Number_Button,
            ' where DBNull gives 0 and 5 gives 5. Other switches use the lowest button number. A
            ' set type without virtual buttons, or no set type, gives 0.
            If _primaryKey = -1 AndAlso SetType IsNot Nothing Then
                Dim svb As SetTypeVirtualButton = New SetTypeVirtualButton
                If SetType.Tables.Contains(svb.TableName) Then
                    Dim bTbl As DataTable = SetRecord.Tables(svb.TableName)
                    If SwitchType = SwitchType.EWSD Then
                        Dim pk = GetDeviceValue(View.ConfiguredSetDevice.Fields.Primary_Number_Button)
                        If pk Is DBNull.Value Then
                            _primaryKey = 0
                        Else
                            _primaryKey = CInt(pk)
                        End If
                    Else
                        _primaryKey = GetLowestButtonNumber()
                    End If
                    Return _primaryKey
                Else
                    _primaryKey = 0
                End If
            ElseIf SetType Is Nothing Then
                _primaryKey = 0
            End If
            Return _primaryKey
        End Get
    End Property


    ''' <summary>
    ''' Returns the value from the device row
    '''   falls back to the DEVICE row version if !proposed version else
    '''   falls back to the DEVICE row version if !current version
    '''   if none of the above returns the current version
    ''' </summary>
    ''' <param name="fld">field to retrieve value from</param>
    ''' <param name="rowVersion">Type of row to get from</param>
    ''' <returns>Object For Generic For Typed object</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceValue(fld As View.ConfiguredSetDevice.Fields, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As Object
        ' Resolves the enum to its column name and applies the same row-version rules as the
        ' string overload.
        Return GetDeviceValue(fld.ToString, rowVersion)
    End Function

    ''' <summary>
    ''' Returns the value from the device row
    '''   falls back to the DEVICE row version if !proposed version else
    '''   falls back to the DEVICE row version if !current version
    '''   if none of the above returns the current version
    ''' </summary>
    ''' <param name="fldName">field Name to retrieve value from</param>
    ''' <param name="rowVersion">Type of row to get from</param>
    ''' <returns>Object For Generic For Typed object</returns>
    ''' <remarks></remarks>
    Public Function GetDeviceValue(fldName As String, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As Object
        ' A missing column or row gives DBNull. If the row is mid-edit, a Current request returns
        ' the proposed value and an Original request returns the pre-edit current value. For
        ' example, after BeginEdit and a change from A to B, Current gives B and Original gives A.
        ' Other requests return the requested version, or DBNull if the row lacks it.
        If Not DeviceTbl.Columns.Contains(fldName) Then
            Return DBNull.Value
        End If
        If rowVersion = DataRowVersion.Current AndAlso (Not DeviceRow Is Nothing) AndAlso (DeviceRow.HasVersion(DataRowVersion.Proposed)) Then
            Return DeviceRow(fldName, DataRowVersion.Proposed)
        ElseIf rowVersion = DataRowVersion.Original AndAlso (Not DeviceRow Is Nothing) AndAlso DeviceRow.HasVersion(DataRowVersion.Proposed) AndAlso DeviceRow.HasVersion(DataRowVersion.Current) Then
            Return DeviceRow(fldName, DataRowVersion.Current)
        ElseIf (Not DeviceRow Is Nothing) AndAlso Me.DeviceRow.HasVersion(rowVersion) Then
            Return DeviceRow(fldName, rowVersion)
        Else
            Return DBNull.Value
        End If
    End Function


    '' <summary>
    '' Returns the value from the device row converted to the type specified
    ''   falls back to the DEVICE row version if !proposed version else
    ''   falls back to the DEVICE row version if !current version
    ''   if none of the above returns the current version
    '' </summary>
    '' <param name="fld">field to retrieve value from</param>
    '' <param name="rowVersion">Type of row to get from</param>
    '' <returns>Object For Generic For Typed object</returns>
    '' <remarks></remarks>
    Public Function GetDeviceValue(Of T)(fld As View.ConfiguredSetDevice.Fields, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As T
        ' DirectCast needs the stored type to match T exactly. An Int32 value read as Long throws,
        ' and so does a DBNull value unless T is Object or DBNull.
        Return DirectCast(GetDeviceValue(fld, rowVersion), T)
    End Function

    ''' <summary>
    ''' Nothing or DBNull gives an empty string. When SetRecord has the field's drop-down table, the
    ''' row whose ValueKEY matches supplies DataVALUE. For example, stored 7 with row (7, "X")
    ''' returns "X". With no match, an empty Guid gives an empty string and other values give their
    ''' raw text. With no table, the raw text is returned.
    ''' </summary>
    Public Function GetDeviceValueTranslated(fldName As String, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As String
        Dim tableField = GetDeviceValue(fldName, rowVersion)

        If tableField Is Nothing OrElse tableField Is DBNull.Value Then
            Return String.Empty
        End If
        Dim potTableName = Displays.DropDownTableName(fldName)

        If SetRecord.Tables.Contains(potTableName) Then
            Dim ddtbl = SetRecord.Tables(potTableName)
            ' Guid and String keys are quoted, with apostrophes doubled, for the DataTable filter
            ' expression. Numeric keys are inserted bare.
            Dim dr = ddtbl.Select(String.Format("{0}={1}", "ValueKEY", If(TypeOf tableField Is Guid OrElse TypeOf tableField Is String, String.Format("'{0}'", tableField.ToString.Replace("'", "''")), tableField)))
            If dr.Length > 0 Then
                Return dr(0)("DataVALUE").ToString
            Else
                If TypeOf tableField Is Guid AndAlso GuidHelper.IsGuidValueEmpty(tableField) Then
                    Return String.Empty
                Else
                    Return tableField.ToString
                End If
            End If
        Else
            Return tableField.ToString
        End If
    End Function

    Public Function GetDeviceValueTranslated(fld As View.ConfiguredSetDevice.Fields, Optional rowVersion As DataRowVersion = DataRowVersion.Current) As String
        Return GetDeviceValueTranslated(fld.ToString, rowVersion)
    End Function

    ''' <summary>
    ''' Sets the value to the row 
    ''' </summary>
    ''' <param name="fld">Field to set</param>
    ''' <param name="value">Value to Set</param>
    ''' <remarks></remarks>
    Public Sub SetDeviceValue(fld As View.ConfiguredSetDevice.Fields, value As Object, Optional isNewSpeedDial As Boolean = False)
        ' Every write except the GUID field overwrites the speed-dial flag. A later call that uses
        ' the default argument resets it to False.
        If Not fld.ToString = "GUID" Then
            _isNewSpeedDial = isNewSpeedDial
        End If
        SetDeviceValue(fld.ToString(), value)
    End Sub


    Public Sub SetDeviceValue(fldName As String, value As Object)
        ' The value goes straight into the row. If the row is in edit mode it lands in the
        ' proposed version, which GetDeviceValue then returns for Current requests.
        DeviceRow(fldName) = value
    End Sub

    Private _buttonTextChangedHandles As New List(Of EventHandler)
    Private _buttonAddedHandles As New List(Of ButtonChangedHandler)
    Private _buttonDeletedHandles As New List(Of ButtonChangedHandler)
    Private _confSetButton As New View.ConfiguredSetButton
    Private _buttonDeletedInterally As ButtonChangedHandler
    Private _syncingDirLineProperties As Boolean
    Private _featuresLoaded As EventHandler
    Private _switchFeatures As New View.SetButtonFeaturesDetailed
    Private _tempSetFeaturesDict As Dictionary(Of Guid, List(Of Guid))
    Private _setImageLoadedHandler As EventHandler
    Private _changingSetTypeAsResultOfSetTemplateChange As Boolean
    Private _setDevice As New View.SetDevice
    Private _selectedAppearanceChangedHandlers As New List(Of EventHandler)
    Private _selectedAppearance As ButtonAppearance
    Private _lastSelectedAppearance As ButtonAppearance
    ''' <summary>
    ''' Button appearances grouped by a Guid key. ConvertToConfigurdSet shares the standard, soft
    ''' and feature groupings with the converted device, but not the expansion one.
    ''' </summary>
    Private _standardGrps As New Dictionary(Of Guid, List(Of ButtonAppearance))
    Private _softGrps As New Dictionary(Of Guid, List(Of ButtonAppearance))
    Private _featureGrps As New Dictionary(Of Guid, List(Of ButtonAppearance))
    Private _expansionGrps As New Dictionary(Of Guid, List(Of ButtonAppearance))
    Private _setTypeImage As Image
    Private _fkmFeats As New View.FeatureKeyMapFeaturesDetailed
    Private _featureKeyMap As DataSet
    Private _featureKeyMapChangedHandlers As New List(Of EventHandler)
    Private _cancelFkmChange As Boolean
    Private _setTemplate As DataRow
    Private _setTemplateChangedHandlers As New List(Of EventHandler)
    Public SetTemplateSchema As New SetTemplate
    Private m_isLoadSetTemplatePending As Boolean
    Private m_modelPendingLoadSetTemplate As ModelState
    Private _numberChangedHandlers As New List(Of NumberChangedEventHandler)
    Private _numberAppManager As NumberAppearanceManager
    Private _portChangedHandlers As New List(Of EventHandler)
    Protected _blockNewScriptsUntilInstallComplete As Boolean
    Private _specSwitchFieldsSchema As New SpecializedSwitchFields
    Private _scriptParameters As ScriptParametersNew
    Private _scripts As DataSet
    ''' <summary>
    ''' Count of outstanding asynchronous loads, guarded by _asyncProcessTracker. SwitchTypeLoaded
    ''' lowers it by one when the switch type load finishes.
    ''' </summary>
    Private _asyncProcessesRunning As Integer
    Private ReadOnly _asyncProcessTracker As New Object
    Private _confType As ConfigurationType
    Private _columnsWithCustomErrorHandler As System.Collections.Specialized.StringCollection
    ''' <summary>
    ''' Guard for the IDisposable pattern the class implements.
    ''' </summary>
    Private disposedValue As Boolean

End Class

' Gives one configured set its EWSD-specific behaviour: the extra property-pane fields, grid
' captions and the current-button-only fields, plus clearing of dependent device columns after
' certain edits. Its main state is a list of modified analog appearances shared with the owner. An
' entry is added when an async lookup finds an assigned number with originating type 0, or when a
' hunt group button that holds the last analog appearance is deleted. Before either handler adds
' an entry, it removes the newest earlier entry for the same directory line. HandleUpdate puts the
' list into the owner's ModelState for saving, and the owner clears it after a successful save.
Imports Unique
Imports Unique.CAIRS

Friend Class EWSDManagement

#Region "Declarations"

    Private _confSet As ConfiguredSetDevice
    ''' <summary>
    ''' Keeps track of which Analog Appearances received new directory numbers and which analog appearances had directory numbers deleted
    ''' </summary>
    ''' <remarks>Primarily used for Multiline Hunt Group Syncs</remarks>
    Private _modAnalogApp As List(Of Unique.CAIRS.Common.ModifiedAnalogAppearance)
    ''' <summary>
    ''' Holds the result of the latest HandleDeleteNumberButton call and is read through
    ''' IsLastAnalog.
    ''' </summary>
    Private _isLastAnalog As Boolean
    ''' <summary>
    ''' Determines which of the fields should update only the button record that was modified instead of applying to 
    ''' all appropriate buttons on the set 
    ''' </summary>
    Public CurrentButtonOnlyFields() As String = {Common.Schema.DirectoryLine.Fields.DirectoryNumber.ToString}

#End Region

#Region "Constructors"

    Public Sub New(ByVal confSet As ConfiguredSetDevice)
        _confSet = confSet
    End Sub

#End Region

#Region "Public Methods"

    ''' <summary>
    ''' Reads the lookup DataSet and the button identity from the ModelState and sets the button's
    ''' SwitchLineType script field. When the query finds more than one matching button, the field
    ''' becomes "Digital". Otherwise the first row of the lookup table must exist, and if its status
    ''' is "assigned" (any case), the field becomes the category name for that row's originating
    ''' type.
    ''' </summary>
    Public Sub HandleGetNumberPlanDetailsCompleted(ByVal e As Unique.Utilities.ModelState)
        'For EWSD, if an analog dir appear is used, current button and parent button are duplicated.
        'So for EWSD when analog capacity is 1, the current buttons type field will be null.. but the children button's type field will be 2
        Dim dirSchema As New Common.Schema.View.DirectoryNumberBySwitchAndSite
        Dim dt As DataTable = e.GetValueFromHash(Of DataSet)("DataSet").Tables(dirSchema.ViewName)
        Dim btnNumber As Integer = e.GetValueFromHash(Of Integer)("ButtonNumber")
        Dim btnType As DTO.Table.SetTypeButton.ButtonType = CType(e.HashTable("ButtonType"), DTO.Table.SetTypeButton.ButtonType)
        Dim dirGuid As Guid = _confSet.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType)
        ' Skips deleted rows so that removed buttons do not count toward the duplicate check
        ' below.
        Dim results As IEnumerable(Of DataRow) = (From b As DataRow In _confSet.Buttons.Select Where b.RowState <> DataRowState.Deleted AndAlso CType(b.Item(_confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID)), Integer) = 0 AndAlso CType(b.Item(_confSet.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID)), Guid) = dirGuid)

        Dim rows As IEnumerable(Of DataRow) = From row As DataRow In results
        If rows.Count > 1 Then
            _confSet.SetScriptFieldToValue(_confSet.SpecializedSwitchFieldsSchema.TableName, _confSet.SpecializedSwitchFieldsSchema.Fn(Common.Schema.SpecializedSwitchFields.Fields.SwitchLineType), "Digital", "Digital", btnNumber, btnType)
        Else
            If dt.Rows(0)(dirSchema.Fn(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Status)).ToString.ToLower = "assigned" Then
                Dim val As String = Common.SetTypeBO.GetCategoryName(CInt(dt.Rows(0)(dirSchema.Fn(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Originating_Type))))
                _confSet.SetScriptFieldToValue(_confSet.SpecializedSwitchFieldsSchema.TableName, _confSet.SpecializedSwitchFieldsSchema.Fn(Common.Schema.SpecializedSwitchFields.Fields.SwitchLineType), val, val, btnNumber, btnType)
            End If
        End If
    End Sub
    ''' <summary>
    ''' An edit to PhoneNumber1 or the leader controller number clears the device GUID column. An
    ''' edit to PhoneNumber3 or the member controller number clears PhoneNumber4. If these writes
    ''' raise ColumnChanged again, the cleared columns are in neither list, so the handler does not
    ''' repeat.
    ''' </summary>
    Public Sub HandleDeviceTbl_ColumnChanged(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim vals() As String = {_confSet.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.PhoneNumber1), _confSet.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.LeaderEWSD_ControllerNumber)}
        Dim vals2() As String = {_confSet.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.PhoneNumber3), _confSet.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.MemberEWSD_ControllerNumber)}
        If vals.Contains(e.Column.ColumnName) Then
            _confSet.SetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.GUID, DBNull.Value)
        ElseIf vals2.Contains(e.Column.ColumnName) Then
            _confSet.SetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.PhoneNumber4, DBNull.Value)
        End If
    End Sub

    ''' <summary>
    ''' Callback for the lookup started in HandleInternalNumberChanged. The async counter is
    ''' decremented first, so the count stays balanced even when no entry is added. An Add entry is
    ''' recorded only when a DataSet came back with at least one row, that row's status is ASSIGNED
    ''' (any case) and its originating type is 0.
    ''' </summary>
    Private Sub AddIfModifiedAnalogCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        _confSet.UpdateAsyncProcessesRunning(-1)
        If e.HashTable.ContainsKey("DataSet") Then
            Dim schemaDNS As New Common.Schema.View.DirectoryNumberBySwitchAndSite
            Dim dt As DataTable = e.GetValueFromHash(Of DataSet)("DataSet").Tables(0)
            If dt.Rows.Count > 0 Then
                If dt.Rows(0).Item(schemaDNS.Fn(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Status)).ToString.ToUpper = "ASSIGNED" Then
                    If CInt(dt.Rows(0).Item(schemaDNS.Fn(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Originating_Type))) = 0 Then
                        ' The "GUID" value read back is the NumberPlanListingGUID that
                        ' HandleInternalNumberChanged placed in the request.
                        ModifiedAnalogAppearances.Add(New Common.ModifiedAnalogAppearance(Common.ModifiedAnalogAppearance.AddOrDelete.Add, e.GetValueFromHash(Of Guid)("GUID"), CType(dt.Rows(0)(schemaDNS.Fn(Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID)), Guid), Nothing))
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Created on first access and then reused, so HandleUpdate and the owner's Clear act on this
    ''' same list instance.
    ''' </summary>
    Public ReadOnly Property ModifiedAnalogAppearances As List(Of Common.ModifiedAnalogAppearance)
        Get
            If _modAnalogApp Is Nothing Then _modAnalogApp = New List(Of Common.ModifiedAnalogAppearance)
            Return _modAnalogApp
        End Get
    End Property

    ''' <summary>
    ''' Fixed at False for this switch type.
    ''' </summary>
    Public ReadOnly Property CanDeleteFkmFeature() As Boolean
        Get
            Return False
        End Get
    End Property

    ''' <summary>
    ''' First drops one entry for the button's directory line, searching from the end, so a number
    ''' change replaces the latest pending change. Then, if the button has a number plan listing, it
    ''' sends a lookup, and the result arrives in AddIfModifiedAnalogCompleted.
    ''' </summary>
    Public Sub HandleInternalNumberChanged(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer)
        Dim dirLn As Guid = _confSet.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.DirectoryLineGUID, btnNumber, btnType)
        ' The loop runs backward so RemoveAt does not shift entries still to be checked, and Exit
        ' For removes only the newest match.
        For i As Integer = ModifiedAnalogAppearances.Count - 1 To 0 Step -1
            If dirLn = ModifiedAnalogAppearances(i).DirectoryLineGuid Then
                ModifiedAnalogAppearances.RemoveAt(i)
                Exit For
            End If
        Next
        If Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(_confSet.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType)) Then
            Dim ms As New Unique.Utilities.ModelState("NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitchIgnoreReserved")
            ms.HashTable.Add("GUID", _confSet.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType))
            ms.SecurityActionKey = "SetManagement.SELECT"
            WinController.TransferControlAsync(ms, AddressOf AddIfModifiedAnalogCompleted)
            ' The counter goes up after the request is sent and comes back down in the callback,
            ' so the owner can see that a lookup is still pending.
            _confSet.UpdateAsyncProcessesRunning(1)
        End If
    End Sub

    ''' <summary>
    ''' Always True.
    ''' </summary>
    Public Function HandleDeleteAppearancesFirst() As Boolean
        Return True
    End Function

#End Region

#Region "Functionality Related Public Methods"

    ''' <summary>
    ''' Adds the directory number to the button pane only for sets whose category is
    ''' MultilineHuntGroup.
    ''' </summary>
    Public Sub HandleGetNumberButtonPropertiesPaneViewableFields(ByVal viewableFlds As List(Of String))
        If _confSet.SetTypeCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.MultilineHuntGroup Then
            viewableFlds.Add(Common.Schema.DirectoryLine.Fields.DirectoryNumber.ToString)
        End If
    End Sub

    ''' <summary>
    ''' Always adds ten device fields, including the "Features" entry. Sets whose category is
    ''' MultilineHuntGroup get five more, for fifteen in all.
    ''' </summary>
    Public Sub HandleGetDevicePropertiesPaneViewableFields(ByVal lst As List(Of String))
        lst.Add(Common.Schema.DirectoryLine.Fields.Active_Or_Suspended.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.CORNameGUID.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.NACName.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.NAC.ToString)
        lst.Add("Features")
        lst.Add(Common.Schema.DirectoryLine.Fields.DirectoryNumber.ToString)
        lst.Add(Common.Schema.DirectoryLineProperties.Fields.PortGUID.ToString)
        If _confSet.SetTypeCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.MultilineHuntGroup Then
            lst.Add(Common.Schema.SetMain.Fields.PilotNumber.ToString)
            lst.Add(Common.Schema.DirectoryLineProperties.Fields.CPG_.ToString)
            lst.Add(Common.Schema.DirectoryLineProperties.Fields.LineType.ToString)
            lst.Add(Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceDataGUID.ToString)
            lst.Add(Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionDataGUID.ToString)
        End If
    End Sub

#End Region

#Region "Set Specialization Related Events"

    ''' <summary>
    ''' Renames device-grid columns with EWSD captions. The name and data columns reuse the
    ''' class-of-service and class-of-restriction captions with " Name" or " Data" added. Each
    ''' column is looked up by key, so it must already exist in the grid's band. Nothing happens
    ''' when the device grid is Nothing.
    ''' </summary>
    Public Sub HandleSetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If Not devicePropsGrid Is Nothing Then
            Dim portCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.SetMain.Fields.PortGUID.ToString)
            CType(portCol.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = My.Resources.Messages.SwitchPortName_EWSD

            Dim classOfSvc As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
            CType(classOfSvc.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = My.Resources.Messages.SwitchClassOfServiceName_EWSD

            Dim classOfSvcName As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString)
            CType(classOfSvcName.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = String.Concat(My.Resources.Messages.SwitchClassOfServiceName_EWSD, " Name")

            Dim classOfRes As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
            CType(classOfRes.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = My.Resources.Messages.SwitchClassOfRestrictionName_EWSD

            Dim classOfResName As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.CORNameGUID.ToString)
            CType(classOfResName.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = String.Concat(My.Resources.Messages.SwitchClassOfRestrictionName_EWSD, " Name")

            Dim classOfSvcData As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceDataGUID.ToString)
            CType(classOfSvcData.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = String.Concat(My.Resources.Messages.SwitchClassOfServiceName_EWSD, " Data")

            Dim classOfResData As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.ClassOfRestrictionDataGUID.ToString)
            CType(classOfResData.Header, Infragistics.Win.UltraWinGrid.ColumnHeader).Caption = String.Concat(My.Resources.Messages.SwitchClassOfRestrictionName_EWSD, " Data")
        End If
    End Sub
    ''' <summary>
    ''' Stores the list itself under a fixed key and replaces any earlier value, so later changes to
    ''' the list are seen through the ModelState.
    ''' </summary>
    Public Sub HandleUpdate(ByVal ms As Unique.Utilities.ModelState)
        ms.HashTable.Item("ModifiedAnalogAppearances") = ModifiedAnalogAppearances
    End Sub
    ''' <summary>
    ''' Acts only when the port's set type is MultilineHuntGroup, the button number is greater than
    ''' PrimaryKey and the button has a set button feature. If that button holds the last analog
    ''' appearance, the newest entry for its directory line is replaced by a Delete entry that
    ''' carries the feature GUID and the manager's feature table. In every other case _isLastAnalog
    ''' ends as False. For example, button 5 on a hunt group with PrimaryKey 1 and a feature set is
    ''' checked, while button 1 is not.
    ''' </summary>
    Public Sub HandleDeleteNumberButton(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, Optional ByVal deletingEntireSet As Boolean = False)
        If _confSet.SetTypeForPort = Unique.CAIRS.Common.Schema.SetType.CategoryType.MultilineHuntGroup AndAlso btnNumber > _confSet.PrimaryKey AndAlso Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(_confSet.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.SetButtonFeatureGuid, btnNumber, btnType)) Then
            Using m_lastAnalogAppearanceManager As New LastAnalogAppearanceManager(_confSet)
                _isLastAnalog = m_lastAnalogAppearanceManager.IsLastAnalogAppearance(btnNumber, btnType)
                If _isLastAnalog Then
                    Dim dirGuid As Guid = _confSet.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.DirectoryLineGUID, btnNumber, btnType)
                    Dim fGuid As Guid = _confSet.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.SetButtonFeatureGuid, btnNumber, btnType)
                    For i As Integer = ModifiedAnalogAppearances.Count - 1 To 0 Step -1
                        Dim mod_AnalogApp As Common.ModifiedAnalogAppearance = ModifiedAnalogAppearances(i)
                        If dirGuid = mod_AnalogApp.DirectoryLineGuid Then
                            ModifiedAnalogAppearances.RemoveAt(i)
                            Exit For
                        End If
                    Next
                    ' The feature table is loaded only when the manager does not already hold a
                    ' copy, so the entry never receives Nothing from an unloaded manager.
                    If m_lastAnalogAppearanceManager.SetButtonFeaturesTableCopy Is Nothing Then
                        m_lastAnalogAppearanceManager.LoadValuesForDeletingLastAnalogAppearance()
                    End If
                    ModifiedAnalogAppearances.Add(New Common.ModifiedAnalogAppearance(Unique.CAIRS.Common.ModifiedAnalogAppearance.AddOrDelete.Delete, dirGuid, fGuid, m_lastAnalogAppearanceManager.SetButtonFeaturesTableCopy))
                End If
            End Using
        Else
            _isLastAnalog = False
        End If
    End Sub
    ''' <summary>
    ''' True only if the most recent HandleDeleteNumberButton call found the last analog appearance.
    ''' </summary>
    Public ReadOnly Property IsLastAnalog As Boolean
        Get
            Return _isLastAnalog
        End Get
    End Property
#End Region

End Class

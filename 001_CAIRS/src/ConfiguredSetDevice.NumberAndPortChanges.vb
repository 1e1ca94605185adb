' Handles edits to a configured set device's directory numbers and its switch port. It looks up
' the typed number or port through ModelState transfers, marks failures as column errors on button
' or device rows, and returns the matching GUID. When a number or port changes, it requests a
' reservation and hands over a completion callback that records any error. When UseWopr is set, it
' also rewrites special switch fields, script parameters and Features text so that the old value
' and its placeholder token become the new value. The final region builds the field lists that the
' button property panes show or require.
Imports Unique.Utilities
Imports Unique.CAIRS
Imports Unique.DTO.Table.SetTypeButton

Partial Public Class ConfiguredSetDevice
    Implements IDisposable

#Region "Private Declared Constants"
#End Region

#Region "Public Declared Constants"
#End Region

#Region "Private Declared Variables"
#End Region

#Region "Public Properties"
#End Region

#Region "Private Methods"
    ''' <summary>
    ''' Re-validates every non-deleted, non-Cpu button's number against the device's current site
    ''' and switch. It passes updateRecord False, so failures are marked and reported, but no error
    ''' is cleared and no GUID is used.
    ''' </summary>
    Private Sub CheckAllNumbersForSiteAndSwitch()
        ' Without a button table there is nothing to check.
        If Me.Buttons Is Nothing Then Exit Sub

        ' Select() with no arguments returns only current rows, and the deleted-state test also
        ' keeps out rows whose Current values can no longer be read. Cpu buttons carry no
        ' directory number and are skipped.
        Dim numbers = From r In Me.Buttons.Select()
                      Where Not r.RowState = DataRowState.Deleted AndAlso Not CType(r(_confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, False)), Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType) = Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Cpu
                      Select Button_Number = CType(r(_confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False)), Integer),
                             Button_Type = CType(r(_confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.Button_Type, False)), ButtonType),
                             Button_Channel = CType(r(_confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.Button_Channel, False)), Integer)
        Dim number As String

        For Each btn In numbers
            ' The number is the translated display text of the Current NumberPlanListingGUID,
            ' which is the same text a user would type.
            number = Me.GetButtonValueTranslated(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btn.Button_Number, btn.Button_Type, btn.Button_Channel, DataRowVersion.Current)
            Me.LoadNumberFromDatabase(number, btn.Button_Number, btn.Button_Type, btn.Button_Channel, False)
        Next
    End Sub

    ''' <summary>
    ''' Resolves typed number text to a number plan listing GUID for the device's current site and
    ''' switch. Empty input returns Guid.Empty and leaves all errors untouched. A failed lookup sets
    ''' an error and still returns Guid.Empty. A GUID comes back only when updateRecord is True and
    ''' at least one row matched.
    ''' </summary>
    Public Function LoadNumberFromDatabase(number As String, btnNumber As Integer, btnType As ButtonType, Optional btnChannel As Integer = 0, Optional updateRecord As Boolean = True) As Guid
        If String.IsNullOrEmpty(number) Then Return Guid.Empty

        Dim strGetNumberListSubaction As String
        Dim modelStateGetNumber As ModelState
        Dim schemaDirectoryNumber As Common.Schema.View.DirectoryNumberBySwitchAndSite
        Dim dsGetNumber As DataSet
        Dim numberGuid As Guid

        ' The subaction depends on the button number and also chooses which set of possible causes
        ' the error text lists.
        strGetNumberListSubaction = Me.GetNumberListAction(btnNumber)

        ' get device information
        modelStateGetNumber = New ModelState("NumberPlanListing.SELECT.GetNumberGuidBySiteAndSwitch")
        ' Site and switch come from the Current row version, so the lookup honours unsaved edits
        ' to the device.
        modelStateGetNumber.HashTable.Add("Site_GUID", Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))
        modelStateGetNumber.HashTable.Add(SWITCH_GUID, Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current))
        modelStateGetNumber.HashTable.Add("Directory_Main", number)
        modelStateGetNumber.HashTable.Add("SubAction", strGetNumberListSubaction)
        ' A failed transfer throws to the caller instead of being reported as an unknown number.
        WinController.TransferControlNoUI(modelStateGetNumber)

        schemaDirectoryNumber = New Common.Schema.View.DirectoryNumberBySwitchAndSite

        ' The transfer may leave no "DataSet" entry, and that case is handled the same as finding
        ' no rows.
        dsGetNumber = Nothing
        If modelStateGetNumber.HashTable.ContainsKey("DataSet") Then
            dsGetNumber = DirectCast(modelStateGetNumber.HashTable.Item("DataSet"), DataSet)
        End If

        If dsGetNumber Is Nothing OrElse dsGetNumber.Tables(schemaDirectoryNumber.ViewName).Rows.Count = 0 Then

            ' if error occured give me a reason
            Dim strErrorMessage As String

            ' Assigned lookups give three causes. Unassigned lookups drop the reservation cause
            ' and say the number is not available. Any other subaction lists only location and
            ' reservation.
            If strGetNumberListSubaction = "DirectoryNumberLookup.LIST.Assigned" Then
                strErrorMessage = "Unable to locate this number. Possible causes: " & vbCrLf &
                    Space(3) & "1.  Does not exist in the specified site and switch" & vbCrLf &
                    Space(3) & "2.  Is not an existing number" & vbCrLf &
                    Space(3) & "3.  Number is reserved by another user"
            ElseIf strGetNumberListSubaction = "DirectoryNumberLookup.LIST.Unassigned" Then
                strErrorMessage = "Unable to locate this number. Possible causes: " & vbCrLf &
                    Space(3) & "1.  Does not exist in the specified site and switch" & vbCrLf &
                    Space(3) & "2.  Is not an available number"
            Else
                strErrorMessage = "Unable to locate this number. Possible causes: " & vbCrLf &
                    Space(3) & "1.  Does not exist in the specified site and switch" & vbCrLf &
                    Space(3) & "2.  Number is reserved by another user"
            End If

            ' The error always goes on the button's own cell, which is found by number, type and
            ' channel.
            Me.GetButton(btnNumber, btnType, btnChannel).SetColumnError(Me._confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False), strErrorMessage)

            ' Only the primary number button (PrimaryKey, Standard type, channel 0) also has its
            ' error mirrored onto the device row. This uses the button schema's column name, so
            ' the device table needs a column of that name.
            If btnNumber = Me.PrimaryKey AndAlso btnType = ButtonType.Standard AndAlso btnChannel = 0 Then
                Me.DeviceRow.SetColumnError(Me._confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False), strErrorMessage)
            Else
                ' Errors on other buttons have no device-row cell to show them, so the user gets a
                ' message instead.
                DisplayMessage.Show(strErrorMessage)
            End If
        End If

        ' With updateRecord False this block is skipped. The result stays Guid.Empty and earlier
        ' errors remain even when the number is found.
        If updateRecord Then
            ' if we do not have permission to use number, do not return the guid,
            ' we will generate an error while remains in cell during cell exit
            If dsGetNumber IsNot Nothing AndAlso dsGetNumber.Tables(schemaDirectoryNumber.ViewName).Rows.Count > 0 Then
                ' Only the button cell's error is cleared here. The device row's column error is
                ' not touched.
                Me.GetButton(btnNumber, btnType, btnChannel).SetColumnError(Me._confSetButton.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False), String.Empty)
                ' When several listings match, the first row's GUID is taken.
                numberGuid = DirectCast(dsGetNumber.Tables(schemaDirectoryNumber.ViewName).Rows(0)("GUID"), Guid)
            End If
        End If

        ' numberGuid is never assigned on the failure paths, so its default Guid.Empty is
        ' returned.
        Return numberGuid
    End Function

    ''' <summary>
    ''' Completion callback for a number reservation. A non-empty ErrorMsg in the returned state is
    ''' placed on the button's NumberPlanListingGUID cell. A success never clears an error that is
    ''' already there.
    ''' </summary>
    Private Sub ReserveNumberCompleted(s As Object, e As ModelState)
        Dim errorMsg As String

        errorMsg = e.GetValueFromHash(Of String)("ErrorMsg")
        If Not String.IsNullOrEmpty(errorMsg) Then
            ' The button is identified from the ButtonNumber and ButtonType entries of the
            ' returned state. The channel is fixed at 0, so the error always lands on the
            ' channel-0 row.
            Dim btnNumber As Integer = e.GetValueFromHash(Of Integer)("ButtonNumber")
            Dim btnType As ButtonType = CType(e.HashTable("ButtonType"), ButtonType)

            ' Set error for row/cell
            Me.GetButton(btnNumber, btnType, 0).SetColumnError(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False), errorMsg)

            ' Unlike the lookup code, this test compares the type with 0 instead of a named value
            ' and has no channel test.
            If btnNumber = Me.PrimaryKey AndAlso btnType = 0 Then Me.DeviceRow.SetColumnError(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False), errorMsg)
        End If
    End Sub

    ''' <summary>
    ''' Runs after a button's number changes, in a fixed order. It reserves the new listing, updates
    ''' the button appearance text, and in WOPR mode rewrites switch fields, scripts and Features.
    ''' It then refreshes the number plan details and raises NumberChanged and ButtonTextChanged.
    ''' Derived classes can override the whole sequence.
    ''' </summary>
    Protected Overridable Sub InternalNumberChanged(btnNumber As Integer, btnType As ButtonType, Optional btnChannel As Integer = 0)
        Dim oldNumber As Guid = Me.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.DirectoryLineGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)
        Dim oldNumberTransGuid As Guid
        Dim oldNumberAlt As String
        Dim newButtonDisplay As String
        Dim btnAppearance As ButtonAppearance
        Dim newNumberSwitchGuid As Guid

        ' A reservation is requested only when the button now holds a non-empty listing. Clearing
        ' the number reserves nothing.
        If Not GuidHelper.IsGuidValueEmpty(Me.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)) Then
            'There will be a new reservable item

            oldNumberTransGuid = Me.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)

            newNumberSwitchGuid = Me.GetButtonValue(Of Guid)(Common.Schema.View.ConfiguredSetButton.Fields.DirectoryLineTransSwitchGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)

            ' The reservation is keyed by assignment, the "NumberPlanListing" table, the listing
            ' and the button. Its outcome comes back through ReserveNumberCompleted.
            ConfiguredSets.ReserveItems.ReserveItem(Me.AssignmentGuid, "NumberPlanListing", oldNumberTransGuid, btnNumber, btnType, AddressOf ReserveNumberCompleted)
        End If

        ' This translated current text is what the appearance, the rewritten scripts, the Features
        ' text and the event all receive.
        newButtonDisplay = Me.GetButtonValueTranslated(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)

        ' The appearance is found by number and type only, so every channel of a button shares it.
        btnAppearance = Me.GetButtonAppearance(btnNumber, btnType)
        If btnAppearance IsNot Nothing Then
            btnAppearance.ButtonDisplay = newButtonDisplay
        End If

        ' The rewrite is skipped both outside WOPR mode and when the listing was cleared, so an
        ' empty number never replaces text.
        If Me.UseWopr AndAlso Not GuidHelper.IsGuidValueEmpty(Me.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)) Then
            Dim regexKeyNumber As String
            Dim oldFeatures As String
            Dim newFeatures As String

            ' The Original row version supplies the number as it was before the edit. When that
            ' translates to empty, the new text is used instead. Then only the placeholder token
            ' changes, because replacing the new number with itself does nothing.
            oldNumberAlt = Me.GetButtonValueTranslated(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, btnChannel, DataRowVersion.Original)
            If String.IsNullOrEmpty(oldNumberAlt) Then oldNumberAlt = newButtonDisplay

            ' The DirectoryLine special field and its script value are kept only for the primary
            ' number button.
            If btnNumber = Me.PrimaryKey AndAlso btnType = ButtonType.Standard AndAlso btnChannel = 0 Then
                Me.SetSpecialSwitchField(Common.Schema.SpecializedSwitchFields.Fields.DirectoryLine, newButtonDisplay)

                Me.SetScriptFieldToValue(Me.SpecializedSwitchFieldsSchema.TableName, Me.SpecializedSwitchFieldsSchema.Fn(Common.Schema.SpecializedSwitchFields.Fields.DirectoryLine, False), newButtonDisplay, oldNumberAlt, btnNumber, btnType, False, False, False, "", Common.Schema.SwitchScriptTableAssoc.DataRowState.Modified, True, Guid.Empty)
            End If

            ' Every number button records the previous number text in the DirectoryLineGUID
            ' special field, whatever that field's name suggests.
            Me.SetSpecialSwitchField(Common.Schema.SpecializedSwitchFields.Fields.DirectoryLineGUID, oldNumberAlt)

            Me.SetScriptFieldToValue(Me.SpecializedSwitchFieldsSchema.TableName, Me.SpecializedSwitchFieldsSchema.Fn(Common.Schema.SpecializedSwitchFields.Fields.DirectoryLineGUID, False), oldNumberAlt, btnNumber, btnType, False, False, False, Common.Schema.SwitchScriptTableAssoc.DataRowState.Modified, "", True)

            ' build Features regex
            regexKeyNumber = String.Format("(\<\<&DirectoryLine\.NumberPlanListingGUID&\>\>)|({0})", oldNumberAlt)

            ' update any defined scripts of this button containing the old number
            If Me.Scripts IsNot Nothing Then
                ' The regex is built from the placeholder token or the old number text, which is
                ' inserted unescaped. With old "1234" and new "5678", the value "call 1234 or
                ' <<&DirectoryLine.NumberPlanListingGUID&>>" becomes "call 5678 or 5678".
                ' Substrings match too, so "12345" would become "56785".
                Dim scriptMainGuids As Guid() = (From s In Me.Scripts.Tables("SwitchScriptMain").Select()
                                                 Where CInt(s("ButtonNumber")) = btnNumber AndAlso CType(s("ButtonType"), ButtonType) = btnType
                                                 Select DirectCast(s("GUID"), Guid)).ToArray()

                ' Only the parameters of the scripts collected above are rewritten. Other scripts
                ' keep the old number.
                Dim paramCollection = From p In Me.Scripts.Tables("SwitchScriptParameter").Select()
                                      Where scriptMainGuids.Contains(DirectCast(p("ScriptMain_GUID"), Guid))
                                      Select p

                For Each param As DataRow In paramCollection
                    param("Value") = Text.RegularExpressions.Regex.Replace(param("Value").ToString, regexKeyNumber, newButtonDisplay)
                Next
            End If

            ' The Features columns are normally read-only. They are unlocked just for these
            ' writes, and the Finally block locks them again even if a lookup or replace throws.
            Try
                Me.DeviceTbl.Columns(FEATURES).ReadOnly = False
                Me.Buttons.Columns(FEATURES).ReadOnly = False

                oldFeatures = Me.GetButton(btnNumber, btnType, btnChannel).Item(FEATURES).ToString()
                newFeatures = Text.RegularExpressions.Regex.Replace(oldFeatures, regexKeyNumber, newButtonDisplay)

                Me.GetButton(btnNumber, btnType, btnChannel).Item(FEATURES) = newFeatures

                ' The device row's Features text is rewritten for the primary standard button.
                ' This test has no channel condition, unlike the one at the DirectoryLine field.
                If btnNumber = Me.PrimaryKey AndAlso btnType = ButtonType.Standard Then
                    Me.DeviceRow.Item(FEATURES) = Text.RegularExpressions.Regex.Replace(Me.DeviceRow.Item(FEATURES).ToString(), regexKeyNumber, newButtonDisplay)
                End If

            Finally
                Me.DeviceTbl.Columns(FEATURES).ReadOnly = True
                Me.Buttons.Columns(FEATURES).ReadOnly = True
            End Try
        End If

        ' Plan details are refreshed after all the text updates and before listeners are told of
        ' the change.
        Me.GetNumberPlanDetails(btnNumber, btnType)

        ' The event's channel argument is always 0, whichever channel changed.
        RaiseEvent NumberChanged(Me, New NumberChangedEventArgs(newButtonDisplay, oldNumberTransGuid, btnNumber, btnType, 0))
        RaiseEvent ButtonTextChanged(Me, EventArgs.Empty)
    End Sub

    ''' <summary>
    ''' Changes its ByRef arguments in place so they point at the button that owns the number. Cpu
    ''' buttons keep their own identity. Any other button is redirected to the primary number
    ''' button. For example, button 5, Standard, channel 1 becomes PrimaryKey, Standard, 0.
    ''' </summary>
    Public Sub GetNumberButton(ByRef btnNumber As Integer, ByRef btnType As ButtonType, Optional ByRef btnChannel As Integer = 0)
        Dim setButtonType As Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType = CType(Me.GetButtonValue(Common.Schema.View.ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current), Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType)

        If setButtonType = Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Cpu Then
            Return
        End If

        btnNumber = Me.PrimaryKey
        btnType = ButtonType.Standard
        btnChannel = 0
    End Sub

#End Region

#Region "Public Properties"
    ''' <summary>
    ''' The manager is created for this device on first read and then reused.
    ''' </summary>
    Public ReadOnly Property NumberAppearanceManager As NumberAppearanceManager
        Get
            If Me._numberAppManager Is Nothing Then
                Me._numberAppManager = New NumberAppearanceManager(Me)
            End If
            Return Me._numberAppManager
        End Get
    End Property

    ''' <summary>
    ''' Handlers are stored in _portChangedHandlers instead of a compiler-made delegate. Raising the
    ''' event calls them in the order the collection enumerates them, and a handler that throws
    ''' stops the ones after it.
    ''' </summary>
    Public Custom Event PortChanged As EventHandler
        AddHandler(value As EventHandler)
            Me._portChangedHandlers.Add(value)
        End AddHandler

        RemoveHandler(value As EventHandler)
            Me._portChangedHandlers.Remove(value)
        End RemoveHandler

        RaiseEvent(sender As Object, e As EventArgs)
            For Each handler As EventHandler In Me._portChangedHandlers
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    ''' <summary>
    ''' Maps the set type's category onto the category used for port searches. MainlineCO and
    ''' MainlineDI become MainlineFeature, KeySet becomes BCS, and other values pass through
    ''' unchanged. Only the first row of the set device view is read. With no SetType the result is
    ''' MainlineFeature.
    ''' </summary>
    Public ReadOnly Property SetTypeForPort As Common.Schema.SetType.CategoryType
        Get
            If Me.SetType Is Nothing Then Return Unique.CAIRS.Common.Schema.SetType.CategoryType.MainlineFeature

            Dim returnCategory As Unique.CAIRS.Common.Schema.SetType.CategoryType = CType(Me.SetType.Tables(Me.SetDeviceSchema.ViewName).Rows(0)(Me.SetDeviceSchema.Fn(Common.Schema.View.SetDevice.Fields.Set_Category, False)), Unique.CAIRS.Common.Schema.SetType.CategoryType)
            If returnCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.MainlineCO OrElse returnCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.MainlineDI Then
                returnCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.MainlineFeature
            ElseIf returnCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.KeySet Then
                returnCategory = Unique.CAIRS.Common.Schema.SetType.CategoryType.BCS
            End If

            Return returnCategory
        End Get
    End Property

    ''' <summary>
    ''' Looks up an unreserved port for the device's current site, switch and port category.
    ''' Returns Guid.Empty for an empty input or when no port is found, and puts the
    ''' ReturnMessage text on the device's port cell. Transfer exceptions reach the caller,
    ''' and unlike the number lookup the transfer must store a "DataSet".
    ''' </summary>
    Public Function LoadPortFromDatabase(port As String) As Guid
        If String.IsNullOrEmpty(port) Then Return Guid.Empty

        Dim modelStatePort As ModelState = New ModelState("PortAvailableBySwitchAndSite.SELECT.CheckIfPortAvailable")
        ' This entry is set through the indexer instead of Add, so an existing key would be
        ' overwritten rather than raising an error.
        modelStatePort.HashTable("CheckAllPorts") = False
        modelStatePort.HashTable.Add("Site_GUID", Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SiteGUID, DataRowVersion.Current))
        modelStatePort.HashTable.Add(SWITCH_GUID, Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.SwitchGUID, DataRowVersion.Current))
        modelStatePort.HashTable.Add("PortSearchKey", port)
        modelStatePort.HashTable.Add("Category", Me.SetTypeForPort)
        ' Unlike the number lookup, this transfer carries a security action key and goes through
        ' TransferControl, not the NoUI variant.
        modelStatePort.SecurityActionKey = "SetManagement.SELECT"
        WinController.TransferControl(modelStatePort)

        Dim dsPort As DataSet = DirectCast(modelStatePort.HashTable("DataSet"), DataSet)
        If dsPort.Tables("PortAvailBySwitchAndSite_Unrsrv").Rows.Count = 0 Then
            ' The search found no unreserved port. Convert.ToString turns a missing ReturnMessage
            ' into String.Empty, which leaves the port cell without a visible error.
            Me.DeviceRow.SetColumnError(Me.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, False), Convert.ToString(modelStatePort.HashTable.Item("ReturnMessage")))
        Else
            Me.DeviceRow.SetColumnError(Me.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, False), String.Empty)
            ' A found port clears the port cell error, and the first matching row's GUID is
            ' returned.
            Return DirectCast(dsPort.Tables("PortAvailBySwitchAndSite_Unrsrv").Rows(0)("GUID"), Guid)
        End If

        Return Guid.Empty
    End Function

    ''' <summary>
    ''' Completion callback for a port reservation. It only sets an error on the device's port cell
    ''' when ErrorMsg is non-empty, and it never clears one.
    ''' </summary>
    Private Sub ReservePortCompleted(s As Object, e As ModelState)
        Dim errorMsg As String = e.GetValueFromHash(Of String)("ErrorMsg")

        If Not String.IsNullOrEmpty(errorMsg) Then
            Me.DeviceRow.SetColumnError(Me.ConfSetDeviceSchema.Fn(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, False), errorMsg)
        End If
    End Sub

    ''' <summary>
    ''' Runs after the device's port changes. It reserves the new port unless the port is exempt. In
    ''' WOPR mode it then replaces the old port and its token in every script parameter, in every
    ''' button's Features text and in the device's Features text.
    ''' </summary>
    Protected Overridable Sub InternalPortChanged()
        If Not GuidHelper.IsGuidValueEmpty(Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current)) Then
            Dim doReservation As Boolean = True
            ' On DACSCO switches a port whose text is "X", in any case, is not reserved.
            If Me.SwitchType = Unique.DTO.Table.Switch.SwitchType.DACSCO AndAlso Me.GetDeviceValueTranslated(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current).ToUpper() = "X" Then
                doReservation = False
            End If
            If doReservation Then
                ' Port reservations are device-level, so no button number or type is passed.
                ConfiguredSets.ReserveItems.ReserveItem(Me.AssignmentGuid, "PortDetail", Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current), AddressOf ReservePortCompleted)
            End If
        End If

        ' The WOPR rewrite runs whether or not a reservation was made, including for an "X" port.
        If Me.UseWopr Then
            ' no point in processing - new value is based on the designId. User cannot enter GUID in network port pulldown
            If GuidHelper.IsGuidValueEmpty(Me.GetDeviceValue(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current)) Then
                Exit Sub
            End If

            Dim newPort As String
            Dim oldPort As String
            Dim regexKeyPort As String

            newPort = Me.GetDeviceValueTranslated(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Current)
            oldPort = Me.GetDeviceValueTranslated(Common.Schema.View.ConfiguredSetDevice.Fields.PortGUID, DataRowVersion.Original)
            ' When there is no original port text, the new port stands in for it, so only the
            ' placeholder token is replaced.
            If String.IsNullOrEmpty(oldPort) Then oldPort = newPort
            ' The CurrentPort special field keeps the port as it was before the edit.
            Me.SetSpecialSwitchField(Common.Schema.SpecializedSwitchFields.Fields.CurrentPort, oldPort)

            ' build Features regex
            regexKeyPort = String.Format("(\<\<&SetMain\.PortGUID&\>\>)|({0})", oldPort)

            ' update any defined scripts containing the old port
            If Me.Scripts IsNot Nothing Then
                ' Unlike the number rewrite, every script's parameters are searched, not just one
                ' button's. Deleted rows are skipped because their values can no longer be read.
                ' The port regex inserts the old port text unescaped, just as the number regex
                ' does.
                For Each param As DataRow In Me.Scripts.Tables("SwitchScriptParameter").Rows
                    If param.RowState = DataRowState.Deleted Then Continue For
                    param("Value") = Text.RegularExpressions.Regex.Replace(param("Value").ToString, regexKeyPort, newPort)
                Next
            End If

            Try
                Me.DeviceTbl.Columns(FEATURES).ReadOnly = False
                Me.Buttons.Columns(FEATURES).ReadOnly = False

                ' Every non-deleted button is rewritten, whatever its type, because any of them
                ' may quote the port.
                For Each btnRow As DataRow In Me.Buttons.Rows
                    ' the ones marked as deleted will never appear anywhere again
                    If btnRow.RowState = DataRowState.Deleted Then Continue For

                    Dim btnNum As Integer
                    Dim btnTp As ButtonType
                    Dim btnChn As Integer
                    Dim featrs As String

                    btnNum = CType(btnRow(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False)), Integer)
                    btnTp = CType(btnRow(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.Button_Type, False)), ButtonType)
                    btnChn = CType(btnRow(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.Button_Channel, False)), Integer)

                    ' The button's Features text is read by looking up its key, then written back
                    ' to the row being enumerated.
                    featrs = Me.GetButton(btnNum, btnTp, btnChn).Item(FEATURES).ToString()
                    btnRow(FEATURES) = Text.RegularExpressions.Regex.Replace(featrs, regexKeyPort, newPort)
                Next
                ' The device row is always rewritten. There is no primary-button test as there is
                ' for numbers.
                Me.DeviceRow(FEATURES) = Text.RegularExpressions.Regex.Replace(Me.DeviceRow(FEATURES).ToString(), regexKeyPort, newPort)
            Finally
                Me.DeviceTbl.Columns(FEATURES).ReadOnly = True
                Me.Buttons.Columns(FEATURES).ReadOnly = True
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Overridable, so derived classes can give the device grid's port, class-of-service and
    ''' class-mark columns other captions. Nothing happens without a device grid.
    ''' </summary>
    Public Overridable Sub SetSwitchSpecificFieldNames(devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If devicePropsGrid IsNot Nothing Then
            Dim setMainSwitchPortCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.SetMain.Fields.PortGUID.ToString)
            setMainSwitchPortCol.Header.Caption = My.Resources.Messages.SwitchPortName

            Dim setMainClassOfServCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
            setMainClassOfServCol.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName

            Dim setMainClassOfRestNumber As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(Common.Schema.DirectoryLineProperties.Fields.ClassMark.ToString)
            setMainClassOfRestNumber.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionName
        End If
    End Sub
#End Region

#Region "ButtonProperty Panes"

    ''' <summary>
    ''' Fields shown in the intercom button pane. The required list below is a subset, holding only
    ''' the ringing pattern.
    ''' </summary>
    Public Overridable Function GetIntercomButtonPropertiesPaneViewableFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ToneRingingPattern, False))
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.RingPatternName, False))
        Return fieldList
    End Function

    Protected Overridable Function GetIntercomButtonPropertiesPaneRequiredFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.ToneRingingPattern, False))
        Return fieldList
    End Function

    ''' <summary>
    ''' Fields shown in the number button pane, which mix DirectoryLine names with the literal
    ''' "Appearance_Type". Each call returns a new list, so callers may change it freely.
    ''' </summary>
    Public Overridable Function GetNumberButtonPropertiesPaneViewableFields() As List(Of String)
        Dim fieldList As New List(Of String)

        fieldList.Add(Common.Schema.DirectoryLine.Fields.DirectoryNumber.ToString)
        fieldList.Add("Appearance_Type")
        fieldList.Add(Common.Schema.DirectoryLine.Fields.DirectoryNumberSuffix.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.DirectoryLabel.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.LastDate.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.LastWho.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.ClassOfService.ToString)
        fieldList.Add(Common.Schema.DirectoryLineProperties.Fields.ClassMark.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.LCO.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.Category20.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.Category21.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.InterceptGroup.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.StatusType.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.StatusRange.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.StatusText.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.AdditionalNumber.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.RangeBlock.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.RangeDevice.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.ILAPort.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.RingPattern.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.CreateDate.ToString)
        fieldList.Add(Common.Schema.DirectoryLine.Fields.CreateWho.ToString)

        Return fieldList
    End Function

    ''' <summary>
    ''' The required field is the button schema's NumberPlanListingGUID, which is not one of the
    ''' viewable DirectoryLine names above.
    ''' </summary>
    Protected Overridable Function GetNumberButtonPropertiesPaneRequiredFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.NumberPlanListingGUID, False))
        Return fieldList
    End Function

    ''' <summary>
    ''' For feature buttons the Features column is both the only viewable field and the only
    ''' required one.
    ''' </summary>
    Public Overridable Function GetFeatureButtonPropertiesPaneViewableFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(FEATURES)
        Return fieldList
    End Function

    Protected Overridable Function GetFeatureButtonPropertiesPaneRequiredFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(FEATURES)
        Return fieldList
    End Function

    ''' <summary>
    ''' Cpu buttons show their unicode display and special comments, and only the unicode display is
    ''' required.
    ''' </summary>
    Public Overridable Function GetCpuButtonPropertiesPaneViewableFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.UnicodeDisplay, False))
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.SpecialComments, False))
        Return fieldList
    End Function

    Protected Overridable Function GetCpuButtonPropertiesPaneRequiredFields() As List(Of String)
        Dim fieldList As New List(Of String)
        fieldList.Add(Me.ConfSetButtonSchema.Fn(Common.Schema.View.ConfiguredSetButton.Fields.UnicodeDisplay, False))
        Return fieldList
    End Function
#End Region
End Class

' Manages a configured set device's per-button feature codes and the button layout of its set
' type. Feature edits go through FrmGenSelectFeature, either shown as a dialog or run without
' showing it. Its added and deleted rows are then applied to the button, while
' TempSetFeaturesDict, keyed by each button's feature GUID, holds temporary feature GUID lists
' that later edits consult. The SetType DataSet feeds LoadGroups, which keys an empty appearance
' list per set type button in four dictionaries by button type. LoadVirtualAppearances must run
' after it to fill those lists and pick an initial SelectedAppearance. The set type image and the
' temp features load asynchronously through WinController callbacks.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports SetDev = Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice
Imports SetBtn = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton

Partial Public Class ConfiguredSetDevice
    Implements IDisposable

#Region "Features"

    ''' <summary>
    ''' Builds the feature selection form for one button on channel 0 and applies its result. With
    ''' showForm the user edits in a dialog; otherwise the form computes added and deleted features
    ''' from the passed lists silently. newFeatures holds GUIDs to add, and filter restricts the
    ''' selectable features.
    ''' </summary>
    Private Sub LoadFeaturesOntoButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, newFeatures As List(Of Guid), btnFeature As Boolean, fkmFeature As Boolean, Optional doAsync As Boolean = True, Optional showForm As Boolean = False, Optional filter As DataRow() = Nothing)
        ' A feature button is created on demand, so the button row exists before its
        ' SetButtonFeatureGuid is read below.
        If btnFeature AndAlso GetButton(btnNumber, btnType, 0) Is Nothing Then
            AddFeatureButton(btnNumber, btnType)
        End If
        ' This GUID is the key into TempSetFeaturesDict for every temp-feature lookup and store in
        ' this method.
        Dim setButtonFeatureGuid As Guid = GetButtonValue(Of Guid)(SetBtn.Fields.SetButtonFeatureGuid, btnNumber, btnType, 0, DataRowVersion.Current)
        Dim feat As New SwitchFeaturesDetailed
        ' Existing codes that are also in newFeatures are dropped, so no GUID reaches the form in
        ' both lists; existing {A,B} with new {B,C} gives existing {A}.
        Dim existingFeatureCodes As List(Of Guid) = (From f As Guid In GetExistingFeatureCodeGuidsForButton(btnNumber, btnType, 0)
                                                     Where Not newFeatures.Contains(f)
                                                     Select f).ToList
        Dim deletedFeatureCodes As List(Of Guid) = GetDeletedFeatureCodeGuidsForButton(btnNumber, btnType, 0)
        Dim featCategory As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory
        ' Feature buttons offer user features; any other button offers the category given by
        ' SetTypeForPort.
        If btnFeature Then
            featCategory = Unique.DTO.Table.SwitchFeatureCode.FeatureCategory.User_Feature
        Else
            featCategory = SetTypeForPort
        End If
        Dim form As New FrmGenSelectFeature(GetDeviceValue(Of Guid)(SetDev.Fields.SetTypeGUID, DataRowVersion.Current), UseWopr, featCategory, SwitchType, existingFeatureCodes, newFeatures, deletedFeatureCodes, btnFeature, Me, btnNumber, btnType, filter)
        Main.PositionToMainForm(form, True)
        Dim result As DialogResult
        If showForm Then
            form.InitializeFormPosition()
            result = form.ShowDialog()
            ' Cancelling, or OK with no Changes, leaves the button untouched, and no switch
            ' feature scripts are loaded either.
            If result <> Windows.Forms.DialogResult.OK OrElse form.Changes Is Nothing Then
                Exit Sub
            End If
        Else
            ' Silent path: the form works out its added and deleted tables without user input, so
            ' the same apply logic below runs for both paths.
            form.LoadNewFeatures()
            form.LoadAddedAndDeletedFeatures(True)
        End If
        '***************************************************
        'Do not add code after this line unless absolutely
        'necessary - there are some early exits!
        '***************************************************
        If UseWopr Then
            ' Script loading gets the form's add and delete codes and runs before the button rows
            ' are changed.
            DoLoadSwitchFeatureScripts(btnNumber, btnType, 0, form.AddFeatureCode, form.DeleteFeatureCode, btnFeature, fkmFeature, doAsync)
        End If

        If btnFeature Then
            ' If the user removed the feature button itself, the whole button is deleted and
            ' listeners are told, instead of applying individual features.
            If form.FeatureButtonDeleted Then
                DeleteButton(btnNumber, btnType, 0, ActionProcessing.All, False, False)
                RaiseEvent ButtonDeletedInternally(Me, New ButtonChangedEventArgs(btnNumber, btnType, 0))
            ElseIf form.ChangedFeatures Then
                ' Deletions are applied before additions, so a feature removed and re-added in one
                ' edit ends up present.
                For Each row As DataRow In form.DeletedFeatures.Rows
                    RemoveFeatureFromButton(btnNumber, btnType, 0, DirectCast(row(feat.Fn(SwitchFeaturesDetailed.Fields.GUID)), Guid), False)
                Next

                For Each Row As DataRow In form.AddedFeatures.Rows
                    Dim alreadyAdded As Boolean
                    ' A feature already in this button's temp list is not added again as a button
                    ' feature.
                    alreadyAdded = RemoveAlreadyAddedTempFeatures(Row, setButtonFeatureGuid)
                    'add feature to button
                    If Not alreadyAdded Then
                        'not already added
                        'add feature to button
                        AddFeatureToButton(btnNumber, btnType, 0, Row, "GUID")
                    End If
                Next
                ' The temp list for this button is replaced wholesale with the form's current temp
                ' features after the additions are applied.
                TempSetFeaturesDict(setButtonFeatureGuid) = form.TempSetFeatures()
            Else
                ' In this branch only one list is applied: when DeletedFeatures exists, only
                ' deletions run; added rows are processed only when DeletedFeatures is Nothing.
                If Not form.DeletedFeatures Is Nothing Then
                    For Each row As DataRow In form.DeletedFeatures.Rows
                        RemoveFeatureFromButton(btnNumber, btnType, 0, row(SwitchFeaturesDetailed.Fields.GUID.ToString), True)
                    Next
                ElseIf Not form.AddedFeatures Is Nothing Then
                    For Each Row As DataRow In form.AddedFeatures.Rows
                        Dim alreadyAdded As Boolean
                        alreadyAdded = RemoveAlreadyAddedTempFeatures(Row, setButtonFeatureGuid)
                        'add feature to button
                        If Not alreadyAdded Then
                            'not already added
                            'add feature to button
                            AddFeatureToButton(btnNumber, btnType, 0, Row, "GUID")
                        End If
                    Next
                    TempSetFeaturesDict(setButtonFeatureGuid) = form.TempSetFeatures()
                End If
            End If
        Else
            ' Non-feature buttons apply both lists independently, deletions first, each only when
            ' the form produced it.
            If Not form.DeletedFeatures Is Nothing Then
                For Each row As DataRow In form.DeletedFeatures.Rows
                    RemoveFeatureFromButton(btnNumber, btnType, 0, DirectCast(row(feat.Fn(SwitchFeaturesDetailed.Fields.GUID)), Guid), False)
                Next
            End If
            If Not form.AddedFeatures Is Nothing Then
                For Each Row As DataRow In form.AddedFeatures.Rows
                    Dim alreadyAdded As Boolean = RemoveAlreadyAddedTempFeatures(Row, setButtonFeatureGuid)
                    'add feature to button
                    If Not alreadyAdded Then
                        'not already added
                        'add feature to button
                        AddFeatureToButton(btnNumber, btnType, 0, Row, "GUID")
                    End If
                Next
                ' The temp list is replaced only when added features were present; a
                ' deletions-only edit leaves it unchanged.
                TempSetFeaturesDict(setButtonFeatureGuid) = form.TempSetFeatures()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Created lazily on first read, so callers never see Nothing. Keys are button feature GUIDs;
    ''' values are that button's temp feature GUIDs.
    ''' </summary>
    Public ReadOnly Property TempSetFeaturesDict As Dictionary(Of Guid, List(Of Guid))
        Get
            If _tempSetFeaturesDict Is Nothing Then
                _tempSetFeaturesDict = New Dictionary(Of Guid, List(Of Guid))
            End If
            Return _tempSetFeaturesDict
        End Get
    End Property

    ''' <summary>
    ''' Callback for RefreshTempFeaturesOnSet. It balances that method's increment of the async
    ''' counter and replaces the whole dictionary with the one returned under FEATURES.
    ''' </summary>
    Private Sub LoadTempFeaturesOnSetCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        UpdateAsyncProcessesRunning(-1)
        _tempSetFeaturesDict = CType(e.HashTable.Item(FEATURES), Dictionary(Of Guid, List(Of Guid)))
    End Sub

    'Reload the temp features
    Friend Sub RefreshTempFeaturesOnSet()
        ' Sets without a GUID are skipped, since there is no set to query.
        If Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(GetDeviceValue(SetDev.Fields.GUID, DataRowVersion.Current)) Then
            Dim ms As New Unique.Utilities.ModelState("SetMain.LIST.ListTempFeaturesAddsForSet")
            ms.HashTable.Item("SetMainGUID") = GetDeviceValue(SetDev.Fields.GUID, DataRowVersion.Current)
            ms.SecurityActionKey = "SetManagement.SELECT"
            ' The dictionary is replaced only when the callback runs, so reads before then still
            ' see the old contents.
            WinController.TransferControlAsync(ms, AddressOf Me.LoadTempFeaturesOnSetCompleted)
            ' The counter is raised only for a request actually sent;
            ' LoadTempFeaturesOnSetCompleted lowers it again.
            UpdateAsyncProcessesRunning(1)
        End If
    End Sub
    ''' <summary>
    ''' Replaces the dictionary rather than clearing it, so a list taken from the old dictionary is
    ''' not emptied.
    ''' </summary>
    Friend Sub ClearTempSetFeatures()
        _tempSetFeaturesDict = New Dictionary(Of Guid, List(Of Guid))
    End Sub
    Private Sub RemoveTempFeaturesFromButtons(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType)
        ' Assigning through the indexer adds the key when it is missing, so afterwards the button
        ' always has an empty list.
        TempSetFeaturesDict(GetButtonValue(Of Guid)(SetBtn.Fields.SetButtonFeatureGuid, btnNumber, btnType, 0, DataRowVersion.Current)) = New List(Of Guid)
    End Sub
    ''' <summary>
    ''' Only checks whether the row's GUID column value appears in the temp list for setButtonGuid;
    ''' the list is not modified. It returns False when the button has no entry.
    ''' </summary>
    Private Function RemoveAlreadyAddedTempFeatures(ByVal feature As DataRow, ByVal setButtonGuid As Guid) As Boolean
        Dim item As Guid
        Dim index As Integer
        Dim removeAlreadyAdded As Boolean

        Dim tempFeatureList As List(Of Guid) = Nothing
        If Me.TempSetFeaturesDict.ContainsKey(setButtonGuid) Then
            tempFeatureList = Me.TempSetFeaturesDict(setButtonGuid)
        End If
        If Not tempFeatureList Is Nothing Then
            ' A linear scan that stops at the first match; an empty list returns False at once.
            While index <> tempFeatureList.Count
                item = tempFeatureList(index)
                If item = CType(feature("GUID"), Guid) Then
                    removeAlreadyAdded = True
                    Exit While
                End If
                index += 1
            End While
        End If
        Return removeAlreadyAdded
    End Function
    ''' <summary>
    ''' Prepares the feature list and the virtual-button filter, then hands off to
    ''' LoadFeaturesOntoButton on channel 0 with async script loading.
    ''' </summary>
    Protected Sub HandleFeatures(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, featureBtn As Boolean, newFeatureCodes As List(Of Guid), Optional showForm As Boolean = True)
        Dim virtualButtonNumber As Integer = 0
        Dim setButtonFeatureGuid As Guid = GetButtonGuidForFeatures(btnNumber, btnType, virtualButtonNumber)
        Dim featCategory As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory
        ' With UseWopr, the button's temp features are appended to the caller's newFeatureCodes
        ' list itself; duplicates are not filtered out.
        If UseWopr Then
            Dim conString As List(Of Guid) = New List(Of Guid)
            If TempSetFeaturesDict.ContainsKey(setButtonFeatureGuid) Then
                conString = TempSetFeaturesDict(setButtonFeatureGuid)
            End If
            Dim index As Integer
            While index <> conString.Count
                newFeatureCodes.Add(conString(index))
                index += 1
            End While
        End If

        If featureBtn Then
            featCategory = Unique.DTO.Table.SwitchFeatureCode.FeatureCategory.User_Feature
        Else
            featCategory = SetTypeForPort
        End If

        Dim filtedVirtualFeatureRows() As DataRow = Nothing
        ' Without a loaded SetType no filter is built and Nothing is passed on.
        If SetType IsNot Nothing Then
            Dim virtualButtonGuid As Guid = Me.GetButtonAppearance(btnNumber, btnType).VirtualButtonGuid
            ' Keeps only the set type's virtual button feature rows whose VirtualButtonGUID
            ' matches this button's appearance.
            filtedVirtualFeatureRows = SetType.Tables("SetTypeVirtualButtonFeature").Select(String.Format("{0}='{1}'", SetTypeVirtualButtonFeature.Fields.VirtualButtonGUID.ToString, virtualButtonGuid))
        End If

        LoadFeaturesOntoButton(btnNumber, btnType, newFeatureCodes, featureBtn, Me.IsFkmFeature(btnNumber, btnType), True, showForm, filtedVirtualFeatureRows)
    End Sub
    ''' <summary>
    ''' Entry point for a click on a feature cell. It loads the button's pending new feature codes
    ''' and always shows the dialog.
    ''' </summary>
    Public Sub HandleFeatureCellClicked(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, featureBtn As Boolean)
        Dim newFeatureCodes As List(Of Guid) 'new feature buffer
        'Get the guids for the feature codes
        newFeatureCodes = GetNewFeatureCodeGuidsForButton(btnNumber, btnType, 0)
        HandleFeatures(btnNumber, btnType, featureBtn, newFeatureCodes, True)
    End Sub

    ''' <summary>
    ''' Re-applies a button's features without any dialog.
    ''' </summary>
    Protected Sub ConvertFeatures(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType)
        ' The integer button type is converted to Boolean, so any nonzero ConfSetButtonType counts
        ' as a feature button and only zero counts as a non-feature button.
        Dim featureBtn As Boolean = CType(Me.GetButtonValue(SetBtn.Fields.ConfSetButtonType, btnNumber, btnType, 0, DataRowVersion.Current), Integer)
        ' Union drops duplicates: existing {A,B} and new {B,C} give {A,B,C}.
        Dim fullFeatureList As List(Of Guid) = GetExistingFeatureCodeGuidsForButton(btnNumber, btnType, 0).Union(GetNewFeatureCodeGuidsForButton(btnNumber, btnType, 0)).ToList()
        ' Buttons with no features at all are left alone.
        If fullFeatureList.Count > 0 Then
            HandleFeatures(btnNumber, btnType, featureBtn, fullFeatureList, False)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Holds a single subscriber: each AddHandler replaces the previous one, and RemoveHandler
    ''' clears it whatever handler is passed. Subscribing h1 then h2 calls only h2.
    ''' </summary>
    Public Custom Event SetImageLoaded As EventHandler
        AddHandler(value As EventHandler)
            _setImageLoadedHandler = value
        End AddHandler
        RemoveHandler(value As EventHandler)
            _setImageLoadedHandler = Nothing
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            If _setImageLoadedHandler IsNot Nothing Then
                _setImageLoadedHandler.Invoke(sender, e)
            End If
        End RaiseEvent
    End Event

    ''' <summary>
    ''' The set device schema object whose view name and field names locate the set type row within
    ''' SetType.
    ''' </summary>
    Public ReadOnly Property SetDeviceSchema As Unique.CAIRS.Common.Schema.View.SetDevice
        Get
            Return _setDevice
        End Get
    End Property

    ''' <summary>
    ''' Unlike SetImageLoaded, this keeps every subscriber and calls them in subscription order;
    ''' RemoveHandler removes one matching entry.
    ''' </summary>
    Public Custom Event SelectedAppearanceChanged As EventHandler
        AddHandler(value As EventHandler)
            _selectedAppearanceChangedHandlers.Add(value)
        End AddHandler
        RemoveHandler(value As EventHandler)
            _selectedAppearanceChangedHandlers.Remove(value)
        End RemoveHandler
        RaiseEvent(sender As Object, e As EventArgs)
            For Each handler As EventHandler In _selectedAppearanceChangedHandlers
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event

    Public Property SelectedAppearance As ButtonAppearance
        Get
            Return _selectedAppearance
        End Get
        Set(value As ButtonAppearance)
            ' Compared by reference: assigning the current instance again neither shifts the
            ' history nor raises the event.
            If value IsNot Me._selectedAppearance Then
                ' The previous value is kept so LastSelectedAppearnce can report it.
                Me._lastSelectedAppearance = Me._selectedAppearance
                Me._selectedAppearance = value
                RaiseEvent SelectedAppearanceChanged(Me, EventArgs.Empty)
            End If
        End Set
    End Property

    ''' <summary>
    ''' The appearance that was selected before the latest change; Nothing until the selection has
    ''' changed at least once.
    ''' </summary>
    Public ReadOnly Property LastSelectedAppearnce As ButtonAppearance
        Get
            Return _lastSelectedAppearance
        End Get
    End Property

    ''' <summary>
    ''' Keyed by set type button GUID; each list is created empty by LoadGroups and filled by
    ''' LoadVirtualAppearances. The same holds for the three dictionaries that follow.
    ''' </summary>
    Public ReadOnly Property StandardGroups As Dictionary(Of Guid, List(Of ButtonAppearance))
        Get
            Return Me._standardGrps
        End Get
    End Property
    Public ReadOnly Property SoftGroups As Dictionary(Of Guid, List(Of ButtonAppearance))
        Get
            Return Me._softGrps
        End Get
    End Property
    Public ReadOnly Property FeatureGroups As Dictionary(Of Guid, List(Of ButtonAppearance))
        Get
            Return Me._featureGrps
        End Get
    End Property

    Public ReadOnly Property ExpansionGroups As Dictionary(Of Guid, List(Of ButtonAppearance))
        Get
            Return Me._expansionGrps
        End Get
    End Property

    Public ReadOnly Property SetTypeImage As Image
        Get
            Return _setTypeImage
        End Get
    End Property

    ''' <summary>
    ''' Callback for LoadImage. A reply without a DataSet entry is ignored and no event is raised.
    ''' </summary>
    Private Sub LoadImageCompleted(ByVal s As Object, ByVal e As Unique.Utilities.ModelState)
        If e.HashTable.ContainsKey("DataSet") Then
            Dim setTypeImage As New Unique.CAIRS.Common.Schema.SetTypeImage
            Dim ds As DataSet = e.GetValueFromHash(Of DataSet)("DataSet")
            ' Assumes the image table has at least one row, and converts the first row's Set_Image
            ' bytes into the picture.
            Me._setTypeImage = SetTypeBO.GetPictureFromBytes(CType(ds.Tables(setTypeImage.TableName).Rows(0)(setTypeImage.Fn(Unique.CAIRS.Common.Schema.SetTypeImage.Fields.Set_Image, False)), Byte()))
            RaiseEvent SetImageLoaded(Me, EventArgs.Empty)
        End If
    End Sub

    ''' <summary>
    ''' The image is requested for the device's set type, and SetTypeImage stays as it was until
    ''' LoadImageCompleted runs. Unlike RefreshTempFeaturesOnSet, this request does not touch the
    ''' async process counter.
    ''' </summary>
    Public Sub LoadImage()
        Dim m As New Unique.Utilities.ModelState("SetTypeImage.SELECT")
        m.SecurityActionKey = "SetManagement.SELECT"
        m.HashTable.Item("GUID") = GetDeviceValue(SetDev.Fields.SetTypeGUID, DataRowVersion.Current)
        WinController.TransferControlAsync(m, AddressOf LoadImageCompleted)
    End Sub
    Dim _ShouldLoadImage As Boolean
    Public Property ShouldLoadImage As Boolean
        Get
            Return _ShouldLoadImage
        End Get
        Set(value As Boolean)
            Me._ShouldLoadImage = value
        End Set
    End Property
    ''' <summary>
    ''' The first row of the set device view table inside SetType; requires SetType to be loaded.
    ''' </summary>
    Public ReadOnly Property SetTypeRow() As DataRow
        Get
            Return SetType.Tables(SetDeviceSchema.ViewName).Rows(0)
        End Get
    End Property
    Public ReadOnly Property SetTypeCategory As Unique.CAIRS.Common.Schema.SetType.CategoryType
        Get
            If SetType IsNot Nothing Then
                Return CType(SetTypeRow(SetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.Set_Category, False)), Unique.CAIRS.Common.Schema.SetType.CategoryType)
            End If
            ' When SetType is not loaded, Nothing converts to the zero value of CategoryType.
            Return Nothing
        End Get
    End Property
    Public Property SetType As DataSet
    ''' <summary>
    ''' Requires SetType to be loaded.
    ''' </summary>
    Public ReadOnly Property SetTypeVirtualButtons As DataTable
        Get
            Return SetType.Tables("SetTypeVirtualButton")
        End Get
    End Property

    ''' <summary>
    ''' All four group totals read the first row of the set device view in SetType.
    ''' </summary>
    Public ReadOnly Property TotalStandardGroups As Integer
        Get
            Return CInt(SetType.Tables(Me._setDevice.ViewName).Rows.Item(0).Item(Me._setDevice.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.TotalStandardGroups, False)))
        End Get
    End Property

    Public ReadOnly Property TotalSoftGroups As Integer
        Get
            Return CInt(SetType.Tables(Me._setDevice.ViewName).Rows.Item(0).Item(Me._setDevice.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.TotalSoftGroups, False)))
        End Get
    End Property
    Public ReadOnly Property TotalFeatureGroups As Integer
        Get
            Return CInt(SetType.Tables(Me._setDevice.ViewName).Rows.Item(0).Item(Me._setDevice.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.TotalFeatureGroups, False)))
        End Get
    End Property
    Public ReadOnly Property TotalExpansionGroups As Integer
        Get
            Return CInt(SetType.Tables(Me._setDevice.ViewName).Rows.Item(0).Item(Me._setDevice.Fn(Unique.CAIRS.Common.Schema.View.SetDevice.Fields.TotalExpansionGroups, False)))
        End Get
    End Property
    ''' <summary>
    ''' Must run before LoadVirtualAppearances, which looks lists up by these keys. Each set type
    ''' button row of a recognised type gets an empty list in the dictionary for its type; rows of
    ''' other types are skipped.
    ''' </summary>
    Private Sub LoadGroups()
        ' Clearing first lets a reload start from an empty state instead of failing on duplicate
        ' keys in Add.
        StandardGroups.Clear()
        SoftGroups.Clear()
        FeatureGroups.Clear()
        ExpansionGroups.Clear()
        Dim dt As New SetTypeButton
        Dim setTypeName As String = GetDeviceValueTranslated(SetDev.Fields.SetTypeGUID, DataRowVersion.Current)
        For Each row As DataRow In SetType.Tables(dt.TableName).Rows
            Dim addLoc As Dictionary(Of Guid, List(Of ButtonAppearance))
            addLoc = Nothing
            If CInt(row.Item(SetTypeButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                ' A missing group definition is recorded as an error on the device row's
                ' SetTypeGUID column, but loading continues and the button is still keyed. A later
                ' error on the same column replaces an earlier one.
                If TotalStandardGroups = 0 AndAlso SetTypeForPort <> 0 Then
                    DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(SetDev.Fields.SetTypeGUID, False), "Set Type Setup Issue:  This set cannot be loaded.  The set type, '" & setTypeName & "' does not have a standard button group defined, but this set does have standard buttons.  Please correct this issue in the Set Type Management Utility under the System Admin menu or contact your system administrator with this information.")
                End If
                addLoc = StandardGroups
            ElseIf CInt(row.Item(SetTypeButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey Then
                If TotalSoftGroups = 0 AndAlso SetTypeForPort <> 0 Then
                    DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(SetDev.Fields.SetTypeGUID, False), "Set Type Setup Issue:  This set cannot be loaded.  The set type, '" & setTypeName & "' does not have a softkey button group defined, but this set does have softkey buttons.  Please correct this issue in the Set Type Management Utility under the System Admin menu or contact your system administrator with this information.")
                End If
                addLoc = SoftGroups
            ElseIf CInt(row.Item(SetTypeButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Feature Then
                If TotalFeatureGroups = 0 AndAlso SetTypeForPort <> 0 Then
                    DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(SetDev.Fields.SetTypeGUID, False), "Set Type Setup Issue:  This set cannot be loaded.  The set type, '" & setTypeName & "' does not have a feature button group defined, but this set does have feature buttons.  Please correct this issue in the Set Type Management Utility under the System Admin menu or contact your system administrator with this information.")
                End If
                addLoc = FeatureGroups
            ElseIf CInt(row.Item(SetTypeButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion Then
                If TotalExpansionGroups = 0 AndAlso SetTypeForPort <> 0 Then
                    DeviceRow.SetColumnError(ConfSetDeviceSchema.Fn(SetDev.Fields.SetTypeGUID, False), "Set Type Setup Issue:  This set cannot be loaded.  The set type, '" & setTypeName & "' does not have a Expansion button group defined, but this set does have feature buttons.  Please correct this issue in the Set Type Management Utility under the System Admin menu or contact your system administrator with this information.")
                End If
                addLoc = ExpansionGroups
            End If
            If addLoc IsNot Nothing Then
                ' A repeated button GUID within the table would make Add throw.
                addLoc.Add(DirectCast(row.Item(dt.Fn(SetTypeButton.Fields.Guid, False)), Guid), New List(Of ButtonAppearance))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates one appearance per set type virtual button, places it in the list of its physical
    ''' button, and labels it from the device's configured button of the same number and type on
    ''' channel 0.
    ''' </summary>
    Private Sub LoadVirtualAppearances()
        Dim vDt As New SetTypeVirtualButton
        Dim type As Unique.DTO.Table.SetTypeButton.ButtonType
        For Each row As DataRow In Me.SetType.Tables(vDt.TableName).Rows
            Dim physicalButtonGuid As Guid = Unique.Utilities.GuidHelper.ObjectToGuid(row(vDt.Fn(SetTypeVirtualButton.Fields.SetTypeButtonGUID, False)))
            Dim addLoc As List(Of ButtonAppearance) = Nothing
            Dim physicalButtonNumber As Integer
            physicalButtonNumber = CInt(row(vDt.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number, False)))

            If CInt(row(vDt.Fn(SetTypeVirtualButton.Fields.Button_Type, False))) = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                ' Only the standard lookup is guarded. A virtual button whose physical button is
                ' missing shows a message, leaves addLoc Nothing and is skipped.
                Try
                    addLoc = Me.StandardGroups(physicalButtonGuid)

                Catch ex As System.Exception
                    DisplayMessage.ShowMessage("Invalid mapping between the set type virtual button and the set type button.  One or more virtual buttons are mapped to physical buttons that are related to a different set type than what they should be related to.  This error must be corrected in the Set Type Management Utility.", MsgBoxStyle.Exclamation, Nothing)
                End Try
                type = Unique.DTO.Table.SetTypeButton.ButtonType.Standard

            ElseIf CInt(row(SetTypeVirtualButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey Then
                ' The softkey, feature and expansion lookups are unguarded, so a missing key there
                ' stops the whole load with an exception.
                addLoc = Me.SoftGroups(physicalButtonGuid)
                type = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey

            ElseIf CInt(row(SetTypeVirtualButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Feature Then
                addLoc = Me.FeatureGroups(physicalButtonGuid)
                type = Unique.DTO.Table.SetTypeButton.ButtonType.Feature

            ElseIf CInt(row(SetTypeVirtualButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion Then
                addLoc = Me.ExpansionGroups(physicalButtonGuid)
                type = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion

            End If

            If addLoc IsNot Nothing Then
                Dim app As ButtonAppearance
                ' Every appearance starts as Empty on channel 0; the reference is added to the
                ' list before being filled in, so the changes below are visible through the list.
                app = New ButtonAppearance(ButtonAppearance.AppearanceType.Empty, physicalButtonNumber, CInt(row(vDt.Fn(SetTypeVirtualButton.Fields.Group_Number, False))), CType(row(vDt.Fn(SetTypeVirtualButton.Fields.SetTypeButtonGUID, False)), Guid), CType(row(vDt.Fn(SetTypeVirtualButton.Fields.GUID, False)), Guid), type, 0)
                addLoc.Add(app)
                ' Button types other than Number, CPU, Intercom and Feature leave the appearance
                ' Empty with no display text.
                If Me.HasButton(physicalButtonNumber, type, 0) Then
                    Select Case Me.GetButtonValue(Of SetBtn.ConfiguredSetButtonType)(SetBtn.Fields.ConfSetButtonType, physicalButtonNumber, type, 0, DataRowVersion.Current)
                        Case SetBtn.ConfiguredSetButtonType.Number
                            app.Appearance = ButtonAppearance.AppearanceType.Number
                            app.ButtonDisplay = Me.GetButtonValueTranslated(SetBtn.Fields.ButtonLabel, physicalButtonNumber, type, 0, DataRowVersion.Current)
                        Case SetBtn.ConfiguredSetButtonType.CPU
                            app.Appearance = ButtonAppearance.AppearanceType.CpuGroup
                            app.ButtonDisplay = Me.GetButtonValueTranslated(SetBtn.Fields.CallPickUpGroupGUID, physicalButtonNumber, type, 0, DataRowVersion.Current)
                        Case SetBtn.ConfiguredSetButtonType.Intercom
                            app.Appearance = ButtonAppearance.AppearanceType.IntercomGroup
                            app.ButtonDisplay = Me.GetButtonValueTranslated(SetBtn.Fields.IntercomGroupGuid, physicalButtonNumber, type, 0, DataRowVersion.Current)
                        Case SetBtn.ConfiguredSetButtonType.Feature

                            app.Appearance = ButtonAppearance.AppearanceType.Feature
                            app.ButtonDisplay = Me.GetManufacturerFeatureName(physicalButtonNumber, type, 0)
                    End Select
                End If
                ' The first standard channel-0 appearance whose number equals PrimaryKey becomes
                ' the initial selection. Later matches, or an existing selection, leave it
                ' unchanged, so SelectedAppearanceChanged fires at most once here.
                If app.ButtonNumber = Me.PrimaryKey AndAlso app.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard AndAlso app.ButtonChannel = 0 Then
                    If Me.SelectedAppearance Is Nothing Then
                        Me.SelectedAppearance = app
                    End If
                End If
            End If
        Next
    End Sub

End Class

' Draws a phone-set image with the text of each configured button on it, tracks which group page
' is shown for each button kind, and turns mouse clicks and caller requests into a selected button
' appearance and a ButtonClicked event. Initialize subscribes to the set's image-loaded event, and
' that handler builds a hit-test rectangle per set-type button row (ButtonDescriptor) before
' attaching the other set events. Selection, page changes and FKM or number loads change the
' ButtonAppearance objects held in the set's four group dictionaries and then invalidate. Paint
' redraws from that shared state: a red frame on the selected rectangle, then the text of each
' appearance whose group matches the current page index for its kind.
Option Strict On
Option Explicit On 

Imports System.ComponentModel
Imports Unique.DTO.Table

Public Class SetManagementInterface
    Inherits System.Windows.Forms.PictureBox

#Region " Private Members "


#End Region

#Region " Implementation Code "

#Region " Constructor "

#End Region

#Region " Public Events "

#Region " Button Clicked "
    ''' <summary>
    ''' Raised with the real mouse button from MouseUp, with MouseButtons.Left from programmatic
    ''' selection and page changes, and with MouseButtons.None from AddBlankFeatureBtnToGroup.
    ''' </summary>
    Public Event ButtonClicked(ByVal appearance As ButtonAppearance, ByVal buttonClicked As MouseButtons)
#End Region

#End Region

#Region " Public Properties "

    ''' <summary>
    ''' Local copy of the selection, written by ClickButton and the set's SelectedAppearanceChanged
    ''' handler; SelectedButton below reads the set's own selection instead.
    ''' </summary>
    Public property SelectedAppearance As ButtonAppearance

#End Region

#Region " Private members "
    ''' <summary>
    ''' One hit-test rectangle per set-type button row, built by AddButtons and set to Nothing by
    ''' ClearMe; MouseUp and UpdateSetImageFromSelectedVirtualButton return early while it is
    ''' Nothing.
    ''' </summary>
    Private _physicalButtons As List(Of ButtonDescriptor)
    ''' <summary>
    ''' Zero-based page indexes, one per button kind; an appearance is shown when its one-based
    ''' GroupNumber minus 1 equals the index for its kind.
    ''' </summary>
    Private m_currentStanGrp As Int32 = 0
    Private m_currentSoftGrp As Int32 = 0
    Private m_currentFeatureGrp As Int32 = 0
    Private m_currentExpansionGrp As Int32 = 0
    ''' <summary>
    ''' Structure, so before any selection all its fields are zero and Paint frames a zero-sized
    ''' rectangle at the origin.
    ''' </summary>
    Private m_selectedButton As ButtonDescriptor
    Private configuredSet As ConfiguredSetDevice
    ''' <summary>
    ''' Every measurement and every DrawString uses this 11-pixel Arial font, so the truncation and
    ''' alignment math depends on it.
    ''' </summary>
    Private m_font As Font = New Font("Arial", 11, FontStyle.Regular, GraphicsUnit.Pixel)
#End Region

#Region "Initialization"

    ''' <summary>
    ''' Internally disposed 
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub InternalDispose()
        ' Nothing to detach when Initialize was never called.
        If configuredSet Is Nothing Then
            Return
        End If
        ' All three handlers are removed; the two attached in the image-loaded handler are removed
        ' even if that handler never ran, which RemoveHandler allows.
        RemoveHandler configuredSet.SelectedAppearanceChanged, AddressOf configuredSet_SelectedAppearanceChanged
        RemoveHandler configuredSet.ButtonTextChanged, AddressOf configuredSet_ButtonTextChanged
        RemoveHandler configuredSet.SetImageLoaded, AddressOf configuredSet_SetImageLoaded
    End Sub

    Friend Sub Initialize(confSet As ConfiguredSet)
    End Sub
#End Region

#Region " Event Handling "
    ''' <summary>
    ''' Mirrors the set's selection and moves the page index of the selected kind so the selected
    ''' appearance lands on the visible page before ClickButton reselects it.
    ''' </summary>
    Private Sub configuredSet_SelectedAppearanceChanged(s As Object, e As EventArgs)
        Me.SelectedAppearance = configuredSet.SelectedAppearance
        ' GroupNumber is one-based and the page index zero-based, so the assignment below
        ' subtracts 1; for example GroupNumber 3 gives page index 2.
        If Me.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard AndAlso Me.SelectedAppearance.GroupNumber <> Me.m_currentStanGrp Then
            Me.m_currentStanGrp = Me.SelectedAppearance.GroupNumber - 1
        ElseIf Me.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey AndAlso Me.SelectedAppearance.GroupNumber <> Me.m_currentSoftGrp Then
            Me.m_currentSoftGrp = Me.SelectedAppearance.GroupNumber - 1
        ElseIf Me.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Feature AndAlso Me.SelectedAppearance.GroupNumber <> Me.m_currentFeatureGrp Then
            Me.m_currentFeatureGrp = Me.SelectedAppearance.GroupNumber - 1
        ElseIf Me.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion AndAlso Me.SelectedAppearance.GroupNumber <> Me.m_currentExpansionGrp Then
            Me.m_currentExpansionGrp = Me.SelectedAppearance.GroupNumber - 1
        End If
        ' Hands over to ClickButton, which also refreshes the red frame and raises ButtonClicked.
        ClickButton(configuredSet.SelectedAppearance.ButtonNumber, configuredSet.SelectedAppearance.ButtonType)
    End Sub

    Private Sub configuredSet_ButtonTextChanged(s As Object, e As EventArgs)
        ' Text is read from the appearances at paint time, so a repaint is enough.
        Me.Invalidate()
    End Sub

    Private Sub configuredSet_SetImageLoaded(s As Object, e As EventArgs)
        ' The set supplies the background image; the control is resized to it so that the pixel
        ' coordinates stored in the button rows line up with the image.
        Me.Image = Me.configuredSet.SetTypeImage
        If Me.Image IsNot Nothing Then
            Me.Size = Me.Image.Size
        End If
        ' Descriptors must exist before any selection or paint, since both walk _physicalButtons.
        Me.LoadDevice()
        ' These two are attached only after LoadDevice. ClickButton, reached from
        ' SelectedAppearanceChanged, walks _physicalButtons, which LoadDevice builds.
        AddHandler configuredSet.SelectedAppearanceChanged, AddressOf configuredSet_SelectedAppearanceChanged
        AddHandler configuredSet.ButtonTextChanged, AddressOf configuredSet_ButtonTextChanged
        Me.Invalidate()
    End Sub
#End Region

    ''' <summary>
    ''' Only the image-loaded event is attached here; the rest of the wiring waits until the image
    ''' and button layout exist.
    ''' </summary>
    Friend Sub Initialize(configuredSet As ConfiguredSetDevice)
        Me.configuredSet = configuredSet
        AddHandler Me.configuredSet.SetImageLoaded, AddressOf configuredSet_SetImageLoaded

    End Sub

    ''' <summary>
    ''' Rebuilds the hit-test rectangles from the set type; it does not touch the appearances.
    ''' </summary>
    Public Sub LoadDevice()
        AddButtons()
    End Sub

    Private Sub AddButtons()
        ' Starts a fresh list on every load, so calling this again drops the old rectangles.
        Me._physicalButtons = New List(Of ButtonDescriptor)

        Dim setTypeButtonSchema As Unique.CAIRS.Common.Schema.SetTypeButton = New Unique.CAIRS.Common.Schema.SetTypeButton()
        ' One descriptor per row of the set type's button table, in row order; MouseUp hit-tests
        ' in this order and stops at the first rectangle that contains the point.
        For Each setTypeButtonRow As DataRow In Me.configuredSet.SetType.Tables(setTypeButtonSchema.TableName).Rows
            ' Make sure we set the text alignment to default
            Dim textAlign As SetTypeButton.TextAlignment = SetTypeButton.TextAlignment.Left
            ' A DBNull alignment keeps the Left default set above; otherwise the stored short is
            ' cast to the alignment enum.
            If setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Text_Alignment, False)) IsNot DBNull.Value Then
                textAlign = CType(CShort(setTypeButtonRow(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Text_Alignment.ToString())), SetTypeButton.TextAlignment)
            End If

            ' Make sure we set the font color to default
            Dim fontColor As Color = Color.Black
            ' Stored colour is a Win32 colour integer, turned into a Color by
            ' ColorTranslator.FromWin32; DBNull keeps black.
            If setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Text_Color, False)) IsNot DBNull.Value Then
                fontColor = System.Drawing.ColorTranslator.FromWin32(CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Text_Color, False))))
            End If
            ' Right and bottom edges are computed from position plus size; for example
            ' LeftPosition 10 and Width 40 give x1 10 and x2 50.
            Me._physicalButtons.Add(New ButtonDescriptor(CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.LeftPosition, False))), _
                                                         CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.TopPosition, False))), _
                                                         CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.LeftPosition, False))) + CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Width, False))), _
                                                         CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.TopPosition, False))) + CInt(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Height, False))), _
                                                         CType(CByte(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Button_Type, False))), SetTypeButton.ButtonType), CType(setTypeButtonRow(setTypeButtonSchema.Fn(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.GUID, False)), Guid), _
                                                         textAlign, fontColor))
        Next            ' Loop all set type buttons to create buttons
    End Sub

    ''' <summary>
    ''' Gives the empty button a value
    ''' </summary>
    ''' <param name="btnNumber">The button number to add</param>
    ''' <remarks></remarks>
    Public Sub AddBlankFeatureBtnToGroup(btnNumber As Int32, btnType As SetTypeButton.ButtonType)
        ' Standard buttons match on number alone, the other kinds on number and type; in each
        ' branch the first match in any group is blanked to an empty Feature appearance, reported
        ' with MouseButtons.None, and the search stops.
        If btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
            For Each stanEntry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.StandardGroups
                For Each appearance As ButtonAppearance In stanEntry.Value
                    If appearance.ButtonNumber = btnNumber Then
                        appearance.ButtonDisplay = ""
                        appearance.Appearance = ButtonAppearance.AppearanceType.Feature
                        RaiseEvent ButtonClicked(appearance, MouseButtons.None)
                        Return
                    End If
                Next
            Next
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey Then
            For Each softEntry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.SoftGroups
                For Each appearance As ButtonAppearance In softEntry.Value
                    If appearance.ButtonNumber = btnNumber AndAlso appearance.ButtonType = btnType Then
                        appearance.ButtonDisplay = ""
                        appearance.Appearance = ButtonAppearance.AppearanceType.Feature
                        RaiseEvent ButtonClicked(appearance, MouseButtons.None)
                        Return
                    End If
                Next
            Next
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Feature Then
            For Each featEntry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.FeatureGroups
                For Each appearance As ButtonAppearance In featEntry.Value
                    If appearance.ButtonNumber = btnNumber AndAlso appearance.ButtonType = btnType Then
                        appearance.ButtonDisplay = ""
                        appearance.Appearance = ButtonAppearance.AppearanceType.Feature
                        RaiseEvent ButtonClicked(appearance, MouseButtons.None)
                        Return
                    End If
                Next
            Next
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion Then
            For Each expEntry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.ExpansionGroups
                For Each appearance As ButtonAppearance In expEntry.Value
                    If appearance.ButtonNumber = btnNumber AndAlso appearance.ButtonType = btnType Then
                        appearance.ButtonDisplay = ""
                        appearance.Appearance = ButtonAppearance.AppearanceType.Feature
                        RaiseEvent ButtonClicked(appearance, MouseButtons.None)
                        Return
                    End If
                Next
            Next
        End If
    End Sub

    Public Sub LoadFeatures(Optional ByVal selectedFeatureBtn As Int32 = -1, Optional ByVal selectedFeatureBtnType As Unique.DTO.Table.SetTypeButton.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard)
    End Sub

    ''' <summary>
    ''' Only deleted rows of the set's button table take part; other rows fall into the empty Else.
    ''' </summary>
    Public Sub LoadNumbers(Optional selectedNumber As Int32 = -1)
        For Each row As DataRow In Me.configuredSet.Buttons.Rows
            If row.RowState = DataRowState.Deleted Then
                ' A deleted DataRow's current version cannot be read, so number and type come from
                ' the Original version.
                Dim btnNumber As Int32 = CInt(row(Unique.CAIRS.Common.Schema.SetButton.Fields.ButtonNumber.ToString(), DataRowVersion.Original))
                Dim btnType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(CByte(row(Unique.CAIRS.Common.Schema.SetButton.Fields.ButtonType.ToString(), DataRowVersion.Original)), Unique.DTO.Table.SetTypeButton.ButtonType)
                Dim found As Boolean = False
                ' If a live row has the same number and type, the button was deleted and added
                ' again, so its appearance is kept.
                For Each newRow As DataRow In Me.configuredSet.Buttons.Rows
                    If newRow.RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    Dim newButtonNumber As Int32 = CInt(newRow(Unique.CAIRS.Common.Schema.SetButton.Fields.ButtonNumber.ToString()))
                    Dim newButtonType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(CByte(newRow(Unique.CAIRS.Common.Schema.SetButton.Fields.ButtonType.ToString())), Unique.DTO.Table.SetTypeButton.ButtonType)
                    If btnNumber = newButtonNumber AndAlso btnType = newButtonType Then
                        found = True
                        Exit For
                    End If
                Next
                If found Then
                    Continue For
                End If
                ' Only the standard groups are searched here; each match is cleared through
                ' DirectButtonRemoval, which also invalidates.
                For Each kvp As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.StandardGroups
                    Dim appearanceList As List(Of ButtonAppearance) = kvp.Value
                    ' Walks each list backwards; DirectButtonRemoval clears entries but does not
                    ' remove them, so the list length does not change during the loop.
                    For i As Int32 = appearanceList.Count - 1 To 0 Step -1
                        Dim appEntry As ButtonAppearance = appearanceList(i)
                        If appEntry.ButtonNumber = btnNumber AndAlso appEntry.ButtonType = btnType Then
                            Me.DirectButtonRemoval(appEntry)
                        End If
                    Next
                Next
            Else

            End If
        Next
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Each non-empty GUID triggers one request through WinController with a command string and the
    ''' switch type, and the DataSet comes back in the same HashTable under "DataSet"; an empty GUID
    ''' leaves that DataSet Nothing.
    ''' </summary>
    Public Sub LoadFKM(originalFkmGuid As Guid, fkmGuid As Guid, switchType As Unique.DTO.Table.Switch.SwitchType)
        Dim originalDs As DataSet = Nothing
        Dim newDs As DataSet = Nothing
        If originalFkmGuid <> Guid.Empty Then
            Dim ms As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("FeatureKeyMapFeatureIndex.LIST.LISTALLFKMFEATS")
            ms.HashTable.Add("GUID", originalFkmGuid)
            ms.HashTable.Add("SwitchType", switchType)
            WinController.TransferControl(ms)
            originalDs = DirectCast(ms.HashTable("DataSet"), DataSet)
        End If
        If fkmGuid <> Guid.Empty Then
            Dim ms As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("FeatureKeyMapFeaturesDetailed.LIST")
            ms.HashTable.Add("GUID", fkmGuid)
            ms.HashTable.Add("SwitchType", switchType)
            WinController.TransferControl(ms)
            newDs = DirectCast(ms.HashTable("DataSet"), DataSet)
        End If
        ' Nothing for either DataSet skips the matching phase in the overload below.
        Me.LoadFKM(originalDs, newDs)
    End Sub

    ''' <summary>
    ''' Two phases: buttons listed in the old key map are blanked, then buttons listed in the new
    ''' key map get the feature name; any exception is shown as a warning dialog over the parent
    ''' form rather than thrown.
    ''' </summary>
    Public Sub LoadFKM(originalDs As DataSet, newDs As DataSet)
        Try
            If originalDs IsNot Nothing Then
                ' Matching is by button number only across all four kinds, so number 5 in the old
                ' map blanks every appearance numbered 5 in every group of every kind.
                For Each row As DataRow In originalDs.Tables(0).Rows
                    For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.StandardGroups
                        Dim appList As List(Of ButtonAppearance) = entry.Value
                        For Each appearance As ButtonAppearance In appList
                            If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.Button_Number.ToString())) Then
                                appearance.ButtonDisplay = ""
                                appearance.Appearance = ButtonAppearance.AppearanceType.Empty
                            End If
                        Next
                    Next
                Next
                For Each row As DataRow In originalDs.Tables(0).Rows
                    For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.SoftGroups
                        Dim appList As List(Of ButtonAppearance) = entry.Value
                        For Each appearance As ButtonAppearance In appList
                            If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.Button_Number.ToString())) Then
                                appearance.ButtonDisplay = ""
                                appearance.Appearance = ButtonAppearance.AppearanceType.Empty
                            End If
                        Next
                    Next
                Next
                For Each row As DataRow In originalDs.Tables(0).Rows
                    For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.FeatureGroups
                        Dim appList As List(Of ButtonAppearance) = entry.Value
                        For Each appearance As ButtonAppearance In appList
                            If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.Button_Number.ToString())) Then
                                appearance.ButtonDisplay = ""
                                appearance.Appearance = ButtonAppearance.AppearanceType.Empty
                            End If
                        Next
                    Next
                Next
                For Each row As DataRow In originalDs.Tables(0).Rows
                    For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.ExpansionGroups
                        Dim appList As List(Of ButtonAppearance) = entry.Value
                        For Each appearance As ButtonAppearance In appList
                            If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.Button_Number.ToString())) Then
                                appearance.ButtonDisplay = ""
                                appearance.Appearance = ButtonAppearance.AppearanceType.Empty
                            End If
                        Next
                    Next
                Next
            End If
            ' With no new key map the control only repaints the blanked buttons.
            If newDs Is Nothing Then
                Me.Invalidate()
                Return
            End If
            Dim foundFirstNumber As Boolean = False

            ' Each new-map row writes Feature_Name into the first appearance in each group list
            ' whose number matches, marking it FkmFeature; the inner Exit For stops after that
            ' first match in each list.
            For Each row As DataRow In newDs.Tables(0).Rows
                For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.StandardGroups
                    Dim appList As List(Of ButtonAppearance) = entry.Value
                    For Each appearance As ButtonAppearance In appList
                        If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString())) Then
                            If appearance.Appearance = ButtonAppearance.AppearanceType.Number AndAlso foundFirstNumber Then
                                Exit For
                            Else
                                appearance.ButtonDisplay = row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Feature_Name.ToString()).ToString()
                                appearance.Appearance = ButtonAppearance.AppearanceType.FkmFeature
                            End If
                            Exit For
                        End If
                    Next
                Next
            Next
            For Each row As DataRow In newDs.Tables(0).Rows
                For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.SoftGroups
                    Dim appList As List(Of ButtonAppearance) = entry.Value
                    For Each appearance As ButtonAppearance In appList
                        If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString())) Then
                            If appearance.Appearance = ButtonAppearance.AppearanceType.Number AndAlso foundFirstNumber Then
                                Exit For
                            Else
                                appearance.ButtonDisplay = row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Feature_Name.ToString()).ToString()
                                appearance.Appearance = ButtonAppearance.AppearanceType.FkmFeature
                            End If
                            Exit For
                        End If
                    Next
                Next
            Next
            For Each row As DataRow In newDs.Tables(0).Rows
                For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.FeatureGroups
                    Dim appList As List(Of ButtonAppearance) = entry.Value
                    For Each appearance As ButtonAppearance In appList
                        If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString())) Then
                            If appearance.Appearance = ButtonAppearance.AppearanceType.Number AndAlso foundFirstNumber Then
                                Exit For
                            Else
                                appearance.ButtonDisplay = row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Feature_Name.ToString()).ToString()
                                appearance.Appearance = ButtonAppearance.AppearanceType.FkmFeature
                            End If
                            Exit For
                        End If
                    Next
                Next
            Next
            For Each row As DataRow In newDs.Tables(0).Rows
                For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In Me.configuredSet.ExpansionGroups
                    Dim appList As List(Of ButtonAppearance) = entry.Value
                    For Each appearance As ButtonAppearance In appList
                        If appearance.ButtonNumber = CInt(row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Button_Number.ToString())) Then
                            If appearance.Appearance = ButtonAppearance.AppearanceType.Number AndAlso foundFirstNumber Then
                                Exit For
                            Else
                                appearance.ButtonDisplay = row(Unique.CAIRS.Common.Schema.View.FeatureKeyMapFeaturesDetailed.Fields.Feature_Name.ToString()).ToString()
                                appearance.Appearance = ButtonAppearance.AppearanceType.FkmFeature
                            End If
                            Exit For
                        End If
                    Next
                Next
            Next
            Me.Invalidate()
        Catch ex As Exception
            ' Errors are shown with the Warning symbol and an empty caption text, owned by the
            ' form that contains this control.
            DisplayMessage.ShowErrorForm(Me.FindForm(), ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
        End Try
    End Sub

    ''' <summary>
    ''' Dropping the descriptors makes MouseUp and the selection refresh return early, and a Nothing
    ''' Image makes Paint draw nothing; of the page indexes, only the standard one is reset.
    ''' </summary>
    Public Sub ClearMe()
        Me._physicalButtons = Nothing
        Me.m_currentStanGrp = 0
        Me.Image = Nothing
    End Sub

    ''' <summary>
    ''' Resolves the appearance through the set by number and type, makes it the selection in both
    ''' the set and this control, then frames it and raises ButtonClicked through
    ''' UpdateSetImageFromSelectedVirtualButton.
    ''' </summary>
    Public Sub ClickButton(ByVal btnNumber As Int32, ByVal btnType As SetTypeButton.ButtonType)
        Dim appearance As ButtonAppearance = Me.configuredSet.GetButtonAppearance(btnNumber, btnType)
        Dim x, y As Int32
        If Me._physicalButtons IsNot Nothing Then
            For Each entry As ButtonDescriptor In Me._physicalButtons
                If entry.ButtonGUID = appearance.ButtonGuid Then
                    x = entry.Left
                    y = entry.Top
                    Exit For
                End If
            Next
        End If
        ' Select the application and redraw (except in the form)
        Me.configuredSet.SelectedAppearance = appearance
        Me.SelectedAppearance = appearance
        UpdateSetImageFromSelectedVirtualButton()
    End Sub

    ''' <summary>
    ''' Draw all button appearances
    ''' </summary>
    ''' <param name="g">The graphics device</param>
    Private Sub DrawGroup(ByVal g As Graphics)
        ' Each rectangle is filled with the appearances of its own GUID from the dictionary for
        ' its kind; the dictionary indexer throws KeyNotFoundException if the GUID is missing, and
        ' page-navigation kinds have no case, so nothing is drawn on them.
        For Each bd As ButtonDescriptor In Me._physicalButtons
            Select Case bd.ButtonType
                Case SetTypeButton.ButtonType.Standard
                    Dim standardGroup As List(Of ButtonAppearance) = Me.configuredSet.StandardGroups(bd.ButtonGUID)
                    For Each ba As ButtonAppearance In standardGroup
                        ' Standard appearances with GroupNumber 0 give -1 here and are drawn on
                        ' every page; for example with page index 1 both GroupNumber 2 and
                        ' GroupNumber 0 are drawn.
                        If (ba.GroupNumber - 1) = Me.m_currentStanGrp Then
                            DrawButtonAppearance(g, bd, ba)
                        ElseIf (ba.GroupNumber - 1) = -1 Then
                            DrawButtonAppearance(g, bd, ba)
                        End If
                    Next
                Case SetTypeButton.ButtonType.Softkey
                    Dim softGroup As List(Of ButtonAppearance) = configuredSet.SoftGroups(bd.ButtonGUID)
                    For Each ba As ButtonAppearance In softGroup
                        If (ba.GroupNumber - 1) = Me.m_currentSoftGrp Then
                            DrawButtonAppearance(g, bd, ba)
                        End If
                    Next
                Case SetTypeButton.ButtonType.Feature
                    Dim featureGroup As List(Of ButtonAppearance) = configuredSet.FeatureGroups(bd.ButtonGUID)
                    For Each ba As ButtonAppearance In featureGroup
                        If (ba.GroupNumber - 1) = Me.m_currentFeatureGrp Then
                            DrawButtonAppearance(g, bd, ba)
                        End If
                    Next
                Case SetTypeButton.ButtonType.Expansion
                    Dim expansionGroup As List(Of ButtonAppearance) = configuredSet.ExpansionGroups(bd.ButtonGUID)
                    For Each ba As ButtonAppearance In expansionGroup
                        If (ba.GroupNumber - 1) = Me.m_currentExpansionGrp Then
                            DrawButtonAppearance(g, bd, ba)
                        End If
                    Next
            End Select
        Next
    End Sub

    Private Sub DrawButtonAppearance(g As Graphics, bd As ButtonDescriptor, ba As ButtonAppearance)
        ' The size of the full text feeds truncation; after truncation the same variable holds the
        ' shortened size because it is passed ByRef.
        Dim textSize As SizeF = g.MeasureString(ba.ToString(), m_font)
        ' Truncation must run before GetLocation, which positions the text from the possibly
        ' updated size.
        Dim text As String = Me.GetTruncatedString(g, ba.ToString, textSize, bd, ba)
        Using textBrush As SolidBrush = New SolidBrush(bd.ButtonFontColor)
            g.DrawString(text, m_font, textBrush, Me.GetLocation(g, New Point(bd.Left, bd.Top), bd.ButtonAlignment, text, New Size(bd.Width, bd.Height), textSize))
        End Using
    End Sub

    ''' <summary>
    ''' Combines a vertical and a horizontal helper per alignment; an alignment value outside these
    ''' nine cases leaves x and y at 0, the control's top-left corner.
    ''' </summary>
    Private Function GetLocation(g As Graphics, topLeft As Point, align As SetTypeButton.TextAlignment, text As String, btnSize As Size, textSize As SizeF) As Point
        Dim location As Point
        Dim x As Int32, y As Int32
        Select Case align
            Case SetTypeButton.TextAlignment.Top_Left
                y = topLeft.Y
                x = topLeft.X
            Case SetTypeButton.TextAlignment.Top
                y = topLeft.Y
                x = Me.GetMiddleX(topLeft.X, btnSize.Width, CInt(textSize.Width))
            Case SetTypeButton.TextAlignment.Top_Right
                y = topLeft.Y
                x = Me.GetRightX(topLeft.X, btnSize.Width, CInt(textSize.Width))
            Case SetTypeButton.TextAlignment.Left
                y = Me.GetMiddleY(topLeft.Y, btnSize.Height, CInt(textSize.Height))
                x = topLeft.X
            Case SetTypeButton.TextAlignment.Middle
                y = Me.GetMiddleY(topLeft.Y, btnSize.Height, CInt(textSize.Height))
                x = Me.GetMiddleX(topLeft.X, btnSize.Width, CInt(textSize.Width))
            Case SetTypeButton.TextAlignment.Right
                y = Me.GetMiddleY(topLeft.Y, btnSize.Height, CInt(textSize.Height))
                x = Me.GetRightX(topLeft.X, btnSize.Width, CInt(textSize.Width))
            Case SetTypeButton.TextAlignment.Bottom_Left
                y = Me.GetBottomY(topLeft.Y, btnSize.Height, CInt(textSize.Height))
                x = topLeft.X
            Case SetTypeButton.TextAlignment.Bottom
                y = Me.GetBottomY(topLeft.Y, btnSize.Height, CInt(textSize.Height))
                x = Me.GetMiddleX(topLeft.X, btnSize.Width, CInt(textSize.Width))
            Case SetTypeButton.TextAlignment.Bottom_Right
                y = Me.GetBottomY(topLeft.Y, btnSize.Height, CInt(textSize.Height))
                x = Me.GetRightX(topLeft.X, btnSize.Width, CInt(textSize.Width))
        End Select
        location = New Point(x, y)
        Return location
    End Function 'GetLocation

    Private Function GetMiddleX(ByVal x As Int32, ByVal btnWidth As Int32, ByVal textWidth As Int32) As Int32
        ' VB's / is floating-point and CInt rounds halves to even; for example x 100, button 41
        ' and text 20 give 100 + (20.5 - 10) + 2 = 112.5, which rounds to 112.
        Return CInt(x + (btnWidth / 2 - textWidth / 2) + 2)
    End Function 'GetMiddleX

    Private Function GetRightX(ByVal x As Int32, ByVal btnWidth As Int32, ByVal textWidth As Int32) As Int32
        ' For example x 100, button 40 and text 20 give 124; right-aligned truncation adds 4 to
        ' the text width, which cancels the +4 so shortened text ends at the right edge.
        Return x + btnWidth - textWidth + 4
    End Function 'GetRightX

    Private Function GetMiddleY(ByVal y As Int32, ByVal btnHeight As Int32, ByVal textHeight As Int32) As Int32
        ' For example y 50, button 30 and text 13 give 50 + (15 - 6.5) = 58.5, which CInt rounds
        ' to 58.
        Return CInt(y + (btnHeight / 2 - textHeight / 2))
    End Function 'GetMiddleY

    Private Function GetBottomY(ByVal y As Int32, ByVal btnHeight As Int32, ByVal textHeight As Int32) As Int32
        ' For example y 50, button 30 and text 13 give 67, putting the text bottom on the button
        ' bottom.
        Return y + btnHeight - textHeight
    End Function 'GetBottomY

    ''' <summary>
    ''' Picks a trimming direction that keeps the part of the text nearest the anchored side;
    ''' textSize is ByRef so the caller sees the size of what is actually drawn.
    ''' </summary>
    Private Function GetTruncatedString(g As Graphics, text As String, ByRef textSize As SizeF, bd As ButtonDescriptor, ba As ButtonAppearance) As String
        Select Case bd.ButtonAlignment
            Case SetTypeButton.TextAlignment.Top_Left, SetTypeButton.TextAlignment.Left, SetTypeButton.TextAlignment.Bottom_Left
                Return Me.GetLeftAlignedString(g, text, textSize, bd, ba)
            Case SetTypeButton.TextAlignment.Top_Right, SetTypeButton.TextAlignment.Right, SetTypeButton.TextAlignment.Bottom_Right
                Return Me.GetRightAlignedString(g, text, textSize, bd, ba)
            Case SetTypeButton.TextAlignment.Top, SetTypeButton.TextAlignment.Middle, SetTypeButton.TextAlignment.Bottom
                Return Me.GetMiddleAlignedString(g, text, textSize, bd, ba)
        End Select
        ' Reached only for an alignment value that is none of the nine named cases.
        Throw New ArgumentException("Invalid Arguments")
    End Function

    Private Function GetLeftAlignedString(g As Graphics, text As String, ByRef textSize As SizeF, bd As ButtonDescriptor, ba As ButtonAppearance) As String
        ' The width test is strict, so text exactly as wide as the button is also trimmed.
        If CInt(textSize.Width) < bd.Width Then
            Return text
        Else
            Dim holder As String = text
            Do Until False
                ' Drops the last character until the measured width fits, keeping the start of the
                ' text, which sits against the left edge.
                holder = holder.Remove(holder.Length - 1, 1)
                If g.MeasureString(holder, Me.m_font).Width < bd.Width Then
                    textSize = g.MeasureString(holder, Me.m_font)
                    Return holder
                End If
            Loop
        End If
    End Function

    Private Function GetRightAlignedString(g As Graphics, text As String, ByRef textSize As SizeF, bd As ButtonDescriptor, ba As ButtonAppearance) As String
        If CInt(textSize.Width) < bd.Width Then
            Return text
        Else
            Dim holder As String = text
            Do Until False
                ' Drops the first character each round, keeping the end of the text, which sits
                ' against the right edge.
                holder = holder.Remove(0, 1)
                If g.MeasureString(holder, Me.m_font).Width < bd.Width Then
                    textSize = g.MeasureString(holder, Me.m_font)
                    ' Matches the +4 in GetRightX so the shortened text lines up with the button's
                    ' right edge.
                    textSize.Width += 4.0F
                    Return holder
                End If
            Loop
        End If
    End Function

    Private Function GetMiddleAlignedString(g As Graphics, text As String, ByRef textSize As SizeF, bd As ButtonDescriptor, ba As ButtonAppearance) As String
        If CInt(textSize.Width) < bd.Width Then
            Return text
        Else
            Dim holder As String = text
            ' Toggles between 0 and 1 so characters come off the end and then the start in turn;
            ' for example "ABCDEF" becomes "ABCDE", then "BCDE", then "BCD".
            Dim front As Byte = 0
            Do Until False
                If front = 0 Then
                    holder = holder.Remove(holder.Length - 1, 1)
                    front = 1
                Else
                    holder = holder.Remove(0, 1)
                    front = 0
                End If
                If g.MeasureString(holder, Me.m_font).Width < bd.Width Then
                    textSize = g.MeasureString(holder, Me.m_font)
                    Return holder
                End If
            Loop
        End If
    End Function

    ''' <summary>
    ''' Blanks the appearances of one button number in every group of the dictionary for its kind;
    ''' items are cleared in place, not removed, so the lists keep their length.
    ''' </summary>
    Public Sub DirectButtonRemoval(appearance As ButtonAppearance)
        Dim buttonCollection As Dictionary(Of Guid, List(Of ButtonAppearance)) = Nothing
        If appearance.ButtonType = SetTypeButton.ButtonType.Standard Then
            buttonCollection = Me.configuredSet.StandardGroups
        ElseIf appearance.ButtonType = SetTypeButton.ButtonType.Softkey Then
            buttonCollection = Me.configuredSet.SoftGroups
        ElseIf appearance.ButtonType = SetTypeButton.ButtonType.Feature Then
            buttonCollection = Me.configuredSet.FeatureGroups
        ElseIf appearance.ButtonType = SetTypeButton.ButtonType.Expansion Then
            buttonCollection = Me.configuredSet.ExpansionGroups
        End If
        If buttonCollection IsNot Nothing Then
            For Each groupNumber As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In buttonCollection
                Dim listOfBa As List(Of ButtonAppearance) = groupNumber.Value
                For j As Int32 = 0 To listOfBa.Count - 1
                    ' Matches on number only, and the Exit For clears just the first match in each
                    ' group list.
                    If listOfBa(j).ButtonNumber = appearance.ButtonNumber Then
                        Dim removalBtn As ButtonAppearance = listOfBa(j)
                        removalBtn.Appearance = ButtonAppearance.AppearanceType.Empty
                        removalBtn.ButtonDisplay = ""
                        Exit For
                    End If
                Next
            Next
        End If
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Same clearing as the overload above, driven by a number and type; an unknown type returns
    ''' without repainting.
    ''' </summary>
    Public Sub DirectButtonRemoval(ByVal btnNumber As Int32, ByVal btnType As SetTypeButton.ButtonType)
        Dim colls As Dictionary(Of Guid, List(Of ButtonAppearance))
        If btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
            colls = Me.configuredSet.StandardGroups
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey Then
            colls = Me.ConfiguredSet.SoftGroups
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Feature Then
            colls = Me.configuredSet.FeatureGroups
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion Then
            colls = Me.configuredSet.ExpansionGroups
        Else
            Return
        End If
        If colls Is Nothing Then
            Return
        End If
        For Each entry As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In colls
            Dim group As List(Of ButtonAppearance) = entry.Value
            For j As Int32 = 0 To group.Count - 1
                If group(j).ButtonNumber = btnNumber Then
                    Dim btnToClear As ButtonAppearance = group(j)
                    btnToClear.Appearance = ButtonAppearance.AppearanceType.Empty
                    btnToClear.ButtonDisplay = ""
                    Exit For
                End If
            Next
        Next
        Me.Invalidate()
    End Sub

#Region " Button Selection "


    ''' <summary>
    ''' Finds the appearance by number and type, makes it the set's selection, and when its
    ''' GroupNumber is above 0 moves that kind's page to it; GroupNumber 0 leaves the page
    ''' unchanged.
    ''' </summary>
    Public Sub SelectButton(ByVal btnNumber As Int32, ByVal btnType As SetTypeButton.ButtonType)
        ' Stays Guid.Empty when no appearance matches; descriptors are not meant to carry
        ' Guid.Empty (their constructor asserts it), so then no descriptor is selected and no
        ' event is raised.
        Dim selectedGuid As Guid
        Dim grpDict As Dictionary(Of Guid, List(Of ButtonAppearance))
        If btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
            grpDict = Me.configuredSet.StandardGroups
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey Then
            grpDict = Me.ConfiguredSet.SoftGroups
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Feature Then
            grpDict = Me.configuredSet.FeatureGroups
        ElseIf btnType = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion Then
            grpDict = Me.configuredSet.ExpansionGroups
        Else
            Return
        End If
        Dim found As Boolean = False
        For Each kvp As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In grpDict
            Dim lstBa As List(Of ButtonAppearance) = kvp.Value
            For i As Int32 = 0 To lstBa.Count - 1
                If lstBa(i).ButtonNumber = btnNumber AndAlso lstBa(i).ButtonType = btnType Then
                    Me.configuredSet.SelectedAppearance = lstBa(i)
                    selectedGuid = Me.configuredSet.SelectedAppearance.ButtonGuid
                    If Me.configuredSet.SelectedAppearance.GroupNumber > 0 Then
                        If Me.configuredSet.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                            Me.m_currentStanGrp = Me.configuredSet.SelectedAppearance.GroupNumber - 1
                        ElseIf Me.configuredSet.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Softkey Then
                            Me.m_currentSoftGrp = Me.configuredSet.SelectedAppearance.GroupNumber - 1
                        ElseIf Me.configuredSet.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Feature Then
                            Me.m_currentFeatureGrp = Me.configuredSet.SelectedAppearance.GroupNumber - 1
                        ElseIf Me.configuredSet.SelectedAppearance.ButtonType = Unique.DTO.Table.SetTypeButton.ButtonType.Expansion Then
                            Me.m_currentExpansionGrp = Me.configuredSet.SelectedAppearance.GroupNumber - 1
                        End If
                    End If
                    found = True
                    Exit For
                End If
            Next
            If found Then
                Exit For
            End If
        Next
        ' Every descriptor sharing the GUID is framed and raises the event, so ButtonClicked is
        ' reported with MouseButtons.Left.
        For Each sd As ButtonDescriptor In Me._physicalButtons
            If sd.ButtonGUID = selectedGuid Then
                Me.m_selectedButton = sd
                RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, MouseButtons.Left)
            End If
        Next
        Me.Invalidate()
    End Sub

    Private Sub SetManagementInterface_MouseDown(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseDown
        ' Takes focus on press so the control can receive keyboard input; selection itself happens
        ' on release.
        Me.Focus()
    End Sub


    Private Sub SetManagementInterface_MouseUp(sender As Object, e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseUp
        If _physicalButtons Is Nothing Then
            Exit Sub
        End If

        ' Begin processing the mouse input
        If e.Button = Windows.Forms.MouseButtons.Left Then
            For Each i As ButtonDescriptor In _physicalButtons
                If i.VirtuallyClicked(e.X, e.Y) Then
                    Select Case i.ButtonType
                    ' Manage the Standards
                        Case SetTypeButton.ButtonType.Standard
                            Me.m_selectedButton = i
                            ' A standard button with several appearances takes the one on the
                            ' current page; with exactly one, that one is taken whatever its
                            ' group; with none, nothing is selected but the rectangle still
                            ' becomes the framed one.
                            Dim possibleGroups As List(Of ButtonAppearance) = Me.configuredSet.StandardGroups(i.ButtonGUID)
                            If possibleGroups.Count > 1 Then
                                For Each appearance As ButtonAppearance In possibleGroups
                                    If (appearance.GroupNumber - 1) = Me.m_currentStanGrp Then
                                        Me.configuredSet.SelectedAppearance = appearance
                                        RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, e.Button)
                                        Exit For
                                    End If
                                Next
                            ElseIf possibleGroups.Count = 1 Then
                                Me.configuredSet.SelectedAppearance = possibleGroups(0)
                                RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, e.Button)
                            End If
                            Me.Invalidate()
                            Exit For
                        Case SetTypeButton.ButtonType.Softkey
                            Me.m_selectedButton = i
                            Dim possibleGroups As List(Of ButtonAppearance) = Me.configuredSet.SoftGroups(i.ButtonGUID)
                            For Each appearance As ButtonAppearance In possibleGroups
                                If (appearance.GroupNumber - 1) = Me.m_currentSoftGrp Then
                                    Me.configuredSet.SelectedAppearance = appearance
                                    RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, e.Button)
                                    Exit For
                                End If
                            Next
                            Me.Invalidate()
                            Exit For
                        ' Page-navigation buttons switch pages for their kind and re-select the
                        ' framed button on the new page; they do not become the framed button
                        ' themselves.
                        Case SetTypeButton.ButtonType.NextStandardButtonGroup
                            Me.Do_NextStandard()
                            Exit For
                        Case SetTypeButton.ButtonType.PreviousStandardButtonGroup
                            Me.Do_PrevStandard()
                            Exit For
                        Case SetTypeButton.ButtonType.NextSoftkeyButtonGroup
                            Me.Do_NextSoft()
                            Exit For
                        Case SetTypeButton.ButtonType.PreviousSoftkeyButtonGroup
                            Me.Do_PrevSoft()
                            Exit For
                        Case SetTypeButton.ButtonType.Feature
                            Me.m_selectedButton = i
                            Dim possibleGroups As List(Of ButtonAppearance) = Me.configuredSet.FeatureGroups(i.ButtonGUID)
                            For Each appearance As ButtonAppearance In possibleGroups
                                If (appearance.GroupNumber - 1) = Me.m_currentFeatureGrp Then
                                    Me.configuredSet.SelectedAppearance = appearance
                                    RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, e.Button)
                                    Exit For
                                End If
                            Next
                            Me.Invalidate()
                            Exit For
                        Case Unique.DTO.Table.SetTypeButton.ButtonType.PreviousFeatureButtonGroup
                            Me.Do_PrevFeature()
                        Case Unique.DTO.Table.SetTypeButton.ButtonType.NextFeatureButtonGroup
                            Me.Do_NextFeature()
                        Case SetTypeButton.ButtonType.Expansion
                            Me.m_selectedButton = i
                            Dim possibleGroups As List(Of ButtonAppearance) = Me.configuredSet.ExpansionGroups(i.ButtonGUID)
                            For Each appearance As ButtonAppearance In possibleGroups
                                If (appearance.GroupNumber - 1) = Me.m_currentExpansionGrp Then
                                    Me.configuredSet.SelectedAppearance = appearance
                                    RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, e.Button)
                                    Exit For
                                End If
                            Next
                            Me.Invalidate()
                            Exit For
                    End Select
                    ' Returns after the first rectangle that contains the point, including the
                    ' feature page cases that have no Exit For.
                    Return
                End If
            Next
        End If
    End Sub

#End Region

    ''' <summary>
    ''' Frames the descriptor whose GUID matches the set's current selection, raises ButtonClicked
    ''' with Left and repaints; with no matching descriptor nothing happens.
    ''' </summary>
    Private Sub UpdateSetImageFromSelectedVirtualButton()
        If Me._physicalButtons Is Nothing Then
            Exit Sub
        End If
        Dim appearance As ButtonAppearance = Me.configuredSet.SelectedAppearance
        For Each available As ButtonDescriptor In Me._physicalButtons
            If appearance.ButtonGuid = available.ButtonGUID Then
                Me.m_selectedButton = available
                RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, MouseButtons.Left)
                Me.Invalidate()
                Exit For
            End If
        Next
    End Sub

    Private Sub SetManagementInterface_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint
        If Me.Image Is Nothing Then
            Return
        End If
        ' Frame first, then text, so the text is drawn over the red rectangle.
        e.Graphics.DrawRectangle(Pens.Red, Me.m_selectedButton.Left, Me.m_selectedButton.Top, Me.m_selectedButton.Width, Me.m_selectedButton.Height)
        Me.DrawGroup(e.Graphics)
    End Sub
#Region " Button Functionality "

#Region " Standards "

    ''' <summary>
    ''' Wraps around; for example with 3 standard groups the index goes 0, 1, 2, 0.
    ''' </summary>
    Private Sub Do_NextStandard()
        Me.m_currentStanGrp += 1
        If Me.m_currentStanGrp = Me.configuredSet.TotalStandardGroups Then
            Me.m_currentStanGrp = 0
        End If
        UpdateStandardClickedButton()
        Me.Invalidate()
    End Sub

    Private Sub Do_PrevStandard()
        Me.m_currentStanGrp -= 1
        ' Going back from page 0 gives -1, which wraps to the last page, for example 2 when there
        ' are 3 groups.
        If Me.m_currentStanGrp = -1 Then
            Me.m_currentStanGrp = Me.configuredSet.TotalStandardGroups - 1
        End If
        UpdateStandardClickedButton()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Looks for the appearance of the framed button on the new page and makes it the selection; if
    ''' none exists the previous selection stays, but ButtonClicked is raised with it anyway.
    ''' </summary>
    Private Sub UpdateStandardClickedButton()
        Dim found As Boolean
        For Each kvp As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In configuredSet.StandardGroups
            Dim apps As List(Of ButtonAppearance) = kvp.Value
            For i As Int32 = 0 To apps.Count - 1
                If apps(i).ButtonGuid = m_selectedButton.ButtonGUID AndAlso (apps(i).GroupNumber - 1) = m_currentStanGrp Then
                    Me.configuredSet.SelectedAppearance = apps(i)
                    found = True
                    Exit For
                End If
            Next
            If found Then
                Exit For
            End If
        Next
        RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, MouseButtons.Left)
    End Sub

#End Region

#Region " Soft Buttons "

    ''' <summary>
    ''' Same wrap-around as the standard pages, using the softkey group count.
    ''' </summary>
    Private Sub Do_NextSoft()
        Me.m_currentSoftGrp += 1
        If Me.m_currentSoftGrp = Me.configuredSet.TotalSoftGroups Then
            Me.m_currentSoftGrp = 0
        End If
        UpdateSoftClickedButton()
        Me.Invalidate()
    End Sub

    Private Sub Do_PrevSoft()
        Me.m_currentSoftGrp -= 1
        If Me.m_currentSoftGrp = -1 Then
            Me.m_currentSoftGrp = Me.configuredSet.TotalSoftGroups - 1
        End If
        UpdateSoftClickedButton()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Same lookup as UpdateStandardClickedButton, over the softkey groups and page index.
    ''' </summary>
    Private Sub UpdateSoftClickedButton()
        Dim found As Boolean
        For Each kvp As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In configuredSet.SoftGroups
            Dim apps As List(Of ButtonAppearance) = kvp.Value
            For i As Int32 = 0 To apps.Count - 1
                If apps(i).ButtonGuid = m_selectedButton.ButtonGUID AndAlso (apps(i).GroupNumber - 1) = m_currentSoftGrp Then
                    Me.configuredSet.SelectedAppearance = apps(i)
                    found = True
                    Exit For
                End If
            Next
            If found Then
                Exit For
            End If
        Next
        RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, MouseButtons.Left)
    End Sub

#End Region

#Region " Feature "

    ''' <summary>
    ''' Same wrap-around as the standard pages, using the feature group count.
    ''' </summary>
    Private Sub Do_NextFeature()
        Me.m_currentFeatureGrp += 1
        If Me.m_currentFeatureGrp = Me.configuredSet.TotalFeatureGroups Then
            Me.m_currentFeatureGrp = 0
        End If
        UpdateFeatureClickedButton()
        Me.Invalidate()
    End Sub

    Private Sub Do_PrevFeature()
        Me.m_currentFeatureGrp -= 1
        If Me.m_currentFeatureGrp = -1 Then
            Me.m_currentFeatureGrp = Me.configuredSet.TotalFeatureGroups - 1
        End If
        UpdateFeatureClickedButton()
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Same lookup as UpdateStandardClickedButton, over the feature groups and page index.
    ''' </summary>
    Private Sub UpdateFeatureClickedButton()
        Dim found As Boolean
        For Each kvp As KeyValuePair(Of Guid, List(Of ButtonAppearance)) In configuredSet.FeatureGroups
            Dim apps As List(Of ButtonAppearance) = kvp.Value
            For i As Int32 = 0 To apps.Count - 1
                If apps(i).ButtonGuid = m_selectedButton.ButtonGUID AndAlso (apps(i).GroupNumber - 1) = m_currentFeatureGrp Then
                    Me.configuredSet.SelectedAppearance = apps(i)
                    found = True
                    Exit For
                End If
            Next
            If found Then
                Exit For
            End If
        Next
        RaiseEvent ButtonClicked(Me.configuredSet.SelectedAppearance, MouseButtons.Left)
    End Sub

#End Region

#End Region

    ''' <summary>
    ''' Returns the set's current selection, not the framed rectangle or the local
    ''' SelectedAppearance copy.
    ''' </summary>
    Friend ReadOnly Property SelectedButton() As ButtonAppearance
        Get
            Return Me.configuredSet.SelectedAppearance
        End Get
    End Property

#Region " Button Descriptor "

    ''' <summary>
    ''' Immutable value type holding a button's rectangle in image pixels, its kind, its GUID (the
    ''' key into the set's group dictionaries), text alignment and text colour.
    ''' </summary>
    Public Structure ButtonDescriptor
        Private m_x1, m_y1, m_x2, m_y2 As Int32
        Private m_type As Int32
        Private m_guid As Guid
        Private m_align As SetTypeButton.TextAlignment
        Private m_color As Color

        Public Sub New(ByVal x1 As Int32, ByVal y1 As Int32, ByVal x2 As Int32, ByVal y2 As Int32,
                       ByVal buttonType As SetTypeButton.ButtonType, ByVal buttonGuid As Guid, ByVal align As SetTypeButton.TextAlignment,
                       ByVal foreColor As Color)
            ' Debug.Assert runs only in debug builds; release builds accept reversed corners or an
            ' empty GUID without complaint.
            Debug.Assert(x1 < x2, "x1 > x2")
            Debug.Assert(y1 < y2, "y1 > y2")
            Debug.Assert(buttonGuid <> Guid.Empty, "buttonGuid = Guid.Empty")
            Me.m_x1 = x1
            Me.m_y1 = y1
            Me.m_x2 = x2
            Me.m_y2 = y2
            ' The kind is stored as an integer through CByte and cast back to the enum in
            ' ButtonType.
            Me.m_type = CByte(buttonType)
            Me.m_guid = buttonGuid
            Me.m_align = align
            Me.m_color = foreColor
        End Sub

        Friend Function VirtuallyClicked(ByVal pt As Point) As Boolean
            Return Me.VirtuallyClicked(pt.X, pt.Y)
        End Function

        Friend Function VirtuallyClicked(ByVal x As Int32, ByVal y As Int32) As Boolean
            ' Edges are inclusive; for example with left 10 and width 20, x from 10 to 30 counts
            ' as a hit.
            Return x >= Me.m_x1 AndAlso x <= Me.m_x2 AndAlso y >= Me.m_y1 AndAlso y <= Me.m_y2
        End Function

        Friend ReadOnly Property ButtonType() As SetTypeButton.ButtonType
            Get
                Return CType(CByte(Me.m_type), SetTypeButton.ButtonType)
            End Get
        End Property

        Friend ReadOnly Property Top() As Int32
            Get
                Return Me.m_y1
            End Get
        End Property

        Friend ReadOnly Property Left() As Int32
            Get
                Return Me.m_x1
            End Get
        End Property

        Friend ReadOnly Property Width() As Int32
            Get
                ' Recomputed from the stored corners; for example x1 10 and x2 50 give 40.
                Return Me.m_x2 - Me.m_x1
            End Get
        End Property

        Friend ReadOnly Property Height() As Int32
            Get
                Return Me.m_y2 - Me.m_y1
            End Get
        End Property

        Friend ReadOnly Property ButtonGUID() As Guid
            Get
                Return Me.m_guid
            End Get
        End Property

        Friend ReadOnly Property ButtonAlignment() As SetTypeButton.TextAlignment
            Get
                Return Me.m_align
            End Get
        End Property

        Friend ReadOnly Property ButtonFontColor() As Color
            Get
                Return Me.m_color
            End Get
        End Property

    End Structure

#End Region
#End Region
End Class

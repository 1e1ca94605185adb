' Edits one set type record in a detail form. The load hooks build a set type definition and its
' switch-type assignments from the record GUID. They then show the stored image, the physical
' buttons drawn over it, and one tab per switch assignment. Button drawing, selection and
' alignment requests go to the shared button collection, and its selection feeds the property grid
' and the status panel text. Saving runs the assignment tabs first and then the set, which copies
' pending button edits before the definition is written.
Option Strict On
Imports CAIRS.CairsUI
Imports Unique.Switches
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.DB
Imports Unique.DTO
Imports Unique.CAIRS.Common.DataAccess
Imports Unique.DTO.Table
Imports Unique.Framework
Imports Unique.CoreBase

Public Class frmSetManagementDetail
    Inherits CAIRS.FrmGenericEditDetails
    ''' <summary>
    ''' Raised only by DeleteButton, after one matching data row is marked deleted and its control
    ''' is removed from the image.
    ''' </summary>
    Public Event ButtonsChanged(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by NewButton and SelectButtons after their Try block, so listeners hear it even when
    ''' an error message was shown.
    ''' </summary>
    Public Event ButtonCreated()
    ''' <summary>
    ''' Carries a switch type name: raised when the first tab created holds an Avaya assignment, and
    ''' on every tab change with that tab's text.
    ''' </summary>
    Public Event AvayaSelected(ByVal switchSelected As String)
    Private _setRecord As DataSet = Nothing
    ''' <summary>
    ''' Per-type running counters for GetbuttonNumber; they start at zero, so the first button of
    ''' each type is numbered "1".
    ''' </summary>
    Private _physicalFeatureCount As Integer = 0
    Private _physicalStndCount As Integer = 0
    Private _physicalSoftCount As Integer = 0
    Private _physicalButtonLabelCount As Integer = 0
    Private _physicalExpansionCount As Integer = 0
    Private _xPos As Integer
    Private _yPos As Integer
    Private _mouseDown As Boolean
    Private _activeButton As ctlButton
    Private _ButtonsChanged As Boolean = False
    ''' <summary>
    ''' True when the form opened with an empty GUID, and cleared only by a successful save; it
    ''' decides image loading, copying of assignment dictionaries and the save prompt in
    ''' NewSwitchAssignment.
    ''' </summary>
    Private _NewRecord As Boolean = False
    Private SetTypeDefinition As clsSetTypeDefinition
    Private SetTypeSwitchTypeAssignments As clsSetTypeSwitchTypeAssignments
    Private dsSetType As DataSet
    Private dtPhysicalButtons As DataTable
    Private ms_Image As ModelState = New ModelState("SetTypeImage.INSERT.BEGIN")
    Private ms_PhysicalButtons As New ModelState("SetTypeButton.INSERT.BEGIN")
    ''' <summary>
    ''' Declared WithEvents so ButtonSelected handles its ButtonSelected event; each
    ''' LoadPhysicalButtons call replaces it, which moves the handler to the new collection.
    ''' </summary>
    Private WithEvents _allButtons As clsPhysicalButtons
    ''' <summary>
    ''' Field initializers give new records empty dictionaries; existing records get the assignment
    ''' object's dictionaries in LoadDetails_AfterLoad.
    ''' </summary>
    Private dicAssociatedSwitchTypes As Dictionary(Of Integer, String) = New Dictionary(Of Integer, String)
    Private dicAssociatedSwithGUIDS As Dictionary(Of Integer, System.Guid) = New Dictionary(Of Integer, System.Guid)
    Private ms_MultiModelState As ModelState

    Public Sub New()
        MyBase.New(New Unique.CAIRS.Common.Actions.SetType(), Nothing, False)

        ' This call is required by designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyBase.amcDetails = Me.amcSubFormDerived
        upbSetImage.Size = New Size(500, 602)
        upbSetImage.AutoSize = True
        Me.upanPicture.AutoScroll = True
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
        Me.ForceLoadSync = True
        ' No button type is set and no collection exists yet, so the status reads "(Button
        ' Selection Mode) | " with an empty selection part.
        UpdateButtonStatusText()
    End Sub

    Private m_BtnType As Unique.Framework.Switches.Model.SetTypeButtonModel
    ''' <summary>
    ''' Nothing means selection mode and any other value means add mode; NewButton reads its
    ''' ButtonType inside a Try, so a Nothing value ends in the error message, not an unhandled
    ''' exception.
    ''' </summary>
    Friend Property BtnType() As Unique.Framework.Switches.Model.SetTypeButtonModel
        Get
            Return m_BtnType
        End Get
        Set(ByVal value As Unique.Framework.Switches.Model.SetTypeButtonModel)
            m_BtnType = value
            UpdateButtonStatusText()
        End Set
    End Property
    Private Sub UpdateButtonStatusText()
        ' For example, a type captioned Feature gives "(Add Button Mode.  Button Type: Feature) |
        ' " followed by the collection's selected-button text.
        Dim statusText As String = GetButtonTypeText() + " | " + GetSelectedButtonTypeText()
        UpdateStatusPanelText("StatusDetail", statusText)
    End Sub
    Private Function GetButtonTypeText() As String
        If (m_BtnType IsNot Nothing) Then
            Return String.Format("(Add Button Mode.  Button Type: {0})", m_BtnType.Caption)
        Else
            Return "(Button Selection Mode)"
        End If
    End Function
    Private Function GetSelectedButtonTypeText() As String
        If _allButtons Is Nothing Then
            Return String.Empty
        End If
        Return _allButtons.ResolveSelectedButtonTypeText()
    End Function

    ''' <summary>
    ''' An empty GUID marks a new record, and the GUID is then replaced by the one the new
    ''' definition holds, so all later loading and saving uses a real key.
    ''' </summary>
    Protected Overrides Function LoadDetails_DoLoad() As Boolean

        SetTypeDefinition = New clsSetTypeDefinition(Me.m_guidDetails)

        If Me.m_guidDetails = System.Guid.Empty Then
            _NewRecord = True
            Me.m_guidDetails = SetTypeDefinition.SetTypeGUID
        End If

        ' Must follow the GUID swap above, so assignments are built for the definition's GUID
        ' rather than the empty one.
        SetTypeSwitchTypeAssignments = New clsSetTypeSwitchTypeAssignments(Me.m_guidDetails)
        Me.m_modelState = SetTypeDefinition.ms_SetType
        Return True
    End Function
    ''' <summary>
    ''' Order matters: the image goes in first, then the buttons drawn on that picture box, then the
    ''' tabs, whose controls receive the button collection built by LoadPhysicalButtons.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        upbSetImage.Image = loadImage()
        LoadPhysicalButtons()
        If _NewRecord = False Then
            dicAssociatedSwitchTypes = SetTypeSwitchTypeAssignments.dicAssociatedSwitchTypes
            dicAssociatedSwithGUIDS = SetTypeSwitchTypeAssignments.dicAssociatedSwithGUIDS

        End If

        If SetTypeSwitchTypeAssignments.AssignmentCount > 0 Then
            LoadAssociationTabs(ms_PhysicalButtons)
        End If

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function

    Sub LoadNewImage()
        Dim newImageLoaded As Boolean = False
        Dim FileDialog1 As New OpenFileDialog

        FileDialog1.Filter = "JPEG Files (*.jpg, *.jpeg)|*.jpg;*.jpeg"

        If FileDialog1.ShowDialog() = Windows.Forms.DialogResult.OK Then
            ' Cancelling the dialog or choosing a blank name leaves the current image untouched.
            If FileDialog1.FileName.Trim() <> "" Then
                Dim oldImage As Image = upbSetImage.Image
                ' The pixels are copied into a new Bitmap so the file handle that Image.FromFile
                ' holds is released when the source image is disposed at End Using.
                Using fileImage As Image = Image.FromFile(FileDialog1.FileName)
                    upbSetImage.Image = New System.Drawing.Bitmap(fileImage)
                End Using
                Dim stream As New System.IO.MemoryStream()
                upbSetImage.Image.Save(stream, Imaging.ImageFormat.Jpeg)
                ' The definition holds the same bitmap the picture box shows, so a later save
                ' writes the picture on screen.
                SetTypeDefinition.SetTypeImage = CType(upbSetImage.Image, System.Drawing.Bitmap)
                ' The old image is disposed only after the box shows its replacement, so the
                ' control never paints a disposed image.
                If oldImage IsNot Nothing Then oldImage.Dispose()
            End If
        End If

    End Sub
    Private Function loadImage() As System.Drawing.Bitmap
        Dim returnImage As System.Drawing.Bitmap = Nothing
        Dim setTypeImage As Unique.CAIRS.Common.Schema.SetTypeImage = New Unique.CAIRS.Common.Schema.SetTypeImage
        ' A new record has no stored image, so Nothing is returned and the box stays empty until
        ' LoadNewImage supplies one.
        If _NewRecord = True Then

        Else
            returnImage = SetTypeDefinition.SetTypeImage
        End If
        Return returnImage
    End Function
    ''' <summary>
    ''' Each call increments the counter for its type and returns the new value as text: two
    ''' Standard calls then one Feature call return "1", "2", "1"; unknown types return "1" without
    ''' counting.
    ''' </summary>
    Private Function GetbuttonNumber(ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As String
        Dim returnValue As String = ""

        Select Case btnType
            Case Unique.DTO.Table.SetTypeButton.ButtonType.Softkey
                _physicalSoftCount += 1
                returnValue = CStr(_physicalSoftCount)
            Case Unique.DTO.Table.SetTypeButton.ButtonType.Standard
                _physicalStndCount += 1
                returnValue = CStr(_physicalStndCount)
            Case Unique.DTO.Table.SetTypeButton.ButtonType.Feature
                _physicalFeatureCount += 1
                returnValue = CStr(_physicalFeatureCount)
            Case Unique.DTO.Table.SetTypeButton.ButtonType.ButtonLabel
                _physicalButtonLabelCount += 1
                returnValue = CStr(_physicalButtonLabelCount)
            Case Unique.DTO.Table.SetTypeButton.ButtonType.Expansion
                _physicalExpansionCount += 1
                returnValue = CStr(_physicalExpansionCount)
            Case Else
                returnValue = "1"
        End Select
        Return returnValue
    End Function

    Private Sub LoadPhysicalButtons()
        Dim setTypeButtonFields As Unique.CAIRS.Common.Schema.SetTypeButton = New Unique.CAIRS.Common.Schema.SetTypeButton
        Dim allPhysicalButtonRecords As DataSet = SetTypeDefinition.dsPhysicalButtons
        ' The buttons table is found by the schema object's table name, while the collection below
        ' receives the whole dataset.
        dtPhysicalButtons = allPhysicalButtonRecords.Tables(setTypeButtonFields.TableName)
        _allButtons = New clsPhysicalButtons(Me.m_guidDetails, allPhysicalButtonRecords, upbSetImage)
    End Sub

    Public Sub NewButton(ByVal height As Integer, ByVal width As Integer, ByVal location As Point)
        Try
            ' The parameters arrive as height, width but AddButton is passed width first, then
            ' height.
            Dim buttonCreated As ctlButton = _allButtons.AddButton(CByte(Me.BtnType.ButtonType), width, height, location)
        Catch ex As Exception
            DisplayMessage.ShowMessage("Error: " & ex.Message)
        End Try
        RaiseEvent ButtonCreated()
    End Sub
    Public Sub SelectButtons(ByVal height As Integer, ByVal width As Integer, ByVal location As Point)

        Try
            _allButtons.MultiButtonSelect(width, height, location)
            UpdateButtonStatusText()
        Catch ex As Exception
            DisplayMessage.ShowMessage("Error: " & ex.Message)
        End Try

        RaiseEvent ButtonCreated()
    End Sub
    ''' <summary>
    ''' A new record must be saved first: OK runs SaveSet and stops if it fails, and Cancel stops at
    ''' once.
    ''' </summary>
    Public Sub NewSwitchAssignment()
        If _NewRecord Then
            Dim result As MsgBoxResult = DisplayMessage.ShowMessage("You need to save the set type before assigning it to a switch type. Do you want to save now?", MsgBoxStyle.OkCancel)
            If result = MsgBoxResult.Ok Then
                If Not SaveSet() Then Exit Sub
            Else
                Exit Sub
            End If
        End If

        Dim newSwitchAssignment As clsSetTypeSwitchAssignment = SetTypeSwitchTypeAssignments.CreateNewAssignment(SetTypeDefinition.SetTypeGUID)
        If newSwitchAssignment Is Nothing Then
            'just return..an error has already been displayed
        Else
            CreateNewSwitchAssociationTab(newSwitchAssignment)
        End If
    End Sub
    Public Sub DeleteSwitchAssignment()

        Dim currentTab As Infragistics.Win.UltraWinTabControl.UltraTab = Me.tbcSwitchAssignment.SelectedTab
        If currentTab IsNot Nothing Then
            ' Expects the assignment control to be the first control on the tab page; DirectCast
            ' throws if it is not.
            Dim currAssignmentUI As ctlSetTypeSwitchAssignment = DirectCast(currentTab.TabPage.Controls(0), ctlSetTypeSwitchAssignment)
            currAssignmentUI.DeleteAssignment()
            ' Disposing the tab after DeleteAssignment removes it from the tab strip, so a later
            ' SaveSwitchAssignments no longer visits it.
            currentTab.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Assignments are saved before the set, and the first failure stops the chain, so a failed
    ''' assignment save leaves set changes unsaved.
    ''' </summary>
    Friend Function SaveAll() As Boolean
        If Not SaveSwitchAssignments() Then
            Return False
        End If

        If Not SaveSet() Then
            Return False
        End If

        Return True
    End Function
    Friend Function SaveSet() As Boolean
        Dim goodSave As Boolean = True
        Try
            ' Pending button edits are copied into the dataset before the definition is saved, and
            ' the grid's active cell is committed so an in-progress edit is included.
            SaveButtons()
            amcSubFormDerived.UpdateActiveCell()
            If _NewRecord = True Then
                ' A false result for a new record is reported as a missing image; _NewRecord stays
                ' True, so a retry still saves as a new record.
                If (SetTypeDefinition.save(_NewRecord)) Then
                    _NewRecord = False
                Else
                    DisplayMessage.ShowMessage("Update set type with image before attempting a save.", MsgBoxStyle.Information)
                    goodSave = False
                End If
            Else
                goodSave = SetTypeDefinition.save(_NewRecord)
            End If
        Catch ex As Exception
            Dim msg As String
            ' Any exception is shown with a hint that a duplicate set type name is a likely cause,
            ' and the save counts as failed.
            msg = ex.Message & "  Check the ""Set Type Name"" field.  This may be where the duplicate exists."
            DisplayMessage.ShowMessage(msg)
            goodSave = False
        End Try

        Return goodSave

    End Function
    Friend Sub SaveButtons()
        ' The copy runs only when the collection reports changes, and the flag is cleared
        ' afterwards so an unchanged set does not rewrite its buttons.
        If _allButtons.HasChanges Then
            _allButtons.SaveButtonPropsToDataset()
            _allButtons.HasChanges = False
        End If

    End Sub
    Friend Function SaveSwitchAssignments() As Boolean
        ' Holds the last index, not the count: with no tabs the loop runs from 0 to -1, does
        ' nothing, and the method returns True.
        Dim tabCount As Integer = tbcSwitchAssignment.Tabs.Count - 1
        For index As Integer = 0 To tabCount
            Dim tSwitch As Infragistics.Win.UltraWinTabControl.UltraTab = tbcSwitchAssignment.Tabs(index)
            ' Each tab is made active before its control saves; the first failure names the tab
            ' and stops, leaving later tabs unsaved.
            tSwitch.Active = True
            Dim tControl As ctlSetTypeSwitchAssignment = DirectCast(tSwitch.TabPage.Controls(0), ctlSetTypeSwitchAssignment)
            If tControl.Save() = False Then
                DisplayMessage.ShowMessage("Update to virtual buttons for " + tSwitch.Text.ToString() + " failed.  Call support.")
                Return False
            End If
        Next

        Return True
    End Function

    Private Sub CreateNewSwitchAssociationTab(ByVal p_switchAssignment As clsSetTypeSwitchAssignment)
        ' The count taken before Add is the new tab's index. With 2 tabs, the new tab is Tabs(2)
        ' with a unique key.
        Dim currentNumTabs As Integer = Me.tbcSwitchAssignment.Tabs.Count
        Dim switchAssignmentControl As ctlSetTypeSwitchAssignment = New ctlSetTypeSwitchAssignment(p_switchAssignment, Me._allButtons, SetTypeDefinition)
        ' The key is built from a new GUID, so it cannot clash with the "Tab0", "Tab1" keys that
        ' LoadAssociationTabs uses.
        Me.tbcSwitchAssignment.Tabs.Add("Tab" & System.Guid.NewGuid().ToString("N"))
        Me.tbcSwitchAssignment.Tabs(currentNumTabs).Text = p_switchAssignment.SwitchTypeName
        Me.tbcSwitchAssignment.Tabs(currentNumTabs).TabPage.Controls.Add(switchAssignmentControl)
        switchAssignmentControl.Dock = DockStyle.Fill

        ' AvayaSelected is raised here only when this tab is the first one and its switch type
        ' name matches Avaya.
        If currentNumTabs = 0 AndAlso p_switchAssignment.SwitchTypeName = Unique.DTO.Table.Switch.SwitchType.Avaya.ToString() Then
            RaiseEvent AvayaSelected(p_switchAssignment.SwitchTypeName)
        End If
    End Sub

    Private Sub LoadAssociationTabs(ByVal msPhysicalButtons As ModelState)

        ' Existing tabs are reused by position and missing ones are added: with one tab and three
        ' assignments, Tabs(0) is relabelled and keys "Tab1" and "Tab2" are added.
        Dim currentNumTabs As Integer = Me.tbcSwitchAssignment.Tabs.Count
        Dim i As Integer = 0
        For Each p_switchAssignment As clsSetTypeSwitchAssignment In SetTypeSwitchTypeAssignments.SwitchAssociations

            Dim switchAssignmentControl As ctlSetTypeSwitchAssignment = New ctlSetTypeSwitchAssignment(p_switchAssignment, Me._allButtons, SetTypeDefinition)
            If i > currentNumTabs - 1 Then 'if no tab exists
                Me.tbcSwitchAssignment.Tabs.Add("Tab" & i)
                Me.tbcSwitchAssignment.Tabs(i).Text = p_switchAssignment.SwitchTypeName
                Me.tbcSwitchAssignment.Tabs(i).TabPage.Controls.Add(switchAssignmentControl)
            Else
                Me.tbcSwitchAssignment.Tabs(i).Text = p_switchAssignment.SwitchTypeName
                Me.tbcSwitchAssignment.Tabs(i).TabPage.Controls.Add(switchAssignmentControl)
            End If
            switchAssignmentControl.Dock = DockStyle.Fill
            ' The count is refreshed after each pass, so the test above sees tabs added in earlier
            ' passes.
            currentNumTabs = Me.tbcSwitchAssignment.Tabs.Count
            i += 1
        Next


    End Sub

    ''' <summary>
    ''' Gives each new grid row a fresh button GUID and sets its set-by-switch-type GUID from the
    ''' grid's Tag, which must hold a GUID string or New Guid throws.
    ''' </summary>
    Private Sub grdAddNewRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs)
        e.Row.Cells(Unique.CAIRS.Common.Schema.SetTypeVirtualButton.Fields.SetTypeButtonGUID.ToString).Value = System.Guid.NewGuid
        Dim tName As String = CStr(CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid).Tag)
        Dim tGuid As System.Guid = New System.Guid(tName)

        e.Row.Cells(Unique.CAIRS.Common.Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID.ToString).Value = tGuid
    End Sub
    Friend Sub MultiButtonSelect(ByVal top As Integer, ByVal left As Integer, ByVal _
        bottom As Integer, ByVal right As Integer)

        _allButtons.MultiButtonSelect(top, left, bottom, right)

        ' After a rectangle selection, the property grid edits every object in the collection's
        ' btnCollection at once.
        PropertyGrid1.SelectedObjects = _allButtons.btnCollection.ToArray
        UpdateButtonStatusText()

    End Sub
    Friend Sub DeselectAllButtons()
        _allButtons.DeselectAllButtons()
    End Sub
    Friend Sub AlignButtonLeft()
        _allButtons.AlignLeft()
    End Sub
    Friend Sub AlignButtonRight()
        _allButtons.AlignRight()
    End Sub
    Friend Sub MakeButtonsSameSize()
        _allButtons.MakeSameSize()
    End Sub
    Friend Sub MakeButtonVerticalSpacingEqual()
        _allButtons.MakeVerticalSpacingEqual()
    End Sub
    Private Sub DeleteButton(ByVal buttonName As String, ByVal buttonType As Integer)
        Dim buttonNumber As Integer
        ' Integer.Parse throws on a name that is not a whole number, so only numeric button names
        ' can be deleted this way.
        buttonNumber = Integer.Parse(buttonName)
        DeleteButton(buttonNumber, buttonType)
    End Sub
    Private Sub DeleteButton(ByVal buttonNumber As Integer, ByVal buttonType As Integer)
        Dim targetButtonGuid As System.Guid
        Dim msSetTypeButton As ModelState = ms_MultiModelState.GetInternalModelStateByActionKey("SetTypeButton.SELECT")
        Dim dsSetTypeButton As DataSet = CType(msSetTypeButton.HashTable("DataSet"), DataSet)
        Dim rowCount As Integer = dsSetTypeButton.Tables("SetTypeButton").Rows.Count - 1

        Dim i As Integer
        ' Scanning runs from the last row back, skips rows already marked Deleted, and marks only
        ' the first row matching both number and type; the row is flagged, not removed from the
        ' table.
        For i = rowCount To 0 Step -1
            If dsSetTypeButton.Tables("SetTypeButton").Rows(i).RowState <> DataRowState.Deleted Then
                If buttonNumber = CInt(dsSetTypeButton.Tables("SetTypeButton").Rows(i)(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Physical_Button_Number.ToString)) _
                   AndAlso buttonType = CInt(dsSetTypeButton.Tables("SetTypeButton").Rows(i)(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.Button_Type.ToString())) Then
                    targetButtonGuid = CType(dsSetTypeButton.Tables("SetTypeButton").Rows(i)(Unique.CAIRS.Common.Schema.SetTypeButton.Fields.GUID.ToString), System.Guid)
                    dsSetTypeButton.Tables("SetTypeButton").Rows(i).Delete()
                    Exit For
                End If
            End If
        Next i

        Dim j As Integer
        ' Removes the control whose ButtonGuid equals the GUID of the deleted row; if no row
        ' matched, the GUID stays Guid.Empty.
        For j = upbSetImage.Controls.Count - 1 To 0 Step -1
            If TypeOf upbSetImage.Controls(j) Is ctlButton Then
                Dim currButton As ctlButton = CType(upbSetImage.Controls(j), ctlButton)
                If currButton.ButtonGuid = targetButtonGuid Then
                    upbSetImage.Controls.RemoveAt(j)
                    Exit For
                End If
            End If
        Next
        RaiseEvent ButtonsChanged(Me, EventArgs.Empty)
    End Sub
    Private Sub ButtonSelected(ByVal selectedButton As ctlButton) Handles _allButtons.ButtonSelected
        ' The property grid shows just this button, and the collection is told that it is now the
        ' only selected button.
        Me.PropertyGrid1.SelectedObject = selectedButton
        _allButtons.SelectSingleButton(selectedButton)
        UpdateButtonStatusText()
    End Sub
    Private Sub ButtonSizeChanged(ByVal size As Size)

    End Sub
    Private Sub upbSetImage_Click(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub tbcSwitchAssignment_SelectedTabChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinTabControl.SelectedTabChangedEventArgs) Handles tbcSwitchAssignment.SelectedTabChanged
        Dim currentTab As Infragistics.Win.UltraWinTabControl.UltraTab = tbcSwitchAssignment.ActiveTab
        ' ActiveTab is Nothing once every tab is gone, and then no event is raised.
        If currentTab Is Nothing Then Exit Sub
        ' The tab text is sent whatever the switch type, so listeners must compare it to Avaya
        ' themselves.
        RaiseEvent AvayaSelected(currentTab.Text)
    End Sub

End Class

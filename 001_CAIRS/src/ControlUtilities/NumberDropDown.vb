' Lets a user pick a directory number, either from a grid cell or from a standalone editor,
' through a drop-down search grid tied to one site and switch. The constructor must run in order:
' it sets the list action key, builds or reuses a text editor whose drop-down button hosts the
' selector, loads number plans, then loads the number search template and prepares the search
' control. SetupNumberDropDown attaches that editor to the matching columns of a grid band. When a
' row is picked, the class checks the reuse policy, writes the number or directory line GUID into
' the cell and raises NumberSelectionChanged with the details. NumberDropDetailsChangedEventArgs
' carries those details to listeners.
Imports System.Windows.Forms
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Infragistics.Win
Imports Microsoft.SqlServer.MessageBox
Imports System.ComponentModel
Imports System.Drawing

Namespace ControlUtilities
    Public Class NumberDropDown
        Inherits BaseNumberPortDropDown


        ''' <summary>
        ''' Search grid shown inside the editor's drop-down. It stays Nothing when ListActionKey is
        ''' empty at creation, so every later member that touches it expects a non-empty action key.
        ''' </summary>
        Friend WithEvents numberSelector As NumberDropDownControl
        Private m_switchGuid As Guid
        Private m_numberGuid As Guid
        Private m_siteGuid As Guid
        ''' <summary>
        ''' When True, the directory line GUID of an assigned number is written as the value instead
        ''' of the number's own GUID.
        ''' </summary>
        Private m_setDirLineGuid As Boolean
        Private m_listActionKey As String = String.Empty
        Private m_needToLoad As Boolean = False

        ''' <summary>
        ''' Fills the selector's number plan list for the current switch and site. Authorization
        ''' failures are matched by message text and swallowed without a prompt. Every other failure
        ''' is wrapped and shown, so the control still opens with an empty plan list.
        ''' </summary>
        Private Sub LoadNumberPlans()
            Try

                Dim ms As New ModelState("NumberPlan.LIST.BySwitch")
                ms.HashTable.Add("GUID", SwitchGuid)
                ms.HashTable.Add("Site_GUID", SiteGuid)

                WinController.TransferControl(ms)
                ' The model state itself becomes the data source after TransferControl has filled
                ' it in place.
                numberSelector.DropDownDataSource = ms
            Catch ex As Exception
                If ex.Message.Contains("current user is not authorized") = False Then
                    Dim newException As New Exception("Unable to load the Number Plans", ex)
                    DisplayMessage.ShowErrorForm(Nothing, newException, ExceptionMessageBoxSymbol.Error, "")
                End If
            End Try
        End Sub

        ''' <summary>
        ''' ListActionKey must be assigned before CreateNumberControls, because CreateNumberSelector
        ''' skips building the selector when the key is empty. Number plans and the search template
        ''' both read the site and switch fields, so those fields are set first.
        ''' </summary>
        Public Sub New(ByVal ownerControls As ControlCollection, ByVal actionKey As String, ByVal siteGuid As Guid, ByVal switchGuid As Guid, ByVal setDirLineGuidAsValue As Boolean)
            MyBase.New()

            ListActionKey = actionKey

            m_siteGuid = siteGuid
            m_switchGuid = switchGuid
            m_setDirLineGuid = setDirLineGuidAsValue
            m_needToLoad = True
            CreateNumberControls(ownerControls)
            LoadNumberPlans()
            Dim numberMs As New ModelState("DirectoryNumberLookup.LIST.SearchTemplate")
            numberMs.HashTable.Add("SwitchGUID", switchGuid)
            numberMs.HashTable.Add("Site_GUID", siteGuid)
            ' The template is fetched under its own action key. ListActionKey is written onto the
            ' same model state only afterwards, so the grid's source carries the list key from
            ' here on.
            WinController.TransferControl(numberMs)
            numberSelector.GridDataSource = numberMs
            numberMs.ActionKey = ListActionKey
            InitSearchControl(numberMs)

        End Sub

        ''' <summary>
        ''' Builds the search helper from the first table of the DataSet that TransferControl left
        ''' in the model state's hash table. An empty or missing DataSet would fail here, not
        ''' earlier.
        ''' </summary>
        Private Sub InitSearchControl(ByVal numberMs As ModelState)
            Dim tbl As DataTable = CType(numberMs.HashTable("DataSet"), DataSet).Tables(0)
            Dim helper As New GridSearchControlHelper.SearchManager(tbl)
            numberSelector.GridSearchControlByDropDown1.InitControl(helper)


        End Sub
        ''' <summary>
        ''' Updates the existing grid model state in place rather than building a new one, so the
        ''' search control keeps its setup. Only the number plans are reloaded at once. The number
        ''' list itself is not fetched again here.
        ''' </summary>
        Public Sub ReloadSiteAndSwitch(ByVal actionKey As String, ByVal siteGuid As Guid, ByVal switchGuid As Guid, ByVal setDirLineGuidAsValue As Boolean)
            ListActionKey = actionKey
            numberSelector.GridDataSource.ActionKey = ListActionKey
            numberSelector.GridDataSource.HashTable("SwitchGUID") = switchGuid
            numberSelector.GridDataSource.HashTable("Site_GUID") = siteGuid
            m_siteGuid = siteGuid
            m_switchGuid = switchGuid
            m_setDirLineGuid = setDirLineGuidAsValue
            LoadNumberPlans()
            m_needToLoad = True
        End Sub

        ''' <summary>
        ''' Reuses an editor already on the form when one of its right-side drop-down buttons hosts
        ''' this selector. Otherwise it creates a hidden editor, so at most one editor from this
        ''' path is added to ownerControls.
        ''' </summary>
        Private Sub CreateNumberControls(ByVal ownerControls As ControlCollection)
            CreateNumberSelector(ownerControls)

            For Each crol As Control In ownerControls
                If TypeOf crol Is UltraTextEditor Then
                    Dim currentEditor As UltraTextEditor = TryCast(crol, UltraTextEditor)
                    If NumberControlExistsInUltraTextEditor(currentEditor) Then
                        ultTextEditor = currentEditor
                        Exit For
                    End If
                End If
            Next

            If ultTextEditor Is Nothing Then
                CreateNumberEditorDropdown(ownerControls)
            End If
        End Sub
        Private Sub CreateNumberSelector(ByVal ownerControls As ControlCollection)
            If Me.ListActionKey = String.Empty Then Exit Sub
            numberSelector = New NumberDropDownControl
            AddSelectorToControls(ownerControls)
        End Sub
        Public Delegate Sub AddSelectorToControlsDel(ByVal ownerControls As ControlCollection)
        ''' <summary>
        ''' If called from a worker thread, it calls itself again through Invoke on the owner's UI
        ''' thread, and the Add then happens on that thread.
        ''' </summary>
        Private Sub AddSelectorToControls(ByVal ownerControls As ControlCollection)
            If ownerControls.Owner.InvokeRequired = True Then
                Dim AddSelectorToControlsDelgt As New AddSelectorToControlsDel(AddressOf AddSelectorToControls)
                ownerControls.Owner.Invoke(AddSelectorToControlsDelgt, New Object() {ownerControls})
            Else
                ownerControls.Add(numberSelector)
            End If
        End Sub
        Public Delegate Sub AddSelectorToDropDownEditorButtonDel(ByVal ddEditBtn As DropDownEditorButton)
        ''' <summary>
        ''' Marshals onto the selector's own thread before the button is set to host the selector.
        ''' </summary>
        Private Sub AddSelectorToDropDownEditorButton(ByVal ddEditBtn As DropDownEditorButton)
            If numberSelector.InvokeRequired = True Then
                Dim AddSelectorToDropDownEditorButtonDelgt As New AddSelectorToDropDownEditorButtonDel(AddressOf AddSelectorToDropDownEditorButton)
                numberSelector.Invoke(AddSelectorToDropDownEditorButtonDelgt, New Object() {ddEditBtn})
            Else
                ddEditBtn.Control = numberSelector
            End If
        End Sub

        Public Delegate Sub AddTxtDropDownToControlsDel(ByVal ownerControls As ControlCollection)
        Private Sub AddTxtDropDownToControls(ByVal ownerControls As ControlCollection)
            If ownerControls.Owner.InvokeRequired = True Then
                Dim AddTxtDropDownToControlsDelgt As New AddTxtDropDownToControlsDel(AddressOf AddTxtDropDownToControls)
                ownerControls.Owner.Invoke(AddTxtDropDownToControlsDelgt, New Object() {ownerControls})
            Else
                ownerControls.Add(ultTextEditor)
            End If
        End Sub

        ''' <summary>
        ''' Builds the editor between BeginInit and EndInit so the property changes are applied as
        ''' one batch. The editor is left invisible; its drop-down button, which hosts
        ''' numberSelector, is reached through grid columns via SetupNumberDropDown. The location,
        ''' size and tab index are fixed values.
        ''' </summary>
        Private Sub CreateNumberEditorDropdown(ByVal ownerControls As ControlCollection)
            Dim appearance37 As New Infragistics.Win.Appearance
            Dim dropDownEditorButton1 As New DropDownEditorButton

            Me.ultTextEditor = New UltraTextEditor
            CType(Me.ultTextEditor, ISupportInitialize).BeginInit()

            Me.ultTextEditor.Anchor = CType((AnchorStyles.Top Or AnchorStyles.Right), AnchorStyles)
            appearance37.ImageHAlign = HAlign.Right
            appearance37.ImageVAlign = VAlign.Middle
            Me.ultTextEditor.Appearance = appearance37

            Me.AddSelectorToDropDownEditorButton(dropDownEditorButton1)


            Me.ultTextEditor.ButtonsRight.Add(dropDownEditorButton1)
            Me.ultTextEditor.Location = New Point(427, 112)
            Me.ultTextEditor.Name = "ultTextEditor"
            Me.ultTextEditor.Size = New Size(232, 21)
            Me.ultTextEditor.TabIndex = 3
            Me.ultTextEditor.Visible = False
            Me.AddTxtDropDownToControls(ownerControls)
            CType(Me.ultTextEditor, ISupportInitialize).EndInit()


        End Sub

        ''' <summary>
        ''' Walks only the right-side buttons and compares by reference, so a drop-down button
        ''' hosting some other control does not count.
        ''' </summary>
        Private Function NumberControlExistsInUltraTextEditor(ByVal thisEditor As UltraTextEditor) As Boolean

            Dim e As EditorButtonsCollection.EditorButtonBaseEnumerator = thisEditor.ButtonsRight.GetEnumerator
            While e.MoveNext

                Dim button As EditorButtonBase = e.Current
                If TypeOf button Is DropDownEditorButton Then
                    Dim ddButton As DropDownEditorButton = CType(button, DropDownEditorButton)
                    If ddButton.Control Is numberSelector Then
                        Return True
                    End If
                End If
            End While
            Return False
        End Function

        ''' <summary>
        ''' Stores the grid and band for use when a row is selected. It then gives the shared editor
        ''' and drop-down style to each editable column whose key is one of four number fields.
        ''' Read-only columns are skipped even when their key matches.
        ''' </summary>
        Public Sub SetupNumberDropDown(ByVal grid As UltraGrid, ByVal relatedGridBand As UltraGridBand)
            Dim c As Infragistics.Win.UltraWinGrid.UltraGridColumn
            m_relatedGridBand = relatedGridBand
            m_relatedGrid = grid
            Dim e As Infragistics.Win.UltraWinGrid.ColumnEnumerator = relatedGridBand.Columns.GetEnumerator
            While e.MoveNext
                c = e.Current
                If c.CellActivation = Activation.NoEdit Then Continue While
                If DirectoryLine.Fields.NumberPlanListingGUID.ToString() <> c.Key AndAlso
                   OfficeHuntGroupMember.Fields.Number.ToString() <> c.Key AndAlso
                   OfficeHuntGroupMember.Fields.Forward_Number.ToString() <> c.Key AndAlso
                   Assignment.Fields.RemoteDirNumber.ToString() <> c.Key Then Continue While
                c.EditorControl = Me.ultTextEditor
                c.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDown
            End While
        End Sub

        ''' <summary>
        ''' Runs each time the drop-down opens. The custom link is hidden only for the
        ''' assigned-numbers list key.
        ''' </summary>
        Private Sub ultTextEditor_BeforeEditorButtonDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.BeforeEditorButtonDropDownEventArgs) Handles ultTextEditor.BeforeEditorButtonDropDown
            If ListActionKey = "DirectoryNumberLookup.LIST.Assigned" Then
                numberSelector.GridSearchControlByDropDown1.CustomLinkVisible = False
            Else
                numberSelector.GridSearchControlByDropDown1.CustomLinkVisible = True
            End If

            ' Remembers the grid cell that opened the drop-down. Nothing means the editor was used
            ' on its own, and the row handler then skips all cell updates.
            If TypeOf e.Context Is Infragistics.Win.UltraWinGrid.UltraGridCell Then
                m_cellToUpdate = CType(e.Context, Infragistics.Win.UltraWinGrid.UltraGridCell)
            Else
                m_cellToUpdate = Nothing
            End If

            ' The width is reapplied on every open so the selector, its search bar and its grid
            ' stay aligned at 921 pixels.
            numberSelector.Size = New System.Drawing.Size(921, 260)
            numberSelector.GridSearchControlByDropDown1.Width = 921
            numberSelector.UniqueUltraGrid1.Width = 921
            RaiseEvent BeforeEditorButtonDropdown(sender, e)
        End Sub

        Public Event BeforeEditorButtonDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.BeforeEditorButtonDropDownEventArgs)
        Public Event NumberSelectionChanged(ByVal sender As Object, ByVal e As NumberDropDetailsChangedEventArgs)
        ''' <summary>
        ''' Turns a picked search row into a selected value. Choosing Cancel at the reuse warning
        ''' leaves the method before the Try block, so the Finally block does not run and the
        ''' drop-down stays open for another pick.
        ''' </summary>
        Private Sub numberSelector_RowSelected(ByVal sender As Object, ByVal e As UniqueUltraGridRowSelectedEventArgs) Handles numberSelector.RowSelected

            Dim selectedNumberGuid As Guid = CType(e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.GUID.ToString), Guid)
            Dim number As String = e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Directory_Number.ToString).ToString
            ' Captured before the selection is applied, so AddSelectedValueToDropDown gets the
            ' grid's source as it was when the row was picked.
            Dim originalDataSource As Object = Me.m_relatedGrid.DataSource
            Dim dirLineGuid As Guid
            Dim takenDate As Nullable(Of Date) = ConvHelper.TryDate(e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Date_Last_Deleted.ToString))
            If takenDate.HasValue Then
                Dim reuseMonths As Integer = ConvHelper.TryInteger(e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Months_Before_Reuse.ToString), 0)
                If reuseMonths > 0 Then
                    ' The reuse limit is the taken date plus Months_Before_Reuse. A number taken four
                    ' months ago under a six month policy gives a date two months ahead, so the
                    ' prompt appears. A missing taken date, or zero or unreadable months, skips
                    ' the check.
                    Dim lastDayNumberAvailable As Date = DateAdd(DateInterval.Month, CDbl(reuseMonths), takenDate.Value)
                    If lastDayNumberAvailable > Now.Date() Then
                        If DisplayMessage.Show("The number selected, " & number & ", should not be reused until " & lastDayNumberAvailable.ToShortDateString() & " based on your current number plan reuse policy.  Click OK to use this number or click Cancel to make a different selection.", "Number plan reuse warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Cancel Then
                            Exit Sub
                        End If
                    End If
                End If
            End If


            Dim originatingType As String = ""
            Try
                Dim eventArgs As NumberDropDetailsChangedEventArgs

                ' Only assigned numbers have a directory line. For any other status, dirLineGuid
                ' stays Guid.Empty and the type is "None".
                If e("Status").ToString = "Assigned" Then
                    Try
                        dirLineGuid = CType(e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.DirectoryLineGUID.ToString), Guid)
                        If Not e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Originating_Type.ToString) Is DBNull.Value Then
                            originatingType = SetTypeBO.GetCategoryName(CType(e(Unique.CAIRS.Common.Schema.View.DirectoryNumberBySwitchAndSite.Fields.Originating_Type.ToString), Integer))
                        End If
                    Catch iEx As InvalidCastException
                        originatingType = "None"
                    End Try

                Else
                    originatingType = "None"
                End If
                ' The status string is passed as the existing value. The event args turn it into
                ' Existing = True only when it equals "Assigned".
                eventArgs = New NumberDropDetailsChangedEventArgs(originatingType, e("Status").ToString, numberSelector.SelectedAreaCode, selectedNumberGuid, number, dirLineGuid)


                ' With m_setDirLineGuid set, a number that is not assigned writes Guid.Empty,
                ' because dirLineGuid was never filled.
                If Me.m_setDirLineGuid = False Then
                    AddSelectedValueToDropDown(selectedNumberGuid, number, originalDataSource)
                Else
                    AddSelectedValueToDropDown(dirLineGuid, number, originalDataSource)


                End If

                'handle number selection when updating a grid cell
                If Not Me.m_cellToUpdate Is Nothing AndAlso Me.m_cellToUpdate.Value IsNot Nothing Then
                    If Me.m_setDirLineGuid = False Then
                        m_cellToUpdate.SetValue(selectedNumberGuid, True)
                    Else
                        m_cellToUpdate.SetValue(dirLineGuid, True)
                    End If
                End If
                If Not Me.m_cellToUpdate Is Nothing Then
                    ' The edit is committed. Deactivating and then reactivating the cell moves
                    ' focus back onto it after the drop-down closes.
                    m_cellToUpdate.EditorResolved.ExitEditMode(True, True)
                    m_cellToUpdate.Activated = False
                    m_cellToUpdate.Activate()
                End If
                RaiseEvent NumberSelectionChanged(Me, eventArgs)

            Catch ex As Exception
                ' On any failure, a captured cell that held a value is cleared to Guid.Empty
                ' before the message appears, so no partial selection is left in it.
                If Not Me.m_cellToUpdate Is Nothing AndAlso Me.m_cellToUpdate.Value IsNot Nothing Then

                    m_cellToUpdate.Value = Guid.Empty
                End If

                DisplayMessage.ShowMessage(ex.Message, MsgBoxStyle.OkOnly, Nothing)
            Finally
                ' Closes the drop-down after success and after a handled error alike.
                Me.ultTextEditor.CloseEditorButtonDropDowns()
            End Try
        End Sub

        ''' <summary>
        ''' Every assignment marks the list for loading again, including assignments from the
        ''' constructor and ReloadSiteAndSwitch.
        ''' </summary>
        Friend Property ListActionKey() As String
            Get
                Return m_listActionKey
            End Get
            Set(ByVal value As String)
                m_listActionKey = value
                m_needToLoad = True
            End Set
        End Property
        Public Property NumberGuid() As Guid
            Get
                Return m_numberGuid
            End Get
            Set(ByVal value As Guid)
                m_numberGuid = value
            End Set
        End Property
        Friend ReadOnly Property SiteGuid() As Guid
            Get
                Return m_siteGuid
            End Get
        End Property
        Friend ReadOnly Property SwitchGuid() As Guid
            Get
                Return m_switchGuid
            End Get
        End Property
        ''' <summary>
        ''' The selector is disposed only on an explicit Dispose and only once, guarded by the
        ''' inherited disposedValue flag. The base class then does its own cleanup.
        ''' </summary>
        Protected Overrides Sub Dispose(ByVal disposing As Boolean)
            If Not Me.disposedValue Then
                If disposing Then
                    numberSelector.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub
    End Class

    ''' <summary>
    ''' Immutable snapshot of one number selection, passed to NumberSelectionChanged listeners.
    ''' </summary>
    Public Class NumberDropDetailsChangedEventArgs
        Inherits System.EventArgs

        Private m_originatingType As String
        ''' <summary>
        ''' Holds the raw status text of the picked row, not a number.
        ''' </summary>
        Private m_existingNumber As String
        Private m_areaCode As String
        Private m_numberGuid As Guid
        Private m_number As String

        ''' <summary>
        ''' Guid.Empty when the picked number was not assigned or its line could not be read.
        ''' </summary>
        Private m_dirLineGuid As Guid
        Public Sub New(ByVal originatingType As String, ByVal existing As String, ByVal areaCode As String, ByVal numberGuid As Guid, ByVal number As String, ByVal dirLineGuid As Guid)
            MyBase.New()
            m_originatingType = originatingType
            m_existingNumber = existing
            m_areaCode = areaCode
            m_number = number
            m_numberGuid = numberGuid
            m_dirLineGuid = dirLineGuid
        End Sub

        Public ReadOnly Property AreaCode() As String
            Get
                Return m_areaCode
            End Get
        End Property
        Public ReadOnly Property DirectoryLineGuid() As Guid
            Get
                Return m_dirLineGuid
            End Get
        End Property
        ''' <summary>
        ''' Case-sensitive match on the stored status. For example, "assigned" or "Available" both
        ''' give False.
        ''' </summary>
        Public ReadOnly Property Existing() As Boolean
            Get
                Return (m_existingNumber = "Assigned")
            End Get
        End Property
        Public ReadOnly Property Number() As String
            Get
                Return m_number
            End Get
        End Property
        Public ReadOnly Property NumberGuid() As Guid
            Get
                Return m_numberGuid
            End Get
        End Property
        Public ReadOnly Property OriginatingType() As String
            Get
                Return m_originatingType
            End Get
        End Property
    End Class
End Namespace

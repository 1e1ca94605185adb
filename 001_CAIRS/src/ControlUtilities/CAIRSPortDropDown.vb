' Attaches a port picker to a Windows Forms control collection and makes it the drop-down editor
' of a grid's port column. The constructor stores site, switch and category, then reuses or
' creates a text editor whose right-side drop-down button hosts the PortDropDownControl. It then
' fills the selector's group list and grid sources through ModelState requests keyed by those
' three values. SetupPortDropDown must run afterwards to bind the editor to a grid column. When a
' row is picked, the port GUID is written into the grid cell that opened the drop-down and
' PortSelectionChanged is raised, while ReloadPortDropDown swaps the three keys.
Imports System.ComponentModel
Imports Microsoft.SqlServer.MessageBox
Imports Unique.CAIRS.Common.Schema.SetMain
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Infragistics.Win.UltraWinEditors
Imports Infragistics.Win.UltraWinGrid
Imports CAIRS.ControlUtilities.GridSearchControlHelper

Namespace ControlUtilities
    Public Class PortDropDown
        Inherits BaseNumberPortDropDown

        ''' <summary>
        ''' Created once by the constructor and placed both in the owner collection and in the
        ''' editor's drop-down button; its RowSelected event drives every value written back to the
        ''' grid.
        ''' </summary>
        Friend WithEvents portSelector As PortDropDownControl
        ''' <summary>
        ''' Re-raised from the editor's own drop-down event, but only when the drop-down was not
        ''' cancelled for a missing switch.
        ''' </summary>
        Public Event BeforeEditorButtonDropdown(sender As Object, e As BeforeEditorButtonDropDownEventArgs)
        ''' <summary>
        ''' Raised on every row pick, before the grid cell is touched, with the picked port GUID and
        ''' name; listeners decide whether the change matters.
        ''' </summary>
        Public Event PortSelectionChanged(ByVal sender As Object, ByVal e As PortDropDetailsChangedEventArgs)
        ''' <summary>
        ''' Query keys shared by both ModelState requests; SwitchGuid also decides whether a grid
        ''' cell may open the drop-down.
        ''' </summary>
        Private m_switchGuid As Guid
        Private m_siteGuid As Guid
        Private m_category As Integer

        ''' <summary>
        ''' Set to True by the constructor and by ReloadPortDropDown whenever the query keys change.
        ''' </summary>
        Private m_needToLoad As Boolean = False
#Region "Load Methods"
        ''' <summary>
        ''' Builds a port-group list request from the current keys and hands it to the selector as
        ''' its drop-down source after WinController.TransferControl. Any exception is replaced by a
        ''' generic error form, so the selector keeps whatever drop-down source it had before.
        ''' </summary>
        Private Sub LoadPortGroups()
            Try
                Dim ms As New ModelState("PortGroup.LIST.ListBySiteAndSwitch")
                ms.HashTable.Add("GUID", SwitchGuid)
                ms.HashTable.Add("Site_GUID", SiteGuid)
                ms.HashTable.Add("Category", Category)

                WinController.TransferControl(ms)
                portSelector.DropDownDataSource = ms
            Catch ex As Exception
                Dim ex2 As New Exception("Unable to load the Port Groups")
                DisplayMessage.ShowErrorForm(Nothing, ex2, ExceptionMessageBoxSymbol.Error, "")
            End Try
        End Sub
        ''' <summary>
        ''' The keys are stored first because LoadPortGroups reads them through the properties, and
        ''' the controls are created before any data source is given to portSelector.
        ''' </summary>
        Public Sub New(ByVal ownerControls As Control.ControlCollection, ByVal siteGuid As Guid, ByVal switchGuid As Guid, ByVal category As Integer)
            m_siteGuid = siteGuid
            m_switchGuid = switchGuid
            m_category = category
            m_needToLoad = True
            CreatePortControls(ownerControls)
            LoadPortGroups()
            ' The grid source is transferred under the search-template key and then re-keyed to
            ' the listing action on the same object, so the ModelState held by the selector keeps
            ' the same GUID, Site_GUID and Category entries under the listing key.
            Dim ms As New ModelState("PortAvailableBySwitchAndSite.LIST.SearchTemplate")
            ms.HashTable.Add("GUID", switchGuid)
            ms.HashTable.Add("Site_GUID", siteGuid)
            ms.HashTable.Add("Category", category)
            WinController.TransferControl(ms)
            portSelector.GridDataSource = ms
            ms.ActionKey = "PortAvailableBySwitchAndSite.LIST.ListAvailPortsBySiteAndSwitch"
        End Sub

        ''' <summary>
        ''' The selector is created first so each editor's drop-down button can be compared with it;
        ''' the first matching UltraTextEditor is reused, otherwise a new hidden editor is built and
        ''' added.
        ''' </summary>
        Private Sub CreatePortControls(ByVal ownerControls As Control.ControlCollection)
            CreatePortSelector(ownerControls)
            For Each thisControl As Control In ownerControls
                If TypeOf thisControl Is UltraTextEditor Then
                    Dim ultTextEdtr As UltraTextEditor = CType(thisControl, UltraTextEditor)
                    If PortControlExistsInUltraTextEditor(ultTextEdtr) Then
                        Me.ultTextEditor = ultTextEdtr
                        Exit For
                    End If
                End If
            Next
            If Me.ultTextEditor Is Nothing Then
                CreatePortEditorDropdown(ownerControls)
            End If
        End Sub

        Private Sub CreatePortSelector(ByVal ownerControls As Control.ControlCollection)
            Me.portSelector = New PortDropDownControl()
            AddSelectorToControls(ownerControls)
        End Sub

        Public Delegate Sub AddSelectorToControlsDel(ByVal ownerControls As Control.ControlCollection)
        ''' <summary>
        ''' Controls must be added on the thread that owns the collection's parent; from any other
        ''' thread the method re-enters itself through Invoke, which waits for it to finish.
        ''' </summary>
        Private Sub AddSelectorToControls(ByVal ownerControls As Control.ControlCollection)
            If ownerControls.Owner.InvokeRequired Then
                Dim d As New AddSelectorToControlsDel(AddressOf AddSelectorToControls)
                ownerControls.Owner.Invoke(d, New Object() {ownerControls})
            Else
                ownerControls.Add(portSelector)
            End If
        End Sub

        Public Delegate Sub AddSelectorToDropDownEditorButtonDel(ByVal ddEditBtn As DropDownEditorButton)
        ''' <summary>
        ''' Same marshalling as AddSelectorToControls, but tested against the selector's own thread.
        ''' </summary>
        Private Sub AddSelectorToDropDownEditorButton(ByVal ddEditBtn As DropDownEditorButton)
            If Me.portSelector.InvokeRequired Then
                Dim d As New AddSelectorToDropDownEditorButtonDel(AddressOf AddSelectorToDropDownEditorButton)
                Me.portSelector.Invoke(d, New Object() {ddEditBtn})
            Else
                ddEditBtn.Control = portSelector
            End If
        End Sub

        Public Delegate Sub AddTxtDropDownToControlsDel(ByVal ownerControls As Control.ControlCollection)
        Private Sub AddTxtDropDownToControls(ByVal ownerControls As Control.ControlCollection)
            If ownerControls.Owner.InvokeRequired Then
                Dim d As New AddTxtDropDownToControlsDel(AddressOf AddTxtDropDownToControls)
                ownerControls.Owner.Invoke(d, New Object() {ownerControls})
            Else
                ownerControls.Add(ultTextEditor)
            End If
        End Sub

        ''' <summary>
        ''' Builds the editor between BeginInit and EndInit with one right-side drop-down button
        ''' hosting portSelector; it stays hidden, and SetupPortDropDown later makes it a column's
        ''' EditorControl.
        ''' </summary>
        Private Sub CreatePortEditorDropdown(ByVal ownerControls As Control.ControlCollection)
            Dim Appearance8 As New Infragistics.Win.Appearance
            Dim DropDownEditorButton1 As New Infragistics.Win.UltraWinEditors.DropDownEditorButton

            Me.ultTextEditor = New Infragistics.Win.UltraWinEditors.UltraTextEditor
            CType(Me.ultTextEditor, System.ComponentModel.ISupportInitialize).BeginInit()

            Me.ultTextEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Appearance8.ImageHAlign = Infragistics.Win.HAlign.Right
            Appearance8.ImageVAlign = Infragistics.Win.VAlign.Middle
            Me.ultTextEditor.Appearance = Appearance8
            AddSelectorToDropDownEditorButton(DropDownEditorButton1)
            Me.ultTextEditor.ButtonsRight.Add(DropDownEditorButton1)
            Me.ultTextEditor.Location = New System.Drawing.Point(427, 112)
            Me.ultTextEditor.Name = "ultTextEditor"
            Me.ultTextEditor.Size = New System.Drawing.Size(232, 21)
            Me.ultTextEditor.TabIndex = 3
            Me.ultTextEditor.Visible = False

            ' Parented while still inside BeginInit, so EndInit runs after the editor is in the
            ' owner collection.
            AddTxtDropDownToControls(ownerControls)

            CType(Me.ultTextEditor, System.ComponentModel.ISupportInitialize).EndInit()
        End Sub

        ''' <summary>
        ''' Checks only the right-side buttons and matches the hosted control by reference, so an
        ''' editor hosting a different selector instance gives False.
        ''' </summary>
        Private Function PortControlExistsInUltraTextEditor(ByVal thisEditor As UltraTextEditor) As Boolean
            Dim btnEnumerator1 As Infragistics.Win.UltraWinEditors.EditorButtonsCollection.EditorButtonBaseEnumerator = thisEditor.ButtonsRight.GetEnumerator
            While btnEnumerator1.MoveNext
                If TypeOf btnEnumerator1.Current Is DropDownEditorButton Then
                    Dim ddBtn As DropDownEditorButton = CType(btnEnumerator1.Current, DropDownEditorButton)
                    If ddBtn.Control Is Me.portSelector Then
                        Return True
                    End If
                End If
            End While
            Return False
        End Function
#End Region

        ''' <summary>
        ''' The grid source's keys are changed in place on the existing ModelState, while the group
        ''' list gets a new request; the fields must be set before LoadPortGroups, which reads them.
        ''' </summary>
        Public Sub ReloadPortDropDown(ByVal siteGuid As Guid, ByVal switchguid As Guid, ByVal category As Integer)
            Me.portSelector.GridDataSource.HashTable("GUID") = switchguid
            Me.portSelector.GridDataSource.HashTable("Site_GUID") = siteGuid
            Me.portSelector.GridDataSource.HashTable("Category") = category
            m_siteGuid = siteGuid
            m_switchGuid = switchguid
            m_category = category
            LoadPortGroups()
            m_needToLoad = True
        End Sub

        ''' <summary>
        ''' Binds only the first column that is editable (Activation.AllowEdit) and whose key equals
        ''' the Port field name; if none matches, the grid and band are still stored but no column
        ''' gets the editor.
        ''' </summary>
        Public Sub SetupPortDropDown(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal relatedGridBand As UltraGridBand)
            m_relatedGrid = grid
            m_relatedGridBand = relatedGridBand
            Dim gbes As ColumnEnumerator = relatedGridBand.Columns.GetEnumerator
            While gbes.MoveNext
                Dim thisUGC As UltraGridColumn = gbes.Current
                If thisUGC.CellActivation = Activation.AllowEdit Then
                    If Unique.CAIRS.Common.Schema.SetMain.Fields.Port.ToString = thisUGC.Key Then
                        thisUGC.EditorControl = Me.ultTextEditor
                        thisUGC.Style = ColumnStyle.DropDown
                        Exit While
                    End If
                End If
            End While
        End Sub

        ''' <summary>
        ''' From a grid cell, the cell is remembered for RowSelected and the drop-down is cancelled
        ''' while no switch is set. From anywhere else the remembered cell is cleared, so a pick
        ''' then only raises PortSelectionChanged.
        ''' </summary>
        Private Sub ultTextEditor_BeforeEditorButtonDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinEditors.BeforeEditorButtonDropDownEventArgs) Handles ultTextEditor.BeforeEditorButtonDropDown
            If TypeOf e.Context Is UltraGridCell Then
                m_cellToUpdate = CType(e.Context, UltraGridCell)
                If Me.SwitchGuid = Guid.Empty Then
                    e.Cancel = True
                    Exit Sub
                End If
            Else
                m_cellToUpdate = Nothing
            End If

            ' Each opening resizes the selector and widens its search control and grid to the same
            ' width.
            portSelector.Size = New Size(921, 260)
            portSelector.GridSearchControlByDropDown1.Width = 921
            portSelector.UniqueUltraGrid1.Width = 921
            RaiseEvent BeforeEditorButtonDropdown(sender, e)
        End Sub

        ''' <summary>
        ''' Passes the pick to AddSelectedValueToDropDown with the related grid's DataSource first,
        ''' then notifies listeners, then updates the remembered cell; the Finally block closes the
        ''' drop-down whether or not an error message was shown.
        ''' </summary>
        Private Sub portSelector_RowSelected(sender As Object, e As UniqueUltraGridRowSelectedEventArgs) Handles portSelector.RowSelected
            AddSelectedValueToDropDown(e(PortAvailableBySwitchAndSite.Fields.PortGroupGUId.ToString), _
                                                                    e(PortAvailableBySwitchAndSite.Fields.Port_Name.ToString).ToString, _
                                                                    m_relatedGrid.DataSource)
            Try

                'New Line to fire the event and let it handle whether the change was no nothing
                RaiseEvent PortSelectionChanged(sender, New PortDropDetailsChangedEventArgs(e(PortAvailableBySwitchAndSite.Fields.PortGroupGUId.ToString), e(PortAvailableBySwitchAndSite.Fields.Port_Name.ToString).ToString))

                If Not m_cellToUpdate Is Nothing Then
                    m_cellToUpdate.SetValue(e(PortAvailableBySwitchAndSite.Fields.PortGroupGUId.ToString), True)
                    ' Commits and forces the end of editing, then deactivates and reactivates the
                    ' same cell.
                    m_cellToUpdate.EditorResolved.ExitEditMode(True, True)
                    m_cellToUpdate.Activated = False
                    m_cellToUpdate.Activate()
                End If

            Catch ex As Exception
                m_cellToUpdate.Value = Guid.Empty
                DisplayMessage.ShowMessage(ex.Message, MsgBoxStyle.OkOnly, Nothing)
            Finally
                ultTextEditor.CloseEditorButtonDropDowns()
            End Try

        End Sub

        Friend ReadOnly Property Category As Integer
            Get
                Return m_category
            End Get
        End Property

        Friend ReadOnly Property SiteGuid As Guid
            Get
                Return m_siteGuid
            End Get
        End Property

        Friend ReadOnly Property SwitchGuid As Guid
            Get
                Return m_switchGuid
            End Get
        End Property

#Region "IDisposable Support "

        ''' <summary>
        ''' portSelector is disposed only on an explicit Dispose that has not already run; the base
        ''' Dispose is called in every case.
        ''' </summary>
        Protected Overrides Sub Dispose(disposing As Boolean)
            If Not (Me.disposedValue) Then
                If disposing Then
                    Me.portSelector.Dispose()
                End If
            End If
            MyBase.Dispose(disposing)
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Carries the picked port's GUID and display name to PortSelectionChanged handlers; both are
    ''' fixed when the object is created.
    ''' </summary>
    Public Class PortDropDetailsChangedEventArgs
        Inherits EventArgs

        Private _portGuid As Guid
        Private _port As String

        Public Sub New(portGuid As Guid, port As String)
            MyBase.New()
            _port = port
            _portGuid = portGuid
        End Sub

        Public ReadOnly Property Port As String
            Get
                Return _port
            End Get
        End Property

        Public ReadOnly Property PortGuid As Guid
            Get
                Return _portGuid
            End Get
        End Property
    End Class

End Namespace

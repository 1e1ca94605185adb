Imports CAIRS.ControlUtilities.Storage.DockManager
Imports CAIRS.UIHelper
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinDock
Imports System.IO
Imports Microsoft.SqlServer.MessageBox
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Exceptions
Imports Unique.CoreBase.Root.Events
Imports Unique.CoreBase.Root.Interfaces
Imports Unique.CoreBase.Root
Imports Unique.Framework.SystemSetting.Data

Namespace ControlUtilities.DockManager

	''' <summary>
	''' Manages the Dock Manager layouts that are saved and loaded for a mapped screen.
	''' </summary>
	Public Class LayoutManager
		Inherits Unique.Utilities.BaseClass.DisposableBase

#Region " Class-level Variables "

		''' <summary>
		''' Stays Nothing until the first ReloadCurrentGroup builds it, so GetPanesList must not be
		''' called before that.
		''' </summary>
		Private LstExcludedPanes As List(Of Control)

#End Region

#Region " Constructors "

		''' <summary>
		''' Constructor.
		''' </summary>
		Public Sub New(ByVal p_dockManager As UltraDockManager, ByVal p_frmDetail As Form, Optional ByVal p_configKey As String = Nothing, Optional ByVal p_layoutVersion As Integer = 0)
			DockManager = p_dockManager ' Save a reference to the dock manager
			FormDetail = p_frmDetail
			' The form's Name is the storage key, so two forms with the same Name and config key
			' share stored layouts.
			FormKey = FormDetail.Name
			ConfigKey = p_configKey
			LayoutVersion = p_layoutVersion
		End Sub

#End Region

#Region " Properties "

		''' <summary>
		''' Gets or sets the form detail.
		''' </summary>
		Public Property FormDetail As Form

		''' <summary>
		''' Gets or sets the form key that was set when the form detail data was retrieved from the database.
		''' </summary>
		Public Property FormKey As String

		''' <summary>
		''' Gets or sets the config key that identifies an instance of a form.
		''' </summary>
		''' <remarks>
		''' Typically a role.<br />
		''' Can be null if there is only one set of layouts for that particular form (e.g. Global Search form).<br />
		''' When used with a form, layouts will be isolated by form but also by the config key if that is specified on opening the form.
		''' For example, Active Incidents form can show config for All Incidents, or My Incidents. Layouts can be different for these two configs.
		''' This key is passed when the layout is loaded or saved since the config-specific layouts tab will only show layouts for that config key.
		''' </remarks>
		Public Property ConfigKey As String

		''' <summary>
		''' Gets or sets the layout version.
		''' </summary>
		Public Property LayoutVersion As Integer

		''' <summary>
		''' Gets the identifying key of the current form for the layout in the storage.
		''' </summary>
		Public ReadOnly Property KeyForStorage As String
			Get
				' A Nothing config key concatenates as empty. For example, form "frmSearch" with
				' no key gives "frmSearch-", and with key "MyIncidents" gives
				' "frmSearch-MyIncidents".
				Return FormKey & "-" & ConfigKey
			End Get
		End Property

		''' <summary>
		''' Declared WithEvents so PaneHidden is handled below. Setting it to Nothing also detaches
		''' that handler.
		''' </summary>
		Private WithEvents DockManager As UltraDockManager

		''' <summary>
		''' Gets the list of all panes that can be shown or hidden by the user.
		''' </summary>
		Public Function GetPanesList() As List(Of Pane)
			Dim uiList As New List(Of Pane)
			Dim panes As DockableControlPaneEnumerator = DockManager.ControlPanes.GetEnumerator

			While (panes.MoveNext)
				Dim item As DockableControlPane = panes.Current

				' Exclude the control that we do not want to show in the panes list.
				If LstExcludedPanes.Contains(item.Control) Then Continue While
				uiList.Add(New Pane(item))
			End While
			Return uiList
		End Function

		''' <summary>
		''' Gets the pane for the specified key.
		''' </summary>
		Public Function GetPaneByKey(ByVal key As String) As Pane
			' Builds new Pane wrappers on every call, so each key is computed from the live
			' control at the time of the call.
			Dim li As List(Of Pane) = GetPanesList

			For Each item As Pane In li
				If item.Key = key Then Return item
			Next

			' Throws instead of returning Nothing, so callers need not check for a missing pane.
			Throw New ApplicationException("Pane key, " & key & ", was not found.")
		End Function

		''' <summary>
		''' Perform here and anything called by this method that should be disposed.
		''' </summary>
		''' <remarks>
		''' This method does not (normally) require a lock in a DisposableBase-implementing class; any lock is handled by DisposableBase.Dispose().
		''' This method is called once within DisposableBase.Dispose().
		''' </remarks>
		Protected Overrides Sub DoDispose()
			' Because the field is WithEvents, this also unhooks the PaneHidden handler.
			DockManager = Nothing
		End Sub

		''' <summary>
		''' Combination of default, last, and personal layouts for the current form, depending on the roles etc.
		''' </summary>
		Private m_group As DockLayoutGroup
		''' <summary>
		''' Nothing until ReloadCurrentGroup has run.
		''' </summary>
		Public ReadOnly Property CurrentLayoutGroup As DockLayoutGroup
			Get
				Return m_group
			End Get
		End Property

#End Region

#Region " Public Methods - Initializing the Layout Group and Layout Items(s) "

		''' <summary>
		''' Loads the initial layout for the form.
		''' </summary>
		''' <remarks>If user has not stored the last layout or the preferred layout, the default layout will be used.</remarks>
		Public Sub LoadInitialLayout()
			Dim loadedItem As DockLayoutItem

			' Must run first: it creates m_group and captures the default layout before any stored
			' layout replaces the panes.
			ReloadCurrentGroup()

			' See which type of layout should be loaded as the initial layout from the group.
			Select Case m_group.InitialLayout
				Case DockLayoutGroup.LayoutType.LastLayout
					loadedItem = m_group.LastLayout

				Case DockLayoutGroup.LayoutType.PreferredLayout
					loadedItem = m_group.PreferredLayout

				Case DockLayoutGroup.LayoutType.AdminLayout
					' The admin layout is fetched from the server only when it is the chosen
					' initial layout.
					LoadAdminLayoutIfMissing()
					loadedItem = m_group.AdminLayout

				Case Else
					loadedItem = m_group.DefaultLayout
			End Select

			' False so that opening the form is not reported as a user change.
			ApplyLayout(loadedItem, False)
		End Sub

		''' <summary>
		''' If the admin layout has not been loaded into this group, try to load it.
		''' </summary>
		''' <remarks>This method is also called by the Layout Choose dialog.</remarks>
		Public Sub LoadAdminLayoutIfMissing()
			' Any result, including the default fallback, is kept and never refetched, because
			' ReloadCurrentGroup carries it forward.
			If (Me.m_group.AdminLayout Is Nothing) Then
				Me.m_group.AdminLayout = Me.LoadAdminLayout(m_group.DefaultLayout)
			End If
		End Sub

		''' <summary>
		''' Returns defaultLayout when the transfer fails, no rows come back, or the stored version
		''' differs from LayoutVersion.
		''' </summary>
		Private Function LoadAdminLayout(ByVal defaultLayout As DockLayoutItem) As DockLayoutItem
			Dim schema As New FormLayoutAdmin
			Dim ms As New ModelState("Maintenance.LoadAdminFormLayout")

			ms.HashTable(schema.Fn(FormLayoutAdmin.Fields.FormLayoutKey)) = KeyForStorage

			If Not WinController.TransferControl(ms, FormDetail, True) Then
				Return defaultLayout
			End If

			Dim ds As DataSet = ms.HashTable("DataSet")

			If Not ADOMod.IsDatasetWithRows(ds) Then Return defaultLayout

			' Only the first returned row is used.
			Dim row As DataRow = ds.Tables(0).Rows(0)
			Dim adminLayoutVersion As Integer = row(schema.Fn(FormLayoutAdmin.Fields.Version))

			' Check if the version matches
			If adminLayoutVersion <> Me.LayoutVersion Then Return defaultLayout

			Dim dataArray As Byte() = CType(row(schema.Fn(FormLayoutAdmin.Fields.Data)), Byte())

			Return New DockLayoutItem(dataArray)
		End Function

		''' <summary>
		''' Loads the current group from the settings/DB, adding the initial default and shared layouts etc. etc.
		''' </summary>
		''' <remarks>If there was no group originally, default properties are applied and default layout is reinitialized.</remarks>
		Public Sub ReloadCurrentGroup()
			Using layout As New Layout
				' The storage loader does not supply the default, admin or shared layouts, so they
				' are copied from the previous group.
				Dim oldGroup As DockLayoutGroup = m_group ' Save the old instance to keep the default layout

				' First call only. The default properties are set before the snapshot, so the
				' default layout includes them.
				If (m_group Is Nothing) Then
					oldGroup = New DockLayoutGroup
					' Set the default properties for the dock manager/docked panes
					SetDefaultDockManagerProperties()
					' Save the default items to the default layout property
					oldGroup.DefaultLayout = InitializeDefaultLayout()
				End If

				' Reload and/or initialize the items
				m_group = layout.LoadLayout(KeyForStorage, LayoutVersion)
				' Keep the default in case of reloading
				m_group.DefaultLayout = oldGroup.DefaultLayout
				' Nothing on the first call, so the admin layout is loaded later by
				' LoadAdminLayoutIfMissing.
				m_group.AdminLayout = oldGroup.AdminLayout ' Reload the admin later when needed
				' Shared layouts come from the previous group rather than from local storage.
				m_group.DictSharedLayout = oldGroup.DictSharedLayout
			End Using
		End Sub

		''' <summary>
		''' Initializes the layout items(s) with the default layout.
		''' </summary>
		Private Function InitializeDefaultLayout() As DockLayoutItem
			' Save current layout for the form, to get a view of default stuff.
			Dim defaultLayout As New DockLayoutItem(Me.DockManager)

			' Prepare the excluded panes list
			LstExcludedPanes = New List(Of Control)

			' Get the listing of all the panes so that we can check their visibility
			Dim panesEnum As DockableControlPaneEnumerator = Me.DockManager.ControlPanes.GetEnumerator

			' Add the default items to the collection for the panes to show/hide
			While (panesEnum.MoveNext())
				Dim pane As DockableControlPane = panesEnum.Current

				' If the pane is closed, add to the list of items not to show
				If pane.Closed Then LstExcludedPanes.Add(pane.Control)
			End While

			Return defaultLayout
		End Function

		''' <summary>
		''' Updates the dock manager properties.
		''' </summary>
		Private Sub SetDefaultDockManagerProperties()
			Me.DockManager.ShowCloseButton = True
		End Sub

#End Region

#Region " Public Methods - Applying a Layout "

		''' <summary>
		''' Applies the personal layout to the form. The method assumes the layout exists.
		''' </summary>
		Public Sub ApplyPersonalLayout(ByVal layoutName As String)
			' No existence check: an unknown name fails in the lookup before anything is applied.
			Dim item As DockLayoutItem = Me.CurrentLayoutGroup.DictPersonalLayout(layoutName)
			Me.ApplyLayout(item, True)
		End Sub

		''' <summary>
		''' Applies the selected shared layout to the form. The method assumes the layout exists.
		''' </summary>
		''' <param name="layoutName">Identifies the item</param>
		Public Sub ApplySharedLayout(ByVal layoutName As String)
			Dim item As DockLayoutItem = Me.CurrentLayoutGroup.DictSharedLayout(layoutName)
			ApplyLayout(item, True)
		End Sub

		''' <summary>
		''' Applies the specified layout item to the form.
		''' </summary>
		''' <param name="item">Specified item</param>
		''' <param name="raiseChangedEvent">Flag to specify whether the changed event should be raised.</param>
		Public Sub ApplyLayout(ByVal item As DockLayoutItem, ByVal raiseChangedEvent As Boolean)
			' A Nothing item, such as a layout type never saved, leaves the panes as they are and
			' only resets the button properties.
			If (item Is Nothing) Then
				' Use the default layout to set the default properties
				SetDefaultProperties()
			Else
				Try
					' First, raises the event to let the current form do any extra work, e.g., set 'Me.DockManager.ShowMaximizeButton = False', if necessary.
					OnBeforeDockManagerLayoutApplied()
					Using ms As New MemoryStream(item.LayoutBytes)
						' Replaces the whole pane arrangement with the stored one.
						Me.DockManager.LoadFromBinary(ms)
					End Using
					' Now, set the default properties, if applicable.
					SetDefaultProperties()
					' Raise the changed event since all needed updates were done.
					If (raiseChangedEvent) Then OnDockManagerChanged()
				Catch ex As Exception
					' Any failure is reported to the user, the changed event is not raised,
					' and the panes stay as the loader left them.
					DisplayMessage.ShowErrorForm(FormDetail, ex, ExceptionMessageBoxSymbol.Error, "")
				End Try
			End If
		End Sub


		''' <summary>
		''' Updates the dock manager properties.
		''' </summary>
		Private Sub SetDefaultProperties()
			Me.DockManager.ShowMaximizeButton = True
		End Sub

#End Region

#Region " Public Methods - Saving a Last, Personal, Shared, or Admin Layout "

		''' <summary>
		''' Saves the last layout for the form.
		''' </summary>
		Public Sub SaveLastLayout()
			Using layout As New Layout
				layout.SaveLastLayout(Me.DockManager, KeyForStorage, LayoutVersion)
				' Reloads so CurrentLayoutGroup reflects the stored item, while default, admin and
				' shared layouts carry over.
				ReloadCurrentGroup() ' to flag that a layout was saved
			End Using
		End Sub

		''' <summary>
		''' Saves the preferred layout for the form.
		''' </summary>
		Public Sub SavePreferredLayout()
			Using layout As New Layout
				layout.SavePreferredLayout(Me.DockManager, KeyForStorage, LayoutVersion)
				ReloadCurrentGroup() ' to flag that a layout was saved
			End Using
		End Sub

		''' <summary>
		''' Saves the admin layout for the form.
		''' </summary>
		Public Sub SaveAdminLayout()
			' Check whether the user is a system admin
			' This should never exceed the menu item setup, but is a fail-safe here anyway.
			If Not ApplicationData.Privileges.IsSystemAdministrator Then
				' Checked before the snapshot, so non-administrators change nothing locally or on
				' the server.
				Throw New PermissionException("Only system administrators can update the admin layout.")
			End If

			' The local admin layout is replaced at once, before the server save finishes.
			Me.CurrentLayoutGroup.AdminLayout = New DockLayoutItem(Me.DockManager)
			' String.Empty is passed for the name; the admin schema ignores it when it has no
			' layout name field. The completion handler only disposes the command.
			Me.SaveServerSideLayout(New FormLayoutAdmin, "FormLayout.AdminLayoutUpdate",
															Me.CurrentLayoutGroup.AdminLayout, String.Empty, AddressOf Me.SaveServerSideLayout_AsyncCommandEnded)
		End Sub

		''' <summary>
		''' Saves the shared layout for the form.
		''' </summary>
		''' <param name="layoutName">The name to use for the layout.</param>
		''' <param name="completedEvent">Any callback procedure to handle the TransferEnded completion of the work.</param>
		Public Sub SaveSharedLayout(ByVal layoutName As String, ByVal completedEvent As ICommandBase.AsyncCommandEndedEventHandler)
			Dim item As New DockLayoutItem(Me.DockManager)
			Me.SaveServerSideLayout(New FormLayoutShared, "FormSharedLayout.UPDATE", item, layoutName, completedEvent)
		End Sub

		''' <summary>
		''' Rename the layout name of a specific version of a shared layout.
		''' </summary>
		''' <param name="oldLayoutName">The current layout name.</param>
		''' <param name="newLayoutName">The new layout name to use.</param>
		''' <param name="completedEvent">Any callback procedure to handle the TransferEnded completion of the work.</param>
		Public Sub RenameSharedLayout(ByVal oldLayoutName As String, ByVal newLayoutName As String, ByVal completedEvent As ICommandBase.AsyncCommandEndedEventHandler)
			Dim item As DockLayoutItem = Me.CurrentLayoutGroup.DictSharedLayout(oldLayoutName)

			' Sends the stored bytes under the new name, with the old name passed separately to
			' identify the existing layout.
			Me.SaveServerSideLayout(New FormLayoutShared, "FormSharedLayout.UPDATE", item, newLayoutName, completedEvent, oldLayoutName)
		End Sub

		''' <summary>
		''' Delete a specific version of a shared layout.
		''' </summary>
		Public Sub DeleteSharedLayout(ByVal layoutName As String, ByVal completedEvent As ICommandBase.AsyncCommandEndedEventHandler)
			Dim item As DockLayoutItem = Me.CurrentLayoutGroup.DictSharedLayout(layoutName)

			' Deletion uses the same update call with an empty new name and the existing name as
			' identifier.
			Me.SaveServerSideLayout(New FormLayoutShared, "FormSharedLayout.UPDATE", item, String.Empty, completedEvent, layoutName)
		End Sub

		''' <summary>
		''' Saves a version of a layout to the database.
		''' </summary>
		''' <param name="schLayout">The Schema object.</param>
		''' <param name="updateActionKey">Transfer call name for the action.</param>
		''' <param name="p_item">An existing DockLayoutItem to save.</param>
		''' <param name="p_layoutName">If the schema supports the layoutName field, defines the layout name value.
		''' Ignored if the schema does not support the layoutName field.</param>
		''' <param name="completedEvent">Any callback procedure to handle the TransferEnded completion of the work.</param>
		''' <param name="oldLayoutName">If renaming, then this is the existing layout name; otherwise, leave as a String.Empty value.</param>
		Private Sub SaveServerSideLayout(ByVal schLayout As IFormLayoutSchema, ByVal updateActionKey As String, ByVal p_item As DockLayoutItem,
																							 ByVal p_layoutName As String, ByVal completedEvent As ICommandBase.AsyncCommandEndedEventHandler, Optional ByVal oldLayoutName As String = Nothing)
			Dim ds As DataSet = Utility.GetDatasetFromSchema(schLayout, False, False)
			Dim dtblLayout As DataTable = ds.Tables(0)
			Dim drowLayout As DataRow = dtblLayout.NewRow

			' A new GUID is written on every save, including renames and deletes.
			drowLayout(schLayout.FnGUID) = Guid.NewGuid
			drowLayout(schLayout.FnFormLayoutKey) = KeyForStorage
			drowLayout(schLayout.FnVersion) = LayoutVersion
			' p_item must not be Nothing; its bytes are written as the layout data.
			drowLayout(schLayout.FnData) = p_item.LayoutBytes
			If (schLayout.HasLayoutName) Then drowLayout(schLayout.FnLayoutName) = p_layoutName
			dtblLayout.Rows.Add(drowLayout)
			Dim trans As New GeneralCommandBase(updateActionKey, "Saving layout to database")
			trans.ModelState.HashTable("DataSet") = ds
			' In VB, Nothing equals String.Empty, so the optional default adds no old-name entry.
			If oldLayoutName <> String.Empty Then trans.ModelState.HashTable(schLayout.FnLayoutName) = oldLayoutName
			' The handler is attached per command, so each caller receives only the end of its own
			' save.
			AddHandler trans.AsyncCommandEnded, completedEvent
			CoreExecutionManager.RunCommandWithNotification(trans)
		End Sub

		''' <summary>
		''' This is an event handler used to capture events from the save/update transfers
		''' and then use these events to fire other events.
		''' </summary>
		Private Sub SaveServerSideLayout_AsyncCommandEnded(ByVal sender As Object, ByVal e As TransferEventArgs)
			' Only disposes the finished command; nothing else is signalled.
			ObjectHelper.DisposeExistingObject(e.TransferCommand)
		End Sub

		''' <summary>
		''' Saves the personal layout with the specified name.
		''' </summary>
		Public Sub SavePersonalLayout(ByVal name As String)
			Using layout As New Layout
				layout.SavePersonalLayout(Me.DockManager, KeyForStorage, name, LayoutVersion)
				ReloadCurrentGroup() ' to flag that a layout was saved
			End Using
		End Sub

#End Region

#Region " Public Methods - Deleting or Renaming a Personal Layout "

		''' <summary>
		''' Delete the layout for the specified key, if applicable.
		''' </summary>
		Public Sub DeletePersonalLayout(ByVal name As String)
			Using layoutFolder As New Layout
				layoutFolder.DeletePersonalLayout(KeyForStorage, name, LayoutVersion)
				' Reloads so the deleted name disappears from CurrentLayoutGroup.
				Me.ReloadCurrentGroup() ' to flag that a layout was saved
			End Using
		End Sub

		''' <summary>
		''' Rename the layout in the current group, if applicable.
		''' </summary>
		Public Sub RenameLayoutInCurrentGroup(ByVal oldName As String, ByVal newName As String)
			Using layoutFolder As New Layout
				layoutFolder.RenamePersonalLayout(KeyForStorage, oldName, newName, LayoutVersion)
				Me.ReloadCurrentGroup() ' to flag that a layout was saved
			End Using
		End Sub

#End Region

#Region " Public Methods - Changing the Initial Layout Option As To Which Layout to be Used "

		''' <summary>
		''' Change the initial layout option to the specified layout.
		''' </summary>
		''' <param name="initialLayout">The layout to make the initial layout.</param>
		Public Sub ChangeInitialLayoutOption(ByVal initialLayout As DockLayoutGroup.LayoutType)
			Using lay As New Layout
				lay.ChangeInitialLayoutOption(Me.KeyForStorage, initialLayout, LayoutVersion)
				' Reloads so CurrentLayoutGroup.InitialLayout reflects the new choice.
				Me.ReloadCurrentGroup()
			End Using
		End Sub

#End Region

#Region " Events - BeforeLayoutApplied "

		Public Event BeforeDockManagerLayoutApplied(ByVal sender As Object, ByVal e As EventArgs)

		Public Sub OnBeforeDockManagerLayoutApplied()
			RaiseEvent BeforeDockManagerLayoutApplied(Me, EventArgs.Empty)
		End Sub

#End Region

#Region " Events - DockManagerChanged "

		Private Sub DockManager_PaneHidden(ByVal sender As Object, ByVal e As PaneHiddenEventArgs) Handles DockManager.PaneHidden
			' Closing a pane with its close button counts as a change, so listeners can save the
			' state.
			Me.OnDockManagerChanged()
		End Sub

		''' <summary>
		''' Notifies that the dock manager has been updated and the current state should be saved.
		''' </summary>
		Public Event DockManagerChanged(ByVal sender As Object, ByVal e As EventArgs)

		Public Sub OnDockManagerChanged()
			RaiseEvent DockManagerChanged(Me, EventArgs.Empty)
		End Sub

#End Region

#Region " Public Methods - Import/Export Layout "

		''' <summary>
		''' Handles the exporting of the layout to a file.
		''' </summary>
		''' <param name="fileName">File path for the xml file serialized and exported</param>
		Public Sub ExportLayout(ByVal fileName As String)
			' VB "=" treats Nothing as equal to String.Empty, so a Nothing path also exits.
			If (fileName = String.Empty) Then Exit Sub

			Try
				Using layout As New Layout
					layout.ExportCurrentLayout(DockManager, fileName, Me.KeyForStorage, LayoutVersion)
				End Using
			Catch ex As Exception
				DisplayMessage.ShowErrorForm(Me.FormDetail, ex, ExceptionMessageBoxSymbol.Error, "")
			End Try
		End Sub

		''' <summary>
		''' Handles the importing of the layout from a file and applies the layout on the dock manager.
		''' </summary>
		''' <param name="fileName">File path for the xml file serialized and exported, which is to be imported</param>
		Public Sub ImportLayout(ByVal fileName As String)
			If (fileName = String.Empty) Then Exit Sub

			Try
				Using layout As New Layout
					' Import the current layout from file
					Dim item As DockLayoutItem = layout.ImportCurrentLayout(DockManager, fileName, Me.KeyForStorage, LayoutVersion)
					' Apply the imported layout item
					ApplyLayout(item, True)
				End Using
			Catch ex As Exception
				' ApplyLayout handles its own errors, so errors shown here come from reading the
				' import file.
				DisplayMessage.ShowErrorForm(FormDetail, ex, ExceptionMessageBoxSymbol.Error, "")
			End Try
		End Sub

#End Region

	End Class 'LayoutManager

End Namespace 'CAIRS.ControlUtilities.DockManager

' Lets a user view and edit per-column display settings (caption, width, visibility, read-only,
' hidden in search) for a grid, then save them for themselves, for chosen profiles or for the
' entire system. ShowCustomize fills the scope combo according to privileges, and each scope
' change runs InitializeData. InitializeData puts the matching DisplayCustomizationManager into
' m_displayManager and rebuilds the properties grid from it, with grdLayout as a live preview.
' Edits in the properties grid are copied onto the preview's columns as they happen. Saving
' collects read-only and hidden-in-search values keyed by field name, plus the checked profile
' GUIDs, and passes them with the preview's columns to m_displayManager.Update, so a manager must
' be loaded before any save.
Imports Unique.CAIRS.Common.Display

Public Class FrmListCustomization
    ''' <summary>
    ''' Inner grid of grdProperties, declared WithEvents so the AfterCellUpdate, KeyDown and
    ''' KeyPress handlers below are wired to it.
    ''' </summary>
    Private WithEvents m_ultraProperties As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Inner grid of grdLayout: the preview whose columns take edits, whose column collection is
    ''' what gets saved, and the grid each manager built by LoadDisplayByProfileGUID is bound to.
    ''' </summary>
    Private WithEvents m_ultraLayout As Infragistics.Win.UltraWinGrid.UltraGrid

    ''' <summary>
    ''' Manager passed to ShowCustomize; used for the Myself scope and as the source of DisplayKey,
    ''' ModelList and field-visibility limits when other displays are loaded.
    ''' </summary>
    Private m_userDisplay As CAIRS.ControlUtilities.DisplayCustomizationManager
    ''' <summary>
    ''' Display loaded for a profile; Nothing when that load failed, in which case the user's
    ''' display is used instead.
    ''' </summary>
    Private m_profileDisplay As CAIRS.ControlUtilities.DisplayCustomizationManager
    ''' <summary>
    ''' Loaded on first use of the Entire_System scope and reused on later switches back to it.
    ''' </summary>
    Private m_systemDisplay As CAIRS.ControlUtilities.DisplayCustomizationManager
    ''' <summary>
    ''' Manager currently being edited; loading, the red read-only marking and saving all read from
    ''' it.
    ''' </summary>
    Private m_displayManager As CAIRS.ControlUtilities.DisplayCustomizationManager
    ''' <summary>
    ''' Set False before InitializeData and True only after it returns, so it stays False when
    ''' loading throws.
    ''' </summary>
    Private m_loadComplete As Boolean
    ''' <summary>
    ''' Row index of the default profile within the profile list; cboProfile items and grdProfile
    ''' rows are built from the same table, so the index serves both.
    ''' </summary>
    Private m_profileInList As Integer
    ''' <summary>
    ''' Profile list model; a non-Nothing value means the list is already loaded and
    ''' InitializeData_LoadProfileData skips reloading.
    ''' </summary>
    Private m_modelProfile As Unique.Utilities.ModelState

    ''' <summary>
    ''' Key of the Boolean check-box column added to the profile table to mark profiles to save to.
    ''' </summary>
    Private Const mc_Selected As String = "Selected"

    ''' -----------------------------------------------------------------------------
    ''' <summary>
    ''' Creates a new instance of this class.
    ''' </summary>
    ''' -----------------------------------------------------------------------------
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.
        m_ultraProperties = grdProperties.uGrid
        ' The wrapper controls exist only after InitializeComponent, so their inner grids can be
        ' captured no earlier than here.
        m_ultraLayout = grdLayout.uGrid

        New_UpdateFonts()

    End Sub

#Region "Replace Old Font Code"

    ''' <summary>
    ''' Applies the standard 8-point regular font to the labels, buttons and combos on this form.
    ''' </summary>
    Private Sub New_UpdateFonts()
        Me.lblAdditionalProfiles.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)
        Me.lblCustomizeFor.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)

        Me.btnApplyAndClose.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)
        Me.btnApply.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)
        Me.btnLoadDisplay.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)

        Me.cboCustomizeFor.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)
        Me.cboProfile.Font = Displays.ApplyStandardFont(8.0!, System.Drawing.FontStyle.Regular)

    End Sub

#End Region

#Region "Initialization"

    ''' <summary>
    ''' Entry point: records the caller's manager as both the user display and the active one, fills
    ''' the scope combo, then shows the form modeless.
    ''' </summary>
    Public Sub ShowCustomize(ByVal displayManager As CAIRS.ControlUtilities.DisplayCustomizationManager)
        Me.m_userDisplay = displayManager
        Me.m_displayManager = displayManager
        ' The profile grid stays empty with a placeholder until a profile scope loads it.
        Me.grdProfile.ClearGridContents("(no data loaded)", True)

        Me.cboCustomizeFor.Items.Clear()
        ' Myself is always added first and selected, so every user can at least customize their
        ' own display.
        Dim firstItem As Infragistics.Win.ValueListItem = AddItemToCboCustomize(CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Myself)
        Me.cboCustomizeFor.SelectedItem = firstItem
        ' System administrators get all three scopes, users allowed Profiles.UPDATE get Myself and
        ' Selected_Profile, and anyone else gets Myself only.
        If Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.IsSystemAdministrator() Then
            AddItemToCboCustomize(CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Selected_Profile)
            AddItemToCboCustomize(CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Entire_System)
        ElseIf Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("Profiles.UPDATE") Then
            ' Profile admin can only update own display and other profiles
            '   (not the directions or system)
            AddItemToCboCustomize(CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Selected_Profile)
        End If

        Main.PositionToMainForm(Me, True)
        ' Owned by the form that hosts the grid being customized, so the dialog stays tied to that
        ' window.
        Me.Show(Me.m_displayManager.UltraGridRef.FindForm)

    End Sub

    ''' <summary>
    ''' Stores the enum value as the item's data and its name with underscores turned into spaces as
    ''' the text, e.g. Selected_Profile shows as "Selected Profile".
    ''' </summary>
    Private Function AddItemToCboCustomize(ByVal whichScope As CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope) As Infragistics.Win.ValueListItem
        Return Me.cboCustomizeFor.Items.Add(whichScope, Replace(whichScope.ToString, "_", Space(1)))
    End Function

    ''' <summary>
    ''' Any failure while loading the chosen scope is shown as placeholder text in the properties
    ''' grid and in an error dialog instead of propagating out of the event.
    ''' </summary>
    Private Sub cboCustomizeFor_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboCustomizeFor.SelectionChanged
        If Me.cboCustomizeFor.SelectedItem Is Nothing Then Exit Sub

        Me.grdProperties.ClearGridContents("(no data loaded)", True)

        Try

            Me.m_loadComplete = False
            Me.InitializeData(Me.SelectedScope)
            Me.m_loadComplete = True

        Catch myEx As Exception

            Me.grdProperties.ClearGridContents("Error loading data:  " & myEx.Message, True)
            DisplayMessage.ShowErrorForm(Me, myEx, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")

        End Try

    End Sub

    Private ReadOnly Property SelectedScope() As CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope
        Get
            ' DataValue holds the enum stored by AddItemToCboCustomize; it is converted to Integer
            ' and back to the enum type on return.
            Return CInt(Me.cboCustomizeFor.SelectedItem.DataValue)
        End Get
    End Property

    Private Sub InitializeData(ByVal whichScope As CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope)
        ' The profile picker group is shown only for the Selected_Profile scope.
        Me.grpProfile.Visible = (whichScope = CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Selected_Profile)

        Select Case whichScope
            Case CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Myself
                m_displayManager = m_userDisplay
                Me.InitializeData_FromLoadedDisplay(False)

            Case CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Selected_Profile
                ' Order matters: the default profile's display is loaded and chosen first, then
                ' the profile list, which sets m_profileInList, and only then can that combo item
                ' and grid row be selected.
                Try
                    Dim profileGuid As Guid
                    profileGuid = _
                        Unique.Utilities.GuidHelper.ObjectToGuid( _
                            Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.DefaultProfileGuid)
                    Me.m_profileDisplay = Me.LoadDisplayByProfileGUID(profileGuid)
                    Me.InitializeData_SelectProfileDisplay()
                    Me.InitializeData_LoadProfileData(profileGuid)
                    Me.grpProfile.Enabled = True
                    ' When the profile display could not be loaded, the user's display stays
                    ' active and no profile row is pre-checked.
                    If Not Me.m_profileDisplay Is Nothing Then
                        Me.cboProfile.SelectedItem = Me.cboProfile.Items(Me.m_profileInList)
                        Me.InitializeData_ResetProfilesChecked()
                        ' set "Selected" check box to true for row of selected profile
                        Me.grdProfile.UltraGrid.Rows(m_profileInList).Cells(mc_Selected).Value = True
                        Me.grdProfile.UltraGrid.ActiveRow = Me.grdProfile.UltraGrid.Rows(Me.m_profileInList)
                    End If
                Catch myEx As Exception
                    ' Clearing the model forces the profile list to be reloaded on the next
                    ' attempt; the wrapped exception goes up to cboCustomizeFor_SelectionChanged.
                    m_modelProfile = Nothing
                    Me.grpProfile.Enabled = False
                    Throw New Exception("Failed to load profile data.", myEx)
                End Try
                ' Profile and system scopes show the read-only column, while Myself hides it.
                Me.InitializeData_FromLoadedDisplay(True)

            Case CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Entire_System
                Me.InitializeData_LoadSystemDisplay()
                Me.InitializeData_FromLoadedDisplay(True)

        End Select
    End Sub

    ''' <summary>
    ''' Rebuilds both grids from m_displayManager: the preview gets a schema-only clone of the model
    ''' with trimmed captions, and the properties grid gets one row per default-visible column of
    ''' the manager's grid band, with system read-only cells locked and painted red.
    ''' </summary>
    Private Sub InitializeData_FromLoadedDisplay(ByVal showReadonlyField As Boolean)
        Dim ds As New Unique.CAIRS.Common.Schema.DisplayCustomization
        Dim targetDt As DataTable
        targetDt = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(ds, False, False)
        Dim sourceDt As DataTable = Me.m_displayManager.PrimaryTable

        Me.grdLayout.ClearGridContents(String.Empty, True)
        Dim ms As System.Data.DataSet
        ' Clone copies only the schema, so the preview shows the columns without any rows.
        ms = Me.m_displayManager.ModelDataSet.Clone
        ' Remove leading/trailing spaces from caption names
        Dim l_ckdt As System.Data.DataTable = ms.Tables(Me.m_displayManager.PrimaryTableIndex)
        Dim l_newCol As System.Data.DataColumn
        For Each l_newCol In l_ckdt.Columns
            ' Captions are trimmed here and on the header captions below so the two always match.
            l_newCol.Caption = l_newCol.Caption.Trim
        Next

        Me.grdLayout.InitControl(ms, False, Me.m_displayManager.PrimaryTableIndex, True)

        ' Add the Caption column to the properties table
        Dim captionColumn As DataColumn
        captionColumn = targetDt.Columns.Add("Caption", GetType(String))
        ' Caption is moved to the front before the ordinals below are read, so those ordinals
        ' already reflect the shift.
        captionColumn.SetOrdinal(0)
        Dim widthOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Column_Width, False)).Ordinal
        Dim displayKeyOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.DisplayKey, False)).Ordinal
        Dim columnNameOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Field_Name, False)).Ordinal
        Dim tableNameOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Table_Name, False)).Ordinal
        ' Stays -1 when the schema has no read-only field.
        Dim readonlyOrdinal As Integer = -1    ' Default never alter visiblity of static column
        If ds.HasReadOnlyField Then
            readonlyOrdinal = targetDt.Columns(ds.FnReadOnly).Ordinal
        End If
        Dim visibleInLayoutOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Visible, False)).Ordinal
        Dim positionOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Position, False)).Ordinal
        Dim hiddenInSearchOrdinal As Integer = targetDt.Columns(ds.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Hidden_in_Search, False)).Ordinal

        ' Set basic formatting information regarding columns
        Properties.ColumnVisible(targetDt.Columns(displayKeyOrdinal), True) = False
        Properties.ColumnVisible(targetDt.Columns(tableNameOrdinal), True) = False
        ' Hide readonly column unless it should be displayed
        Properties.ColumnVisible(targetDt.Columns(readonlyOrdinal), True) = showReadonlyField
        Properties.ColumnVisible(targetDt.Columns(positionOrdinal), True) = False
        Properties.ColumnReadOnly(captionColumn) = True
        Properties.ColumnVisible(targetDt.Columns(columnNameOrdinal), True) = False

        ' Add based on grid displayed currently
        Dim gridColEnmr As Infragistics.Win.UltraWinGrid.ColumnEnumerator = _
            Me.m_displayManager.GridBand.Columns.GetEnumerator
        ' Walks the band's columns in collection order; the on-screen order is recorded separately
        ' in the position field.
        While gridColEnmr.MoveNext()
            Dim currColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = gridColEnmr.Current()
            Dim columnName As String = currColumn.Key

            ' If the column is supposed to be invisible by default, do not list it in the properties display
            If Not Me.m_displayManager.ColumnVisibleDefault(columnName) Then
                ' The column does not belong in this display
                Continue While
            End If

            ' Add properties to the data table
            Dim dataRowProperty As DataRow
            dataRowProperty = targetDt.NewRow
            dataRowProperty(widthOrdinal) = currColumn.Width
            dataRowProperty(displayKeyOrdinal) = Me.m_displayManager.DisplayKey
            dataRowProperty(columnNameOrdinal) = columnName
            currColumn.Header.Caption = currColumn.Header.Caption.Trim
            dataRowProperty(captionColumn) = currColumn.Header.Caption
            dataRowProperty(tableNameOrdinal) = _
                Me.m_displayManager.PrimaryTable.TableName
            ' Read-only and hidden-in-search values come from the manager, while width, visibility
            ' and position come from the live grid column.
            dataRowProperty(readonlyOrdinal) = Me.m_displayManager.ColumnReadonly(columnName, False)
            dataRowProperty(visibleInLayoutOrdinal) = Not currColumn.Hidden
            dataRowProperty(positionOrdinal) = currColumn.Header.VisiblePositionWithinBand

            dataRowProperty(hiddenInSearchOrdinal) = _
                Me.m_displayManager.ColumnHiddenInSearch(columnName, False)
            targetDt.Rows.Add(dataRowProperty)
        End While

        ' InitControl takes a DataSet, so the table is wrapped in a new one and bound as table
        ' index 0.
        Dim ms2 As New DataSet
        ms2.Tables.Add(targetDt)
        Me.grdProperties.ClearGridContents(String.Empty, True)
        Me.grdProperties.InitControl(ms2, True, 0, True)

        ' Display readonly columns in red
        Me.m_ultraProperties.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ResizeAllColumns
        ' Cells that the manager reports as read-only are locked and painted red; the red back
        ' color is also the marker AfterCellUpdate checks before letting the flag be cleared.
        Dim myRowEnmr As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.m_ultraProperties.Rows.GetEnumerator
        While myRowEnmr.MoveNext
            Dim myRow As Infragistics.Win.UltraWinGrid.UltraGridRow = myRowEnmr.Current
            Dim columnName As String = CType(myRow.Cells(columnNameOrdinal).Value, String)
            If Me.m_displayManager.ColumnReadonly(columnName, True) Then
                With myRow.Cells(readonlyOrdinal)
                    .Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                    .Appearance.BackColor = Color.Red
                End With
            End If
        End While

        ' Header clicks are set to select rather than sort, and column selection is turned off, so
        ' clicking a header changes neither the row order nor the selection.
        Me.grdProperties.uGrid.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.Select
        Me.grdProperties.uGrid.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None

    End Sub

    ''' <summary>
    ''' Guid.Empty as the profile GUID requests the system display; the table-name label is set only
    ''' on this first load, with " (table)" or " (view)" added when the data definition is a schema
    ''' or a view.
    ''' </summary>
    Private Sub InitializeData_LoadSystemDisplay()
        ' Only bother to load the display once
        If Me.m_systemDisplay Is Nothing Then
            Me.m_systemDisplay = Me.LoadDisplayByProfileGUID(Guid.Empty)
            If Me.m_systemDisplay Is Nothing Then
                Me.m_displayManager = Nothing
                ' The active manager is cleared before throwing, so nothing can be saved against a
                ' failed system load.
                Throw New Exception("Failed to load system display.")
            End If
            Dim tableName As String = Me.m_systemDisplay.PrimaryTable.TableName
            Dim desc As Unique.Utilities.IClsDataDefinition
            desc = Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.GetDataDefinitionObjectByName(tableName)
            If Not desc Is Nothing Then
                If TypeOf desc Is Unique.CAIRS.Common.Schema.IClsDatabaseSchema Then
                    tableName = tableName & " (table)"
                ElseIf TypeOf desc Is Unique.CAIRS.Common.Schema.IClsDatabaseView Then
                    tableName = tableName & " (view)"
                End If
            End If
            Me.lblTableName.Text = tableName
        End If
        ' Runs on every call, so switching back to Entire_System reuses the cached display.
        Me.m_displayManager = Me.m_systemDisplay

    End Sub

    ''' <summary>
    ''' Unchecks every profile row so that only the row checked afterwards is marked.
    ''' </summary>
    Private Sub InitializeData_ResetProfilesChecked()

        Dim selectedDescriptors As Infragistics.Win.UltraWinGrid.ColumnsCollection = Me.grdProfile.uGrid.Rows.Band.Columns
        Dim selectedColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            selectedDescriptors(mc_Selected)
        ' set "Selected" check box to false for all rows
        Dim myRowEnmr As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.grdProfile.uGrid.Rows.GetEnumerator()
        While myRowEnmr.MoveNext
            Dim myRow As Infragistics.Win.UltraWinGrid.UltraGridRow = myRowEnmr.Current()
            myRow.Cells(selectedColumn).Value = False
        End While

    End Sub

    ''' <summary>
    ''' Requests the display for one profile through the "Profiles.SELECT.Display" model, building a
    ''' new manager bound to the preview grid; it returns Nothing when the needed dataset is missing
    ''' or the transfer fails.
    ''' </summary>
    Private Function LoadDisplayByProfileGUID(ByVal profileGuid As Guid) As CAIRS.ControlUtilities.DisplayCustomizationManager
        Dim modelDisplay As New Unique.Utilities.ModelState("Profiles.SELECT.Display")
        modelDisplay.HashTable("GUID") = profileGuid
        modelDisplay.HashTable("LoadOnDemand_DisplayKeyForSave") = m_userDisplay.DisplayKey

        Dim userDisplay As New ControlUtilities.DisplayCustomizationManager(Me.m_ultraLayout)
        ' A DisplayKey without a dot means a dataset-based display, so schema-only clones of the
        ' user's secondary dataset are passed in for the request.
        If Not Me.m_userDisplay.DisplayKey.Contains(".") Then
            ' Display is based on dataset
            Dim secondaryDataset As System.Data.DataSet
            secondaryDataset = CType(Me.m_userDisplay.ModelList.HashTable("SecondaryDataset"), DataSet)
            If secondaryDataset Is Nothing Then
                Return Nothing
            End If
            modelDisplay.HashTable("DataTable") = secondaryDataset.Tables(0).Clone
            modelDisplay.HashTable("SecondaryDataset") = secondaryDataset.Clone
            modelDisplay.HashTable("DataSet") = secondaryDataset.Clone
        End If

        Dim success As Boolean = WinController.TransferControl(modelDisplay, Me, True)
        If Not success Then
            ' On failure both grids show error text, and callers treat the Nothing result as no
            ' display loaded.
            Me.grdLayout.ClearGridContents("Error loading data", True)
            Me.grdProperties.ClearGridContents("Error loading data", True)
            Return Nothing
        Else
            ' The preview is bound to the returned model, and the new manager inherits the user
            ' display's field-visibility limits.
            Me.grdLayout.InitControl(modelDisplay, False, True, False)
            userDisplay.ModelList = modelDisplay
            userDisplay.LstLimitFieldVisibility = Me.m_userDisplay.LstLimitFieldVisibility
            Return userDisplay
        End If
    End Function

    Private Sub InitializeData_SelectProfileDisplay()
        ' Falls back to the user's own display when no profile display was loaded.
        If Me.m_profileDisplay Is Nothing Then
            Me.m_displayManager = Me.m_userDisplay
        Else
            Me.m_displayManager = Me.m_profileDisplay
        End If

    End Sub

    ''' <summary>
    ''' Loads the profile list once: every column except the profile name is hidden, a Selected
    ''' check box is added first, and cboProfile is filled with GUID/name items in the same row
    ''' order the grid uses.
    ''' </summary>
    Private Sub InitializeData_LoadProfileData(ByVal profileGuid As Guid)
        If Me.m_modelProfile Is Nothing Then
            Dim profileDs As DataSet
            Dim profileDt As DataTable
            m_modelProfile = New Unique.Utilities.ModelState("Profiles.LIST")
            WinController.TransferControl(m_modelProfile)
            profileDs = CType(m_modelProfile.HashTable("DataSet"), DataSet)
            profileDt = profileDs.Tables(0)
            Dim profileName As String = Unique.CAIRS.Common.Schema.Profile.Fields.Profile_Name.ToString
            Dim column As DataColumn
            For Each column In profileDt.Columns
                Properties.ColumnVisible(column, True) = False
            Next
            Properties.ColumnVisible(profileDt.Columns(profileName), True) = True
            ' this table copy has column "selected" removed, allowing inititalization of Value List
            Dim oldProfileDt As DataTable = profileDt.Copy()
            Dim selectedColumn As DataColumn = _
              profileDt.Columns.Add(mc_Selected, GetType(Boolean))
            selectedColumn.SetOrdinal(0)
            selectedColumn.DefaultValue = False
            Dim myRow As DataRow
            For Each myRow In profileDt.Rows
                ' DefaultValue only applies to rows created later, so the existing rows are set to
                ' False explicitly.
                myRow(selectedColumn) = False
            Next
            Me.grdProfile.ClearGridContents(String.Empty, True)
            Me.grdProfile.InitControl(m_modelProfile, True, True, False)
            Dim profileGuidOrdinal As Integer = oldProfileDt.Columns("GUID").Ordinal
            Dim profileNameOrdinal As Integer = oldProfileDt.Columns(profileName).Ordinal
            Dim listOfItems As New System.Collections.Generic.List(Of Infragistics.Win.ValueListItem)
            Dim profileDr As DataRow
            For Each profileDr In oldProfileDt.Rows
                listOfItems.Add( _
                    New Infragistics.Win.ValueListItem( _
                    profileDr(profileGuidOrdinal), CStr(profileDr(profileNameOrdinal))))
                ' Records the position of the requested profile, e.g. the third row gives index 2;
                ' when no GUID matches, the previous value is kept.
                If profileGuid = Unique.Utilities.GuidHelper.ObjectToGuid(profileDr(profileGuidOrdinal)) Then
                    m_profileInList = listOfItems.Count - 1
                End If
            Next

            ' Items are added in one batch with layout suspended to avoid redrawing once per item.
            Me.cboProfile.SuspendLayout()
            Me.cboProfile.Items.AddRange(listOfItems.ToArray)
            Me.cboProfile.ResumeLayout(True)

        End If
    End Sub

#End Region

#Region "User Interface"

    ''' <summary>
    ''' Copies each properties edit onto the matching preview column, found by the row's field name:
    ''' Visible toggles Hidden, and a width that is not an integer is ignored, leaving the preview
    ''' width unchanged.
    ''' </summary>
    Private Sub m_ultraCustomize_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles m_ultraProperties.AfterCellUpdate
        Dim columnName As String = e.Cell.Column.Key
        Dim originalName As String = CType(e.Cell.Row.Cells(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Field_Name.ToString).Value, String)
        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            Me.m_ultraLayout.Rows.Band.Columns(originalName)
        Select Case columnName
            Case Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Visible.ToString
                Dim visible As Boolean = CBool(e.Cell.Value)
                column.Hidden = Not visible
            Case Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Column_Width.ToString
                Dim width As Integer
                Try
                    width = CInt(e.Cell.Value)
                Catch myEx As Exception
                    ' ignore any error
                    Exit Sub
                End Try
                column.Width = width
            ' A red cell marks a system-defined read-only field, so unchecking it is reverted to
            ' True with a warning; setting the value raises this event again, which then does
            ' nothing because the new value is True.
            Case Unique.CAIRS.Common.Schema.BaseDisplayCustomization.FieldNameReadOnly
                Dim newReadOnly As Boolean = CBool(e.Cell.Value)
                If Not newReadOnly Then
                    If e.Cell.Appearance.BackColor = Color.Red Then
                        e.Cell.Value = True
                        MsgBox("Cannot modify system defined read only fields.")
                    Else
                    End If
                Else
                End If
            ' Other fields such as hidden in search have no preview effect and are only read at
            ' save time.
            Case Else
        End Select

    End Sub

    Private Sub m_ultraCustomize_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_ultraProperties.KeyDown
        ' Keyboard handling for the properties grid is delegated to the shared grid helpers.
        Displays.ManageGridKeyDownEvent(Me.m_ultraProperties, sender, e, False)

    End Sub

    Private Sub m_ultraCustomize_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles m_ultraProperties.KeyPress
        Displays.ManageGridKeyPressEvent(Me.m_ultraProperties, sender, e)

    End Sub

#Region "Other Controls"

    Private Sub cboProfile_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProfile.SelectionChanged
        ' Load Display is enabled only while a profile is chosen.
        Me.btnLoadDisplay.Enabled = (Me.cboProfile.SelectedItem IsNot Nothing)

    End Sub

#End Region

#Region "Buttons"

    Private Sub btnApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply.Click
        Me.SaveDisplaySettings()

    End Sub

    Private Sub btnApplyAndClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnApplyAndClose.Click
        ' The form closes only when the save succeeded.
        If SaveDisplaySettings() Then
            Me.Close()
        End If

    End Sub

    ''' <summary>
    ''' Gathers the values in the properties and profile grids and saves them through the active
    ''' manager for the selected scope; it returns False without a message when Update declines, and
    ''' shows an error form and returns False when anything throws.
    ''' </summary>
    Private Function SaveDisplaySettings() As Boolean
        Try
            Dim readonlyValues As Hashtable = Me.SaveDisplaySettings_GatherReadonlyValues
            Dim hiddenInSearchValues As Hashtable = Me.SaveDisplaySettings_GatherHiddenInSearchValues()
            Dim profileGuids As System.Collections.Generic.List(Of Guid) = Me.SaveDisplaySettings_GatherSelectedProfiles()

            Dim layoutColumns As Infragistics.Win.UltraWinGrid.ColumnsCollection = Me.m_ultraLayout.Rows.Band.Columns
            If Me.m_displayManager.Update( _
                layoutColumns, _
                Me.m_displayManager.ModelList, _
                hiddenInSearchValues, _
                Me.SelectedScope(), _
                readonlyValues, _
                profileGuids, _
                Nothing) = False Then Return False

            ' Saved settings are not applied to the open form, only the next time it is opened.
            DisplayMessage.ShowMessage("Display settings saved successfully.  The changes will be applied the next time the form is opened.", MsgBoxStyle.Information, Nothing)
            Return True
        Catch myEx As Exception
            DisplayMessage.ShowErrorForm(Me, myEx, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False

        End Try
    End Function

    ''' <summary>
    ''' Returns Nothing outside the Selected_Profile scope; otherwise it returns the GUIDs of
    ''' checked rows in grid order, adding each GUID only once.
    ''' </summary>
    Private Function SaveDisplaySettings_GatherSelectedProfiles() As System.Collections.Generic.List(Of Guid)
        If Me.SelectedScope <> CAIRS.ControlUtilities.DisplayCustomizationManager.UpdateScope.Selected_Profile Then Return Nothing

        Dim returnList As New System.Collections.Generic.List(Of Guid)
        Dim gridColumns As Infragistics.Win.UltraWinGrid.ColumnsCollection = Me.grdProfile.uGrid.Rows.Band.Columns
        Dim selectedColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            gridColumns(mc_Selected)
        Dim profileGuidColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            gridColumns(Unique.CAIRS.Common.Schema.Profile.Fields.GUID.ToString)

        Dim myRowEnmr As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.grdProfile.uGrid.Rows.GetEnumerator
        While myRowEnmr.MoveNext()
            Dim myRow As Infragistics.Win.UltraWinGrid.UltraGridRow = myRowEnmr.Current()
            Dim isSelected As Boolean = CBool(myRow.Cells(selectedColumn).Value)
            If isSelected Then
                Dim profileGuid As Guid = _
                    CType(myRow.GetCellValue(profileGuidColumn), Guid)
                If Not returnList.Contains(profileGuid) Then
                    returnList.Add(profileGuid)
                End If
            End If
        End While
        Return returnList

    End Function

    ''' <summary>
    ''' Read-only values are sent only for profile and system scopes; for Myself, Nothing tells the
    ''' manager not to change them.
    ''' </summary>
    Private Function SaveDisplaySettings_GatherReadonlyValues() As Hashtable
        Select Case Me.SelectedScope()
            Case ControlUtilities.DisplayCustomizationManager.UpdateScope.Selected_Profile
                ' Proceed to gather readonly values
            Case ControlUtilities.DisplayCustomizationManager.UpdateScope.Entire_System
                ' Proceed to gather readonly values
            Case Else
                ' Do not gather readonly values - only send null to the Display Customization Manager
                Return Nothing
        End Select
        ' Read the values as displayed for readonly, saving them into a hashtable
        Dim gridColumns As Infragistics.Win.UltraWinGrid.ColumnsCollection = Me.m_ultraProperties.Rows.Band.Columns
        ' Create hashtable to contain readonly values
        Dim readonlyTable As New Hashtable()
        Dim schema As New Unique.CAIRS.Common.Schema.DisplayCustomization
        Dim readonlyColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            gridColumns(schema.FnReadOnly)
        Dim columnNameColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            gridColumns(schema.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Field_Name, False))
        Dim myRowEnmr As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.m_ultraProperties.Rows.GetEnumerator
        While myRowEnmr.MoveNext()
            Dim myRow As Infragistics.Win.UltraWinGrid.UltraGridRow = myRowEnmr.Current()
            Dim columnName As String = CType(myRow.GetCellValue(columnNameColumn), String)
            Dim isReadonly As Boolean = CType(myRow.GetCellValue(readonlyColumn), Boolean)
            ' Keyed by field name, so a repeated name keeps the value of its last row.
            readonlyTable(columnName) = isReadonly
        End While

        Return readonlyTable
    End Function

    ''' <summary>
    ''' Unlike read-only values, hidden-in-search values are gathered for every scope.
    ''' </summary>
    Private Function SaveDisplaySettings_GatherHiddenInSearchValues() As Hashtable
        ' Read the values as displayed for hidden in search, saving them into a hashtable
        Dim gridColumns As Infragistics.Win.UltraWinGrid.ColumnsCollection = Me.m_ultraProperties.Rows.Band.Columns
        ' Create hashtable to contain hidden in search values
        Dim hiddenInSearchTable As New Hashtable()
        Dim schema As New Unique.CAIRS.Common.Schema.DisplayCustomization
        Dim hiddenInSearchColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            gridColumns(schema.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Hidden_in_Search, False))
        Dim columnNameColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = _
            gridColumns(schema.Fn(Unique.CAIRS.Common.Schema.BaseDisplayCustomization.Fields.Field_Name, False))
        Dim myRowEnmr As Infragistics.Win.UltraWinGrid.RowEnumerator = Me.m_ultraProperties.Rows.GetEnumerator
        While myRowEnmr.MoveNext()
            Dim myRow As Infragistics.Win.UltraWinGrid.UltraGridRow = myRowEnmr.Current()
            Dim columnName As String = CType(myRow.GetCellValue(columnNameColumn), String)
            Dim isHiddenInSearch As Boolean = CType(myRow.GetCellValue(hiddenInSearchColumn), Boolean)
            hiddenInSearchTable(columnName) = isHiddenInSearch
        End While

        Return hiddenInSearchTable
    End Function

    ''' <summary>
    ''' Loads the chosen profile's display, rebuilds both grids with the read-only column shown, and
    ''' leaves only that profile checked; more profiles can be checked before saving.
    ''' </summary>
    Private Sub btnLoadDisplay_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnLoadDisplay.Click
        Dim selectedItem As Infragistics.Win.ValueListItem = Me.cboProfile.SelectedItem
        If selectedItem Is Nothing Then
            DisplayMessage.ShowMessage("Please select a valid profile before proceeding.", MsgBoxStyle.Information, "Invalid profile selection")
            Exit Sub
        End If

        Dim profileGuid As Guid = CType(selectedItem.DataValue, Guid)
        Me.m_profileDisplay = LoadDisplayByProfileGUID(profileGuid)
        ' On a failed load the previous manager stays active, while the grids show the error text
        ' set by LoadDisplayByProfileGUID.
        If Me.m_profileDisplay Is Nothing Then Exit Sub
        Me.m_displayManager = Me.m_profileDisplay
        Me.InitializeData_FromLoadedDisplay(True)
        Me.InitializeData_ResetProfilesChecked()
        ' set "Selected" check box to true for row of selected profile
        Me.grdProfile.UltraGrid.Rows(Me.cboProfile.SelectedIndex).Cells(mc_Selected).Value = True
        Me.grdProfile.UltraGrid.ActiveRow = Me.grdProfile.UltraGrid.Rows(Me.cboProfile.SelectedIndex)

    End Sub

#End Region

#End Region


End Class

' Adds right-click menu items to an UltraGrid for customizing fields and columns, and carries out
' the chosen action. A caller first runs SetGridColumnFromPoint to record the column and row under
' the mouse, then builds a classic ContextMenu or a ContextMenuStrip. The Enabled state of each
' item is fixed from that hit when the menu is built. Rename, mask, required and dropdown actions
' change the grid header at once, then save a one-row field customization record built from the
' DtRename column metadata. Hide, show and reset actions change the grid and the primary table's
' VisibleToUser flag, then call Update, which writes every backed grid column of the band as a
' display row and passes it on through WinController.TransferControl.
Imports CAIRS.ControlUtilities.WinGridUtility.UltraGridHelper
Imports Unique.CAIRS
Imports Unique.CAIRS.Common

Namespace ControlUtilities
''' <summary>
''' ModelList, DtRename and PrimaryTableIndex must be set through their properties before any member
''' that reads the model, the primary table or the rename table runs, because the constructor stores
''' only the grid.
''' </summary>
Public Class DisplayCustomizationManager

    ''' <summary>
    ''' ResetSelectedBand raises this after it has recomputed the hidden flags and before it saves,
    ''' so handlers see the grid in its reset state.
    ''' </summary>
    Public Event AfterColumnsReset(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Set once by the constructor and never replaced; used for hit tests, clipboard copy, the
    ''' fallback band and the owner form of error dialogs.
    ''' </summary>
    Private m_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' The column under the last point given to SetGridColumnFromPoint, or Nothing when that point
    ''' missed every column; most menu items are enabled only when it is set, and every rename, mask
    ''' and required action reads its Key.
    ''' </summary>
    Private m_gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
    ''' <summary>
    ''' The row under that same point; it is read only as the second fallback in GridBand.
    ''' </summary>
    Private m_gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow
    ''' <summary>
    ''' Its HashTable supplies the "DataSet", "LoadOnDemand_DisplayKeyForSave", "SecondaryDataset"
    ''' and "CustomReport_ReportKey" entries read throughout the class.
    ''' </summary>
    Private m_modelList As Unique.Utilities.ModelState
    ''' <summary>
    ''' Source of DataColumn metadata (source table, type, nullability, required flags) for field
    ''' customization records; columns are looked up by grid column key, so the table must contain
    ''' that key.
    ''' </summary>
    Private m_dtRename As DataTable
    ''' <summary>
    ''' Index into ModelDataSet.Tables that selects PrimaryTable; it stays 0 unless a caller sets
    ''' it.
    ''' </summary>
    Private m_primaryTableIndex As Integer
    ''' <summary>
    ''' When set, ColumnVisibleDefault reports False for any column name not in this list; Nothing
    ''' means no limit applies.
    ''' </summary>
    Private m_lstLimitFieldVisibility As List(Of String)
#Region "Constructors"

    Sub New(ByVal p_ultraGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        m_ultraGrid = p_ultraGrid
    End Sub

#End Region

#Region " Rename Related Things "

    ''' <summary>
    ''' Adds the field customization items to a classic menu; it adds nothing when there is no
    ''' model, the model is a global report, or the user lacks the FieldCustomization.Update
    ''' privilege.
    ''' </summary>
    Public Sub CreateRenameContextMenuItems(ByVal existingContextMenu As ContextMenu)

        If m_modelList Is Nothing Then Return
        If IsGlobalReport Then Return
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("FieldCustomization.Update") Then Return

        ' A separator is added only when the menu already has items, so the menu never starts with
        ' a divider line.
        If existingContextMenu.MenuItems.Count > 0 Then
            existingContextMenu.MenuItems.Add("-")
        End If

        Dim cusRenameForView As MenuItem = existingContextMenu.MenuItems.Add("Rename field everywhere...", AddressOf ShowRenameFormForEverywhere)
        ' Each of the six rename, mask and required items is enabled only when the right-click hit
        ' a column, because its handler needs m_gridColumn.
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.MenuItems.Add("Rename field in view...", AddressOf ShowRenameFormForView)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.MenuItems.Add("Mask on field everywhere...", AddressOf ShowFormMaskForEverywhere)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.MenuItems.Add("Mask on field in view...", AddressOf ShowFormMaskForView)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.MenuItems.Add("Change field required everywhere...", AddressOf ChangeFieldRequiredEverywhere)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.MenuItems.Add("Change field required in view...", AddressOf ChangeFieldRequiredView)
        cusRenameForView.Enabled = GridColumnExists

        ' This second privilege check comes after the six items, so lacking CustomDropdown.LIST
        ' removes only the dropdown item.
        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("CustomDropdown.LIST") Then Return
        cusRenameForView = existingContextMenu.MenuItems.Add("Update dropdown ...", AddressOf ShowUpdateDropdownFormForEverywhere)

        ' The dropdown item is enabled only for a String column that is not the site field.
        cusRenameForView.Enabled = GridColumnIsText
    End Sub

    ''' <summary>
    ''' The ContextMenuStrip version checks only the FieldCustomization.Update privilege; unlike the
    ''' classic overload it still adds items when the model is missing or is a global report.
    ''' </summary>
    Public Sub CreateRenameContextMenuItems(ByVal existingContextMenu As ContextMenuStrip)

        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("FieldCustomization.Update") Then Return
        If existingContextMenu.Items.Count > 0 Then
            existingContextMenu.Items.Add("-")
        End If

        Dim cusRenameForView As ToolStripItem = existingContextMenu.Items.Add("Rename field everywhere...", Nothing, AddressOf ShowRenameFormForEverywhere)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.Items.Add("Rename field in view...", Nothing, AddressOf ShowRenameFormForView)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.Items.Add("Mask on field everywhere...", Nothing, AddressOf ShowFormMaskForEverywhere)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.Items.Add("Mask on field in view...", Nothing, AddressOf ShowFormMaskForView)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.Items.Add("Change field required everywhere...", Nothing, AddressOf ChangeFieldRequiredEverywhere)
        cusRenameForView.Enabled = GridColumnExists

        cusRenameForView = existingContextMenu.Items.Add("Change field required view...", Nothing, AddressOf ChangeFieldRequiredView)
        cusRenameForView.Enabled = GridColumnExists

        If Not Unique.Framework.SystemSetting.Data.ApplicationData.Privileges.ActionAllowed("CustomDropdown.LIST") Then Return
        cusRenameForView = existingContextMenu.Items.Add("Update dropdown everywhere...", Nothing, AddressOf ShowUpdateDropdownFormForEverywhere)
        cusRenameForView.Enabled = GridColumnIsText

    End Sub
    Private ReadOnly Property GridColumnExists As Boolean
        Get
            Return m_gridColumn IsNot Nothing
        End Get
    End Property
    Private ReadOnly Property GridColumnIsText As Boolean
        Get
            ' True only when a column was hit, its data type is String and its key is not the site
            ' field key.
            Return GridColumnExists AndAlso m_gridColumn.DataType Is GetType(String) And Not IsSiteField()
        End Get
    End Property

    Private Function IsSiteField() As Boolean
        ' Compares the column key with the string name of the Site member of the
        ' Schema.Site.Fields enum.
        If m_gridColumn IsNot Nothing AndAlso m_gridColumn.Key = Schema.Site.Fields.Site.ToString Then
            Return True
        End If
        Return False
    End Function
    Private Sub ShowUpdateDropdownFormForEverywhere(ByVal sender As Object, ByVal e As EventArgs)
        ShowUpdateDropdownForm()
    End Sub
    Private Sub ShowUpdateDropdownForm()
        ' A default customization is built here only to get the resolved table name and original
        ' field name for the dropdown form; this record is not saved.
        Dim defaultCustom As Common.Helpers.Table.Settings.FieldCustomization = ShowRenameForm_CreateDefaultFieldCustomization(m_gridColumn.Key, m_gridColumn.Key)

        Dim form As FrmFieldCustomizationDropdownMain = New FrmFieldCustomizationDropdownMain("Dropdown for " + Me.GridColumn.Header.Caption, defaultCustom.Values.TableName, defaultCustom.Values.OriginalFieldName)
        Dim where As List(Of Unique.Utilities.UniqueModelStateItem) = New List(Of Unique.Utilities.UniqueModelStateItem)
        where.Add(New Unique.Utilities.UniqueModelStateItem("Field_Name", defaultCustom.Values.OriginalFieldName, DbType.String, True))
        ' When ShowForm returns False the form is disposed here; when it returns True the form is
        ' left as it is.
        If Not form.ShowForm(where) Then
            Unique.Utilities.ObjectHelper.DisposeExistingObject(form)
            form = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Call the rename function with rename everywhere
    ''' </summary>
    Private Sub ShowRenameFormForEverywhere(ByVal sender As Object, ByVal e As EventArgs)
        ShowRenameForm(True)
    End Sub

    ''' <summary>
    ''' Call the rename function with rename for entire current view only
    ''' </summary>
    Private Sub ShowRenameFormForView(ByVal sender As Object, ByVal e As EventArgs)
        ShowRenameForm(False)
    End Sub

    ''' <summary>
    ''' Show the frmRename form
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub ShowRenameForm(ByVal applyEverywhere As Boolean)
        ' This guard shows a warning instead of letting the code below throw on m_gridColumn.Key
        ' when no column was hit.
        If m_gridColumn Is Nothing Then
            DisplayMessage.Show("Unable to show the rename dialog.  The related grid column reference is not available.", "Failed to show rename dialog", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        ' Using disposes the dialog whichever button closes it; only OK goes on to apply the
        ' rename.
        Using frmRename As frmReplyBox = ShowRenameForm_Initialize()
            If frmRename.ShowDialog() = Windows.Forms.DialogResult.OK Then
                CheckForMultipleRenames(frmRename, applyEverywhere)
            End If
        End Using

    End Sub

    ''' <summary>
    ''' Get the related fields and add FieldCustomization prompts for each
    ''' </summary>
    ''' <param name="frmRename"></param>
    ''' <param name="applyEverywhere"></param>
    ''' <remarks></remarks>
    Private Sub CheckForMultipleRenames(ByVal frmRename As frmReplyBox, ByVal applyEverywhere As Boolean)
        ' The column key is passed as both names: the first becomes OriginalFieldName in the
        ' record, and the second locates the DataColumn in m_dtRename.
        RenameRelatedFields(frmRename, applyEverywhere, m_gridColumn.Key, m_gridColumn.Key)
    End Sub

    ''' <summary>
    ''' Save changes from the rename form.  Set the controls in the grid to have the new values.
    ''' </summary>
    Private Sub RenameRelatedFields(ByVal frmRename As frmReplyBox, ByVal applyEverywhere As Boolean, ByVal originalFieldNameForRename As String, ByVal originalFieldName As String)
        ' The record is built before the caption changes, so CustomFieldName stores the typed text
        ' without any required indicator.
        Dim defaultCustom As Common.Helpers.Table.Settings.FieldCustomization = ShowRenameForm_CreateDefaultFieldCustomization(originalFieldNameForRename, originalFieldName)
        defaultCustom.Values.CustomFieldName = frmRename.InputText
        ' If the header now shows the required indicator, the indicator is added back to the new
        ' caption so renaming does not drop it; this overwrites frmRename.InputText, so later
        ' reads of the form see the indicator version.
        If Displays.HasRequiredFieldIndicator(m_gridColumn) Then
            frmRename.InputText = Displays.GetFieldCaptionWithRequiredIndicator(frmRename.InputText)
        End If
        ' The grid header changes before the save command runs, and this method does not roll it
        ' back.
        m_gridColumn.Header.Caption = frmRename.InputText

        ShowRenameForm_SaveChanges(defaultCustom, applyEverywhere, Common.Schema.FieldCustomization.Fields.Custom_Field_Name)

    End Sub
    Private Sub ShowFormMaskForEverywhere(ByVal sender As Object, ByVal e As EventArgs)
        ShowFormMask(True)
    End Sub

    Private Sub ShowFormMaskForView(ByVal sender As Object, ByVal e As EventArgs)
        ShowFormMask(False)
    End Sub
    ''' <summary>
    ''' A blank mask is accepted, because the dialog does not require a response, and is written to
    ''' both the grid and the record, which clears any earlier mask.
    ''' </summary>
    Private Sub ShowFormMask(ByVal applyEverywhere As Boolean)
        If m_gridColumn Is Nothing Then
            DisplayMessage.Show("Unable to show the mask dialog.  The related grid column reference is not available.", "Failed to show mask dialog", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Return
        End If
        Using frmMask As frmReplyBox = ShowFormMask_Initialize()
            If frmMask.ShowDialog() = Windows.Forms.DialogResult.OK Then
                Dim defaultCustom As Common.Helpers.Table.Settings.FieldCustomization = ShowRenameForm_CreateDefaultFieldCustomization(m_gridColumn.Key, m_gridColumn.Key)
                defaultCustom.Values.Mask = frmMask.InputText
                m_gridColumn.MaskInput = frmMask.InputText
                ShowRenameForm_SaveChanges(defaultCustom, applyEverywhere, Common.Schema.FieldCustomization.Fields.Mask)
            End If

        End Using
    End Sub
    Private Sub ChangeFieldRequiredEverywhere(ByVal sender As Object, ByVal e As EventArgs)
        ChangeFieldRequired(True)
    End Sub

    Private Sub ChangeFieldRequiredView(ByVal sender As Object, ByVal e As EventArgs)
        ChangeFieldRequired(False)
    End Sub
    ''' <summary>
    ''' Toggles the admin-required flag of the clicked column. For example, a column that is not
    ''' required becomes required with a bold header that carries the indicator, and a second toggle
    ''' reverses both.
    ''' </summary>
    Private Sub ChangeFieldRequired(ByVal everyWhere As Boolean)
        If m_gridColumn Is Nothing Then
            DisplayMessage.ShowMessage(Nothing, "Please right-click the column to change and try again.", String.Empty, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Exclamation, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return
        End If

        ' The column is looked up by grid key in m_dtRename, so that table must contain the key.
        Dim col As DataColumn = m_dtRename.Columns(m_gridColumn.Key)

        ' Columns required by the system cannot be toggled; the user is warned and nothing
        ' changes.
        If Common.Display.Properties.ColumnRequiredBySystem(col) Then
            DisplayMessage.ShowMessage(Nothing, "This field is required by the system and cannot be changed", String.Empty, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return
        End If

        Dim defaultCustom As Common.Helpers.Table.Settings.FieldCustomization = ShowRenameForm_CreateDefaultFieldCustomization(m_gridColumn.Key, m_gridColumn.Key)
        ' The new flag is the inverse of the current required state, and it is written back to the
        ' column's property so the next toggle reads the new value and flips it again.
        defaultCustom.Values.RequiredByAdmin = Not Common.Display.Properties.ColumnRequired(col)
        Common.Display.Properties.ColumnRequired(col) = defaultCustom.Values.RequiredByAdmin.Value

        If defaultCustom.Values.RequiredByAdmin Then
            m_gridColumn.Header.Caption = Displays.GetFieldCaptionWithRequiredIndicator(m_gridColumn.Header.Caption)
            m_gridColumn.Header.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
        Else
            m_gridColumn.Header.Caption = Displays.GetFieldCaptionWithoutRequiredIndicator(m_gridColumn.Header.Caption)
            m_gridColumn.Header.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.False
        End If
        ' The record's CustomFieldName is set to the caption without the indicator, so the stored
        ' name stays plain even though Required_By_Admin is the field being saved.
        defaultCustom.Values.CustomFieldName = Displays.GetFieldCaptionWithoutRequiredIndicator(m_gridColumn.Header.Caption)

        ShowRenameForm_SaveChanges(defaultCustom, everyWhere, Common.Schema.FieldCustomization.Fields.Required_By_Admin)
    End Sub
    ''' <summary>
    ''' Chooses between the everywhere command and the view-only command of the business
    ''' FieldCustomization; whichFieldUpdated tells the command which field of the record changed.
    ''' </summary>
    Private Sub ShowRenameForm_SaveChanges(ByVal helpCustom As Common.Helpers.Table.Settings.FieldCustomization, ByVal applyEverywhere As Boolean, ByVal whichFieldUpdated As Common.Schema.FieldCustomization.Fields)
        Dim fieldCustomizationUpdate As New Unique.CAIRS.Core.Business.Settings.FieldCustomization()
        If applyEverywhere Then
            UIHelper.CoreExecutionManager.RunCommandWithNotification(fieldCustomizationUpdate.CreateFieldUpdateCommandForEverywhere(helpCustom, whichFieldUpdated))
        Else
            UIHelper.CoreExecutionManager.RunCommandWithNotification(fieldCustomizationUpdate.CreateFieldUpdateCommandForView(helpCustom, whichFieldUpdated))
        End If

    End Sub

    ''' <summary>
    ''' Prepares the rename dialog. It is prefilled with the caption minus the required indicator,
    ''' limited to the schema length of Custom_Field_Name, and a blank answer is rejected with
    ''' RequiredMsg.
    ''' </summary>
    Private Function ShowRenameForm_Initialize() As frmReplyBox
        Dim frmRename As New frmReplyBox
        Dim defCustom As New Common.Schema.FieldCustomization

        With frmRename
            .DisplayMsg = "Please enter a new name for the field, " & m_gridColumn.Header.Caption & " (" & m_gridColumn.Key & ")"
            .MaxLength = defCustom.DBFieldItem(Common.Schema.FieldCustomization.Fields.Custom_Field_Name).MaxLength
            .FormCaption = "Rename field"
            .ResponseRequired = True
            .RequiredMsg = "The new field name may not be blank."
            .InputText = Displays.GetFieldCaptionWithoutRequiredIndicator(m_gridColumn)
        End With

        Return frmRename
    End Function

    ''' <summary>
    ''' Prepares the mask dialog, prefilled with the column's current MaskInput; a response is not
    ''' required, so an empty answer is allowed.
    ''' </summary>
    Private Function ShowFormMask_Initialize() As frmReplyBox
        Dim frmMask As New frmReplyBox
        Dim defCustom As New Common.Schema.FieldCustomization

        With frmMask
            .DisplayMsg = "Please enter a new mask for the field, " & m_gridColumn.Header.Caption & " (" & m_gridColumn.Key & ")"
            .MaxLength = 20
            .FormCaption = "New mask"
            .ResponseRequired = False
            .RequiredMsg = "A blank entry will clear out any previous mask."
            .InputText = m_gridColumn.MaskInput
        End With

        Return frmMask
    End Function

    ''' <summary>
    ''' Builds a one-row FieldCustomization for a column with a new GUID on each call. The table
    ''' name comes from the column's SourceTable property, or from m_dtRename.TableName when that is
    ''' empty. IsCurrency is True only for Decimal, and RequiredBySystem is True when the column
    ''' disallows DBNull.
    ''' </summary>
    Private Function ShowRenameForm_CreateDefaultFieldCustomization(ByVal originalFieldNameForRename As String, ByVal originalFieldName As String) As Common.Helpers.Table.Settings.FieldCustomization
        Dim baseCustom As New Common.Helpers.Table.Settings.FieldCustomization
        baseCustom.NewRow()
        baseCustom.Values.GUID = System.Guid.NewGuid()
        baseCustom.Values.OriginalFieldName = originalFieldNameForRename
        Dim col As DataColumn = m_dtRename.Columns(originalFieldName)
        Dim tableName As String = Common.Display.Properties.SourceTable(col)
        If tableName = String.Empty Then
            tableName = m_dtRename.TableName
        End If
        baseCustom.Values.TableName = tableName
        baseCustom.Values.DataType = col.DataType.ToString
        baseCustom.Values.IsCurrency = (col.DataType Is GetType(Decimal))
        baseCustom.Values.RequiredBySystem = Not col.AllowDBNull
        baseCustom.Values.RequiredByAdmin = Common.Display.Properties.ColumnRequiredByAdmin(col)
        baseCustom.AddCurrentRow()

        ' The table is placed in a temporary DataSet only when it has none, because a DataTable
        ' can belong to just one DataSet.
        If baseCustom.Table.DataSet Is Nothing Then
            Dim tmpDs As New DataSet
            tmpDs.Tables.Add(baseCustom.Table)
        End If

        Return baseCustom
    End Function

    ''' <summary>
    ''' A model counts as a global report when its hash table holds "CustomReport_ReportKey"; a
    ''' missing model counts as not global.
    ''' </summary>
    Private ReadOnly Property IsGlobalReport() As Boolean
        Get
            If m_modelList Is Nothing Then
                Return False
            Else
                Return m_modelList.HashTable.ContainsKey("CustomReport_ReportKey")
            End If

        End Get
    End Property

#End Region

#Region "Context Menu Related Things"

    ''' <summary>
    ''' Adds Copy, Customize (left out for global reports), Remove this column, Reset Column
    ''' Visibility and, when a band exists, a Show Column submenu for columns the user has hidden.
    ''' </summary>
    Public Sub CreateContextMenuItems(ByVal existingContextMenu As ContextMenu)

        If existingContextMenu.MenuItems.Count > 0 Then
            existingContextMenu.MenuItems.Add("-")
        End If
        ' Copy is always enabled; the same variable is then reused for each later item.
        Dim copyMainBandText As MenuItem = existingContextMenu.MenuItems.Add("Copy", AddressOf CopyToClipboard)
        existingContextMenu.MenuItems.Add("-")
        Dim bGridBandExists As Boolean = GridBand IsNot Nothing
        If Not Me.IsGlobalReport Then
            copyMainBandText = existingContextMenu.MenuItems.Add("Customize ...", AddressOf ShowCustomizeForm)
            copyMainBandText.Enabled = bGridBandExists
        End If
        copyMainBandText = existingContextMenu.MenuItems.Add("&Remove this column", AddressOf RemoveSelectedColumn)
        copyMainBandText.Enabled = GridColumn IsNot Nothing

        copyMainBandText = existingContextMenu.MenuItems.Add("Reset Column Visibility", AddressOf ResetSelectedBand)
        copyMainBandText.Enabled = bGridBandExists

        'Create a menu item for every invisible column found in this band
        If copyMainBandText.Enabled Then
            ' The Reset item's Enabled flag mirrors whether a band exists, so the submenu is built
            ' only then. A column is listed only when it is visible by default and VisibleToUser
            ' is explicitly False; a Nothing value means the user made no choice, so that column
            ' is not listed.
            Dim dt As DataTable = Me.PrimaryTable

            Dim lstInvisibleColumns As New List(Of DataColumn)
            For Each col As DataColumn In dt.Columns
                If Common.Display.Properties.ColumnVisible(col, False) Then
                    Dim visibleToUser As Boolean? = Common.Display.Properties.VisibleToUser(col)
                    If visibleToUser.HasValue Then
                        If Not visibleToUser.Value Then
                            lstInvisibleColumns.Add(col)
                        End If
                    End If
                End If
            Next

            If lstInvisibleColumns.Count > 0 Then
                'Create the add menu item
                Dim showColMenuItem As MenuItem = existingContextMenu.MenuItems.Add("Show Column")
                For Each col As DataColumn In lstInvisibleColumns
                    ' The caption is shown to the user, while Tag holds ColumnName, which
                    ' ShowColumn reads back to find the column.
                    Dim subMenuItem As MenuItem = showColMenuItem.MenuItems.Add(col.Caption, AddressOf ShowColumn)
                    subMenuItem.Tag = col.ColumnName
                Next
            End If
        End If

    End Sub


    ''' <summary>
    ''' Unlike the classic overload, this always adds Customize, even for a global report. The Show
    ''' Column item is created on its own and appended only after its sub-items are filled.
    ''' </summary>
    Public Sub CreateContextMenuItems(ByVal existingContextMenu As ContextMenuStrip)
        If existingContextMenu.Items.Count > 0 Then
            existingContextMenu.Items.Add("-")
        End If
        Dim copyMainBandText As ToolStripItem = existingContextMenu.Items.Add("Copy", Nothing, AddressOf CopyToClipboard)
        existingContextMenu.Items.Add("-")
        copyMainBandText = existingContextMenu.Items.Add("Customize ...", Nothing, AddressOf ShowCustomizeForm)

        Dim bGridBandExists As Boolean = GridBand IsNot Nothing
        copyMainBandText.Enabled = bGridBandExists

        copyMainBandText = existingContextMenu.Items.Add("&Remove this column", Nothing, AddressOf RemoveSelectedColumn)
        copyMainBandText.Enabled = GridColumn IsNot Nothing

        copyMainBandText = existingContextMenu.Items.Add("Reset Column Visibility", Nothing, AddressOf ResetSelectedBand)
        copyMainBandText.Enabled = bGridBandExists

        'Create a menu item for every invisible column found in this band
        If copyMainBandText.Enabled Then
            Dim dt As DataTable = Me.PrimaryTable

            Dim lstInvisibleColumns As New List(Of DataColumn)
            For Each col As DataColumn In dt.Columns
                If Common.Display.Properties.ColumnVisible(col, False) Then
                    Dim visibleToUser As Boolean? = Common.Display.Properties.VisibleToUser(col)
                    If visibleToUser.HasValue Then
                        If Not visibleToUser.Value Then
                            lstInvisibleColumns.Add(col)
                        End If
                    End If
                End If
            Next

            If lstInvisibleColumns.Count > 0 Then
                'Create the add menu item
                Dim showColMenuItem As ToolStripMenuItem = New ToolStripMenuItem("Show Column")
                For Each col As DataColumn In lstInvisibleColumns
                    Dim subMenuItem As ToolStripItem = showColMenuItem.DropDownItems.Add(col.Caption, Nothing, AddressOf ShowColumn)
                    subMenuItem.Tag = col.ColumnName
                Next
                existingContextMenu.Items.Add(showColMenuItem)
            End If
        End If
    End Sub
    Public Property PrimaryTableIndex() As Integer
        Get
            Return m_primaryTableIndex
        End Get
        Set(ByVal value As Integer)
            m_primaryTableIndex = value
        End Set
    End Property
    ''' <summary>
    ''' Returns, if found among the model's hash table, the related value if the new 'save as' display key.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property DisplayKey() As String
        Get
            ' Returns an empty string when the model has no save display key; it reads m_modelList
            ' without a null check.
            If Not m_modelList.HashTable.Contains("LoadOnDemand_DisplayKeyForSave") Then
                Return String.Empty
            End If

            Return m_modelList.HashTable("LoadOnDemand_DisplayKeyForSave")

        End Get
    End Property
    ''' <summary>
    ''' Unlike the other column queries, this always prefers the first table of "SecondaryDataset"
    ''' when that entry exists. It returns False for a name missing from that table or outside the
    ''' limit list, and otherwise returns ColumnVisible(col, False).
    ''' </summary>
    Public Function ColumnVisibleDefault(ByVal columnName As String) As Boolean
        Dim dt As DataTable = Me.PrimaryTable

        'Check to see if this is a rpt from the report version of it
        With m_modelList
            If .HashTable.Contains("SecondaryDataset") Then
                dt = DirectCast(.HashTable("SecondaryDataset"), DataSet).Tables(0)
            End If
        End With

        If Not dt.Columns.Contains(columnName) Then
            Return False
        End If

        Dim col As DataColumn = dt.Columns(columnName)
        If m_lstLimitFieldVisibility IsNot Nothing Then
            If Not m_lstLimitFieldVisibility.Contains(columnName) Then
                Return False
            End If
        End If

        Return Common.Display.Properties.ColumnVisible(col, False)
    End Function
    Public Function ColumnReadonly(ByVal columnName As String, ByVal checkDefaultTable As Boolean) As Boolean
        Dim dt As DataTable = Me.PrimaryTable

        'Check to see if this is a rpt from the report version of it
        With m_modelList
            ' The secondary table replaces the primary one only when checkDefaultTable is True and
            ' the entry exists.
            If checkDefaultTable AndAlso .HashTable.Contains("SecondaryDataset") Then
                dt = DirectCast(.HashTable("SecondaryDataset"), DataSet).Tables(0)
            End If
        End With

        ' A column that is not in the chosen table is reported as not read-only.
        If Not dt.Columns.Contains(columnName) Then
            Return False
        End If

        Dim col As DataColumn = dt.Columns(columnName)

        Return Common.Display.Properties.ColumnReadOnly(col)
    End Function

    Public Function ColumnHiddenInSearch(ByVal columnName As String, ByVal checkDefaultTable As Boolean) As Boolean
        Dim dt As DataTable = Me.PrimaryTable

        'Check to see if this is a rpt from the report version of it
        With m_modelList
            If checkDefaultTable AndAlso .HashTable.Contains("SecondaryDataset") Then
                dt = DirectCast(.HashTable("SecondaryDataset"), DataSet).Tables(0)
            End If
        End With

        If Not dt.Columns.Contains(columnName) Then
            Return False
        End If

        Dim col As DataColumn = dt.Columns(columnName)

        ' An unset hidden-in-search property reads as False through GetValueOrDefault.
        Return Common.Display.Properties.ColumnHiddenInSearch(col).GetValueOrDefault
    End Function
    ''' <summary>
    ''' A column or a column header maps to its band; any other layout item gives Nothing.
    ''' </summary>
    Public Overloads Function GetGridBandFromRowLayoutItem(ByVal rowLayoutItem As Infragistics.Win.Layout.ILayoutItem) As Infragistics.Win.UltraWinGrid.UltraGridBand
        Dim rowLayoutItemColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn = TryCast(rowLayoutItem, Infragistics.Win.UltraWinGrid.UltraGridColumn)
        If rowLayoutItemColumn IsNot Nothing Then
            Return rowLayoutItemColumn.Band
        End If
        Dim rowLayoutItemHeader As Infragistics.Win.UltraWinGrid.ColumnHeader = TryCast(rowLayoutItem, Infragistics.Win.UltraWinGrid.ColumnHeader)
        If rowLayoutItemHeader IsNot Nothing Then
            Return rowLayoutItemHeader.Band
        End If
        Return Nothing
    End Function
#End Region

#Region " Properties "
    Public ReadOnly Property GridColumn() As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Get
            Return m_gridColumn
        End Get
    End Property

    ''' <summary>
    ''' Fallback order: the hit column's band, then the hit row's band, then the grid's root band
    ''' when the layout has any bands, otherwise Nothing.
    ''' </summary>
    Public ReadOnly Property GridBand() As Infragistics.Win.UltraWinGrid.UltraGridBand
        Get
            If m_gridColumn IsNot Nothing Then
                Return m_gridColumn.Band
            ElseIf m_gridRow IsNot Nothing Then
                Return m_gridRow.Band
            ElseIf m_ultraGrid.DisplayLayout.Bands.Count > 0 Then
                Return m_ultraGrid.Rows.Band
            End If

            Return Nothing
        End Get

    End Property

    Public Property ModelList() As Unique.Utilities.ModelState
        Get
            Return m_modelList
        End Get
        Set(ByVal value As Unique.Utilities.ModelState)
            m_modelList = value
        End Set
    End Property

    Public Property DtRename() As DataTable
        Get
            Return m_dtRename
        End Get
        Set(ByVal value As DataTable)
            m_dtRename = value
        End Set
    End Property

    Public ReadOnly Property ModelDataSet() As DataSet
        Get
            ' DirectCast requires the "DataSet" entry to be a DataSet, or the cast throws; a
            ' missing model throws before the lookup.
            Return DirectCast(m_modelList.HashTable("DataSet"), DataSet)
        End Get
    End Property

    Public ReadOnly Property PrimaryTable() As DataTable
        Get
            Return Me.ModelDataSet.Tables(m_primaryTableIndex)

        End Get
    End Property
#End Region

    ''' <summary>
    ''' Hides the clicked column, marks the matching primary-table column VisibleToUser False so the
    ''' Show Column submenu lists it later, then saves the whole band with the default scope Myself.
    ''' </summary>
    Public Sub RemoveSelectedColumn(ByVal sender As Object, ByVal e As EventArgs)
        If m_gridColumn Is Nothing Then
            Return
        End If

        m_gridColumn.Hidden = True

        'Set visible column to false if it exists
        Dim columnName As String = m_gridColumn.Key
        Dim dt As DataTable = Me.PrimaryTable
        If dt.Columns.Contains(columnName) Then
            ' The flag is recorded only when the primary table has the key; the grid column is
            ' hidden either way.
            Common.Display.Properties.VisibleToUser(dt.Columns(columnName)) = False

        End If

        'Save the changes
        Update(m_gridColumn.Band.Columns, m_modelList)
    End Sub

    ''' <summary>
    ''' Copies the contents in the currently selected cell or row of the grid to the system clipboard.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks>Calls to this should be accompanied with a guard that grid is not read only.</remarks>
    Public Sub CopyToClipboard(ByVal sender As Object, ByVal e As EventArgs)
        ' Delegates to the helper, which copies the active cell or row of this grid.
        WinGridUtility.UltraGridHelper.CopyActiveCellOrRow(m_ultraGrid)
    End Sub

    Public Sub ResetSelectedBand(ByVal sender As Object, ByVal e As EventArgs)
        Dim disp As New Displays
        ' Every primary-table column is looked up in the band by name, so the band is expected to
        ' contain each of them.
        With Me.GridBand.Columns

            For Each dtCol As DataColumn In Me.PrimaryTable.Columns
                ' Clearing VisibleToUser to Nothing removes the user's choice, so
                ' ColumnVisible(dtCol, True) then gives the default visibility that Hidden is set
                ' from.
                Common.Display.Properties.VisibleToUser(dtCol) = Nothing
                .Item(dtCol.ColumnName).Hidden = Not Common.Display.Properties.ColumnVisible(dtCol, True)
            Next

        End With

        RaiseEvent AfterColumnsReset(sender, e)
        'Save the changes
        Update(GridBand.Columns, m_modelList)
    End Sub

    Public Sub SetGridColumnFromPoint(ByVal locationInGrid As Point)
        ' Both results can be Nothing. This must run before a menu is built, because Enabled flags
        ' and handlers read these fields.
        m_gridColumn = WinGridUtility.UltraGridHelper.GetColumnFromPoint(m_ultraGrid, locationInGrid, False, True)
        m_gridRow = WinGridUtility.UltraGridHelper.GetRowFromPoint(m_ultraGrid, locationInGrid, False, True)
    End Sub
    Public Sub ShowColumn(ByVal sender As Object, ByVal e As EventArgs)
        ' Handles classic MenuItem and ToolStripItem senders. Tag must hold the column name.
        Dim columnName As String
        ' Tag is read as the column name for both menu types; any other sender is ignored.
        If TypeOf sender Is ToolStripItem Then
            columnName = DirectCast(sender, ToolStripItem).Tag
        Else
            If Not TypeOf sender Is MenuItem Then Return
            Dim selMI As MenuItem = DirectCast(sender, MenuItem)
            columnName = selMI.Tag
        End If
        Dim curBand As Infragistics.Win.UltraWinGrid.UltraGridBand = Me.GridBand
        ' With no band there is nothing to show, so it returns without a save.
        If curBand Is Nothing Then Return

        'Make sure the specified column exists in the current band
        If curBand.Columns.Exists(columnName) Then
            'Set the column as visible
            Dim tmpTable As DataTable = Me.PrimaryTable
            If tmpTable.Columns.Contains(columnName) Then
                ' The user flag is set only when the primary table has the column, while the grid
                ' column is unhidden whenever the band has it.
                Common.Display.Properties.VisibleToUser(tmpTable.Columns(columnName)) = True
            End If
            curBand.Columns(columnName).Hidden = False

            'Save the changes
            Update(curBand.Columns, m_modelList)

        End If

    End Sub
    Public Sub ShowCustomizeForm(ByVal sender As Object, ByVal e As EventArgs)
        ShowCustomizeForm()
    End Sub

    ''' <summary>
    ''' Passes this manager to the customization form, so that form works through the same grid,
    ''' model and Update method.
    ''' </summary>
    Public Sub ShowCustomizeForm()
        Dim custForm As New FrmListCustomization()
        custForm.ShowCustomize(Me)

    End Sub
    Public ReadOnly Property UltraGridRef() As Infragistics.Win.UltraWinGrid.UltraGrid
        Get
            Return m_ultraGrid
        End Get
    End Property

    ''' <summary>
    ''' Myself saves with "Maintenance.SaveUserDisplay" on a user customization schema;
    ''' Selected_Profile and Entire_System both save with "Profiles.UPDATE.Display" but build
    ''' different schema objects.
    ''' </summary>
    Public Enum UpdateScope
        Myself = 0
        Selected_Profile = 1
        Entire_System = 2
    End Enum
    ''' <summary>
    ''' Builds an empty table from the chosen schema, adds one row for each grid column backed by
    ''' the primary table, and hands it on in a new ModelState. It reads the data set from
    ''' p_modelList but the table index from this instance. Any exception is shown to the user and
    ''' turns into a False result.
    ''' </summary>
    Public Function Update(ByVal allGridColumns As Infragistics.Win.UltraWinGrid.ColumnsCollection, ByVal p_modelList As Unique.Utilities.ModelState, Optional ByVal hstHiddenInSearch As Hashtable = Nothing, Optional ByVal p_scope As UpdateScope = UpdateScope.Myself, Optional ByVal hstReadonlyByField As Hashtable = Nothing, Optional ByVal lstProfilesToUpdate As List(Of Guid) = Nothing, Optional ByVal p_displayCategory As String = Nothing) As Boolean

        Try

            Dim ds As DataSet = p_modelList.HashTable("DataSet")
            Dim dtCurrent As DataTable = ds.Tables(Me.PrimaryTableIndex)

            ' The save display key is stored on every row and again on the outgoing model.
            Dim displayKeyForSave As String = p_modelList.HashTable("LoadOnDemand_DisplayKeyForSave")

            Dim defCustom As Common.Schema.BaseDisplayCustomization
            Dim userCustom As Common.Schema.UserDisplayCustomization = Nothing
            Dim oProfileDispField As Common.Schema.ProfileDisplayField = Nothing
            Dim sMaintenanceItemForSave As String

            Select Case p_scope
                'Get the proper Display Customization or Profile Display Customization object to work with
                Case UpdateScope.Myself
                    sMaintenanceItemForSave = "Maintenance.SaveUserDisplay"
                    userCustom = New Unique.CAIRS.Common.Schema.UserDisplayCustomization()
                    defCustom = userCustom
                Case UpdateScope.Selected_Profile
                    sMaintenanceItemForSave = "Profiles.UPDATE.Display"
                    oProfileDispField = New Common.Schema.ProfileDisplayField()
                    defCustom = oProfileDispField
                    ' Selected_Profile needs a non-empty profile list; an empty list raises a
                    ' user-facing message, which the Catch below displays.
                    If lstProfilesToUpdate Is Nothing Then
                        Throw New ApplicationException("The internal profiles to update collection was not provided.")
                    ElseIf lstProfilesToUpdate.Count = 0 Then
                        'Warn the user that they must select something first
                        Throw New Unique.Utilities.UniqueException("There are no profiles selected to save.  Please select one or more profiles before proceeding.")
                    End If
                Case UpdateScope.Entire_System
                    sMaintenanceItemForSave = "Profiles.UPDATE.Display"
                    defCustom = New Common.Schema.DisplayCustomization()
                Case Else
                    Throw New ApplicationException("Unrecognized scope for display update.  Missing enum value.")
            End Select

            Dim dtSave As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(defCustom, False, False)

            'Load column vars up for OULs we'll save below
            Dim gridColumnWidthOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Column_Width, False)).Ordinal
            ' Ordinals are found once so that each row is filled by index; this variable holds the
            ' ordinal of the DisplayKey field.
            Dim gridColumnAppearanceOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.DisplayKey, False)).Ordinal
            Dim gridColumnNameOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Field_Name, False)).Ordinal
            Dim gridColumnOrderOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Position, False)).Ordinal
            Dim gridColumnTableNameOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Table_Name, False)).Ordinal
            Dim gridColumnVisibleOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Visible, False)).Ordinal
            ' A value of -1 means the schema has no read-only field, and the loop then skips that
            ' value.
            Dim gridColumnReadonlyOrdinal As Integer = -1
            Dim gridColumnHiddenInSearchOrdinal As Integer = dtSave.Columns(defCustom.Fn(Common.Schema.BaseDisplayCustomization.Fields.Hidden_In_Search, False)).Ordinal

            'Only look for the read only column OUL when needed
            If defCustom.HasReadOnlyField() Then
                gridColumnReadonlyOrdinal = dtSave.Columns(defCustom.FnReadOnly()).Ordinal

                ' The read-only map is required only when the schema has a read-only field,
                ' because the loop reads it for every row.
                If hstReadonlyByField Is Nothing Then
                    Throw New ApplicationException("The read-only reference was not provided.  Unable to save current display.")
                End If
            End If

            'Places the BLANK entry for display category where this exists.
            If userCustom IsNot Nothing Then
                ' DisplayCategory is allowed to be null because the rows never set it; the
                ' Entire_System schema gets no such change here.
                dtSave.Columns(userCustom.FnAdditional(Common.Schema.UserDisplayCustomization.AdditionalFields.DisplayCategory)).AllowDBNull = True
            ElseIf oProfileDispField IsNot Nothing Then
                dtSave.Columns(oProfileDispField.FnAdditional(Common.Schema.ProfileDisplayField.AdditionalFields.DisplayCategory)).AllowDBNull = True
            End If

            Dim dsModel As DataSet = p_modelList.HashTable("DataSet")
            Dim dt As DataTable = dsModel.Tables(Me.PrimaryTableIndex)

            ' Control columns, row manager columns and columns missing from the primary table are
            ' skipped, so only backed data columns are saved.
            For Each colCurrentGridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn In allGridColumns
                If IsControlColumn(colCurrentGridColumn) Then
                    Continue For
                ElseIf CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.IsRowManagerColumn(colCurrentGridColumn) Then
                    Continue For
                ElseIf Not dt.Columns.Contains(colCurrentGridColumn.Key) Then
                    Continue For
                End If

                Dim dr As DataRow = dtSave.NewRow()
                Dim colName As String = colCurrentGridColumn.Key

                'populate values for user display field
                dr(gridColumnNameOrdinal) = colName
                dr(gridColumnWidthOrdinal) = colCurrentGridColumn.Width
                dr(gridColumnAppearanceOrdinal) = displayKeyForSave
                ' The visible position within the band records the user's column order.
                dr(gridColumnOrderOrdinal) = colCurrentGridColumn.Header.VisiblePositionWithinBand
                dr(gridColumnTableNameOrdinal) = dt.TableName
                dr(gridColumnVisibleOrdinal) = Not colCurrentGridColumn.Hidden

                If gridColumnReadonlyOrdinal >= 0 Then
                    ' A field missing from the read-only map is saved as read-only. For example,
                    ' the map {A: False} saves A as False and any other column B as True.
                    Dim bReadOnly As Boolean = True
                    If hstReadonlyByField.Contains(colName) Then
                        bReadOnly = hstReadonlyByField(colName)
                    End If
                    dr(gridColumnReadonlyOrdinal) = bReadOnly
                End If

                'If a value is provided for the hidden in search collection, then use that.  Otherwise set the flag to true.
                If hstHiddenInSearch IsNot Nothing Then
                    If hstHiddenInSearch.Contains(colCurrentGridColumn.Key) Then
                        dr(gridColumnHiddenInSearchOrdinal) = hstHiddenInSearch(colCurrentGridColumn.Key)
                    Else
                        dr(gridColumnHiddenInSearchOrdinal) = True
                    End If
                Else
                    'If no value was passed in, then base this value off the current data column
                    Dim dcCurrent As DataColumn = dt.Columns(colCurrentGridColumn.Key)
                    Dim dHiddenInSearch As Boolean? = Common.Display.Properties.ColumnHiddenInSearch(dcCurrent)
                    If dHiddenInSearch.HasValue Then
                        dr(gridColumnHiddenInSearchOrdinal) = dHiddenInSearch.Value
                    Else
                        dr(gridColumnHiddenInSearchOrdinal) = DBNull.Value
                    End If
                End If

                dtSave.Rows.Add(dr)
            Next

            Dim modelSave As New Unique.Utilities.ModelState(sMaintenanceItemForSave)
            modelSave.HashTable("DataTable") = dtSave
            If lstProfilesToUpdate IsNot Nothing Then
                ' The profile list is attached only when one was given, so the Myself and
                ' Entire_System saves usually carry none.
                modelSave.HashTable("GUIDList") = lstProfilesToUpdate
            End If
            modelSave.HashTable("LoadOnDemand_DisplayKeyForSave") = displayKeyForSave
            ' True is returned once the save model has been handed on without an exception.
            WinController.TransferControl(modelSave)

            Return True
        Catch ex As Exception
            ' Errors are shown with the grid's form as the owner, and the caller receives False.
            DisplayMessage.ShowErrorForm(m_ultraGrid.FindForm, ex, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Warning, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Setting this list limits which column names ColumnVisibleDefault can report as visible.
    ''' </summary>
    Public Property LstLimitFieldVisibility() As List(Of String)
        Get
            Return m_lstLimitFieldVisibility
        End Get
        Set(ByVal value As List(Of String))
            m_lstLimitFieldVisibility = value
        End Set
    End Property
End Class
End Namespace

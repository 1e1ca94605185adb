' Edits the list of custom dropdown values for one table field, on top of the generic list/details
' form, using the CustomDropdown select, insert, update and delete actions. The table and field
' names given to the constructor are kept for the save step. The base class builds the grid tree
' controller, and this form keeps it in a WithEvents field so it can handle row events. Each newly
' added row is tied to its parent record through the GUID held in the primary band's initial model
' state. Before the base save runs, a FieldCustomization row marked IsDropDown is sent through
' WinController.TransferControl, and the list is saved only if that transfer succeeds.
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities
Imports CAIRS.ControlUtilities.UltraToolbar

Public Class FrmFieldCustomizationDropdown
    Inherits FrmGenericListDetails

    ''' <summary>
    ''' Assigned in CreateTreeController so that the controller's AfterRowAdded and BeforeCellUpdate
    ''' events reach the handlers on this form.
    ''' </summary>
    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    ' Form-level variables that define the parent field's characteristics
    Private Property TableName As String
    Private Property FieldName As String
    Private maxValueLimit As Integer?

    Public Sub New(bannerCaption As String, tableName As String, fieldName As String)
        ' ActionSet has to be Shared because it is evaluated inside the base constructor call,
        ' before this instance exists.
        MyBase.New(ActionSet(bannerCaption), True, True)
        InitializeComponent()
        Me.TableName = tableName
        Me.FieldName = fieldName

    End Sub

    ''' <summary>
    ''' Bundles the CustomDropdown action names with the caller's banner caption and the
    ''' configuration banner image.
    ''' </summary>
    Private Shared Function ActionSet(bannerCaption As String) As ControlUtilities.Generic.UniqueActionSet
        Dim returnVal As New ControlUtilities.Generic.UniqueActionSet("CustomDropdown.SELECT", Nothing, _
                           "CustomDropdown.INSERT", "CustomDropdown.UPDATE", "CustomDropdown.DELETE", bannerCaption)
        returnVal.ImageForBanner = My.Resources.Images.History_24_Configuration
        Return returnVal
    End Function

    Protected Overrides Function CreateTreeController(grid As Infragistics.Win.UltraWinGrid.UltraGrid, p_actionSet As ControlUtilities.Generic.UniqueActionSet) As GridTreeController.UniqueGridTreeController
        ' The base class still builds the controller; keeping the returned reference is what
        ' connects the Handles clauses below.
        m_treeController = MyBase.CreateTreeController(grid, p_actionSet)
        Return m_treeController
    End Function

    Private Sub m_treeController_AfterRowAdded(sender As Object, e As GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeController.AfterRowAdded
        ' The "GUID" entry in the primary band's initial model state is copied into
        ' CustomDropdownMainGUID, so every added value row points at the same parent dropdown
        ' record.
        Dim addedGUID As Guid = m_treeController.PrimaryBand.InitialModelState.HashTable("GUID")
        e.rowManagerForNewRow.UpdateFieldIfFound(Common.Schema.CustomDropdownFieldValues.Fields.CustomDropdownMainGUID.ToString, addedGUID)
    End Sub

    Protected Overrides Function SaveList_BeforeSave() As Boolean
        ' Ensure a matching record exists in the Settings.FieldCustomization table
        Dim ms As New Unique.Utilities.ModelState("FieldCustomization.Update.FromCopy")
        ' Builds a one-row DataSet with a fresh GUID, this form's table and field names and
        ' IsDropDown set to True, then sends it with the Is_Drop_Down field name.
        Dim FieldCustomizationTable As New Common.Helpers.Table.Settings.FieldCustomization
        FieldCustomizationTable.NewRow()
        FieldCustomizationTable.Values.GUID = Guid.NewGuid
        FieldCustomizationTable.Values.TableName = Me.TableName
        FieldCustomizationTable.Values.OriginalFieldName = Me.FieldName
        FieldCustomizationTable.Values.IsDropDown = True
        FieldCustomizationTable.AddCurrentRow()
        Dim ds As New DataSet
        ds.Tables.Add(FieldCustomizationTable.Table)
        ms.HashTable("DataSet") = ds
        ms.HashTable("Field_Name") = Common.Schema.FieldCustomization.Fields.Is_Drop_Down.ToString

        ' When the transfer returns False, the base save is skipped entirely.
        If Not WinController.TransferControl(ms, Me, True) Then Return False
        Return MyBase.SaveList_BeforeSave()
    End Function

    Private Sub m_TreeAfterCellUpdate(ByVal sender As Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.BeforeCellUpdateEventArgs) Handles m_treeController.BeforeCellUpdate

    End Sub


End Class

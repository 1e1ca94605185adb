' Edits an auto-number schema record: it keeps a MaskBuilder in step with the record's Mask field,
' shows a sample number parsed from the mask, and manages a grid of peer associations that link
' the record's component to other components. After the base form loads, the mask is rebuilt from
' the first display row, the sample is refreshed and the link grid is loaded asynchronously. Edits
' in the property grid or the mask part list funnel into RefreshMask, which writes the mask text
' back and re-parses it. Saving first validates the mask, then, after the base save, saves the
' link grid only when it has changes.
Option Explicit On
Option Strict On
Imports Unique
Imports Unique.CAIRS.Common.Actions
Imports Unique.DTO.Table.AutoNumberSchema
Imports Unique.Framework.AutoNumber.Model
Imports Unique.CAIRS.WPF.Element.Form

Partial Public Class FrmAutoNumberDetail
    Inherits CAIRS.FrmGenericEditDetails

    Public Sub New()
        MyBase.New(New AutoNumberSchema(), Nothing, False)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Must follow InitializeComponent, because the designer creates amcMaskProperties there;
        ' the base class then works through amcDetails for the display table, model state and
        ' field values.
        amcDetails = amcMaskProperties

        ' Changes made in the mask part list come back through MaskUpdatedByUser into RefreshMask.
        AddHandler MaskPartList1.MaskUpdated, AddressOf MaskUpdatedByUser
        FormLayoutVersion = 2
        FormLayoutUltraDockManager = UltraDockManager1
    End Sub

    ''' <summary>
    ''' Rebuilt on each load; being WithEvents, the Handles clauses below follow each new instance.
    ''' </summary>
    Private WithEvents m_treeLinkedComponents As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController
    Private m_autoNumberPeerAssociation As AutoNumberPeerAssociation

#Region "Document Header"
    Private m_maskBuilder As MaskBuilder
    ''' <summary>
    ''' Re-entry guard for RefreshMask, in case setting the Mask field or assigning the builder
    ''' raises an event that calls it again.
    ''' </summary>
    Private m_inRefresh As Boolean

#Region " Load Inherited Procedures"

    ''' <summary>
    ''' Requires at least one row in the display table; billing settings come from the model state
    ''' entry "Billing_CyclePlan", not from the row.
    ''' </summary>
    Private Function GetParseSettings() As ParseSettings
        Dim parseSettingsTransferItem As New Unique.CoreBase.DTO.Transfer.TransferFromDataSet(Of ParseSettings)
        Dim parseSettings = parseSettingsTransferItem.TransferFromDataRow(amcDetails.DisplayTable.Rows(0))
        parseSettings.OfficialBilling = DirectCast(amcDetails.ModelState.HashTable("Billing_CyclePlan"), Unique.Framework.ClassicBilling.CyclePlan.Model.BillingCyclePlanModel)
        Return parseSettings
    End Function

    ''' <summary>
    ''' The builder must exist before RefreshMask, which dereferences it; the base handler runs
    ''' last, after the mask and link grid are set up.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        Dim parseSettings = GetParseSettings()
        m_maskBuilder = New MaskBuilder(parseSettings.Mask)
        RefreshMask()
        LoadDetails_AfterLoad_LinkComponentIncrements()

        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)
    End Function

    Private Sub LoadDetails_AfterLoad_LinkComponentIncrements()


        ' Drops any controller from an earlier load so a reload does not leave two controllers
        ' bound to the same grid.
        Utilities.ObjectHelper.DestroyObject(m_treeLinkedComponents)

        Dim autoNumberPeerAssociationController As New CAIRS.ControlUtilities.Generic.UniqueActionSet(New AutoNumberPeerAssociation(), "Auto Number Peer Association")
        m_treeLinkedComponents = New CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController(grdLinkComponentIncrements.UltraGrid, autoNumberPeerAssociationController)
        m_treeLinkedComponents.UseLoadOnDemand = False
        ' The record's Component becomes the fixed "from" side, used both for new rows and for the
        ' duplicate checks.
        Dim modelDetails = CoreBase.DTO.Transfer.From.DataTable(Of Unique.DTO.Table.AutoNumberSchema.DTOBasic)(amcMaskProperties.DisplayTable)(0)
        m_componentFromType = CType(modelDetails.Component, Unique.DTO.Table.AutoNumberSchema.Component)
        ' OR group, so a record whose component is 3 loads every link with From_Component = 3 or
        ' To_Component = 3.
        Dim treeSearchGroup As New Utilities.Search.Group(Utilities.Search.SearchOperator.OR)
        treeSearchGroup.AddItemToSearch(New Utilities.Search.Item("From_Component", "=", m_componentFromType, DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))
        treeSearchGroup.AddItemToSearch(New Utilities.Search.Item("To_Component", "=", m_componentFromType, DbType.Byte, "", Utilities.Search.SimpleSqlFunctionType.None))

        Dim searchModelState As New List(Of Utilities.UniqueModelStateItem)
        searchModelState.Add(New Utilities.UniqueModelStateItem("SearchController_SearchGroup", treeSearchGroup, DbType.Object, False))
        ' Loads asynchronously, so the grid may still be empty, and IsDataInitialized false, for a
        ' while after the form shows.
        m_treeLinkedComponents.LoadDataAsync(searchModelState)
    End Sub

    Private m_componentFromType As Unique.DTO.Table.AutoNumberSchema.Component
    Private Sub m_treeLinkedComponents_AfterRowAdded(ByVal sender As System.Object, ByVal e As ControlUtilities.GridTreeController.UniqueGridTreeController.AfterRowAddedEventArgs) Handles m_treeLinkedComponents.AfterRowAdded
        ' New rows are pre-filled with the record's own component as their "from" side.
        e.rowManagerForNewRow.UpdateFieldIfFound(Unique.CAIRS.Common.Schema.AutoNumberPeerAssociation.Fields.From_Component.ToString, m_componentFromType)
    End Sub

    Private Sub m_treeLinkedComponents_AfterCellDataUpdated(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinDataSource.CellDataUpdatingEventArgs) Handles m_treeLinkedComponents.AfterCellDataUpdated
        Dim columnName = e.Column.Key
        Dim componentTo As Unique.DTO.Table.AutoNumberSchema.Component
        ' Only changes to To_Component are validated; every other column edit leaves the handler.
        Select Case columnName
            Case "To_Component"
                componentTo = CType(e.NewValue, Unique.DTO.Table.AutoNumberSchema.Component)
            Case Else
                Exit Sub
        End Select
        Dim rowMan As ControlUtilities.GridTreeController.UniqueRowManager = CType(e.Row.Tag, ControlUtilities.GridTreeController.UniqueRowManager)
        ' Compares the edited value against every row. The edited row itself is rejected if it
        ' links a component to itself. Any other row is rejected as a duplicate if it holds the
        ' same pair in either direction: with the record's component A and a new target B, an
        ' existing A→B or B→A row triggers the message.
        For Each gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow In grdLinkComponentIncrements.uGrid.Rows
            Dim componentFrom = CType(gridRow.Cells("From_Component").Value, Unique.DTO.Table.AutoNumberSchema.Component)
            Dim componentTo2 = CType(gridRow.Cells("To_Component").Value, Unique.DTO.Table.AutoNumberSchema.Component)
            If gridRow.Index = rowMan.RelatedGridRow.Index Then
                If componentFrom = componentTo2 Then
                    MsgBox("Cannot link component to itself")
                    ' A newly added row just has its target cleared, while an existing row is
                    ' reverted through RejectChanges, which restores all its fields to their last
                    ' accepted values.
                    If rowMan.RelatedDataRow.RowState = DataRowState.Added Then
                        rowMan.RelatedDataRow.Item("To_Component") = System.DBNull.Value
                    Else
                        rowMan.RelatedDataRow.RejectChanges()
                    End If
                    Exit For
                End If
            ElseIf (m_componentFromType = componentFrom) AndAlso (componentTo = componentTo2) Then
                MsgBox("Linked relationship already exists")
                If rowMan.RelatedDataRow.RowState = DataRowState.Added Then
                    rowMan.RelatedDataRow.Item("To_Component") = System.DBNull.Value
                Else
                    rowMan.RelatedDataRow.RejectChanges()
                End If
                Exit For
            ElseIf (m_componentFromType = componentTo2) AndAlso (componentTo = componentFrom) Then
                MsgBox("Linked relationship already exists")
                If rowMan.RelatedDataRow.RowState = DataRowState.Added Then
                    rowMan.RelatedDataRow.Item("To_Component") = System.DBNull.Value
                Else
                    rowMan.RelatedDataRow.RejectChanges()
                End If
                Exit For
            End If
        Next
    End Sub

#End Region

#Region " Save Inherited Procedures"

    ''' <summary>
    ''' Runs after the base record is saved; if the link save fails, False is returned and the base
    ''' after-save step is skipped.
    ''' </summary>
    Protected Overrides Function SaveDetails_AfterSave() As Boolean
        If Not SaveDataRelatedLinkedComponents() Then Return False
        Return MyBase.SaveDetails_AfterSave()
    End Function

    Private Function SaveDataRelatedLinkedComponents() As Boolean
        ' Nothing is saved while the grid is unloaded or unchanged; the result then counts as
        ' success.
        If Not HasChangesRelatedLinkedComponents() Then Return True
        Return m_treeLinkedComponents.SaveData
    End Function

    Private Function HasChangesRelatedLinkedComponents() As Boolean
        ' The controller is Nothing before the first load and uninitialised while its async load
        ' is pending; neither case counts as a change.
        If IsNothing(m_treeLinkedComponents) Then Return False
        If Not m_treeLinkedComponents.IsDataInitialized Then Return False
        Return m_treeLinkedComponents.HasChanges
    End Function


    ''' <summary>
    ''' Includes link grid edits, so unsaved-change checks also see changes made only in that grid.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If HasChangesRelatedLinkedComponents() Then Return True
            Return MyBase.HasChanges
        End Get
    End Property

#End Region

    Protected Overrides Function SaveDetails_ValidateCustomData() As Boolean
        Try
            ' Validate signals an invalid mask by throwing; the exception is wrapped, shown to the
            ' user, and the save is stopped.
            m_maskBuilder.Validate()
        Catch ex As Exception
            DisplayMessage.ShowErrorForm(Me, New Utilities.UniqueException("This mask cannot be saved because it is not valid.", ex), Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, "")
            Return False
        End Try
        Return MyBase.SaveDetails_ValidateCustomData()
    End Function

#End Region

    ''' <summary>
    ''' Returns True only when the key names a mask part the builder recognises; otherwise False, so
    ''' the caller can handle the action.
    ''' </summary>
    Friend Function ManageCustomActions(ByVal key As String) As Boolean
        Dim handled As Boolean
        If m_maskBuilder.IsValidMaskPart(key) Then
            AddMaskPart(key)
            handled = True
        Else

        End If
        Return handled
    End Function


    ''' <summary>
    ''' Parts without options are appended as returned by GetPart. For parts with options,
    ''' cancelling the choice or leaving the text prompt empty returns before anything is appended.
    ''' </summary>
    Private Sub AddMaskPart(ByVal key As String)
        Dim maskPart = m_maskBuilder.GetPart(key, True)
        If maskPart.Options.Any Then
            Dim maskOption = SelectMaskOption(maskPart)
            If maskOption Is Nothing Then Return
            If maskOption.RequiresRawTextInput Then
                Dim newText As String = GetTextForMaskOption(maskPart.Options.First)
                If String.IsNullOrEmpty(newText) Then Return
                maskPart.SetRawText(newText)
            Else
                maskPart.SetRawText(maskOption.MaskPart)
            End If
        End If
        m_maskBuilder.Append(maskPart)
        RefreshMask()
    End Sub

    ''' <summary>
    ''' Pushes the builder to the part list, writes its mask text to the Mask field only when it
    ''' differs, then parses a sample number for display.
    ''' </summary>
    Private Sub RefreshMask()
        If m_inRefresh Then Return
        Try
            m_inRefresh = True
            MaskPartList1.MaskBuilder = m_maskBuilder
            Dim maskInDetail = Utilities.StringManip.ObjectToString(amcDetails.CurrentFieldValue("Mask"))
            Dim newMask = m_maskBuilder.MaskText
            If maskInDetail <> newMask Then amcDetails.CurrentFieldValue("Mask") = newMask
            Dim parseSettings = GetParseSettings()
            Dim parseArgs = New ParseArgs(parseSettings.AutoNumberType)
            ' Fixed placeholder strings, so the sample shows where each value would appear in a
            ' generated number.
            parseArgs.OrgName = "OrgName"
            parseArgs.EquipmentServiceName = "EquipmentServiceName"
            parseArgs.EquipmentSerialNumber = "EquipmentSerialNumber"
            parseArgs.EquipmentPropertyIdentifier = "EquipmentPropertyIdentifier"
            txtExample.Text = m_maskBuilder.Parse(parseArgs, parseSettings)
            OnMaskRefreshed()
        Catch ex As Exception
            ' Parse or settings failures are shown in the sample box instead of being raised, so
            ' an incomplete mask does not interrupt editing.
            txtExample.Text = ex.Message & ControlChars.NewLine & "--------------- Details ---------------" & ControlChars.NewLine & ex.ToString
        Finally
            ' Reset in Finally so an exception cannot leave later refreshes blocked.
            m_inRefresh = False
        End Try
    End Sub

#Region "Events"

    ''' <summary>
    ''' Raised only after a refresh that completes without error, carrying the current builder.
    ''' </summary>
    Public Event MaskRefreshed(ByVal sender As Object, ByVal e As MaskRefreshedEventArgs)

    Private Sub OnMaskRefreshed()
        Dim eArgs = New MaskRefreshedEventArgs()
        eArgs.MaskBuilder = m_maskBuilder
        RaiseEvent MaskRefreshed(Me, eArgs)

    End Sub

#End Region

#Region "Mask Management"

    Public Class MaskRefreshedEventArgs
        Inherits System.EventArgs
        Public Property MaskBuilder() As MaskBuilder
    End Class

    ''' <summary>
    ''' A single option is returned without showing a dialog; cancelling the dialog returns Nothing.
    ''' </summary>
    Private Function SelectOldMaskOption(ByVal options As List(Of Unique.Framework.AutoNumber.Model.Parts.Option)) As Unique.Framework.AutoNumber.Model.Parts.Option
        If options.Count = 1 Then Return options.First
        Using frmSelectOption As New FrmOptionSet
            Dim selectedOption = frmSelectOption.ShowSelectOption(Me, MaskOptionsToDialogOptions(options))
            If selectedOption Is Nothing Then Return Nothing
            Dim selectedMaskOption = CType(selectedOption.DataValue, Unique.Framework.AutoNumber.Model.Parts.Option)
            Return selectedMaskOption
        End Using
    End Function

    ''' <summary>
    ''' Same choice through the WPF option dialog, placed relative to the main form and showing the
    ''' part's help text; one option skips the dialog, cancel returns Nothing.
    ''' </summary>
    Private Function SelectMaskOption(ByVal maskPart As Parts.IMaskPart) As Unique.Framework.AutoNumber.Model.Parts.Option
        Dim options = maskPart.Options
        If options.Count = 1 Then Return options.First
        Dim optionSetItems = New List(Of Model.OptionSet.OptionSetItem)(options.Count)
        For Each maskOption In options
            optionSetItems.Add(New Model.OptionSet.OptionSetItem(maskOption, maskOption.Description))
        Next
        Dim frmSelectOption As New Unique.CAIRS.WPF.Element.Form.FrmOptionSet()
        Main.PositionToMainForm(frmSelectOption)
        Dim selectedItem = frmSelectOption.ShowOptions(optionSetItems, maskPart.UserHelpText)
        If selectedItem Is Nothing Then Return Nothing
        Return CType(selectedItem.Value, Parts.Option)
    End Function

    Private Function MaskOptionsToDialogOptions(ByVal options As List(Of Unique.Framework.AutoNumber.Model.Parts.Option)) As FrmOptionSet.OptionItem()
        Dim frmOptionItems As New List(Of FrmOptionSet.OptionItem)(options.Count)
        For Each maskOption In options
            frmOptionItems.Add(New FrmOptionSet.OptionItem(maskOption, maskOption.Description))
        Next
        Return frmOptionItems.ToArray
    End Function

    ''' <summary>
    ''' The prompt starts empty and returns whatever the user typed; AddMaskPart treats an empty
    ''' reply as cancel.
    ''' </summary>
    Private Function GetTextForMaskOption(ByVal maskOption As Unique.Framework.AutoNumber.Model.Parts.Option) As String
        Return frmReplyBox.ShowGetReply("Enter text for mask part.", maskOption.Description, String.Empty)
    End Function

#End Region

    ''' <summary>
    ''' Any property edit can change the parse settings, such as the auto-number type, so the sample
    ''' is rebuilt.
    ''' </summary>
    Private Sub amcMaskProperties_GridAfterCellUpdate(ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles amcMaskProperties.GridAfterCellUpdate
        RefreshMask()
    End Sub

    Private Sub MaskUpdatedByUser(ByVal sender As Object, ByVal e As System.EventArgs)
        RefreshMask()
    End Sub

End Class

' Binds the assigned equipment and services grid of one billed assignment to a filtered data set,
' and keeps each row's dependent fields consistent while the user edits. The base manager gets the
' data set from CreateBindingObject. New rows get defaults in BeforeRowInsert, and cell edits
' arrive through AfterTargetCellUpdate, which clears or fills related fields and recomputes totals
' as cost times quantity. Dropdowns for equipment name, part name, serial number and other lookup
' columns load when a cell is activated. A command does the loading, and its AsyncCommandEnded
' handler pushes the returned table into the grid. The m_last fields record the filter behind the
' latest serial-number load, so activating that cell reloads it only when the filter has changed
' or nothing is loaded.
Option Explicit On
Option Strict On
Imports System.ComponentModel
Imports Unique.CoreBase.Binding.General
Imports Unique.CoreBase.Binding.General.BindingTools.Dropdown
Imports Unique.CoreBase.Binding.ADONet
Imports System.Windows.Forms
Imports System.Data
Imports Unique.CoreBase.Binding.ADONet.BindingTools
Imports Unique.CoreBase.Root.Events
Imports Unique.CAIRS.Common.Helpers.Table
Imports Unique.CAIRS.Common.Helpers.Table.Billing
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema.Customization
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.Utility
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Interfaces
Imports Unique.CAIRS.Common.Display
Imports Unique.CoreBase.Root
Imports CAIRS.UIHelper.General.Dropdown
Imports Unique.CoreBase.Root.Interfaces

Namespace UIHelper.AssignedEquipment
Public Class EquipmentBindingManager
    Inherits DataSourceManager

#Region " Declarations "
    ''' <summary>
    ''' Parent billed assignment for every row in the grid. An empty value makes BeforeRowInsert
    ''' cancel new rows.
    ''' </summary>
    Private m_billedAssignmentGuid As Guid
    ''' <summary>
    ''' Created by CreateBindingObject and disposed in Dispose. It is declared WithEvents so that
    ''' m_dataSource_BeforeRowInsert receives its BeforeRowInsert event.
    ''' </summary>
    Private WithEvents m_dataSource As EquipmentFilteredDataSet
    ''' <summary>
    ''' Equipment, type and site values used for the most recent serial-number dropdown request.
    ''' They are shared by all rows, so moving to a row with different values forces a reload.
    ''' </summary>
    Private m_lastEquipGuid As Guid
    Private m_lastTypeGuid As Guid
    Private m_lastSiteGuid As Guid
#End Region

    ''' <summary>
    ''' The guid goes through the property setter. Before binding, m_dataSource is still Nothing, so
    ''' the value is only stored here and is copied in later by CreateBindingObject.
    ''' </summary>
    Public Sub New(ByVal p_billedAssignmentGuid As Guid)
        MyBase.New("Equipment and Services")
        Me.BilledAssignmentGuid = p_billedAssignmentGuid
    End Sub

    ''' <summary>
    ''' Parent billed assignment. Setting it after binding also pushes the value into the data set.
    ''' </summary>
    Public Property BilledAssignmentGuid() As Guid
        Get
            Return m_billedAssignmentGuid
        End Get
        Set(ByVal value As Guid)
            m_billedAssignmentGuid = value

            ' An empty guid is stored locally but never pushed. A data set that already has a real
            ' assignment keeps it when this property is set to Guid.Empty.
            If m_dataSource IsNot Nothing AndAlso Not m_billedAssignmentGuid = Guid.Empty Then
                m_dataSource.BilledAssignmentGuid = m_billedAssignmentGuid
            End If
        End Set
    End Property

    ''' <summary>
    ''' Called by the base manager to create the bound data set. It keeps a reference for event
    ''' handling and filtering, and hands over the assignment guid that may have been set before
    ''' this point.
    ''' </summary>
    Protected Overrides Function CreateBindingObject() As Unique.CoreBase.Binding.ADONet.FilteredDatasetBase(Of Unique.CoreBase.Binding.ADONet.FilteredRow)
        m_dataSource = New EquipmentFilteredDataSet(DsData)
        m_dataSource.BilledAssignmentGuid = BilledAssignmentGuid
        Return m_dataSource
    End Function

    ''' <summary>
    ''' True once CreateBindingObject has run. Callers can check this before FilterDisplay, which
    ''' dereferences m_dataSource without a null check.
    ''' </summary>
    Public ReadOnly Property IsBound() As Boolean
        Get
            Return (Not m_dataSource Is Nothing)
        End Get
    End Property

    ''' <summary>
    ''' Passes the show option, the equipment and services switches and the active assignment
    ''' straight to the data set. It throws NullReferenceException if called before binding.
    ''' </summary>
    Public Sub FilterDisplay(ByVal selectedShowOption As String, _
                             ByVal showEquipment As Boolean, _
                             ByVal showServices As Boolean, _
                             ByVal activeBilledAssn As Guid)

        m_dataSource.FilterDisplay(selectedShowOption, showEquipment, showServices, activeBilledAssn)
    End Sub

#Region " AddNewRow "

    ''' <summary>
    ''' Fires before the data set adds a row. With no billed assignment the insert is cancelled.
    ''' Otherwise the new row is pre-filled so that required links and defaults exist before the
    ''' user types.
    ''' </summary>
    Private Sub m_dataSource_BeforeRowInsert(ByVal sender As Object, ByVal e As Unique.CoreBase.Binding.ADONet.BeforeRowInsertEventArgs) Handles m_dataSource.BeforeRowInsert
        If m_dataSource.BilledAssignmentGuid = Guid.Empty Then
            ' This in now the new row directly inserted into the grid.
            e.Cancel = True
        Else
            ' Set some default values on this new row
            Dim itemAssignedHelper As BillableItemAssignedList = GetListHelperForTargetRow(e.NewRow.ViewRow.Row)
            ' Quantity starts at 1, so a cost chosen later gives a total equal to that cost until
            ' the quantity is changed.
            itemAssignedHelper.Values.Quantity = 1
            itemAssignedHelper.Values.BilledAssignmentGUID = m_dataSource.BilledAssignmentGuid

            ' The system setting defaults to True when it is not configured, so the install date
            ' is filled with today's date unless the setting turns it off.
            If Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Auto Fill Install Date for new Assigned Equipment and Services", True) Then
                itemAssignedHelper.Values.InstallDate = Now.Date
            End If

            ' We want empty instead of either of the preloaded types.
            itemAssignedHelper.Values.ReturnPolicy = Unique.DTO.Table.EquipmentServiceMain.ReturnPolicy.Empty
            itemAssignedHelper.Values.InventoryPolicy = EquipmentServiceType.InventoryPolicy.Empty

            ' FrmMain is optional. Without it, the site and work order stay unset, and the site
            ' dropdown starts empty for this row.
            If FrmMain IsNot Nothing Then
                itemAssignedHelper.Values.SiteGUID = FrmMain.SiteGuidSelected
                itemAssignedHelper.Values.WorkOrderGUID = FrmMain.WorkOrderGuidSelected
            End If
        End If
    End Sub
#End Region

#Region " Get list helper for target row "

    ''' <summary>
    ''' Wraps a data row in a list helper whose CurrentRow is that row, so every read or write
    ''' through Values goes to that single row.
    ''' </summary>
    Private Function GetListHelperForTargetRow(ByVal relatedDataRow As DataRow) As BillableItemAssignedList
        Dim listObj As New BillableItemAssignedList(relatedDataRow.Table)
        listObj.CurrentRow = relatedDataRow
        Return listObj
    End Function

    ''' <summary>
    ''' Grid rows may wrap their data row in sorting or filtering sources. ListObjectRelatedDataRow
    ''' unwraps the list object to the underlying DataRow before the helper is built.
    ''' </summary>
    Private Function GetListHelperForTargetRow(ByVal targetRow As ITargetRow) As BillableItemAssignedList
        'Get the datarow bound to the targetrow handles the situation when the data source could be 
        'bound directly or wrapped in a sorter or filter source. 
        Dim ug As New ControlUtilities.WinGridUtility.UltraGridHelper
        Dim targetDtr As DataRow = ControlUtilities.WinGridUtility.UltraGridHelper.ListObjectRelatedDataRow(targetRow.ListObject, True)

        Return GetListHelperForTargetRow(targetDtr)
    End Function

#End Region

#Region " Update Related Fields back in Grid, No SQL "

    ''' <summary>
    ''' Central reaction to a committed cell edit. The edited column picks a handler that updates
    ''' linked fields in the same row, all in memory. Any server work is limited to reloading
    ''' dropdowns.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargetCellUpdate(ByVal sender As Object, ByVal e As TargetCellUpdatedEventArgs) Handles Me.AfterTargetCellUpdate
        Dim listHelper As BillableItemAssignedList = GetListHelperForTargetRow(e.TargetRow)
        Select Case e.ColumnName
            ' A type chosen directly by the user clears name, part, serial and costs
            ' (blankRelatedFields True), because they may not belong to the new type.
            Case listHelper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID)
                EquipmentBindingManager_AfterTargetCellUpdate_UpdateEquipmentType(listHelper, e, True)
            ' Equipment name and part name both hold the same cost guid, so the value chosen in
            ' either column is written to the matching field before the dropdown row's data fills
            ' the rest.
            Case listHelper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID)
                listHelper.Values.BillableCostGUID = GuidHelper.ObjectToGuid(e.NewValue)
                EquipmentBindingManager_AfterTargetCellUpdate_AfterEquipmentNameUpdate(listHelper, e)
            Case listHelper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID)
                listHelper.Values.PartNameGUID = GuidHelper.ObjectToGuid(e.NewValue)
                EquipmentBindingManager_AfterTargetCellUpdate_AfterEquipmentNameUpdate(listHelper, e)
            ' For example, quantity 3 with a one-time cost of 12.50 and no recurring cost gives a
            ' total one-time cost of 37.50 and a total recurring cost of Nothing.
            Case listHelper.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.Quantity)
                UpdateCostsForNewQuantity(listHelper.Values, ConvHelper.TryDecimal(e.NewValue, 1))
            Case listHelper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost)
                UpdateRelatedFieldsForNewOneTimeCost(listHelper.Values, ConvHelper.TryDecimal(e.NewValue))
            Case listHelper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost)
                UpdateRelatedFieldsForNewRecurringCost(listHelper.Values, ConvHelper.TryDecimal(e.NewValue))
            Case listHelper.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)
                EquipmentBindingManager_AfterTargetCellUpdate_AfterSerialNumberUpdate(listHelper, e)
            Case listHelper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID)
                EquipmentBindingManager_AfterTargetCellUpdate_AfterSiteGuidUpdate(listHelper, e)
        End Select

        ' Runs after every edit, handled or not, so the row's required-field errors always match
        ' its latest values.
        Dim targetList As IFilteredRow = TryCast(e.TargetRow.ListObject, IFilteredRow)
        If targetList IsNot Nothing Then
            targetList.SetRequiredFieldErrors()
        End If
    End Sub

    ''' <summary>
    ''' Changing the site only matters when a dropdown row came with the edit. Equipment lists
    ''' depend on site, so both dropdowns are reloaded and the serial number is cleared before its
    ''' dropdown is reloaded for the new site.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargetCellUpdate_AfterSiteGuidUpdate(ByVal helperAssigned As BillableItemAssignedList, _
                                                                                  ByVal e As TargetCellUpdatedEventArgs)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        ' Site selected, Update Equipment Name, Part Name, and Serial Numbers
        UpdateDropdownEquipmentNameAndPartName(e.TargetRow, helperAssigned)
        helperAssigned.Values.BillableItemGUID = System.Guid.Empty
        UpdateDropdownSerialNumber(e.TargetRow, helperAssigned)
    End Sub

    ''' <summary>
    ''' A chosen serial number carries its whole equipment record in the dropdown row. Type is
    ''' applied first so that the later name and cost steps are not overwritten. Cost columns are
    ''' looked up with the equipment-main schema, and serial and property columns with the item
    ''' schema.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargetCellUpdate_AfterSerialNumberUpdate(ByVal helperAssigned As BillableItemAssignedList, _
                                                                                      ByVal e As TargetCellUpdatedEventArgs)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim schCost As New EquipmentServiceMain
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeEquipmentTypeFromDropdown(e, helperAssigned, schCost)

        EquipmentBindingManager_AfterTargerCellUpdate__ChangeEquipmentNameAndPartNameFromDropdown(e, helperAssigned)
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeOneTimeCostFromDropdown(e, helperAssigned, schCost)
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeRecurringCostFromDropdown(e, helperAssigned, schCost)

        Dim schItem As New EquipmentServiceItem
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeSerialNumberFromDropdown(e, helperAssigned, schItem)
        EquipmentBindingManager_AfterTargerCellUpdate__ChangePropertyIDFromDropdown(e, helperAssigned, schItem)
    End Sub

    ''' <summary>
    ''' Blanking is off in the type step here, so the name the user just chose stays. Costs come
    ''' from the same dropdown row. Last, the serial number is picked or generated from that row.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargetCellUpdate_AfterEquipmentNameUpdate(ByVal helperAssigned As BillableItemAssignedList, ByVal e As TargetCellUpdatedEventArgs)
        ' Equipment Name changed, Update Part Name, Serial Numbers, Equipment Type, Costs
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim schCost As New EquipmentServiceMain
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeEquipmentTypeFromDropdown(e, helperAssigned, schCost)
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeOneTimeCostFromDropdown(e, helperAssigned, schCost)
        EquipmentBindingManager_AfterTargerCellUpdate__ChangeRecurringCostFromDropdown(e, helperAssigned, schCost)
        EquipmentBindingManager_AfterTargetCellUpdate_AfterEquipmentNameUpdate_ChangeSerialNumberFromDropdown(helperAssigned, e)
    End Sub


#Region " 2013-12-19 ... Process when a value changes "

    ''' <summary>
    ''' Runs only when the dropdown row has a type column. It copies the type guid into the row and
    ''' refreshes IsServiceType and AllowCostAdjustment without clearing the other fields.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargerCellUpdate__ChangeEquipmentTypeFromDropdown(ByVal e As TargetCellUpdatedEventArgs, _
                                                                                               ByVal helperAssigned As BillableItemAssignedList, _
                                                                                               ByVal schCost As EquipmentServiceMain)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        ' Equipment Type changed, Update the dropdowns, blank all related fields
        Dim colName As String = schCost.Fn(EquipmentServiceMain.Fields.EquipmentServiceTypeGUID)
        If e.RelatedDropdownData.HasColumn(colName) Then
            helperAssigned.Values.BillableCostTypeGUID = GuidHelper.ObjectToGuid(e.RelatedDropdownData.GetValue(colName))
            EquipmentBindingManager_AfterTargetCellUpdate_UpdateEquipmentType(helperAssigned, e, False)
        End If
    End Sub

    ''' <summary>
    ''' One guid from the dropdown row fills both the equipment-name and part-name fields. Their
    ''' dropdown lists are then reloaded for the row's current type and site so the new value can be
    ''' shown.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargerCellUpdate__ChangeEquipmentNameAndPartNameFromDropdown(ByVal e As TargetCellUpdatedEventArgs, ByVal helperAssigned As BillableItemAssignedList)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim colName As String = EquipmentServiceItem.Fields.EquipmentServiceMainGUID.ToString()
        If e.RelatedDropdownData.HasColumn(colName) Then
            Dim tmpGuid As Guid
            tmpGuid = GuidHelper.ObjectToGuid(e.RelatedDropdownData.GetValue(colName))
            helperAssigned.Values.BillableCostGUID = tmpGuid
            helperAssigned.Values.PartNameGUID = tmpGuid
            UpdateDropdownEquipmentNameAndPartName(e.TargetRow, helperAssigned)
        End If
    End Sub

    ''' <summary>
    ''' Copies the serial text from the chosen dropdown row when that column is present. A missing
    ''' column leaves the current serial text as it is.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargerCellUpdate__ChangeSerialNumberFromDropdown(ByVal e As TargetCellUpdatedEventArgs, _
                                                                                              ByVal helperAssigned As BillableItemAssignedList, _
                                                                                              ByVal schItem As EquipmentServiceItem)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim colName As String = schItem.Fn(EquipmentServiceItem.Fields.Serial_Number)
        If e.RelatedDropdownData.HasColumn(colName) Then
            Dim tmpSerial As String
            tmpSerial = StringManip.ObjectToString(e.RelatedDropdownData.GetValue(colName))
            helperAssigned.Values.SerialNumber = tmpSerial

        End If
    End Sub




    ''' <summary>
    ''' Copies the property identifier from the chosen dropdown row when that column is present.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargerCellUpdate__ChangePropertyIDFromDropdown(ByVal e As TargetCellUpdatedEventArgs, _
                                                                                            ByVal helperAssigned As BillableItemAssignedList, _
                                                                                            ByVal schItem As EquipmentServiceItem)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim colName As String = schItem.Fn(EquipmentServiceItem.Fields.Property_Identifier)
        If e.RelatedDropdownData.HasColumn(colName) Then
            Dim tmpPropId As String
            tmpPropId = StringManip.ObjectToString(e.RelatedDropdownData.GetValue(colName))
            helperAssigned.Values.PropertyID = tmpPropId
        End If
    End Sub

    ''' <summary>
    ''' Sets the unit one-time cost from the dropdown row and recomputes its total with the row's
    ''' quantity. A value that is not numeric reaches UpdateRelatedFieldsForNewOneTimeCost as
    ''' whatever TryDecimal returns.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargerCellUpdate__ChangeOneTimeCostFromDropdown(ByVal e As TargetCellUpdatedEventArgs, _
                                                                           ByVal helperAssigned As BillableItemAssignedList, _
                                                                           ByVal schCost As EquipmentServiceMain)

        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim colName As String = schCost.Fn(EquipmentServiceMain.Fields.One_Time_Cost)
        If e.RelatedDropdownData.HasColumn(colName) Then
            Dim tmpCost As Decimal?
            tmpCost = ConvHelper.TryDecimal(e.RelatedDropdownData.GetValue(colName))
            UpdateRelatedFieldsForNewOneTimeCost(helperAssigned.Values, tmpCost)
        End If
    End Sub

    ''' <summary>
    ''' Same as the one-time case, but for the recurring cost and its total.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargerCellUpdate__ChangeRecurringCostFromDropdown(ByVal e As TargetCellUpdatedEventArgs, _
                                                                                               ByVal helperAssigned As BillableItemAssignedList, _
                                                                                               ByVal schCost As EquipmentServiceMain)

        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim colName As String = schCost.Fn(EquipmentServiceMain.Fields.Recurring_Cost)
        If e.RelatedDropdownData.HasColumn(colName) Then
            Dim tmpCost As Decimal?
            tmpCost = ConvHelper.TryDecimal(e.RelatedDropdownData.GetValue(colName))
            UpdateRelatedFieldsForNewRecurringCost(helperAssigned.Values, tmpCost)
        End If
    End Sub

    ''' <summary>
    ''' Chooses the serial number that follows from a newly chosen equipment name, and forces the
    ''' serial cell to show it.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargetCellUpdate_AfterEquipmentNameUpdate_ChangeSerialNumberFromDropdown(ByVal helperAssigned As BillableItemAssignedList, ByVal e As TargetCellUpdatedEventArgs)
        If e.RelatedDropdownData Is Nothing Then
            Exit Sub
        End If

        Dim schItem As New EquipmentServiceItem

        ' Without a serial guid column in the dropdown row, the serial field is left untouched.
        If e.RelatedDropdownData.HasColumn(schItem.FnDropdownSerialNumberGuid) Then
            ' Equipment Name selected, Update Serial Numbers
            Dim serialNumGuid As Guid = GuidHelper.ObjectToGuid(e.RelatedDropdownData.GetValue(schItem.FnDropdownSerialNumberGuid))
            Dim serialNumValue As String = StringManip.ObjectToString(e.RelatedDropdownData.GetValue(schItem.Fn(EquipmentServiceItem.Fields.Serial_Number)))
            ' If the equipment has no serial item and its type tracks inventory, the serial stays
            ' blank for the user to pick. With an Empty inventory policy, a new guid is made
            ' instead and shown as "(Generate Automatically)".
            If serialNumGuid = Guid.Empty Then
                If helperAssigned.Values.InventoryPolicy <> EquipmentServiceType.InventoryPolicy.Empty Then
                    ' Blank the serial number
                    helperAssigned.Values.BillableItemGUID = System.Guid.Empty
                    Return
                Else
                    serialNumGuid = Guid.NewGuid()
                    serialNumValue = "(Generate Automatically)"
                End If
            ElseIf serialNumValue = String.Empty Then
                serialNumValue = "(none)"
            End If

            ' Need to update the selection in the serial number dropdown or create a new dropdown if does not exist yet.
            Dim schDrop As New Unique.CAIRS.Common.Schema.Utility.DropdownTableStandard
            ' A one-row dropdown table holding just the chosen value is enough for the grid to
            ' show the text for the guid written below, without a server round trip.
            Dim dtDrop As DataTable = Unique.CAIRS.Common.Schema.Helpers.Utility.GetDataTableFromSchema(schDrop)
            schDrop.AddToTable(dtDrop, serialNumGuid, serialNumValue)
            Dim serialColName As String = helperAssigned.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)

            Dim newArg As New UpdateTargetCellDropdownEventArgs(e.TargetRow, serialColName)
            newArg.DropdownData = dtDrop
            Me.TargetControl.UpdateTargetCellDropdown(Me, newArg)
            ' The guid is written after the dropdown holds it, so the cell can display the
            ' matching text.
            helperAssigned.Values.BillableItemGUID = serialNumGuid
        End If
    End Sub

    ''' <summary>
    ''' Shared by direct type edits (blankRelatedFields True) and types taken from a dropdown row
    ''' (False). Both paths refresh the service and cost-adjustment flags from the type dropdown
    ''' table already loaded in DsData.
    ''' </summary>
    Private Sub EquipmentBindingManager_AfterTargetCellUpdate_UpdateEquipmentType(ByVal helper As BillableItemAssignedList, ByVal e As TargetCellUpdatedEventArgs, ByVal blankRelatedFields As Boolean)
        ' Equipment Type selected, Update values, Update Equipment Name, Part Name, Serial Numbers, Costs
        Dim dtDrop As DataTable = DsData.Tables(Unique.CAIRS.Common.Display.Properties.DropDownTableName(helper.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID)))
        ' If the type guid is not in that table, both lookups return False. The cost cells then
        ' refuse activation in BeforeTargetCellActivate.
        Dim billCostTypeGuid As Guid = helper.Values.BillableCostTypeGUID
        ' Need to see if if this selection is a service type
        helper.Values.IsServiceType = GetIsServiceType(billCostTypeGuid, dtDrop)
        helper.Values.AllowCostAdjustment = GetAllowCostAdjustment(billCostTypeGuid, dtDrop)
        If blankRelatedFields Then
            ' Blank all related fields except Quantity
            helper.Values.BillableCostGUID = Guid.Empty
            helper.Values.PartNameGUID = Guid.Empty
            helper.Values.BillableItemGUID = Guid.Empty
            ' Adjusted costs are cleared, and unit costs and totals are set to Nothing.
            ' UpdateRelatedFields sets each total to Nothing when the cost is Nothing.
            helper.Values.AdjustedOneTimeCost = Nothing
            helper.Values.AdjustedRecurringCost = Nothing
            UpdateRelatedFieldsForNewOneTimeCost(helper.Values, Nothing)
            UpdateRelatedFieldsForNewRecurringCost(helper.Values, Nothing)
            ' The name and part lists depend on type, so they are reloaded. The serial list
            ' reloads later, on activation, because NeedToUpdateSerialNumberDropdown sees the type
            ' differ from m_lastTypeGuid.
            UpdateDropdownEquipmentNameAndPartName(e.TargetRow, helper)
        End If
    End Sub

#End Region

#Region " Update Equipment Name and Part Name Dropdown "

    ''' <summary>
    ''' Asks the server for equipment names and part names filtered by the row's type and site. Both
    ''' cells show a loading indicator until UpdateDropdownEquipmentNameAndPartName_AfterLoad fills
    ''' them from the one result.
    ''' </summary>
    Private Sub UpdateDropdownEquipmentNameAndPartName(ByVal targetRow As ITargetRow, ByVal helpAssigned As BillableItemAssignedList)
        ' What invokes this command
        Dim cmdDropdown As New UpdateSpecialDropdownCommand(targetRow, "equipment name and part name")
        ' Set the InFocus indicator so it will not lock the screen till the data is loaded from the server
        SetLoadingIndicatorInTargetDropdownForCell(targetRow, helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID))
        SetLoadingIndicatorInTargetDropdownForCell(targetRow, helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID))

        ' Results come back through AsyncCommandEnded. The handler detaches itself and reads the
        ' target row from the command, so several requests can be in flight for different rows.
        AddHandler cmdDropdown.AsyncCommandEnded, AddressOf UpdateDropdownEquipmentNameAndPartName_AfterLoad
        cmdDropdown.AddFieldAndValue(helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID), helpAssigned.Values.BillableCostTypeGUID)
        cmdDropdown.AddFieldAndValue(helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID), helpAssigned.Values.SiteGUID)

        '2015-03-09 ... this makes it more robust and stops double instantiation between models
        cmdDropdown.AddFieldAndValue("BilledAssignment_UseNewDropdown", True)

        CoreExecutionManager.RunCommandWithNotification(cmdDropdown)
    End Sub

    ''' <summary>
    ''' Completion handler for the name and part request. One command result holds a table for each
    ''' of the two columns, and each is pushed into its cell.
    ''' </summary>
    Private Sub UpdateDropdownEquipmentNameAndPartName_AfterLoad(ByVal sender As Object, ByVal e As TransferEventArgs)
        ' This function updates both of the two drop down fields.
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateDropdownEquipmentNameAndPartName_AfterLoad

        If ManageExceptionAfterLoad(e) Then
            Exit Sub
        End If

        ' A new schema object is used only to resolve column names. It carries no row data.
        Dim listAdditional As New EquipmentServiceItemAssignedList
        Dim rowCommand As UpdateSpecialDropdownCommand = DirectCast(e.TransferCommand, UpdateSpecialDropdownCommand)
        UpdateDropdownEquipmentNameAndPartName_AfterLoad_DoUpdate(rowCommand, listAdditional.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID))
        UpdateDropdownEquipmentNameAndPartName_AfterLoad_DoUpdate(rowCommand, listAdditional.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID))
    End Sub

    ''' <summary>
    ''' Shows a loaded table in a single cell's dropdown. A blank Guid.Empty row goes first so the
    ''' user can clear the selection.
    ''' </summary>
    Private Sub UpdateDropdownEquipmentNameAndPartName_AfterLoad_DoUpdate(ByVal rowCommand As UpdateSpecialDropdownCommand, ByVal fnToUpdate As String)
        Dim args As New UpdateTargetCellDropdownEventArgs(rowCommand.TargetRow, fnToUpdate)
        args.DropdownData = rowCommand.GetDropdownTable(fnToUpdate)
        AddEmptyGuidRowToDropdownTable(args.DropdownData)
        Me.TargetControl.UpdateTargetCellDropdown(Me, args)
    End Sub

    ''' <summary>
    ''' Returns True when the result must be dropped: the grid is already disposed, or the command
    ''' failed. On failure the exception is handed to the grid to report. False means the data can
    ''' be applied.
    ''' </summary>
    Private Function ManageExceptionAfterLoad(ByVal e As TransferEventArgs) As Boolean
        If Me.TargetControl.IsDisposed Then
            Return True
            ' Save this exception in the grid so we can act on it in the Error event.
        ElseIf e.TransferCommand.ModelState.Exception IsNot Nothing Then
            Me.TargetControl.Exception = e.TransferCommand.ModelState.Exception
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Inserts at index 0 so the blank choice heads the list. The table needs ValueKEY and
    ''' DataVALUE columns, or the indexer throws.
    ''' </summary>
    Private Sub AddEmptyGuidRowToDropdownTable(ByVal dtDrop As DataTable)
        Dim dr As DataRow = dtDrop.NewRow()
        dr("ValueKEY") = Guid.Empty
        dr("DataVALUE") = String.Empty
        dtDrop.Rows.InsertAt(dr, 0)
    End Sub

#End Region

#Region " Update Serial Number Dropdown "

    ''' <summary>
    ''' Asks for serial numbers matching the row's type, equipment (the cost guid, sent under the
    ''' part-name field) and site. The completion handler fills the serial cell.
    ''' </summary>
    Private Sub UpdateDropdownSerialNumber(ByVal targetRow As ITargetRow, ByVal helpAssigned As BillableItemAssignedList)
        ' What invokes this command
        Dim cmdDropdown As New UpdateSpecialDropdownCommand(targetRow, "equipment service item ID")
        ' Set the InFocus indicator so it will not lock the screen till the data is loaded from the server
        SetLoadingIndicatorInTargetDropdownForCell(targetRow, helpAssigned.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
        AddHandler cmdDropdown.AsyncCommandEnded, AddressOf UpdateDropdownSerialNumber_AfterLoad
        cmdDropdown.AddFieldAndValue(helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceTypeGUID), helpAssigned.Values.BillableCostTypeGUID)
        cmdDropdown.AddFieldAndValue(helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID), helpAssigned.Values.BillableCostGUID)
        cmdDropdown.AddFieldAndValue(helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.SiteGUID), helpAssigned.Values.SiteGUID)

        ' Keep track of the last values used in the serial number dropdown cache
        m_lastEquipGuid = helpAssigned.Values.BillableCostGUID
        m_lastTypeGuid = helpAssigned.Values.BillableCostTypeGUID
        m_lastSiteGuid = helpAssigned.Values.SiteGUID
        CoreExecutionManager.RunCommandWithNotification(cmdDropdown)
    End Sub

    ''' <summary>
    ''' Completion handler for serial numbers. It reuses the cell-level update from the name and
    ''' part path, giving it the serial column name.
    ''' </summary>
    Private Sub UpdateDropdownSerialNumber_AfterLoad(ByVal sender As Object, ByVal e As TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateDropdownSerialNumber_AfterLoad

        If ManageExceptionAfterLoad(e) Then
            Exit Sub
        End If

        Dim listAdditional As New EquipmentServiceItemAssignedList
        Dim rowCommand As UpdateSpecialDropdownCommand = DirectCast(e.TransferCommand, UpdateSpecialDropdownCommand)
        UpdateDropdownEquipmentNameAndPartName_AfterLoad_DoUpdate(rowCommand, listAdditional.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID))
    End Sub

#End Region

#End Region

#Region " Update Other Fields in Grid with SQL "

    ''' <summary>
    ''' Runs before a cell takes focus. It loads dropdowns on demand and cancels activation of cost
    ''' cells the row may not edit.
    ''' </summary>
    Private Sub EquipmentBindingManager_BeforeTargetCellActivate(ByVal sender As Object, ByVal e As BeforeCellActivateEventArgs) Handles Me.BeforeTargetCellActivate
        ' If the Serial Number field key dropdown is loaded, then we need to continue.
        Dim isDropdownLoaded As Boolean = Me.TargetControl.IsCellDropdownLoaded(e.TargetRow, e.ColumnName)
        Dim helpAssigned As BillableItemAssignedList = GetListHelperForTargetRow(e.TargetRow)

        Select Case e.ColumnName
            Case helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.PartNameGUID), _
                 helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.EquipmentServiceMainGUID)
                ' Equipment name and/or Part name selected, Update Part Name, Serial Numbers, Costs
                ' Only update this if the dropdown data is NOT preloaded
                If Not isDropdownLoaded Then
                    UpdateDropdownEquipmentNameAndPartName(e.TargetRow, helpAssigned)
                End If

            Case helpAssigned.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.EquipmentServiceItemGUID)
                ' For example, if the serial list was last loaded for equipment A at site S and
                ' this row has equipment B at site S, the equipment guids differ and the list is
                ' fetched again.
                If NeedToUpdateSerialNumberDropdown(isDropdownLoaded, helpAssigned) Then
                    ' Update the serial number dropdown.
                    UpdateDropdownSerialNumber(e.TargetRow, helpAssigned)
                End If

            Case helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.One_Time_Cost)
                ' The unit cost cells are editable only when the row's type allows cost
                ' adjustment. The flag is set in
                ' EquipmentBindingManager_AfterTargetCellUpdate_UpdateEquipmentType.
                If Not helpAssigned.Values.AllowCostAdjustment Then
                    e.Cancel = True
                End If
            Case helpAssigned.SchemaRef.FnAdditional(EquipmentServiceItemAssignedList.AdditionalFields.Recurring_Cost)
                If Not helpAssigned.Values.AllowCostAdjustment Then
                    e.Cancel = True
                End If
            ' Adjusted cost cells can never be activated in the grid.
            Case helpAssigned.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_One_Time_Cost)
                e.Cancel = True
            Case helpAssigned.SchemaRef.Fn(EquipmentServiceAssignedItem.Fields.Adjusted_Recurring_Cost)
                e.Cancel = True
            Case Else
                EquipmentBindingManager_BeforeTargetCellActivate_ManageOtherColumns(sender, e)

        End Select
    End Sub

    ''' <summary>
    ''' Covers every other column. Only dropdown columns that are not yet preloaded start a server
    ''' load. The list is loaded once for the whole column, not per cell.
    ''' </summary>
    Private Sub EquipmentBindingManager_BeforeTargetCellActivate_ManageOtherColumns(ByVal sender As Object, ByVal e As BeforeCellActivateEventArgs)
        '' If we get here then we have some other field like SiteGuid, or Site, or Notes, or PO Number, or more
        Dim colTarget As DataColumn = GetDataColumnForRowAndColumn(e.TargetRow, e.ColumnName)
        If colTarget Is Nothing Then
            Exit Sub
        End If
        If Not Unique.CAIRS.Common.Display.Properties.ColumnIsDropdown(colTarget) Then
            Exit Sub
        End If
        If Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(colTarget) Then
            Exit Sub
        End If

        'An update can be forced by calling the UpdateTargetcellDropdown method with the same data. This is
        'how we update the Site Guid dropdown list. 
        Dim argument As New UpdateTargetCellDropdownEventArgs(e.TargetRow, e.ColumnName)
        ' Pushing a dropdown update with no data but ShowLoadingIndicator set makes the column
        ' show a loading state while the request runs.
        argument.ShowLoadingIndicator = True
        TargetControl.UpdateTargetColumnDropdown(sender, argument)
        ' The command title is the column name with underscores turned into spaces, so "Site_GUID"
        ' becomes "Site GUID". The raw column name is stored under Field_Name, and
        ' UpdateDropdownOtherField_AfterLoad reads it back from ModelState.HashTable.
        Dim commandUpdateTsd As New UpdateStandardDropdownCommand(e.TargetRow, Replace(e.ColumnName, "_", " "))
        commandUpdateTsd.AddFieldAndValue("Field_Name", e.ColumnName)
        Dim keyObj As New Unique.CAIRS.Common.Display.Keys.EquipmentServiceAssignedItem.DisplayList
        commandUpdateTsd.AddFieldAndValue("SchemaName", keyObj.SchemaRef.ViewName)

        ' Only load this data if it is not already loaded and ready to go
        Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(colTarget) = True
        AddHandler commandUpdateTsd.AsyncCommandEnded, AddressOf UpdateDropdownOtherField_AfterLoad
        CoreExecutionManager.RunCommandWithNotification(commandUpdateTsd)
    End Sub

    ''' <summary>
    ''' Finds the DataColumn behind a grid column by going through the FilteredRow to its view row's
    ''' table. The column's extended properties are read from this object.
    ''' </summary>
    Private Function GetDataColumnForRowAndColumn(ByVal targetRow As ITargetRow, ByVal columnName As String) As DataColumn
        Dim targetFilteredRow As FilteredRow = TryCast(targetRow.ListObject, FilteredRow)
        If targetFilteredRow IsNot Nothing Then

            Dim row As DataRow = targetFilteredRow.ViewRow.Row
            Return row.Table.Columns(columnName)
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Completion handler for the per-column dropdowns. It uses the Field_Name stored when the
    ''' command was built to decide which column gets the data.
    ''' </summary>
    Private Sub UpdateDropdownOtherField_AfterLoad(ByVal sender As Object, ByVal e As TransferEventArgs)
        RemoveHandler e.TransferCommand.AsyncCommandEnded, AddressOf UpdateDropdownOtherField_AfterLoad

        If ManageExceptionAfterLoad(e) Then
            ' The column was marked as loaded when the request started; clear it so it can be requested again.
            Dim failedCommand As UpdateStandardDropdownCommand = DirectCast(e.TransferCommand, UpdateStandardDropdownCommand)
            Dim failedColumn As DataColumn = GetDataColumnForRowAndColumn(failedCommand.TargetRow, failedCommand.ModelState.HashTable("Field_Name").ToString)
            If failedColumn IsNot Nothing Then
                Unique.CAIRS.Common.Display.Properties.ColumnDropdownIsPreloaded(failedColumn) = False
            End If
            Exit Sub
        End If

        Dim rowCommand As UpdateStandardDropdownCommand = DirectCast(e.TransferCommand, UpdateStandardDropdownCommand)
        Dim fieldName As String = rowCommand.ModelState.HashTable("Field_Name").ToString
        UpdateDropdownOtherField_AfterLoad_DoUpdate(rowCommand, fieldName)
    End Sub

    ''' <summary>
    ''' Unlike the name, part and serial paths, this updates the whole column's dropdown, so every
    ''' row shares one list. A blank first row allows clearing.
    ''' </summary>
    Private Sub UpdateDropdownOtherField_AfterLoad_DoUpdate(ByVal rowCommand As UpdateStandardDropdownCommand, ByVal fnToUpdate As String)
        Dim args As New UpdateTargetCellDropdownEventArgs(rowCommand.TargetRow, fnToUpdate)
        args.DropdownData = rowCommand.GetDropdownTable(fnToUpdate)
        AddEmptyGuidRowToDropdownTable(args.DropdownData)
        Me.TargetControl.UpdateTargetColumnDropdown(Me, args)
    End Sub

    ''' <summary>
    ''' Returns True when the cell has no dropdown yet, or when any of equipment, type or site
    ''' differs from the last serial request. Otherwise the loaded list is kept.
    ''' </summary>
    Private Function NeedToUpdateSerialNumberDropdown(ByVal isDropdownLoaded As Boolean, ByVal helpAssigned As BillableItemAssignedList) As Boolean
        If Not isDropdownLoaded Then
            Return True
        ElseIf m_lastEquipGuid <> helpAssigned.Values.BillableCostGUID Then
            Return True
        ElseIf m_lastTypeGuid <> helpAssigned.Values.BillableCostTypeGUID Then
            Return True
        ElseIf m_lastSiteGuid <> helpAssigned.Values.SiteGUID Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region " General Functions "

    ''' <summary>
    ''' Recomputes both totals from the unit costs when the quantity changes. A unit cost of Nothing
    ''' gives a total of Nothing.
    ''' </summary>
    Private Sub UpdateCostsForNewQuantity(ByVal currentRowValues As BillableItemAssignedList.FieldValueClass, ByVal newQuantity As Decimal)
        currentRowValues.TotalOneTimeCost = UpdateCostsForNewQuantity_ReturnNewValue(currentRowValues.OneTimeCost, newQuantity)
        currentRowValues.TotalRecurringCost = UpdateCostsForNewQuantity_ReturnNewValue(currentRowValues.RecurringCost, newQuantity)
    End Sub

    ''' <summary>
    ''' Stores the new unit one-time cost and its total. The quantity is read with TryDecimal using
    ''' 1 as its default, so a unit cost of 40 with quantity 2 gives 80.
    ''' </summary>
    Private Sub UpdateRelatedFieldsForNewOneTimeCost(ByVal currentRowValues As BillableItemAssignedList.FieldValueClass, _
                                                     ByVal newCostValue As Decimal?)
        currentRowValues.OneTimeCost = newCostValue
        currentRowValues.TotalOneTimeCost = UpdateCostsForNewQuantity_ReturnNewValue(newCostValue, ConvHelper.TryDecimal(currentRowValues.Quantity, 1))
    End Sub

    ''' <summary>
    ''' Same as the one-time case, for the recurring cost and its total.
    ''' </summary>
    Private Sub UpdateRelatedFieldsForNewRecurringCost(ByVal currentRowValues As BillableItemAssignedList.FieldValueClass, _
                                                       ByVal newCostValue As Decimal?)
        currentRowValues.RecurringCost = newCostValue
        currentRowValues.TotalRecurringCost = UpdateCostsForNewQuantity_ReturnNewValue(newCostValue, ConvHelper.TryDecimal(currentRowValues.Quantity, 1))
    End Sub

    ''' <summary>
    ''' Multiplies a nullable cost by the quantity. Nothing stays Nothing rather than becoming 0, so
    ''' an unpriced item shows a blank total.
    ''' </summary>
    Private Function UpdateCostsForNewQuantity_ReturnNewValue(ByVal costValue As Decimal?, ByVal newQuantity As Decimal) As Decimal?
        If costValue Is Nothing Then
            Return Nothing
        Else
            Return costValue * newQuantity
        End If
    End Function

    ''' <summary>
    ''' Scans the equipment type dropdown table for the row whose ValueKEY equals the type guid, and
    ''' returns its Is_Service_Type bit read as a Boolean with False as the default. For example,
    ''' rows {T1, 1} and {T2, 0} give True for T1, and any other guid gives False.
    ''' </summary>
    Private Function GetIsServiceType(ByVal billCostTypeGuid As Guid, ByVal dtDrop As DataTable) As Boolean
        ' Need to get the index of these columns as loop over all the rows in the drop down table
        Dim guidIndex As Integer = dtDrop.Columns("ValueKEY").Ordinal
        Dim bitIndex As Integer = dtDrop.Columns(EquipmentServiceType.Fields.Is_Service_Type.ToString()).Ordinal
        ' Loop over all DropDown equipment type values until find the matching GUID
        For Each dr As DataRow In dtDrop.Rows
            If billCostTypeGuid = GuidHelper.ObjectToGuid(dr(guidIndex)) Then
                Return ConvHelper.TryBoolean(dr(bitIndex), False)
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' Same scan as GetIsServiceType, reading the Allow_Cost_Adjustment bit instead. An unknown
    ''' type gives False, which locks the cost cells.
    ''' </summary>
    Private Function GetAllowCostAdjustment(ByVal billCostTypeGuid As Guid, ByVal dtDrop As DataTable) As Boolean
        ' Need to get the index of these columns as loop over all the rows in the drop down table
        Dim guidIndex As Integer = dtDrop.Columns("ValueKEY").Ordinal
        Dim bitIndex As Integer = dtDrop.Columns(EquipmentServiceType.Fields.Allow_Cost_Adjustment.ToString()).Ordinal
        ' Loop over all DropDown equipment type values until find the matching GUID
        For Each dr As DataRow In dtDrop.Rows
            If billCostTypeGuid = GuidHelper.ObjectToGuid(dr(guidIndex)) Then
                Return ConvHelper.TryBoolean(dr(bitIndex), False)
            End If
        Next

        Return False
    End Function


#End Region

#Region " Related Form Interface "
    ' The user control for the equipment and services uses the IRelated interface rather than the older style of direct access to the variables
    ' on the related form.
    Public Property FrmMain() As IRelatedInfo

#End Region

#Region " Dispose "
    ''' <summary>
    ''' Disposes the data set made in CreateBindingObject, if binding ever happened, before the base
    ''' manager releases its own resources.
    ''' </summary>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If m_dataSource IsNot Nothing Then
            m_dataSource.Dispose()
        End If

        MyBase.Dispose(disposing)
    End Sub
#End Region

End Class
End Namespace

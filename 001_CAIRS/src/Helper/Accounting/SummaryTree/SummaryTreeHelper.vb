' Defines two summary-tree helpers for billed charges, one for one-time charges and one for
' recurring charges. Each passes a detail list action and a summary list action to
' SummaryTreeHelper, then sets its captions. Each also extends the base view value list with two
' field choices.
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Namespace Helper.Accounting.SummaryTree
Friend Class OneTimeChargesSummaryTree
  Inherits SummaryTreeHelper
  Public Sub New()
    MyBase.New(
        "BilledAssignmentItemOneTime.LIST.OneTimeBilledSummaryDetails",
        "PortalChargesOneTime.LIST.Summary")
    ' Captions are assigned only after the base constructor has finished.
    New_AfterInitialize()
  End Sub
  Private Sub New_AfterInitialize()
    Me.DetailCaption = "One-Time Charges"
    Me.SummaryCaption = "One-Time Charge Summary"
  End Sub
  Friend Overrides Sub CreateViewValueList(ByVal viewList As Infragistics.Win.ValueList)
    ' Base items are added first, so these two entries come after them.
    MyBase.CreateViewValueList(viewList)
    Dim entryPoint As String = EquipmentServiceBilledOneTime.Fields.ITEM_NBR_NAME.ToString
    viewList.ValueListItems.Add(entryPoint, "Item Number or Name")

    entryPoint = EquipmentServiceBilledOneTime.Fields.BILL_DTTM.ToString
    ' The display text is the field name with underscores turned into spaces; for example,
    ' BILL_DTTM is shown as "BILL DTTM".
    viewList.ValueListItems.Add(
        entryPoint,
        Replace(entryPoint, "_", Space(1)))
  End Sub
End Class
Friend Class RecurringChargesSummaryTree
  Inherits SummaryTreeHelper
  Public Sub New()
    MyBase.New(
        "BilledAssignmentItemRecurring.LIST.RecurringBilledSummaryDetails",
        "PortalChargesRecurring.LIST.Summary")
    New_AfterInitialize()
  End Sub
  Private Sub New_AfterInitialize()
    Me.DetailCaption = "Recurring Charges"
    Me.SummaryCaption = "Recurring Charge Summary"
  End Sub
  Friend Overrides Sub CreateViewValueList(ByVal viewList As Infragistics.Win.ValueList)
    MyBase.CreateViewValueList(viewList)
    Dim entryPoint As String = EquipmentServiceBilledRecurring.Fields.ITEM_NBR_NAME.ToString
    viewList.ValueListItems.Add(entryPoint, "Item Number or Name")

    ' The recurring list keys on BILL_STA_DT instead of the one-time BILL_DTTM, so its label reads
    ' "BILL STA DT".
    entryPoint = EquipmentServiceBilledRecurring.Fields.BILL_STA_DT.ToString
    viewList.ValueListItems.Add(
        entryPoint,
        Replace(entryPoint, "_", Space(1)))
  End Sub
End Class
End Namespace

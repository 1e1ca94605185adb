Namespace Display
''' <summary>
''' The shared item parts of display keys: a display class builds its keys as
''' ClassName &amp; "." &amp; Const_DisplayKeyList, giving "BillingAccount.List".
''' WorkOrderSelect follows the class name directly, giving "AuthorizationCode.WorkOrderSelect".
''' </summary>
Partial Public Class Keys
    Public Const Const_DisplayKeyList As String = ItemNames.List
    Public Const Const_DisplayKeyInsertUpdate As String = ItemNames.InsertUpdate
    Public Const Const_DisplayKeyListDetails As String = ItemNames.List & Delimiter & "Details"
    Public Const Const_DisplayKeyListDeleted As String = ItemNames.List & Delimiter & "Deleted"
    Public Const Const_DisplayKeyListByBillingAccount As String = ItemNames.List & Delimiter & "ByBillingAccount"
    Public Const Const_DisplayKeyListBySubscriber As String = ItemNames.List & Delimiter & "BySubscriber"
    Public Const Const_DisplayKeyListByTCOorSubscriber As String = ItemNames.List & Delimiter & "ByTCOorSubscriber"
    Public Const Const_DisplayKeyListByOverdueStatus As String = ItemNames.List & Delimiter & "ByOverdueStatus"
    Public Const Const_DisplayKeyListByBuilding As String = ItemNames.List & Delimiter & "ByBuilding"
    Public Const Const_DisplayKeyListPendingStatusChange As String = ItemNames.List & Delimiter & "PendingStatusChange"
    Public Const Const_DisplayKeyListByBadPayment As String = ItemNames.List & Delimiter & "ByBadPayment"
    Public Const Const_DisplayKeyListByDirNumber As String = ItemNames.List & Delimiter & "ByDirNumber"
    Public Const Const_DisplayKeyWorkOrderSelect As String = "WorkOrderSelect"
End Class
End Namespace

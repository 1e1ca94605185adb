' Opens records on request from distributed notifications: client-side startup subscribes a
' handler, which turns record-open arguments into a search result and passes it to the global
' search helper to open.
Imports Unique.Utilities
Imports Unique.Utilities.DistributedEvents
Imports Unique.Utilities.SystemEventsManager

Public Class RecordOpenerClient
  Implements ISystemStartup

  Public Sub OnStartup(p_isInvokedFromClient As Boolean) Implements ISystemStartup.OnStartup
    ' Only client-side startup subscribes the handler; server-side startup attaches nothing.
    If (p_isInvokedFromClient) Then
      AddHandler DistributedEventClientSide.Receiver.Events.UserNotificationEvent, AddressOf UserRecordOpen
    End If
  End Sub

  Private Sub UserRecordOpen(userGuid As Guid, sender As Object, e As EventArgs)
    Dim recordOpenArgs = TryCast(e, RecordOpenEventArgs)
    ' Notifications whose arguments are not RecordOpenEventArgs are ignored.
    If recordOpenArgs IsNot Nothing Then
      Dim searchResult = New Unique.Utilities.GlobalSearch.SearchResult()
      searchResult.CategoryKey = recordOpenArgs.RecordType
      searchResult.GUID = recordOpenArgs.RecordGuid

      Global.CAIRS.GlobalSearch.GlobalSearchShared.SearchClientHelper.OpenRecord(searchResult)
    End If
  End Sub
End Class

' Sends a request to reserve an item from an assignment table, such as cable, number, extension or
' directory line. The request goes asynchronously through WinController, and the caller's callback
' receives the completion. The class only has shared members and a private constructor.
Namespace ConfiguredSets
Public NotInheritable Class ReserveItems

    ''' <summary>
    ''' Reserve numbers
    ''' </summary>
    ''' <param name="assignmentGuid">PK of assignment table (cable, number, extension, cndirline)</param>
    ''' <param name="tblName">Actual table name (cable, number, extension, cndirline)</param>
    Public Shared Sub ReserveItem(ByVal assignmentGuid As Object, ByVal tblName As String, ByVal itemGuid As Object, ByVal callBack As Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted)
        ' The short overload omits both button fields, so neither key is added to the request.
        ReserveItem(assignmentGuid, tblName, itemGuid, Nothing, Nothing, callBack)
    End Sub

    Public Shared Sub ReserveItem(ByVal assignmentGuid As Object, ByVal tblName As String, ByVal itemGuid As Object, ByVal buttonNumber As Object, ByVal buttonType As Object, ByVal callBack As Unique.CoreBase.Root.Interfaces.TransferControlAsyncCompleted)
        Dim args As New Unique.Utilities.ModelState("Maintenance.AddToReserve")
        args.HashTable("AssignmentGUID") = assignmentGuid
        args.HashTable("Table_Name") = tblName
        args.HashTable("ItemGUID") = itemGuid
        ' The button keys are set only when a value is supplied, so the request carries no
        ' ButtonNumber or ButtonType entry at all rather than a Nothing value.
        If Not (buttonNumber Is Nothing) Then
            args.HashTable("ButtonNumber") = buttonNumber
        End If
        If Not (buttonType Is Nothing) Then
            args.HashTable.Add("ButtonType", buttonType)
        End If
        WinController.TransferControlAsync(args, callBack)
    End Sub

    Private Sub New()
    End Sub

End Class
End Namespace

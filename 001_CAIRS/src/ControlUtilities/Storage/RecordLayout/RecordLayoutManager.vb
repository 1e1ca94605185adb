' Loads the record layouts available for one primary schema key through an asynchronous controller
' request and keeps them for later use. LoadCustomLayoutsAsync sends the request, and its
' completion handler turns the returned records into custom UI layouts and packaged layouts, then
' raises LoadCustomLayoutsCompleted. Each packaged layout, including ones made later by
' CreateNewLayout, is given the same custom UI list from the last successful load.
Imports System.Collections.Generic
Imports System.Linq

Namespace ControlUtilities.Storage.RecordLayout
    ''' <summary>
    ''' PrimarySchemaKey must be set before LoadCustomLayoutsAsync, since it is sent as the parent
    ''' key and used to build each layout.
    ''' </summary>
    Public Class RecordLayoutManager

        Public Property PrimarySchemaKey As String

        Public ReadOnly Property SaveRecordLayoutKey() As String
            Get
                Return "SaveUIRecordLayoutTemplate"
            End Get
        End Property
        Public Sub LoadCustomLayoutsAsync()

            Dim modelState As New Unique.Utilities.ModelState("Maintenance.RecordLayoutInitialize")
            modelState.HashTable("ParentKey") = PrimarySchemaKey

            WinController.TransferControlAsync(modelState, AddressOf LoadCustomLayoutsAsyncCompleted)

        End Sub
        Property LayoutList As List(Of Unique.Meta.Record.PackagedLayout)
        Property CurrentLayout As Unique.Meta.Record.PackagedLayout

        Private Property CustomUIBaseList As List(Of Unique.Meta.Record.CustomUILayout)

        ''' <summary>
        ''' Counts failed loads so that only the first few failures are shown to the user.
        ''' </summary>
        Private Property ErrorCount As Byte
        
        Public Event LoadCustomLayoutsCompleted(sender As Object, e As Unique.Utilities.ModelEventArgs)

        ''' <summary>
        ''' Runs when the request finishes. On success it replaces both lists and raises the event;
        ''' on failure it shows an error and raises nothing.
        ''' </summary>
        Private Sub LoadCustomLayoutsAsyncCompleted(sender As Object, e As Unique.Utilities.ModelState)
            If e.Exception Is Nothing Then
                Dim dtoList As List(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic) = e.HashTable("DTOList")
                Dim newCustomUIList = New List(Of Unique.Meta.Record.CustomUILayout)(dtoList.Count)
                For Each dto As Unique.DTO.Table.SystemMetadataMain.DTOBasic In dtoList
                    newCustomUIList.Add(Unique.Meta.Record.CustomUILayout.DeserializeJSON(dto))
                Next
                Me.CustomUIBaseList = newCustomUIList

                Dim packagedDtoList As List(Of Unique.DTO.Table.SystemMetadataMain.DTOBasic) = e.HashTable("ListOfSomeType")
                Dim newLayoutList = New List(Of Unique.Meta.Record.PackagedLayout)(packagedDtoList.Count)
                Dim newPackagedlayout As Unique.Meta.Record.PackagedLayout
                For Each dto As Unique.DTO.Table.SystemMetadataMain.DTOBasic In packagedDtoList
                    newPackagedlayout = Unique.Meta.Record.PackagedLayout.NewFromMain(dto, PrimarySchemaKey)
                    ' Every packaged layout shares the single custom UI list built just above.
                    newPackagedlayout.SetCustomUIList(Me.CustomUIBaseList)
                    newLayoutList.Add(newPackagedlayout)
                Next
                LayoutList = newLayoutList
                ' An existing current layout is kept across reloads; only the first successful
                ' load sets it from the returned value.
                If CurrentLayout Is Nothing Then
                    CurrentLayout = Unique.Meta.Record.PackagedLayout.NewFromMain(e.HashTable("ReturnValue"), PrimarySchemaKey)
                End If

                RaiseEvent LoadCustomLayoutsCompleted(sender, New Unique.Utilities.ModelEventArgs(e))

            Else
                ' Counting from zero, failures one to three show the plain message and the fourth
                ' adds the suspended prefix; from the fifth on this returns silently.
                If ErrorCount > 3 Then Exit Sub

                ErrorCount += 1

                Dim errorPrefix As String = String.Empty
                If ErrorCount > 3 Then
                    errorPrefix = "Additional record layout error notifications suspended: "
                End If

                Dim form As New FrmCoreProgressNotification
                form.ShowError(New ApplicationException(errorPrefix & "Failed to load record layout list.  Record layouts are currently unavailable.", e.Exception), True)
            End If

        End Sub

        ''' <summary>
        ''' Builds a layout from the reply text and attaches the current custom UI list, which is
        ''' Nothing until a load has succeeded.
        ''' </summary>
        Friend Function CreateNewLayout(reply As String, primarySchemaMetadataKey As String) As Unique.Meta.Record.PackagedLayout
            Dim newLayout As Unique.Meta.Record.PackagedLayout = Unique.Meta.Record.PackagedLayout.CreateNew(reply, primarySchemaMetadataKey)
            newLayout.SetCustomUIList(Me.CustomUIBaseList)
            Return newLayout
        End Function

    End Class
  
End Namespace

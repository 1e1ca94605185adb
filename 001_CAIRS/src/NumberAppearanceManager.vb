' Keeps call appearance numbers and primary/secondary appearance links consistent across a
' configured set's buttons as numbers are assigned or cleared and buttons are deleted. The
' constructor hooks the set's BeforeButtonDeleted and NumberChanged events. Each handler renumbers
' Call_Appearance_Number through ChangeNumbering, then calls UpdateMultipleAppearanceRelationship,
' which links the button to another button on the set or asks the server asynchronously.
' IsLastAppearance separately checks with the server whether a number may be removed. Dispose must
' be called to unhook the handlers from the shared set.
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema.View

Public Class NumberAppearanceManager
    Implements IDisposable

    ''' <summary>
    ''' The set whose Buttons table every method reads and edits; this class hooks its events but
    ''' never disposes it.
    ''' </summary>
    Protected confSet As ConfiguredSetDevice
    ''' <summary>
    ''' Appearance column texts built from enum member names with underscores turned into spaces, so
    ''' Secondary_Appearance becomes "Secondary Appearance".
    ''' </summary>
    Public Shared ReadOnly SingleAppearance As String = Unique.CAIRS.Common.Schema.DirectoryLine.AppearanceType.None.ToString().Replace("_", " ")
    Public Shared ReadOnly PrimaryAppearance As String = Unique.CAIRS.Common.Schema.DirectoryLine.AppearanceType.Primary.ToString().Replace("_", " ")
    Public Shared ReadOnly SecondaryAppearance As String = Unique.CAIRS.Common.Schema.DirectoryLine.AppearanceType.Secondary_Appearance.ToString().Replace("_", " ")

    ''' <summary>
    ''' Hooking in the constructor means renumbering starts as soon as the instance exists, and the
    ''' set keeps this instance reachable until Dispose unhooks it.
    ''' </summary>
    Sub New(ByVal confSet As ConfiguredSetDevice)
        Me.confSet = confSet

        AddHandler confSet.BeforeButtonDeleted, AddressOf confSet_BeforeButtonDeleted
        AddHandler confSet.NumberChanged, AddressOf confSet_NumberChanged
    End Sub

    ''' <summary>
    ''' Returns True when the button's number may be removed. It returns False when another
    ''' appearance depends on it or the check failed. A button that already points at a primary
    ''' listing is itself secondary, so it returns True without asking the server.
    ''' </summary>
    Public Function IsLastAppearance(ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal directoryLineGuid As Guid, ByVal deletingEntireSet As Boolean) As Boolean
        'does this button have a number
        If (Not GuidHelper.IsGuidValueEmpty(confSet.GetButtonValue(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, btnNumber, btnType, 0, DataRowVersion.Current))) Then
            Return True
        End If

        Dim args As New ModelState("DirectoryLine.SELECT.IsLastAppearance")
        args.HashTable("GUID") = directoryLineGuid
        Try
            WinController.TransferControl(args)

            If (Not args.HashTable("DataTable") Is Nothing) Then
                Dim currentDevice As Guid = confSet.GetDeviceValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.GUID, DataRowVersion.Current)
                Dim dt As DataTable = CType(args.HashTable("DataTable"), DataTable)
                Dim found As Boolean = False
                For Each row As DataRow In dt.Rows
                    Dim deviceGuid As Guid = CType(row("SetMainGUID"), Guid)
                    ' Any row for a different set blocks removal at once. Rows for this set block
                    ' it only when the whole set is not being deleted and an undeleted button here
                    ' names this directory line as its primary listing.
                    If currentDevice <> deviceGuid Then
                        found = True
                        Exit For
                    Else
                        ' When the whole set is being deleted, appearances on this same set go
                        ' with it and are ignored.
                        If (deletingEntireSet) Then
                            Continue For
                        Else
                            'want to check for another appearance on the same set (ex: a secondary appearance)
                            'get all the buttons on the current set that are linked to the same directory line
                            found = (From b As DataRow In confSet.Buttons.Select() Where b.RowState <> DataRowState.Deleted AndAlso Not GuidHelper.IsGuidValueEmpty(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False))) AndAlso CType(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False)), Guid) = directoryLineGuid Select b).Count > 0
                            If (found) Then
                                Exit For
                            End If
                        End If
                    End If
                Next
                If (found) Then
                    'display a message
                    DisplayMessage.ShowMessage(Nothing, String.Format("Unable to delete the number on button {0}. It has dependent appearance on another set. Check the Appearances for this button to correct the problem.", btnNumber), My.Resources.Messages.ErrorMessageTitle, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.Error, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
                End If
                Return Not found
            End If

        Catch ex As Exception
            ' Any failure in the server call or row reading is reported and treated as not
            ' removable.
            DisplayMessage.Show("Failed to validate multiple appearances.", My.Resources.Messages.ErrorMessageTitle, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
            Return False
        Finally
            ' Finally runs after the return value is fixed, so the ModelState is released on every
            ' path.
            args.Dispose()
        End Try
        ' Reached only when the server returned no DataTable.
        Return True
    End Function

    ''' <summary>
    ''' Takes the highest Call_Appearance_Number among undeleted buttons, skipping DBNull; for 1, 2
    ''' and 4 it returns 4. If no button has a value, Max on an empty Integer sequence throws
    ''' InvalidOperationException.
    ''' </summary>
    Public Function GetHighestCallAppearanceForDelete(ByVal updatedNumberGuid As Guid) As Integer
        Return (From dr As DataRow In confSet.Buttons.Select() Where dr.RowState <> DataRowState.Deleted AndAlso dr.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Call_Appearance_Number, False)) IsNot DBNull.Value Select CType(dr.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Call_Appearance_Number, False)), Integer)).Max
    End Function

    ''' <summary>
    ''' Gives Call_Appearance_Number 1, 2, 3 and so on to undeleted buttons with ConfSetButtonType 0
    ''' whose DirectoryLineGUID equals updatedNumberGuid, taken in order of button type, then button
    ''' number. On delete, the removed button is skipped. With buttons 1, 3 and 5 on one line and 3
    ''' deleted, button 1 gets 1 and button 5 gets 2.
    ''' </summary>
    Private Sub ChangeNumbering(ByVal currBtnNumber As Integer, ByVal currBtnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal updatedNumberGuid As Guid, ByVal updatedDirLineGuid As Guid, ByVal forDelete As Boolean)
        Dim curApp As Integer = 1
        'only want to update primary buttons
        For Each dr As DataRow In (From b As DataRow In confSet.Buttons.Select() Where b.RowState <> DataRowState.Deleted AndAlso CType(b.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.ConfSetButtonType, False)), Integer) = 0 Select b).OrderBy(Function(b As DataRow) CType(b.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type, False)), Integer)).ThenBy(Function(b As DataRow) CType(b.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number, False)), Integer))
            Dim number As Integer = CType(dr.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number, False)), Integer)
            Dim btnType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(dr.Item(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type, False)), Unique.DTO.Table.SetTypeButton.ButtonType)
            If (forDelete) Then
                'skip the original number, nothing to do with this button
                If (number = currBtnNumber AndAlso btnType = currBtnType) Then
                    Continue For
                End If
            End If

            'does this button have a number?
            If (Not GuidHelper.IsGuidValueEmpty(confSet.GetButtonValue(ConfiguredSetButton.Fields.DirectoryLineGUID, number, btnType, 0, DataRowVersion.Current))) Then
                Dim btnDirLineGuid As Guid = confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.DirectoryLineGUID, number, btnType, 0, DataRowVersion.Current)
                Dim numGuid As Guid = confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.NumberPlanListingGUID, number, btnType, 0, DataRowVersion.Current)
                ' Buttons on other directory lines keep their values and do not advance the
                ' counter.
                If (btnDirLineGuid = updatedNumberGuid) Then
                    confSet.SetButtonValue(ConfiguredSetButton.Fields.Call_Appearance_Number, curApp, number, btnType, 0)
                    curApp += 1
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs before the row is removed, so the button's values can still be read. The handler acts
    ''' only on buttons that have a directory line and whose ConfSetButtonType is Number.
    ''' </summary>
    Private Sub confSet_BeforeButtonDeleted(ByVal sender As Object, ByVal e As ButtonChangedEventArgs)
        If (GuidHelper.IsGuidValueEmpty(confSet.GetButtonValue(ConfiguredSetButton.Fields.DirectoryLineGUID, e.BtnNumber, e.BtnType, 0, DataRowVersion.Current))) Then
            'nothing to do, no number
            Exit Sub
        End If

        Dim nt As Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType = CType(confSet.GetButtonValue(ConfiguredSetButton.Fields.ConfSetButtonType, e.BtnNumber, e.BtnType, 0, DataRowVersion.Current), Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType)
        'only want to handle primary button deletes
        If (nt = Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.ConfiguredSetButtonType.Number) Then
            Dim btnDirLineGuid As Guid = confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.DirectoryLineGUID, e.BtnNumber, e.BtnType, 0, DataRowVersion.Current)
            Dim numGuid As Guid = confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.NumberPlanListingGUID, e.BtnNumber, e.BtnType, 0, DataRowVersion.Current)

            ' Renumbers the button's own directory line with forDelete True, so the remaining
            ' buttons close the gap.
            ChangeNumbering(e.BtnNumber, e.BtnType, btnDirLineGuid, numGuid, True)

            'update multiple appearances
            UpdateMultipleAppearanceRelationship(btnDirLineGuid, e.BtnNumber, e.BtnType, e.BtnChannel)
        End If

    End Sub

    ''' <summary>
    ''' Overridable so a derived class can change this reaction. An empty e.Number means the number
    ''' was removed, so the call appearance is reset to 0. Otherwise the buttons on e.NumberGuid are
    ''' renumbered with this one included.
    ''' </summary>
    Protected Overridable Sub OnNumberChanged(ByVal s As Object, ByVal e As NumberChangedEventArgs)
        If (String.IsNullOrEmpty(e.Number)) Then
            'deleting the number, need to update the appearances
            confSet.SetButtonValue(ConfiguredSetButton.Fields.Call_Appearance_Number, 0, e.BtnNumber, e.BtnType, 0)

        Else
            'button added, but it may already have a primary number assigned to it
            Dim numGuid As Guid = confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.NumberPlanListingGUID, e.BtnNumber, e.BtnType, 0, DataRowVersion.Current)
            ChangeNumbering(e.BtnNumber, e.BtnType, e.NumberGuid, numGuid, False)
        End If

        UpdateMultipleAppearanceRelationship(e.NumberGuid, e.BtnNumber, e.BtnType, e.BtnChannel)

    End Sub

    Private Sub confSet_NumberChanged(ByVal sender As Object, ByVal e As NumberChangedEventArgs)
        OnNumberChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Finds other undeleted, attached buttons whose DirectoryLineGUID equals numberGuid but
    ''' differs from this button's current line, and whose primary listing is empty or not this
    ''' button's number plan listing. The lowest by type, then number, is used. From the delete
    ''' handler, numberGuid is the button's own line, so nothing matches and only the server check
    ''' runs.
    ''' </summary>
    Private Sub UpdateMultipleAppearanceRelationship(ByVal numberGuid As Guid, ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer)
        Dim directoryLineGuid As Guid = confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.DirectoryLineGUID, btnNumber, btnType, 0, DataRowVersion.Current)
        'look for another button on the same set that has the same number
        Dim dr As IOrderedEnumerable(Of DataRow) = (From b As DataRow In confSet.Buttons.Select() Where b.RowState <> DataRowState.Deleted AndAlso b.RowState <> DataRowState.Detached AndAlso (directoryLineGuid <> CType(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID, False)), Guid)) AndAlso ((GuidHelper.IsGuidValueEmpty(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False))) OrElse (Not GuidHelper.IsGuidValueEmpty(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False))) AndAlso CType(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False)), Guid) <> confSet.GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.NumberPlanListingGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)))) AndAlso (Not GuidHelper.IsGuidValueEmpty(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID, False)))) AndAlso (CType(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID, False)), Guid) = numberGuid) Select b).OrderBy(Function(b As DataRow) CType(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Type, False)), Integer)).ThenBy(Function(b As DataRow) CType(b(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Button_Number, False)), Integer))
        If (dr.Count > 0) Then
            ' The Appearance column is normally read-only; it is unlocked just for these writes
            ' and locked again after.
            Me.confSet.Buttons.Columns(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Appearance, False)).ReadOnly = False
            Dim dr2 As DataRow = dr.First()
            Dim appValue As Object
            ' A match with no primary link becomes the primary, and this button points at its
            ' number plan listing. A match that is already secondary passes on its primary link,
            ' so secondaries point at one primary instead of forming a chain.
            If (GuidHelper.IsGuidValueEmpty(dr2(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False)))) Then
                appValue = dr2(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.NumberPlanListingGUID, False))
                'update the other appearance button to primary
                dr2(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Appearance, False)) = PrimaryAppearance
            Else
                appValue = dr2(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, False))
            End If
            ' These writes use btnChannel, while the directory line above was read from channel 0.
            confSet.SetButtonValue(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, appValue, btnNumber, btnType, btnChannel)
            'update this button to secondary
            confSet.SetButtonValue(ConfiguredSetButton.Fields.Appearance, SecondaryAppearance, btnNumber, btnType, btnChannel)
            Me.confSet.Buttons.Columns(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Appearance, False)).ReadOnly = True
        Else
            'check to see if this button is still the primary
            If (confSet.GetNumberListAction(btnNumber) <> "DirectoryNumberLookup.LIST.Unassigned") Then
                ' With no partner on this set, and unless the button's number list action is the
                ' unassigned lookup, the server is asked asynchronously whether this button is
                ' still the primary appearance.
                Dim ms As New ModelState("DirectoryLine.UPDATE.IsPrimaryAppearance")
                ms.HashTable("GUID") = numberGuid
                ms.HashTable("ButtonNumber") = btnNumber
                ms.HashTable("ButtonType") = btnType
                ' Button number and type travel in the ModelState so the callback can find the row
                ' again; no channel is sent, so the callback uses channel 0.
                WinController.TransferControlAsync(ms, AddressOf UpdateMultipleAppearanceRelationshipCompleted)
            End If
        End If
    End Sub

    ''' <summary>
    ''' A True ReturnValue leaves the button unchanged. False marks it secondary and stores the GUID
    ''' held in the returned state as its primary listing.
    ''' </summary>
    Private Sub UpdateMultipleAppearanceRelationshipCompleted(ByVal s As Object, ByVal e As ModelState)
        Dim found As Boolean = e.GetValueFromHash(Of Boolean)("ReturnValue")
        Dim guidValue As Object = e.HashTable("GUID")
        If (Not found) Then
            Dim btnNumber As Integer = e.GetValueFromHash(Of Integer)("ButtonNumber")
            Dim btnType As Unique.DTO.Table.SetTypeButton.ButtonType = CType(e.HashTable("ButtonType"), Unique.DTO.Table.SetTypeButton.ButtonType)

            ' The button may have been deleted while the request was pending; then there is
            ' nothing to update.
            If (confSet.GetButton(btnNumber, btnType, 0) Is Nothing) Then
                'button was deleted
                Exit Sub
            End If

            'this is not the primary appearance, so update this one to secondary
            Me.confSet.Buttons.Columns(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Appearance, False)).ReadOnly = False
            confSet.SetButtonValue(ConfiguredSetButton.Fields.Appearance, SecondaryAppearance, btnNumber, btnType, 0)
            Me.confSet.Buttons.Columns(confSet.ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.Appearance, False)).ReadOnly = True

            confSet.SetButtonValue(ConfiguredSetButton.Fields.PrimaryDirectoryLineListingGUID, guidValue, btnNumber, btnType, 0)

        End If
    End Sub

    ''' <summary>
    ''' disposedValue makes repeated calls harmless; handlers are removed only when disposing is
    ''' True.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            Me.disposedValue = True
            If disposing Then
                RemoveHandler confSet.BeforeButtonDeleted, AddressOf confSet_BeforeButtonDeleted
                RemoveHandler confSet.NumberChanged, AddressOf confSet_NumberChanged
            End If
        End If
    End Sub

#Region " IDisposable Support "
    ' Do not change or add Overridable to these methods.
    ' Put cleanup code in Dispose(ByVal disposing As Boolean).
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region

End Class

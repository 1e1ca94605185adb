' Lets the user pick a source terminal of the building, one of its path ranges, a sub-range of
' paths and a target terminal, then asks the server to move those paths. ShowMoveRange loads the
' terminals into both terminal lists and selects the first source, which starts a chain: that
' source's ranges are fetched into cboRange, and the first range fills the two path boxes. btnOK
' checks the choices locally and sends the move. It closes the dialog with OK only when the server
' reports neither an overlap nor a failure; otherwise the dialog stays open for another try.
Imports Unique.Utilities

''' <summary>
''' The Move Range command of a building window: moves a range of one connection group's paths
''' from one terminal of the building to another (Terminal.UPDATE.MoveRange with TerminalGUID,
''' NewTerminalGUID, GroupGUID, FromRange, ToRange and chkDeleteTerminalIfEmpty). The ranges offered
''' are the ones the source terminal holds (TerminalConnectionPath.LIST.ByTerminal.Summary).
''' </summary>
Public Class FrmBuildingManagerConnectionMove
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' WithEvents lets the Handles clauses below hook the source-to-range-to-paths chain;
    ''' cboToTerminal needs no handler and is plain ReadOnly.
    ''' </summary>
    Private WithEvents cboFromTerminal As New ComboBox With {.Name = "cboFromTerminal", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 130, .Top = 12, .Width = 260}
    Private WithEvents cboRange As New ComboBox With {.Name = "cboRange", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 130, .Top = 40, .Width = 260}
    ''' <summary>
    ''' The path boxes are only prefilled from the chosen range; the user may narrow them, and btnOK
    ''' rejects anything outside that range.
    ''' </summary>
    Private ReadOnly numFromPath As New NumericUpDown With {.Name = "numFromPath", .Left = 130, .Top = 68, .Width = 100, .Maximum = 99999}
    Private ReadOnly numToPath As New NumericUpDown With {.Name = "numToPath", .Left = 290, .Top = 68, .Width = 100, .Maximum = 99999}
    Private ReadOnly cboToTerminal As New ComboBox With {.Name = "cboToTerminal", .DropDownStyle = ComboBoxStyle.DropDownList, .Left = 130, .Top = 96, .Width = 260}
    Private ReadOnly chkDeleteTerminalIfEmpty As New CheckBox With {.Name = "chkDeleteTerminalIfEmpty", .Text = "Delete the source terminal when it has no connections left", .Left = 12, .Top = 126, .Width = 380}
    ''' <summary>
    ''' btnOK has no DialogResult of its own, so a click does not close the dialog; only the handler
    ''' setting Me.DialogResult after a successful move does.
    ''' </summary>
    Private WithEvents btnOK As New Button With {.Name = "btnOK", .Text = "&Move", .Left = 234, .Top = 158, .Width = 75}
    ''' <summary>
    ''' Together with CancelButton, this closes the modal dialog with Cancel on a click or on Esc.
    ''' </summary>
    Private ReadOnly btnCancel As New Button With {.Name = "btnCancel", .Text = "&Cancel", .Left = 315, .Top = 158, .Width = 75, .DialogResult = DialogResult.Cancel}

    ''' <summary>One range of a connection group on the source terminal.</summary>
    Private Class PathRange
        ''' <summary>
        ''' The group the range belongs to; it is sent as GroupGUID with the move.
        ''' </summary>
        Public ConnectionGuid As Guid
        Public StartPath As Integer
        Public EndPath As Integer
        Public Overrides Function ToString() As String
            ' Shown in cboRange; e.g. a range 10 to 20 reads "Paths 10 to 20".
            Return "Paths " & StartPath & " to " & EndPath
        End Function
    End Class

    ''' <summary>
    ''' A terminal of the building as both terminal lists show it, by its address name.
    ''' </summary>
    Private Class TerminalItem
        Public TerminalGuid As Guid
        Public Name As String
        Public Overrides Function ToString() As String
            Return Name
        End Function
    End Class

    Public Sub New()
        MyBase.New()
        Me.Text = "Move Connection Path Range"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = FormStartPosition.CenterParent
        Me.ClientSize = New Size(404, 192)
        Me.Controls.Add(New Label With {.Text = "From terminal:", .Left = 12, .Top = 15, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Range:", .Left = 12, .Top = 43, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "Paths from:", .Left = 12, .Top = 71, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "to:", .Left = 250, .Top = 71, .AutoSize = True})
        Me.Controls.Add(New Label With {.Text = "To terminal:", .Left = 12, .Top = 99, .AutoSize = True})
        Me.Controls.AddRange(New Control() {cboFromTerminal, cboRange, numFromPath, numToPath, cboToTerminal, chkDeleteTerminalIfEmpty, btnOK, btnCancel})
        Me.CancelButton = btnCancel
    End Sub

    ''' <summary>
    ''' Shows the dialog for the terminals of the building. OK only after a successful move; Cancel
    ''' when the building has fewer than two terminals or the user cancels.
    ''' </summary>
    Public Function ShowMoveRange(ByVal buildingGuid As Guid, ByVal ownerForm As Form) As DialogResult
        Dim terminals As List(Of TerminalItem) = LoadTerminals(buildingGuid)
        ' Nothing means the list request failed, which gives Cancel with no further message; an
        ' empty list falls through to the count check instead.
        If terminals Is Nothing Then Return DialogResult.Cancel
        ' A move needs a target different from the source, so a single terminal, or none, leaves
        ' nothing to do.
        If terminals.Count < 2 Then
            DisplayMessage.Show("Moving connection paths needs at least two terminals in this building.")
            Return DialogResult.Cancel
        End If
        ' Both lists hold the same TerminalItem objects and every terminal, so the source can also
        ' be picked as the target; btnOK catches that.
        cboFromTerminal.Items.AddRange(terminals.ToArray())
        cboToTerminal.Items.AddRange(terminals.ToArray())
        ' Selecting the first source before the dialog shows fires
        ' cboFromTerminal_SelectedIndexChanged, so the range list and path boxes are already
        ' filled when the form appears. The target list starts unselected.
        cboFromTerminal.SelectedIndex = 0
        Return Me.ShowDialog(ownerForm)
    End Function

    Private Function LoadTerminals(ByVal buildingGuid As Guid) As List(Of TerminalItem)
        Dim listModel As New ModelState("Terminal.LIST.ByBuilding")
        listModel.HashTable("Building_GUID") = buildingGuid
        ' A False result from TransferControl is the failure signal; no list is built then.
        If Not WinController.TransferControl(listModel, Me, True) Then Return Nothing
        Dim result As New List(Of TerminalItem)
        Dim ds As DataSet = TryCast(listModel.HashTable("DataSet"), DataSet)
        ' A reply without a table counts as a building with no terminals.
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Return result
        Dim nameColumn As String = Unique.CAIRS.Common.Schema.Terminal.Fields.AddressName.ToString()
        For Each row As DataRow In ds.Tables(0).Rows
            result.Add(New TerminalItem With {.TerminalGuid = GuidHelper.ObjectToGuid(row("GUID")), .Name = StringManip.ObjectToCStr(row(nameColumn))})
        Next
        Return result
    End Function

    ''' <summary>The ranges the selected source terminal holds, one per connection group run of paths.</summary>
    Private Sub cboFromTerminal_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboFromTerminal.SelectedIndexChanged
        ' Clearing first drops the ranges of the previous terminal, so a failed or empty reload
        ' leaves no range selected and btnOK refuses to move.
        cboRange.Items.Clear()
        Dim terminal As TerminalItem = TryCast(cboFromTerminal.SelectedItem, TerminalItem)
        If terminal Is Nothing Then Exit Sub
        Dim listModel As New ModelState("TerminalConnectionPath.LIST.ByTerminal.Summary")
        listModel.HashTable("GUID") = terminal.TerminalGuid
        If Not WinController.TransferControl(listModel, Me, True) Then Exit Sub
        Dim ds As DataSet = TryCast(listModel.HashTable("DataSet"), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 Then Exit Sub
        Dim connectionColumn As String = Unique.CAIRS.Common.Schema.View.TerminalAppearanceList.Fields.ConnectionGUID.ToString()
        For Each row As DataRow In ds.Tables(0).Rows
            ' Start_Path and End_Path bound the run, and the connection GUID column tells which
            ' group it belongs to.
            cboRange.Items.Add(New PathRange With {.ConnectionGuid = GuidHelper.ObjectToGuid(row(connectionColumn)), .StartPath = CInt(row("Start_Path")), .EndPath = CInt(row("End_Path"))})
        Next
        ' Selecting the first range fires cboRange_SelectedIndexChanged, which copies its bounds
        ' into the path boxes.
        If cboRange.Items.Count > 0 Then cboRange.SelectedIndex = 0
    End Sub

    Private Sub cboRange_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cboRange.SelectedIndexChanged
        Dim range As PathRange = TryCast(cboRange.SelectedItem, PathRange)
        If range Is Nothing Then Exit Sub
        ' Prefills the whole range, e.g. "Paths 10 to 20" sets 10 and 20; the user may narrow it
        ' before moving.
        numFromPath.Value = range.StartPath
        numToPath.Value = range.EndPath
    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        Dim fromTerminal As TerminalItem = TryCast(cboFromTerminal.SelectedItem, TerminalItem)
        Dim toTerminal As TerminalItem = TryCast(cboToTerminal.SelectedItem, TerminalItem)
        Dim range As PathRange = TryCast(cboRange.SelectedItem, PathRange)
        ' All three selections are needed. The target list starts empty, and the range list is
        ' empty for a terminal without paths.
        If fromTerminal Is Nothing OrElse toTerminal Is Nothing OrElse range Is Nothing Then
            DisplayMessage.Show("Please select the terminal to move from, its range and the terminal to move to.")
            Exit Sub
        End If
        ' GUIDs are compared because both lists contain every terminal, the source included.
        If fromTerminal.TerminalGuid = toTerminal.TerminalGuid Then
            DisplayMessage.Show("The paths must be moved to another terminal.")
            Exit Sub
        End If
        Dim firstPath As Integer = CInt(numFromPath.Value)
        Dim lastPath As Integer = CInt(numToPath.Value)
        ' The chosen paths must be in order and inside the selected range. With range 10 to 20, 12
        ' to 15 passes; 8 to 15 fails (8 < 10), 15 to 12 fails (15 > 12), and 12 to 25 fails (25 >
        ' 20).
        If firstPath > lastPath OrElse firstPath < range.StartPath OrElse lastPath > range.EndPath Then
            DisplayMessage.Show("The paths to move must lie within the selected range (" & range.StartPath & " to " & range.EndPath & ").")
            Exit Sub
        End If

        ' The request carries source, target, group, first and last path, and whether an emptied
        ' source terminal is deleted, under the keys set below.
        Dim moveModel As New ModelState(Unique.CAIRS.Common.Actions.Terminal.MoveRange)
        moveModel.HashTable("TerminalGUID") = fromTerminal.TerminalGuid
        moveModel.HashTable("NewTerminalGUID") = toTerminal.TerminalGuid
        moveModel.HashTable("GroupGUID") = range.ConnectionGuid
        moveModel.HashTable("FromRange") = firstPath
        moveModel.HashTable("ToRange") = lastPath
        moveModel.HashTable("chkDeleteTerminalIfEmpty") = chkDeleteTerminalIfEmpty.Checked
        ' When the transfer fails, the dialog stays open and nothing else changes.
        If Not WinController.TransferControl(moveModel, Me, True) Then Exit Sub

        ' The server answers through IsValid: "Overlaped" and "Failed" each keep the dialog open
        ' with an explanation, and any other value counts as success.
        Select Case StringManip.ObjectToCStr(moveModel.HashTable("IsValid"))
            Case "Overlaped"
                DisplayMessage.Show("Some of these paths already appear on the terminal to move to.  Nothing was moved.")
            Case "Failed"
                DisplayMessage.Show("The source terminal does not hold every path of this range.  Nothing was moved.")
            Case Else
                ' Setting DialogResult on a modal form closes it, so ShowMoveRange returns OK.
                Me.DialogResult = DialogResult.OK
        End Select
    End Sub

End Class

Imports Unique.Utilities

''' <summary>
''' The Add / Modify / Delete Range commands of a building window. The connection paths of a
''' building's terminals are the paths of their connection groups, so each command opens the path
''' range dialog (FrmConnectionManagePathRange) of the connection group selected in the building's
''' terminal tree. Without a selected connection the user is asked to pick one.
''' </summary>
Public Class FrmBuildingManageConnectionPaths

    ''' <summary>Adds the action classes the range commands run to the building's security group.</summary>
    Public Shared Sub RelatedActionsAdd(ByVal secGroup As Unique.CAIRS.Common.Actions.ActionSecurityGroup)
        secGroup.AddActionClass(New Unique.CAIRS.Common.Actions.ConnectionPath, "Connection Paths")
    End Sub

    Public Function ShowAddRange(ByVal buildingGuid As Guid, ByVal ownerForm As Form, ByVal selection As TerminalSelectionDetail) As DialogResult
        Return ShowRangeDialog(FrmConnectionManagePathRange.EnumActionType.AddRange, buildingGuid, ownerForm, selection)
    End Function

    Public Function ShowModifyRange(ByVal buildingGuid As Guid, ByVal ownerForm As Form, ByVal selection As TerminalSelectionDetail) As DialogResult
        Return ShowRangeDialog(FrmConnectionManagePathRange.EnumActionType.ModifyRange, buildingGuid, ownerForm, selection)
    End Function

    Public Function ShowDeleteRange(ByVal buildingGuid As Guid, ByVal ownerForm As Form, ByVal selection As TerminalSelectionDetail) As DialogResult
        Return ShowRangeDialog(FrmConnectionManagePathRange.EnumActionType.DeleteRange, buildingGuid, ownerForm, selection)
    End Function

    ''' <summary>
    ''' Opens the range dialog for the selected connection of the building (the connection of the
    ''' selected terminal, or the connection row itself). Cancel when nothing is selected.
    ''' </summary>
    Private Function ShowRangeDialog(ByVal actionType As FrmConnectionManagePathRange.EnumActionType, ByVal buildingGuid As Guid, ByVal ownerForm As Form, ByVal selection As TerminalSelectionDetail) As DialogResult
        If buildingGuid = Guid.Empty Then Return DialogResult.Cancel
        Dim connectionGuid As Guid = If(selection Is Nothing, Guid.Empty, selection.ConnectionGuid)
        If connectionGuid = Guid.Empty Then
            DisplayMessage.Show("Please select the terminal connection whose connection paths are to be changed.")
            Return DialogResult.Cancel
        End If

        Using dlg As New FrmConnectionManagePathRange()
            Return dlg.ShowByActionType(actionType, connectionGuid, ownerForm)
        End Using
    End Function

End Class

''' <summary>
''' Handles data access for TDM-to-VoIP projects, working from the project main schema and sorting
''' on its GUID. Its only custom action looks up the sets already configured for a switch, whose
''' GUID comes from HashTable("SwitchGUID"), and returns them as a DataSet in HashTable("DataSet");
''' any other custom action key throws.
''' </summary>
Public Class TdmToVoipProject
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Overloads Shared Function Settings() As DAOBaseHelper
        Dim s As New DAOBaseHelper(New Common.Actions.TdmToVoipProject, NameOf(TdmToVoipProject))
        s.Displays.InsertUpdate = "TdmToVoipProjectToSwitch.InsertUpdate"
        s.Displays.List = "TdmToVoipProjectToSwitch.List"
        s.PrimarySortField = Common.Schema.TDMToVoipProjectMain.Fields.GUID.ToString
        s.SourceSchema = New Common.Schema.TDMToVoipProjectMain
        Return s
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "TdmToVoipProject.LIST.DoGetExistingTdmSetsForProjectImport"
                GetExistingSetsForProjectImport(p_modelState)

            Case Else : Throw New Exception(String.Format(My.Resources.Resources.InvalidAction, p_modelState.ActionKey))
        End Select
    End Sub

#Region " GetExistingSetsForProjectImport "

    Private Sub GetExistingSetsForProjectImport(ByVal ms As Utilities.ModelState)
        Dim switchGuid As Guid = Utilities.GuidHelper.ObjectToGuid(ms.HashTable("SwitchGUID"))
        Dim existingData As List(Of DTO.View.ConfiguredSetsLocation.DTOBasic)

        ' The common list query filters the ConfiguredSetsLocation view on its SwitchGUID column,
        ' and the resulting DTO list is then converted into a DataSet for the caller.
        existingData = CoreBase.Root.DAOCore.DAODataCommand.CommonQuery(Of DTO.View.ConfiguredSetsLocation.DTOBasic).List(switchGuid, "SwitchGUID")
        Dim ds As DataSet = CoreBase.DTO.Transfer.To.CreateDataSet(existingData)

        ms.HashTable("DataSet") = ds
    End Sub

#End Region

End Class

''' <summary>
''' Data-access class for TDM-to-VoIP conversion associations. Its shared settings bind the action
''' set and the source schema, sort on the association set field, and name the insert/update and
''' list displays. Every custom action key goes to the framework's TDM-to-VoIP action loader along
''' with the current user's core account.
''' </summary>
Public Class TdmToVoipConversion : Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim f As New DAOBaseHelper(New Unique.CAIRS.Common.Actions.TdmToVoipConversion, "TdmToVoipConversion")
        f.PrimarySortField = DirectCast(Unique.CAIRS.Common.Schema.TDMToVoipAssociationMain.Fields.Association_Set, Global.Unique.CAIRS.Common.Schema.TDMToVoipAssociationMain.Fields).ToString
        f.SourceSchema = New Unique.CAIRS.Common.Schema.TDMToVoipAssociationMain
        f.Displays.InsertUpdate = "DisplayTdmToVoipConversion.InsertUpdate"
        f.Displays.List = "DisplayTdmToVoipConversion.List"
        Return f
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Unique.Utilities.ModelState)
        Unique.Framework.TdmToVoipDAO.LoadActions.TdmToVoipAction(p_modelState, m_UserPrivs.CoreUser)
    End Sub
End Class

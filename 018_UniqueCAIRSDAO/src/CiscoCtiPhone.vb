' Data access for Cisco CTI phones. Settings configures DAOBase with Schema.CiscoCtiRoutePoint as
' the source schema, so the route-point schema backs these records. ManageCustomActionKey adds one
' delete key, which hands the model state and the current core user to RemoveDeletedPhoneManager;
' every other key falls through to the base class.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO
Imports Unique.CoreBase.Exceptions
Imports Unique.Framework.StandardSets.Cisco
Imports Unique.Utilities

Public Class CiscoCtiPhone
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoCtiPhone

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoCtiPhone
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Cisco CTI Phone")
        ReturnObject.SourceSchema = New Schema.CiscoCtiRoutePoint
        ReturnObject.Displays.InsertUpdate = "CiscoCtiPhone.InsertUpdate"
        ReturnObject.Displays.ListClass = New Display.Keys.CiscoCtiPhone.DisplayList
        Return ReturnObject
    End Function

    ''' <summary>
    ''' Manages the CustomActionKey 
    ''' </summary>
    ''' <param name="p_modelState">Statefull Model Object sent by the Controller class</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "CiscoCtiPhone.DELETE.RemoveDeletedCiscoCtiPhone"
                RemoveDeletedCiscoCtiPhone(p_modelState)
            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub RemoveDeletedCiscoCtiPhone(p_modelState As ModelState)
        ' The core user from the base class's privileges is passed on, so the manager works on
        ' behalf of the current user.
        RemoveDeletedPhoneManager.RemoveDeletedCiscoCtiPhones(p_modelState, m_UserPrivs.CoreUser)
    End Sub

End Class

' Data access for Cisco device profile information groups. Settings configures DAOBase with a list
' display that also supplies the parent GUID field name. ManageCustomActionKey adds three list
' keys, each of which runs DoList with a different display: extension mobility login by profile,
' extension mobility login by set, and gateway endpoint and domain. Any other key goes to the
' base.
Imports Unique.CAIRS.Common
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.DAO
Imports Unique.Utilities

Public Class CiscoDeviceProfileInformationGroup
    Inherits DAOBase
    Private Shared m_actionClass As Actions.CiscoDeviceProfileInformationGroup

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.CiscoDeviceProfileInformationGroup
        Dim ReturnObject As New DAOBaseHelper(m_actionClass, "Cisco Device Profile Information Group")
        Dim _tempObj = New Display.Keys.CiscoDeviceProfileInformationGroup.DisplayList
        ' The parent link column is taken from the default list display, and the same instance is
        ' then used as the list class.
        ReturnObject.ParentGuidFieldName = _tempObj.ParentGUIDFieldName
        ReturnObject.SourceSchema = New Schema.CiscoDeviceProfileInformationGroup
        ReturnObject.Displays.InsertUpdate = "CiscoDeviceProfileInformationGroup.InsertUpdate"
        ReturnObject.Displays.ListClass = _tempObj
        Return ReturnObject
    End Function

    ''' <summary>
    ''' Adds specific actions for the particular Action Key called
    ''' </summary>
    ''' <param name="p_modelState">Statefull Model Object sent by the Controller class</param>
    ''' <remarks></remarks>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        ' Each custom key creates a new display object per call and passes True to DoList, the
        ' same as the base list call in the other DAOs.
        Select Case p_modelState.ActionKey
            Case "CiscoDeviceProfileInformationGroup.LIST.CiscoExtensionMobilityLoginInformationByProfile"
                DoList(p_modelState, New Display.Keys.CiscoExtensionMobilityLoginInformationByProfile.DisplayList, True)
            Case "CiscoDeviceProfileInformationGroup.LIST.CiscoExtensionMobilityLoginInformationBySet"
                DoList(p_modelState, New Display.Keys.CiscoExtensionMobilityLoginInformationBySet.DisplayList, True)
            Case "CiscoDeviceProfileInformationGroup.LIST.CiscoGatewayEndpointAndDomain"
                DoList(p_modelState, New Display.Keys.CiscoGatewayEndpointAndDomain.DisplayList, True)
            Case Else : MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

End Class

' Data-access class for switch-specific configuration. The constructor hands the base class
' settings built by a shared helper. Listing reads the switch type from the model state to pick a
' display. Only Unified Communications Manager switches get a list; any other type raises an
' information message instead.
Imports Unique.DTO.Table.Switch
Imports Unique.Utilities
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema

Public Class SwitchSpecificConfig : Inherits DAOBase

#Region "CTOR/Properties/Members"
    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared m_actionClass As Unique.CAIRS.Common.Actions.SwitchSpecificConfig

#End Region 'CTOR/Properties/Members

#Region "Shared DAO Helpers"

    Private Shared Function Settings() As DAOBaseHelper
        ' The shared field is reassigned on every construction, so each new instance replaces the
        ' action object that all instances see.
        m_actionClass = New Common.Actions.SwitchSpecificConfig
        Dim configObject As New DAOBaseHelper(m_actionClass, "Switch-Specific Configuration")

        Return configObject
    End Function
#End Region

#Region "List"

    Protected Overrides Sub DoList(p_modelState As ModelState)

        Dim swType As SwitchType = CType(p_modelState.HashTable("SwitchType"), SwitchType)
        Select Case swType

            Case SwitchType.Unified_Communications_Manager 'only available for cisco switches...
                ' Uses the Cisco display list, with the flag set to True.
                DoList(p_modelState, New Common.Display.Keys.SwitchSettingsCisco.DisplayList, True)

            Case Else
                ' Other switch types stop here with a user-facing message rather than an empty
                ' list.
                Throw New Unique.CoreBase.Exceptions.InformationMessageException("There are no switch-specific settings for the selected switch type.")

        End Select
    End Sub
#End Region 'List
End Class

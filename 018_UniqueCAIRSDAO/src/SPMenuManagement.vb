' Data-access class for the global settings that show or hide subscriber portal menu items. A
' select request is answered with the full display list instead of a single record. The global
' reset key delegates to DefaultPrivilegesManager, and other keys go to the base class.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Extensions
Imports Unique.SP.Security
Imports Unique.CAIRS.Common.Display.Properties

Public Class SPMenuManagement
    Inherits DAOBase

    ''' <summary>
    ''' Shared field that is reassigned every time Settings runs, so each construction replaces it
    ''' for all instances.
    ''' </summary>
    Private Shared m_actionClass As Actions.SPMenuManagement

    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Actions.SPMenuManagement
        Dim daoSettings As New DAOBaseHelper(m_actionClass, "Subscriber Portal Menu items to show or hide.")
        daoSettings.SourceSchema = New SPMenuManagementGlobal

        Return daoSettings

    End Function
    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "SPMenuManagement.UPDATE.GlobalReset"
                GlobalReset(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub GlobalReset(p_modelState As ModelState)
        Dim manager As New DefaultPrivilegesManager
        ' No data is read from the model state; the reset applies to subscriber menu access as a
        ' whole.
        manager.ResetSubscriberMenuAccess()

    End Sub

    Protected Overrides Sub DoSelect(p_modelState As ModelState)
        ' True is passed with the menu display list, so a select shows every menu setting rather
        ' than one row.
        MyBase.DoList(p_modelState, New CAIRS.Common.Display.Keys.SPMenuManagement.DisplayList, True)
    End Sub
End Class

' Data-access class for direct associations between supervising managers and accounts. The shared
' action set stored by Settings supplies both list displays. A normal list uses DisplayList, the
' action set's search key lists with DisplayListSearch, and any other key goes to the base class.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Modules.Security
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Properties
Imports System.Data.OracleClient

Public Class SupervisingManagerAccountAssociation
    Inherits DAOBase

    Private Shared m_actionClass As Actions.SupervisingManagerAccountAssociation
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.SupervisingManagerAccountAssociation
        Dim daoSettings As New DAOBaseHelper(m_actionClass, "Supervising Manager Direct Account Association")
        daoSettings.SourceSchema = New SupervisingManagerDirectAccountAssoc
        daoSettings.Displays.ListClass = m_actionClass.DisplayList
        Return daoSettings
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As ModelState)
        ' Overrides the default list so that the action set's DisplayList is passed explicitly,
        ' with the same True flag the search listing uses.
        MyBase.DoList(p_modelState, m_actionClass.DisplayList, True)
    End Sub
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.ListSearchAccountKey
                ' This call resolves to the base overload that takes a display class, not the
                ' single-argument DoList override above.
                DoList(p_modelState, m_actionClass.DisplayListSearch, True)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
End Class

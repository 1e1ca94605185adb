' Data-access object for Cisco sync records: the constructor hands the base class a helper built
' around a CiscoSync action class, and list requests are answered by CiscoList queries. A custom
' action key selects the unfiltered query, while every other custom key falls through to the base
' class.
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Key
Imports Unique.CAIRS.Common.Display.Keys
Imports Unique.CAIRS.Common.Schema
Imports S = Unique.CAIRS.Common.Schema.Table
Imports FS = Unique.CAIRS.Common.Schema.Field
Imports JF = Unique.CAIRS.Common.Schema.JoinField
Imports TA = Unique.CAIRS.Common.Schema.TableAdditional
Imports SW = Unique.CAIRS.Common.Schema.View
Imports FM = Unique.CAIRS.Common.Schema.ForeignMapping
Imports Unique.CUtil
Imports Unique.Utilities
Imports USU = Unique.Utilities.Utils
Imports U = Unique.Utilities.Utils
Imports Unique.CoreBase.MessageStatus
Imports Unique.CoreBase.ActionBase
Imports Unique.SwitchAPI.Cisco
Imports Unique.CoreBase
Imports Unique.CAIRS.Core.Business

Public Class CiscoSync : Inherits DAOBase
    ''' <summary>
    ''' Shared by all instances and replaced each time an instance is built, so it holds the action
    ''' object from the latest construction.
    ''' </summary>
    Shared m_actionClass As Common.Actions.CiscoSync

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Shared because it runs as the argument to MyBase.New, before the instance exists.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Common.Actions.CiscoSync()
        Dim returnDef As DAOBaseHelper = New DAOBaseHelper(m_actionClass, "Cisco Sync")
        Return returnDef
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "CiscoSync.LIST.Unfiltered"
                Me.DoListUnfiltered(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub DoListUnfiltered(ByVal p_modelState As Utilities.ModelState)
        CiscoList.ListSyncQueryUnfiltered(p_modelState)
    End Sub

    Protected Overrides Sub DoList(p_modelState As Utilities.ModelState)
        CiscoList.ListSyncQuery(p_modelState)
    End Sub
End Class

' Data-access class for supervising manager records. Its settings supply the action set, schema,
' insert/update display name and the action set's list display, and all actions run in the base
' class.
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.Modules.Security
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display.Properties
Imports System.Data.OracleClient


Public Class SupervisingManager
    Inherits DAOBase

    ''' <summary>
    ''' Shared action set, stored when Settings runs so that its DisplayList can be given to the
    ''' helper.
    ''' </summary>
    Private Shared m_actionClass As Actions.SupervisingManager
    Public Sub New()
        MyBase.New(Settings)
    End Sub
    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.SupervisingManager
        Dim daoSettings As New DAOBaseHelper(m_actionClass, "Supervising Manager")
        daoSettings.SourceSchema = New Schema.SupervisingManager
        daoSettings.Displays.InsertUpdate = "SupervisingManager.InsertUpdate"
        daoSettings.Displays.ListClass = m_actionClass.DisplayList

        Return daoSettings
    End Function

End Class

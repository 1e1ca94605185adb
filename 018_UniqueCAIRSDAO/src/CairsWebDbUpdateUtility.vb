' Registers a DAO named "CairsWebDbUpdateUtility" with no source schema. Every custom action
' request, whatever its key, goes to a new DBTool Updater's Run along with the full model state.
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.Meta
Imports Ionic.Zip
Public Class DbUpdateUtility
    Inherits DAOBase


    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim m_actionClass = New Common.Actions.DbUpdateUtility
        Dim m_Settings = New DAOBaseHelper(m_actionClass, "CairsWebDbUpdateUtility")
        Return m_Settings
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
        Dim dbToobar As New Unique.Meta.DBTool.Updater
        dbToobar.Run(p_modelState)
    End Sub
End Class

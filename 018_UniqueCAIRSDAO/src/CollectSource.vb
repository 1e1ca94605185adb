' Configures the Collect Source record type on the DAO base and adds one custom action. An upload
' key is handed to the collect upload manager with the whole model state. Every other key, and the
' standard list, select and save steps, stay with the base class.
Imports Unique.Utilities
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase


Public Class CollectSource
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.CollectSource
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.CollectSource()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Collect Source") With {
                                                        .SourceSchema = New Common.Schema.CollectSource
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "CollectSource.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.CollectSource.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region

    ''' <summary>
    ''' Only the key "CollectSource.INSERT.Upload" is intercepted here; anything else falls through
    ''' to the base so its own action keys keep working.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "CollectSource.INSERT.Upload"
                UploadData(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    Private Sub UploadData(ByVal p_modelState As ModelState)
        ' The upload manager gets the whole model state, so the uploaded input and any results
        ' travel in its hash table.
        Framework.Collect.UploadManager.ManageUploadedData(p_modelState)
    End Sub

End Class

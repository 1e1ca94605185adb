' Handles Match Source records by pairing the base DAO's standard steps with a
' MatchSourceViewModel kept in the hash table under "CustomDTOValue". Insert-begin and select
' place a new or loaded model there for the form. Insert and update read the edited model back and
' save it with the current user, so the model round-trips through that one key. Two custom keys
' load raw match data and import JSON.
Imports Unique.Framework.Collect
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Database.Data.DAOCore.DAOBase
Imports Unique.Utilities


Public Class MatchSource
    Inherits DAOBase
#Region " New "
#Region " Actions "

    Private Shared m_actionClass As Common.Actions.MatchSource
#End Region

#Region " New "
    Public Sub New()
        MyBase.New(Settings)
    End Sub
#End Region

#Region " Class Settings "
    Private Shared Function Settings() As DAOBaseHelper

        m_actionClass = New Common.Actions.MatchSource()
        Dim l_SBHelper = New DAOBaseHelper(m_actionClass, "Match Source") With {
                                                        .SourceSchema = New Common.Schema.MatchSource
                                                    }

        ' Displays.
        l_SBHelper.Displays.InsertUpdate = "MatchSource.InsertUpdate"
        l_SBHelper.Displays.ListClass = New Common.Display.Keys.MatchSource.DisplayList

        ' Displays.

        Return l_SBHelper

    End Function
#End Region
#End Region


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            ' Both custom handlers take the whole model state, so their inputs and results are
            ' exchanged through its hash table.
            Case "MatchSource.LIST.LoadRawData" : LoadRawData(p_modelState)
            Case "MatchSource.INSERT.ImportJSON" : ImportJSON(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub
    Private Sub LoadRawData(ByVal p_modelState As ModelState)
        MatchRawDataLoader.Load(p_modelState)
    End Sub

    Private Sub ImportJSON(ByVal p_modelState As ModelState)
        MatchSourceViewModel.Import(p_modelState, m_UserPrivs.CoreUser)
    End Sub

    Protected Overrides Sub DoInsertBegin(ByVal p_modelState As ModelState)
        ' The base begin runs first and the blank model from Create is set after it, so the custom
        ' value is a new model whatever the base step left.
        MyBase.DoInsertBegin(p_modelState)
        Dim l_model As MatchSourceViewModel = MatchSourceViewModel.Create()
        p_modelState.HashTable("CustomDTOValue") = l_model
    End Sub

    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        ' The key is read before the base select runs, so the model loads by the GUID the caller
        ' sent whatever the base call leaves in the table.
        Dim l_guid As Guid = GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
        MyBase.DoSelect(p_modelState)

        Dim l_model As MatchSourceViewModel = MatchSourceViewModel.Load(l_guid)
        p_modelState.HashTable("CustomDTOValue") = l_model
    End Sub

    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        ' Neither insert nor update calls the base method; the view model's Save does the writing,
        ' and DirectCast throws if the entry is not a MatchSourceViewModel.
        Dim l_model As MatchSourceViewModel = DirectCast(p_modelState.HashTable("CustomDTOValue"), MatchSourceViewModel)
        l_model.Save(m_UserPrivs.CoreUser)
    End Sub

    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        Dim l_model As MatchSourceViewModel = DirectCast(p_modelState.HashTable("CustomDTOValue"), MatchSourceViewModel)
        l_model.Save(m_UserPrivs.CoreUser)
    End Sub

End Class

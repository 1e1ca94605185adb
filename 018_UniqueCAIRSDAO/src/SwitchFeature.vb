' Data access for switch features sorted by Feature_Name, with both display keys set to the list
' display. ManageCustomActionKey routes two custom list actions and passes every other key to the
' base. The export action takes a DataTable of feature code rows from the model state, builds an
' OR search over their distinct Feature_GUID values and stores the matching features under
' "DataSet". Every update reaches the base with allowAnyChange set to True.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities.ObjectTranslator
Imports Unique.Utilities.Search
Imports Unique.Utilities

Public Class SwitchFeature
    Inherits DAOBase

#Region " Public Interface "
    Public Sub New()
        MyBase.New(Settings)
    End Sub

#End Region

#Region " Private Interface "

#End Region

#Region " Overriders "
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim baseHelper As New DAOBase.DAOBaseHelper(New Common.Actions.SwitchFeature, "SwitchFeature")
        baseHelper.SourceSchema = New Common.Schema.SwitchFeature
        baseHelper.PrimarySortField = Common.Schema.SwitchFeature.Fields.Feature_Name.ToString
        baseHelper.Displays.InsertUpdate = "SwitchFeature.List"
        baseHelper.Displays.List = "SwitchFeature.List"
        Return baseHelper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "SwitchFeature.LIST.ListDetailed"
                Do_ListDetailed(p_modelState)
            Case "SwitchFeature.LIST.GetDataForExport"
                Do_GetDataForExport(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Whatever flag the caller passes is replaced by True.
    ''' </summary>
    Protected Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As Utilities.ModelState, ByVal allowAnyChange As Boolean)
        MyBase.DoUpdate_UpdateData(p_modelState, True)
    End Sub
#End Region

#Region " Custom Actions "
    Private Sub Do_ListDetailed(ByVal p_modelState As Utilities.ModelState)

    End Sub
    Private Sub Do_GetDataForExport(ByVal modState As Utilities.ModelState)
        'dont forget add display at top or select right one that works as .net compatible
        m_settings.Displays.List = "SwitchFeature.GetExport"

        ' Get the table from the request.
        Dim dt As DataTable = CType(modState.HashTable("DataTable"), DataTable)
        ' Holds the Feature_GUID values already added, so each feature is searched for once; boxed
        ' Guids compare by value here.
        Dim al As New ArrayList
        Dim searchGroup As New Group(SearchOperator.[OR])

        ' For example, rows with feature GUIDs A, B, A produce the search GUID = A OR GUID = B.
        For Each dr As DataRow In dt.Rows
            If Not al.Contains(dr.Item(Common.Schema.SwitchFeatureCode.Fields.Feature_GUID.ToString)) Then
                searchGroup.AddItemToSearch(New Item(Common.Schema.SwitchFeature.Fields.GUID.ToString, "=", dr.Item(Common.Schema.SwitchFeatureCode.Fields.Feature_GUID.ToString), DbType.Guid))
                al.Add(dr.Item(Common.Schema.SwitchFeatureCode.Fields.Feature_GUID.ToString))
            End If
        Next

        Dim ds As DataSet = MyBase.DoList_WithSearch(modState, searchGroup)

        ' Add, not Item assignment, so the model state must not already hold a "DataSet" entry.
        modState.HashTable.Add("DataSet", ds)
    End Sub

#End Region

End Class

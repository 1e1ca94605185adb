' Lists office hunt groups and opens FrmOfficeHuntGroup to add or edit one. The shared Settings
' function gives the base constructor the caption, images, action keys and groupable columns. The
' create and edit paths pass the same action keys, plus this form's CallBack and
' ExecuteDeleteRecord, to the detail form. m_lastView remembers the chosen grouping so that a
' refresh through Callback_Execute can restore it.
Imports Unique.Utilities.Menu

Public Class FrmOfficeHuntGroupList
    Inherits CAIRSMenuListForm

#Region "Data Members"
    ''' <summary>
    ''' "Simple List" marks the ungrouped view; any other value is the column name last passed to
    ''' DoViewGrouping.
    ''' </summary>
    Private m_lastView As String = "Simple List"
#End Region

#Region "Constructors"
    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)
        MyBase.New(FrmOfficeHuntGroupList.Settings, e)

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call.

    End Sub
#End Region

#Region "Methods"
    Public Overloads Shared Function Settings() As MenuListHelper
        Dim listFormHelper As New MenuListHelper
        With listFormHelper
            .Caption = "Office Hunt Groups"
            .BannerImage = My.Resources.Images.Office_Hunt_Group_16

            ' Add lands at index 0 and Delete at index 1, the same numbers given to the
            ' InsertBegin and Delete action items below.
            Dim imageList As New ImageList
            imageList.Images.Add("Add", My.Resources.Images.Office_Hunt_Group_Add_16)
            imageList.Images.Add("Delete", My.Resources.Images.Office_Hunt_Group_Delete_16)
            imageList.TransparentColor = Color.Transparent
            .ImageList = imageList

            .ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("OfficeHuntGroup.DELETE", 1, Nothing)
            .ActionItems.List = New MenuListHelper.MenuActions.ActionItem("OfficeHuntGroup.LIST", -1, Nothing)
            .ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("OfficeHuntGroup.INSERT", -1, Nothing)
            .ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("OfficeHuntGroup.INSERT.BEGIN", 0, Nothing)
            .ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("OfficeHuntGroup.SELECT", -1, Nothing)
            .ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("OfficeHuntGroup.UPDATE", -1, Nothing)
            ' SiteGUID and SwitchGUID become the column names offered as grouping views.
            .ViewList.Add(Unique.CAIRS.Common.Schema.OfficeHuntGroup.Fields.SiteGUID.ToString())
            .ViewList.Add(Unique.CAIRS.Common.Schema.OfficeHuntGroup.Fields.SwitchGUID.ToString())
        End With
        Return listFormHelper
    End Function


    Protected Overrides Sub CreateNewRecord()
        Dim detailForm = New FrmOfficeHuntGroup(AddressOf CallBack, CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "OfficeHuntGroup.INSERT.BEGIN", "OfficeHuntGroup.INSERT", "OfficeHuntGroup.SELECT", "OfficeHuntGroup.UPDATE", AddressOf ExecuteDeleteRecord, Nothing)
        'pass in an empty guid to show the form for adding a new record versus searching
        detailForm.ShowForm(Guid.Empty)
    End Sub

    ''' <summary>
    ''' The row's GUID cell is cast straight to Guid, so the grid must carry the GUID column holding
    ''' a Guid value.
    ''' </summary>
    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim detailForm = New FrmOfficeHuntGroup(AddressOf CallBack, CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "OfficeHuntGroup.INSERT.BEGIN", "OfficeHuntGroup.INSERT", "OfficeHuntGroup.SELECT", "OfficeHuntGroup.UPDATE", AddressOf ExecuteDeleteRecord, Nothing)
        'get the selected record _Guid of recory from row values
        Dim _Guid As Guid = CType(row.Cells(Unique.CAIRS.Common.Schema.OfficeHuntGroup.Fields.GUID.ToString()).Value, Guid)
        detailForm.ShowForm(_Guid)
    End Sub

    Protected Overloads Overrides Function ExecuteDeleteRecord(recordGuid As Guid, ownerForm As Form, Optional showWarning As Boolean = True) As Boolean
        Return MyBase.ExecuteDeleteRecord(recordGuid, ownerForm, showWarning)
    End Function


    Public Overloads Shared Function RelatedActions() As IActionSecurityGroup
        Return New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.OfficeHuntGroup)
    End Function
    ''' <summary>
    ''' After the base refresh, the last grouping is applied again. For example, after grouping by
    ''' SiteGUID, a refresh regroups by SiteGUID instead of falling back to the simple list.
    ''' </summary>
    Protected Overrides Sub Callback_Execute()
        MyBase.Callback_Execute()
        If m_lastView <> "Simple List" Then
            DoViewGrouping(m_lastView)
        End If
    End Sub
    ''' <summary>
    ''' Records the column after the base grouping so Callback_Execute can repeat it.
    ''' </summary>
    Protected Overrides Sub DoViewGrouping(columnName As String)
        MyBase.DoViewGrouping(columnName)
        m_lastView = columnName
    End Sub

#End Region

End Class

' Builds the list form for set templates on top of CAIRSMenuTreeForm. GetSettings supplies the
' caption, images and action keys to the base constructor. The two overrides open an
' FrmSetTemplate editor with the same INSERT.BEGIN, INSERT, SELECT and UPDATE keys, a callback and
' the delete delegate. The editor gets Guid.Empty for a new record or the selected row's
' SetTemplateId for an edit. DoViewGrouping remembers the last grouping column, and
' Callback_Execute reapplies it after the base refresh.
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Menu

Public Class FrmSetTemplateList
    Inherits CAIRSMenuTreeForm

#Region " Method Region: Construction "

    Public Sub New(ByVal e As NewCAIRSMenuFormEventArgs)

        MyBase.New(GetSettings(), e)

        'This call is required by the Windows Form Designer.
        Me.InitializeComponent()

    End Sub

    ''' <summary>
    ''' Shared because it is evaluated inside the MyBase.New argument, before any instance member
    ''' may be used.
    ''' </summary>
    Private Shared Function GetSettings() As MenuListHelper
        Dim helper As New MenuListHelper
        With helper
            .Caption = "Set Templates"
            .BannerImage = My.Resources.Images.Set_Template_32

            Dim imageList As New ImageList
            imageList.Images.Add("Add", My.Resources.Images.Set_Template_Add_16)
            imageList.Images.Add("Delete", My.Resources.Images.Set_Template_Delete_16)
            .ImageList = imageList

            .ActionItems.InsertBegin = New MenuListHelper.MenuActions.ActionItem("SetTemplate.INSERT.BEGIN", 0, Nothing)
            .ActionItems.Insert = New MenuListHelper.MenuActions.ActionItem("SetTemplate.INSERT", -1, Nothing)
            .ActionItems.Update = New MenuListHelper.MenuActions.ActionItem("SetTemplate.UPDATE", -1, Nothing)
            .ActionItems.List = New MenuListHelper.MenuActions.ActionItem("SetTemplate.LIST", -1, Nothing)
            .ActionItems.SelectRecord = New MenuListHelper.MenuActions.ActionItem("SetTemplate.SELECT", -1, Nothing)
            .ActionItems.Delete = New MenuListHelper.MenuActions.ActionItem("SetTemplate.DELETE", 1, Nothing)
        End With
        Return helper
    End Function

#End Region

#Region " Method Region: Overridden "

    Protected Overrides Sub CreateNewRecord()
        Dim frm As New FrmSetTemplate(New FrmGenericEditMain.Callback(AddressOf CallBack), CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "SetTemplate.INSERT.BEGIN", "SetTemplate.INSERT", "SetTemplate.SELECT", "SetTemplate.UPDATE", AddressOf ExecuteDeleteRecord, Nothing)
        ' Guid.Empty tells the editor there is no existing record to load.
        frm.ShowForm(Guid.Empty)
    End Sub

    Protected Overrides Sub EditSelectedRecord_CreateAndShowEditForm(ByVal row As Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim frm As New FrmSetTemplate(New FrmGenericEditMain.Callback(AddressOf CallBack), CAIRSMenuForm.CommonFormDisplayOptions.ShowAll, "SetTemplate.INSERT.BEGIN", "SetTemplate.INSERT", "SetTemplate.SELECT", "SetTemplate.UPDATE", AddressOf ExecuteDeleteRecord, Nothing)
        ' The column is looked up by the schema field's name, and the cell's Object value is
        ' converted to Guid, which throws if the cell holds another type.
        Dim setTemplateId As Guid = row.Cells(Schema.SetTemplate.Fields.SetTemplateId.ToString).Value
        frm.ShowForm(setTemplateId)
    End Sub

    ''' <summary>
    ''' Shared so the SetTemplate security group can be obtained without creating the form.
    ''' </summary>
    Public Shared Function RelatedActions() As IActionSecurityGroup
        Dim group As IActionSecurityGroup
        group = New Unique.CAIRS.Common.Actions.ActionSecurityGroup(New Unique.CAIRS.Common.Actions.SetTemplate)
        Return group
    End Function

    ''' <summary>
    ''' "Simple List" means no grouping, so Callback_Execute skips regrouping until DoViewGrouping
    ''' stores a column name.
    ''' </summary>
    Dim m_lastView As String = "Simple List"
    Protected Overrides Sub Callback_Execute()
        ' The base callback runs first, then the remembered grouping is applied again; for
        ' example, after grouping by "Status", each later callback regroups by "Status".
        MyBase.Callback_Execute()
        If (m_lastView <> "Simple List") Then
            Me.DoViewGrouping(m_lastView)
        End If
    End Sub

    Protected Overrides Sub DoViewGrouping(ByVal columnName As String)
        MyBase.DoViewGrouping(columnName)
        ' Stored after the base call, so the reapplication in Callback_Execute writes back the
        ' same value.
        m_lastView = columnName
    End Sub

#End Region

End Class

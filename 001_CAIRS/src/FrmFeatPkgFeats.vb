Imports Unique.Utilities.Search
Imports Unique.Utilities
Imports Unique.CoreBase
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema

Public Class FrmFeatPkgFeats
    Inherits CAIRSViewForm

#Region "Member Variables"
    Private m_setCategory As Integer = -1  'Given BO Category not found in enumeration -1 will cause error
    Private m_switchGuid As Guid
    Private m_features As DataTable
#End Region

#Region "Effect Methods"
    ''' <summary>
    ''' Sets the category and switch of the features shown and activates the form
    ''' </summary>
    ''' <param name="category">Unique.CAIRS.Common.Schema.SwitchFeaturePackage.CategoryValues Category of the features being selected</param>
    ''' <param name="switchGuid">System.Guid primary key of the current switch</param>
    ''' <remarks></remarks>
    Public Overloads Sub Activate(ByVal category As Integer, ByVal switchGuid As Guid)
        If (category <> m_setCategory) OrElse (m_switchGuid <> switchGuid) Then

            'Blanket technique (if return status code sends this method parameters from cellvalue or cell click 
            'use them here and in the Displays./Effects
            m_setCategory = category
            m_switchGuid = switchGuid
        End If
        MyBase.Activate()
    End Sub

    Protected Overrides Function BuildListModelState(ByVal searchGuid As System.Guid) As ModelState

        Dim list As New List(Of Search.Item)

        'the order of these items MATTERS.  IF CATEGORY IS NOT PASSED FIRST, also category and switchguid are necessary
        '   a unique value of features is not returned nor is the correct alternate key match check carried out (category and switchguid)
        list.Add(New Search.Item(Schema.View.SwitchFeaturesDetailed.Fields.Category.ToString(), "=", m_setCategory, DbType.Byte, "", SimpleSqlFunctionType.None))
        list.Add(New Search.Item(Schema.View.SwitchFeaturesDetailed.Fields.SwitchGUID.ToString(), "=", m_switchGuid, DbType.Guid, "", SimpleSqlFunctionType.None))
        Dim srchGroup As New Group(SearchOperator.AND, list)

        Dim ms As New ModelState("SwitchFeaturesDetailed.LIST.BySwitch")

        'CAIRS-543 fix
        ms.HashTable.Add("SearchGroup", srchGroup)
        ' The category and switch are stored in the state both inside the search group and as
        ' separate entries.
        ms.HashTable.Add("Category", m_setCategory)
        ms.HashTable.Add("SwitchGUID", m_switchGuid)

        Return ms
    End Function

    Protected Overrides Sub LoadList_AfterLoadList()
        ' The key on FeatureCodeGuid lets Rows.Find below match grid rows. m_features must be
        ' set before the list loads, and its GUIDs must be unique, or setting the key fails.
        m_features.PrimaryKey = New DataColumn() {m_features.Columns(Schema.FeaturePackageFeatures.Fields.FeatureCodeGuid.ToString())}
        UniqueUltraGrid1.DisplayLayout.Override.ResetCellClickAction()

        'Add select check box here
        Dim dt As DataTable = DataView.Table
        Dim newcol As DataColumn
        ' The column is only added on the first load. Later reloads reuse it.
        If dt.Columns.Contains("Select") = False Then
            newcol = New DataColumn("Select", GetType(Boolean))
            dt.Columns.Add(newcol)
        End If
        UniqueUltraGrid1.Rows.Band.Columns("Select").Header.VisiblePosition = 0

        ' Every box is cleared first, so a reload keeps no checks from an earlier switch or
        ' category.
        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In UniqueUltraGrid1.Rows
            row.Cells("Select").Value = False
        Next

        Displays.HideColumns(UniqueUltraGrid1, { _
            Schema.View.SwitchFeaturesDetailed.Fields.Category.ToString(), _
            Schema.View.SwitchFeaturesDetailed.Fields.GUID.ToString(), _
            Schema.View.SwitchFeaturesDetailed.Fields.SwitchGUID.ToString(), _
            Schema.View.SwitchFeaturesDetailed.Fields.FeatureGUID.ToString(), _
            Schema.View.SwitchFeaturesDetailed.Fields.SignalingPackageGUID.ToString()})


        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In UniqueUltraGrid1.Rows
            Dim switcFeaturetGuid As Guid = row.Cells(Schema.View.SwitchFeaturesDetailed.Fields.GUID.ToString()).Value
            ' A row is checked only when its switch feature is already in the package table.
            Dim FeaturePackageRow As DataRow = m_features.Rows.Find(switcFeaturetGuid)
            If FeaturePackageRow IsNot Nothing Then
                row.Cells("Select").Value = True
            End If
        Next
        ' This commits the grid's cell values to the bound table so CurrentFeatureTable sees the
        ' checks.
        UniqueUltraGrid1.UpdateData()
    End Sub
#End Region

#Region "Dialog ShowDialog That Passes a DataTable to This Form"
    Public Sub New()
        MyBase.New(Settings)
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The features already in the package, the category and the switch must all be given before
    ''' the first load, because the list query and the checkbox marking use them.
    ''' </summary>
    Public Sub New(ByVal features As DataTable, ByVal category As Integer, ByVal switchGuid As Guid)
        Me.New()

        m_features = features

        'The below parameters are needed to set the key for initial load, others used to build only if searchGuid is not supplied.
        m_setCategory = category
        m_switchGuid = switchGuid

        'Set default grid settings.
        Displays.ApplyStandardGridAppearance(uGrid, False)

    End Sub

    ''' <summary>
    ''' Nothing is written here. The caller reads the checked rows through CurrentFeatureTable.
    ''' </summary>
    Public Overrides Function Save() As Boolean
        Return True
    End Function

    Public Shared Function Settings() As CAIRSDetailsListForm.TabListHelper
        Dim setting As New CAIRSDetailsListForm.TabListHelper
        setting.BannerImage = My.Resources.Images.Features_24
        setting.Caption = "Feature Package Features"
        setting.ActionItems.List = New CAIRSDetailsListForm.TabListHelper.TabActions.ActionItem("SwitchFeaturesDetailed.LIST.BySwitch")

        Return setting
    End Function

    Public ReadOnly Property CurrentFeatureTable() As DataTable
        Get
            ' Pending cell edits are pushed to the table first, so the latest checkbox state is
            ' returned.
            UniqueUltraGrid1.UpdateData()
            Return Me.DataView.Table
        End Get
    End Property

    Public Property SelectedFeatures() As DataTable
        Get
            Return m_features
        End Get
        Set(ByVal value As DataTable)
            m_features = value
        End Set
    End Property
#End Region

End Class

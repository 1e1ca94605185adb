' Lists the dial code groups for a call pricing group and nests each group's dial-code rate
' associations beneath it. The constructor keeps the call pricing group GUID. When the base form
' creates its tree controller, the override saves a reference and adds a child band. That band's
' searches filter on the stored GUID and sort by dial code. Rows here open nothing on edit, and
' SaveTree writes pending child changes through the saved controller.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS.Common
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController
Public Class FrmCallPricingGroupDialCodesList
    Inherits FrmGenericListDetails


    Private m_CallPricingGroupGUID As Guid
    Private m_DialCodesGroupGUID As Guid
    Private WithEvents m_treeReference As UniqueGridTreeController


    Public Sub New(ByVal customCaption As String, ByVal callPricingGroupGUID As Guid)
        MyBase.New(New UniqueActionSet("UCE_DialCodesGroup.LIST", Nothing, Nothing, Nothing, Nothing, "Rate and Zone Associations"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_CallPricingGroupGUID = callPricingGroupGUID

    End Sub


    Protected Overrides Function LoadList_AfterDataLoaded() As Boolean


        Return True
    End Function

    ''' <summary>
    ''' Empty override, so editing a row in this list performs no action.
    ''' </summary>
    Public Overrides Sub EditRecord(ByVal rowManager As CAIRS.ControlUtilities.GridTreeController.UniqueRowManager)
        'Do nothing
    End Sub


    Protected Overrides Sub CreateTreeController_AfterTreeControllerCreated(ByVal treeController As UniqueGridTreeController, ByVal p_actionSet As UniqueActionSet)

        m_treeReference = treeController

        ' The reference is saved first, and the base setup runs before the child band is added to
        ' the primary band.
        MyBase.CreateTreeController_AfterTreeControllerCreated(treeController, p_actionSet)
        Dim rateItemBand As ZenleMexBand = treeController.PrimaryBand.AddChildBand(ChildBandActionSet, False)

        rateItemBand.BandCaption = "Dial Code Rates"

        Dim searchColumn As String = UCECallDialRateZoneList.Fields.CallPricingGroupGUID.ToString
        ' A single AND group with one equality test on CallPricingGroupGUID restricts the child
        ' rows to the group passed to the constructor.
        Dim searchGroup As New Group(SearchOperator.AND)
        searchGroup.AddItemToSearch(New [Item](searchColumn, "=", m_CallPricingGroupGUID, DbType.Guid, "", SimpleSqlFunctionType.None))
        rateItemBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("SearchController_SearchGroup", searchGroup, DbType.Object, False))
        rateItemBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("OrderByClause", "ORDER BY " & UCECallDialRateZoneList.Fields.DialCode.ToString, DbType.String, False))
        ' A third search item named GUID is added without a value, alongside the filter and the
        ' ordering.
        rateItemBand.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))

    End Sub

    Private Function ChildBandActionSet() As UniqueActionSet

        ' Only select and update actions are supplied, with no insert or delete.
        Return New UniqueActionSet("UCE_CallDialRateZoneAssoc.SELECT", Nothing, Nothing, "UCE_CallDialRateZoneAssoc.UPDATE", Nothing, "Dial Code Rates")

    End Function

    Public Sub SaveTree()
        ' Relies on CreateTreeController_AfterTreeControllerCreated having run, since
        ' m_treeReference is used without a null test.
        If m_treeReference.HasChanges Then
            m_treeReference.SaveData()
        End If
    End Sub

End Class

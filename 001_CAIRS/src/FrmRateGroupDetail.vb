' Shows one rate group record in the generic detail form, with an editable grid of its rates
' beneath it. Loading a record builds a grid tree controller whose band manager is keyed to the
' rate group GUID and uses the UCE_Rates actions to list, insert, update and delete rows.
' HasChanges combines record and grid edits. DoSave writes only the grid, so the caller must save
' the record separately.
Imports CAIRS.CairsCAEnums.My.Resources.Strings
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.Generic

Public Class FrmRateGroupDetail
    Inherits FrmGenericEditDetails

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        ' UCE_RateGroup is the action object for the rate group record itself; the rates grid has
        ' its own action set.
        MyBase.New(New Unique.CAIRS.Common.Actions.UCE_RateGroup, deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = amcSubFormDerived
        Me.amcDetails.BannerImage = My.Resources.Images.UCE_RateGroups_32
        Me.amcDetails.BannerLabelText = "Rate Group"
        Me.amcDetails.BannerVisible = True


    End Sub

    ''' <summary>
    ''' Used as both the band caption and the search banner text.
    ''' </summary>
    Public Const rates As String = "Rates"

    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private m_DataBeforeEdit As String
    Private m_GUIDdataBeforeEdit As Guid
    Private m_FoundError As Boolean
    Private m_rowEdited As Integer

    ''' <summary>
    ''' Runs after the base form has loaded the rate group. A new controller for detailRecordGuid
    ''' replaces any previous one, and the method returns LoadData's result, so a failed rates load
    ''' makes the detail load fail.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        'init the controller
        m_treeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.GridControl1.UltraGrid,
                                                                                           New RatesBandManager(detailRecordGuid))
        m_treeController.PrimaryBand.BandCaption = Me.rates

        'init the grid search control
        Me.GridSearchControl1.BannerImage = My.Resources.Images.UCE_Rates_32
        Me.GridSearchControl1.BannerLabelText = Me.rates
        Me.GridSearchControl1.InitControl(m_treeController, False)


        If m_treeController.LoadData(detailRecordGuid) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Returns True if the record fields or the rates grid hold unsaved edits. The grid is asked
    ''' only when the record has none, and an amcDetails or controller that is still Nothing is
    ''' skipped.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim tmpReturn As Boolean = False

            'check if the main form has changes
            If Me.amcDetails IsNot Nothing Then
                tmpReturn = Me.amcDetails.HasChanges
            End If

            'check if the grid control has changes
            If Me.m_treeController IsNot Nothing AndAlso tmpReturn = False Then
                tmpReturn = m_treeController.HasChanges
            End If

            Return tmpReturn
        End Get
    End Property

    ''' <summary>
    ''' Saves the rates grid only when it has changes; it needs LoadDetails_AfterLoad to have
    ''' created m_treeController first.
    ''' </summary>
    Public Sub DoSave()
        If m_treeController.HasChanges Then
            m_treeController.SaveData()
        End If

    End Sub


    Private Class RatesBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

        Public Sub New(ByVal p_RateGroupGuid As Guid)
            ' The factory keeps the rate group GUID so that rows created in the grid belong to
            ' this group.
            MyBase.New(MyActionSet, New ZoneTimesRowFactory(p_RateGroupGuid))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet
            Return New UniqueActionSet("UCE_Rates.LIST", Nothing,
                                       "UCE_Rates.INSERT",
                                       "UCE_Rates.UPDATE",
                                       "UCE_Rates.DELETE", Nothing)
        End Function

        Private Class ZoneTimesRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory

            Private m_RateGroupGuid As Guid

            Public Sub New(ByVal p_RateGroupGuid As Guid)
                m_RateGroupGuid = p_RateGroupGuid
            End Sub

            ''' <summary>
            ''' Builds the row manager through the base factory, then sets RateGroupsGUID on the new
            ''' row to the open rate group. Unlike the call type pricing rows, no other default
            ''' values are filled in.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim makedRowManager = MyBase.CreateRowManagerForNewRow(newRow)

                'item base 
                Dim zoneTimes As New UCE_Rates

                makedRowManager.UpdateFieldIfFound(zoneTimes.Fn(UCE_Rates.Fields.RateGroupsGUID), m_RateGroupGuid)

                Return makedRowManager
            End Function

        End Class

    End Class

End Class

Imports CAIRS.CairsCAEnums.My.Resources.Strings
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.Generic

''' <summary>
''' Edits one zone group: the header in amcSubFormDerived and its zone times in GridControl1
''' (written after its twin FrmRateGroupDetail, whose row factory already bore the zone-times name).
''' </summary>
Public Class FrmZoneGroupDetail
    Inherits FrmGenericEditDetails

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Unique.CAIRS.Common.Actions.UCE_ZoneGroup, deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = amcSubFormDerived
        ' amcDetails now holds the designer's header control, so this banner shows on that
        ' control.
        Me.amcDetails.BannerImage = My.Resources.Images.UCE_ZoneGroups_32
        Me.amcDetails.BannerLabelText = "Zone Group"
        Me.amcDetails.BannerVisible = True


    End Sub

    Public Const zoneTimes As String = "Zone Times"

    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private m_DataBeforeEdit As String
    Private m_GUIDdataBeforeEdit As Guid
    Private m_FoundError As Boolean
    Private m_rowEdited As Integer

    ''' <summary>
    ''' m_treeController is created only here, with a factory bound to this zone group's guid.
    ''' Returns False when the zone times fail to load.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        'init the controller
        m_treeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.GridControl1.UltraGrid,
                                                                                           New ZoneTimesBandManager(detailRecordGuid))
        m_treeController.PrimaryBand.BandCaption = Me.zoneTimes

        'init the grid search control
        Me.GridSearchControl1.BannerImage = My.Resources.Images.UCE_ZoneTimes_32
        Me.GridSearchControl1.BannerLabelText = Me.zoneTimes
        Me.GridSearchControl1.InitControl(m_treeController, False)


        If m_treeController.LoadData(detailRecordGuid) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' The header is checked first; the grid is checked only when the header shows no change, and
    ''' is skipped while m_treeController is still Nothing.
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
    ''' Saves only the zone time rows; needs a prior LoadDetails_AfterLoad, since m_treeController is
    ''' Nothing until then.
    ''' </summary>
    Public Sub DoSave()
        If m_treeController.HasChanges Then
            m_treeController.SaveData()
        End If

    End Sub


    Private Class ZoneTimesBandManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

        Public Sub New(ByVal p_ZoneGroupGuid As Guid)
            MyBase.New(MyActionSet, New ZoneTimesRowFactory(p_ZoneGroupGuid))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet
            Return New UniqueActionSet(Unique.CAIRS.Common.Actions.UCE_ZoneTimes.List, Nothing,
                                       Unique.CAIRS.Common.Actions.UCE_ZoneTimes.Insert,
                                       Unique.CAIRS.Common.Actions.UCE_ZoneTimes.Update,
                                       Unique.CAIRS.Common.Actions.UCE_ZoneTimes.Delete, Nothing)
        End Function

        Private Class ZoneTimesRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory

            Private m_ZoneGroupGuid As Guid

            Public Sub New(ByVal p_ZoneGroupGuid As Guid)
                m_ZoneGroupGuid = p_ZoneGroupGuid
            End Sub

            Public Overrides Function CreateRowManagerForNewRow(newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim makedRowManager = MyBase.CreateRowManagerForNewRow(newRow)

                'item base 
                Dim zoneTimes As New UCE_ZoneTimes

                ' Only the parent link is pre-filled, so an inserted zone time belongs to the
                ' zone group being edited.
                makedRowManager.UpdateFieldIfFound(zoneTimes.Fn(UCE_ZoneTimes.Fields.ZoneGroupsGUID), m_ZoneGroupGuid)

                Return makedRowManager
            End Function

        End Class

    End Class

End Class

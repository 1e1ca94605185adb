' Shows one Digits To Add record together with an editable grid of its detail rows. The
' constructor points amcDetails at the derived sub-form and sets its banner. Each
' LoadDetails_AfterLoad builds a new tree grid controller whose band manager carries the parent
' record's GUID, and the nested row factory writes that GUID into each newly added row. HasChanges
' covers both the header sub-form and the grid, but DoSave saves only the grid, so the caller must
' save the header itself.
Imports Unique
Imports Unique.CAIRS
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinDataSource
Imports Infragistics.Win
Imports Unique.CoreBase

Public Class FrmDigitsToAddDetail
#Region "Form Contruction"

    ''' <summary>
    ''' This text is shared by the band caption and the search control's banner label.
    ''' </summary>
    Public Const DigitsToAddDetails As String = "Digits To Add Details"

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        MyBase.New(New Common.Actions.UCE_DigitsToAdd(), deleteFunction)
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        'Add any initialization after the InitializeComponent() call
        Me.amcDetails = Me.amcSubFormDerived
        amcDetails.BannerImage = My.Resources.Images.UCE_DigitsToAdd_32
        amcDetails.BannerLabelText = "Digits To Add"
        amcDetails.BannerVisible = True
    End Sub

#End Region

    Private WithEvents m_treeController1 As ControlUtilities.GridTreeController.UniqueGridTreeController

    Private m_DateBeforeEdit1 As DateTime
    Private m_FoundError1 As Boolean
    Private m_rowEdited1 As Integer


    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean
        ' Each load replaces any earlier controller with a new one, and its manager carries
        ' detailRecordGuid so new rows can be linked to this record.
        m_treeController1 = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.GridControl1.UltraGrid, New DigitsToAddDetailsdManager(detailRecordGuid))
        With m_treeController1
            .PrimaryBand.BandCaption = DigitsToAddDetails
        End With
        Me.GridSearchControl1.BannerImage = My.Resources.Images.UCE_DigitsToAddAdd_32
        Me.GridSearchControl1.BannerLabelText = DigitsToAddDetails
        GridSearchControl1.InitControl(m_treeController1, False)
        ' If the grid data fails to load, the whole after-load step returns False.
        If Not m_treeController1.LoadData(detailRecordGuid) Then
            Return False
        End If
        Return True
    End Function

    Private Class DigitsToAddDetailsdManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager


        Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
            ' The action set holds the list, insert, update and delete keys for detail rows, and
            ' the second and last positions stay Nothing.
            Return New ControlUtilities.Generic.UniqueActionSet("UCE_DigitsToAddDetails.LIST", Nothing, "UCE_DigitsToAddDetails.INSERT", "UCE_DigitsToAddDetails.UPDATE", "UCE_DigitsToAddDetails.DELETE", Nothing)
        End Function

        Public Sub New(ByVal p_DigitsToAddGuid As Guid)
            MyBase.New(MyActionSet, New DigitsToAddDetailsRowFactory(p_DigitsToAddGuid))
        End Sub

        Private Class DigitsToAddDetailsRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory

            Private m_DigitsToAddGuid As Guid

            Public Sub New(ByVal p_DigitsToAddGuid As Guid)
                Me.m_DigitsToAddGuid = p_DigitsToAddGuid
            End Sub

            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim retval As ControlUtilities.GridTreeController.UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)
                Dim digitsToAddDetailsData As New UCE_DigitsToAddDetails
                ' The new detail row is linked to its parent by setting its DigitsToAddGUID field
                ' to the GUID captured at construction.
                retval.UpdateFieldIfFound(digitsToAddDetailsData.Fn(UCE_DigitsToAddDetails.Fields.DigitsToAddGUID), Me.m_DigitsToAddGuid)
                Return retval
            End Function

        End Class
    End Class

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim hasChanges1 As Boolean = False
            If amcDetails IsNot Nothing Then
                hasChanges1 = amcDetails.HasChanges
            End If
            ' The grid is checked only when the header reports no changes, and a Nothing
            ' controller is skipped. For example, header False and grid True gives True.
            If m_treeController1 IsNot Nothing AndAlso Not hasChanges1 Then
                hasChanges1 = m_treeController1.HasChanges
            End If
            Return hasChanges1
        End Get
    End Property

    Public Sub DoSave()
        ' The save is skipped entirely when the grid holds no edits.
        If m_treeController1.HasChanges Then
            m_treeController1.SaveData()
        End If
    End Sub

End Class

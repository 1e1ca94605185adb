' Edits a call pricing group record and shows its exchange rates in a child grid below the
' details. The constructor passes the UCE_CallPricingGroup action to the base edit form and sets
' the banner. After the group record loads, LoadDetails_AfterLoad builds a grid tree controller.
' Its band manager supplies the exchange-rate list, insert, update and delete actions, and its row
' factory stamps each new row with the group's GUID. HasChanges, DoSave and
' ExchangeRateCheckForNullDate all go through that controller, and DoSave and the date check use
' it without a null test, so they need the load to have run first.
Imports Unique.CoreBase.ActionBase
Imports Infragistics.Win.UltraWinGrid
Imports Unique.Utilities
Imports Unique.Utilities.Search
Imports Unique.CAIRS
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Public Class FrmCallPricingGroupDetail
    Inherits FrmGenericEditDetails

#Region "Form Declarations"

    Private m_DateBeforeEdit1 As DateTime
    Private m_FoundError1 As Boolean
    Private m_rowEdited1 As Integer

    ''' <summary>
    ''' Shared text for the grid band caption and the search control's banner label.
    ''' </summary>
    Public Const ExchangeRate As String = "Exchange Rate"

#End Region

#Region "Class Declarations"

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)

        MyBase.New(New Unique.CAIRS.Common.Actions.UCE_CallPricingGroup, deleteFunction, True)

        InitializeComponent()

        ' Runs after InitializeComponent so that amcSubFormDerived already exists when the banner
        ' image, text and visibility are applied to it.
        amcDetails = amcSubFormDerived
        amcDetails.BannerImage = My.Resources.Images.UCE_CallPricingGroup_32
        amcDetails.BannerLabelText = "Call Pricing Group"
        amcDetails.BannerVisible = True

    End Sub

    Private Class ExchangeRateBandManager
        Inherits ZenleMexBand.UniqueBandManager

        ''' <summary>
        ''' Positional slots are list, an empty second slot, insert, update, delete and an empty
        ''' last slot, so exchange rates get full add, change and delete support.
        ''' </summary>
        Private Shared Function MyActionSet() As UniqueActionSet
            Return New UniqueActionSet("UCE_ExchangeRate.LIST", Nothing, "UCE_ExchangeRate.INSERT", "UCE_ExchangeRate.UPDATE", "UCE_ExchangeRate.DELETE", Nothing)
        End Function

        Private Class ExchangeRateRowFactory
            Inherits UniqueRowManagerFactory

            ''' <summary>
            ''' GUID of the owning call pricing group, fixed when the factory is built and written
            ''' into every row this factory creates.
            ''' </summary>
            Private m_CallPricingGroupGuid As Guid

            Public Sub New(ByVal p_CallPricingGroupGuid As Guid)
                MyBase.New()
                m_CallPricingGroupGuid = p_CallPricingGroupGuid
            End Sub


            ''' <summary>
            ''' Lets the base build the manager, then fills the parent link and an exchange-rate
            ''' type of 1 on each newly added row, so a user-added rate is inserted already tied to
            ''' this group.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As UniqueRowManager
                Dim rowManager As UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)
                ' A schema instance is created only so Fn can turn the field enum values into
                ' column names.
                Dim exchangeRateSchema As New UCE_ExchangeRate

                rowManager.UpdateFieldIfFound(exchangeRateSchema.Fn(UCE_ExchangeRate.Fields.CallPricingGroupGUID), m_CallPricingGroupGuid)
                rowManager.UpdateFieldIfFound(exchangeRateSchema.Fn(UCE_ExchangeRate.Fields.ExchangeRateTypeID), 1)

                Return rowManager
            End Function

        End Class

        Public Sub New(ByVal p_CallPricingGroupGuid As Guid)
            MyBase.New(MyActionSet, New ExchangeRateRowFactory(p_CallPricingGroupGuid))
        End Sub


    End Class

#End Region

    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGUID As System.Guid) As Boolean
        ' A new controller and band manager are built on each load, keyed to the loaded record's
        ' GUID, replacing any earlier controller.
        m_treeController1 = New UniqueGridTreeController(GridControl1.UltraGrid, New ExchangeRateBandManager(detailRecordGUID))

        m_treeController1.PrimaryBand.BandCaption = ExchangeRate
        GridSearchControl1.BannerImage = My.Resources.Images.UCE_CallPricingGroup_32
        GridSearchControl1.BannerLabelText = ExchangeRate

        ' The search control is bound to the controller before LoadData runs, and the load result
        ' becomes this method's result.
        GridSearchControl1.InitControl(m_treeController1, False)
        If m_treeController1.LoadData(detailRecordGUID) Then
            Return True
        Else
            Return False
        End If

    End Function

#Region "Class Properties, Add, Modify and Delete"

    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            Dim valueFound As Boolean = False
            If Not Me.amcDetails Is Nothing Then
                valueFound = Me.amcDetails.HasChanges
            End If
            ' The grid is consulted only when the details panel reported no changes, so either
            ' source being dirty marks the whole form as changed.
            If Not m_treeController1 Is Nothing And Not valueFound Then
                valueFound = m_treeController1.HasChanges
            End If
            Return valueFound
        End Get
    End Property

#End Region

    Public Sub DoSave()
        ' Writes grid edits only when some are pending.
        If m_treeController1.HasChanges Then
            m_treeController1.SaveData()
        End If
    End Sub
    Public Function ExchangeRateCheckForNullDate() As Boolean
        Dim i1 As Integer
        Dim errorMessage As String
        ' The date is read from the cell at position 2, so reordering the grid's columns changes
        ' which value is tested.
        Dim iDateCol As Integer = 2
        Dim ddtFound As Collection = New Collection
        Dim rVal As Boolean = True
        ' Stops at the first blank date: with three rows where the second is empty, one message is
        ' shown, False is returned and the third row is not examined.
        For i1 = 0 To m_treeController1.m_ultraGridControl.Rows.Count - 1
            errorMessage = m_treeController1.m_ultraGridControl.Rows(i1).Cells(iDateCol).Text
            If errorMessage = "" Then
                rVal = False
                CAIRS.DisplayMessage.ShowMessage("Call Pricing Group cannot have empty dates for Exchange Rates.", MsgBoxStyle.OkOnly, Nothing)
                Exit For
            End If
        Next i1
        Return rVal
    End Function

    Private WithEvents m_treeController1 As UniqueGridTreeController

End Class

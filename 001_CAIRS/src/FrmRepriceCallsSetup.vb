' Edits one call pricing group through the generic details form and adds a grid of that group's
' exchange rates. When the base form loads a group record, LoadDetails_AfterLoad builds a grid
' controller whose band manager holds that group's GUID, so new rate rows are prefilled with it.
' Callers then use ExchangeRateCheckForNullDate to reject rows with an empty date and DoSave to
' persist pending rate changes; the grid controller exists only after a load has run.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Actions
Imports CAIRS.ControlUtilities.Generic

Public Class FrmRepriceCallsSetup
    Inherits FrmGenericEditDetails

    Public Sub New()

        MyBase.New(New Actions.UCE_CallPricingGroup, Nothing, True)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        MyBase.amcDetails = amcSubFormDerived
        ' These banner settings target the sub-form just assigned to amcDetails, so they must
        ' follow that assignment.
        MyBase.amcDetails.BannerImage = My.Resources.Images.UCE_CallPricingGroup_32
        MyBase.amcDetails.BannerLabelText = "Call Pricing Group"
        MyBase.amcDetails.BannerVisible = True

    End Sub

#Region " Constant "
    Public Const ExchangeRate As String = "Exchange Rate"
#End Region

#Region " Class Level Variables "

    Dim m_DateBeforeEdit1 As Date
    Dim m_FoundError1 As Boolean
    Dim m_rowEdited1 As Int32

#End Region

#Region "Detail Treeview related"
    ''' <summary>
    ''' Binds the exchange rate band to its list, insert, update and delete actions, and to a row
    ''' factory carrying the owning group GUID.
    ''' </summary>
    Private Class ExchangeRateBandManager
        Inherits ZenleMexBand.UniqueBandManager

        Public Sub New(ByVal p_CallPricingGroupGuid As Guid)
            MyBase.New(MyActionSet, New ExchangeRateRowFactory(p_CallPricingGroupGuid))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet
            Return New UniqueActionSet( _
                "UCE_ExchangeRate.LIST", _
                Nothing, _
                "UCE_ExchangeRate.INSERT", _
                "UCE_ExchangeRate.UPDATE", _
                "UCE_ExchangeRate.DELETE", _
                Nothing)
        End Function


        Private Class ExchangeRateRowFactory
            Inherits UniqueRowManagerFactory
            Dim m_CallPricingGroupGuid As Guid

            Public Sub New(ByVal p_CallPricingGroupGuid As Guid)
                Me.m_CallPricingGroupGuid = p_CallPricingGroupGuid
            End Sub

            ''' <summary>
            ''' Each new grid row has the owning group's GUID and a currency code of 1 written into
            ''' it before the user edits it, so inserted rates stay attached to the group being
            ''' edited.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As UniqueRowManager

                Dim p_rowManager = MyBase.CreateRowManagerForNewRow(newRow)
                Dim p_schema As New Schema.UCE_ExchangeRate

                p_rowManager.UpdateFieldIfFound(p_schema.Fn(Schema.UCE_ExchangeRate.Fields.CallPricingGroupGUID, False), Me.m_CallPricingGroupGuid)
                p_rowManager.UpdateFieldIfFound(p_schema.Fn(Schema.UCE_ExchangeRate.Fields.CurrencyCode, False), 1)
                Return p_rowManager
            End Function
        End Class
    End Class

    Private WithEvents m_treeController1 As UniqueGridTreeController


#End Region

    ''' <summary>
    ''' Load Details
    ''' </summary>
    Protected Overloads Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        ' A new controller is built on every load because the band manager captures
        ' detailRecordGuid at construction; keeping an older one would prefill new rows with the
        ' previously loaded group's GUID.
        m_treeController1 = New UniqueGridTreeController( _
                Me.GridControl1.UltraGrid, _
                New ExchangeRateBandManager(detailRecordGuid))
        Me.m_treeController1.PrimaryBand.BandCaption = ExchangeRate


        Me.GridSearchControl1.BannerImage = My.Resources.Images.UCE_CallPricingGroup_32
        Me.GridSearchControl1.BannerLabelText = ExchangeRate
        Me.GridSearchControl1.InitControl(Me.m_treeController1, False)
        ' The rate grid's load result becomes this method's result, so a failed rate load is
        ' reported to the base form as a failed details load.
        If Not Me.m_treeController1.LoadData(detailRecordGuid) Then
            Return False
        Else
            Return True
        End If

    End Function

    Public Sub DoSave()
        ' SaveData is called only when the controller reports pending edits, so an unchanged grid
        ' triggers no save.
        If Me.m_treeController1.HasChanges Then
            Me.m_treeController1.SaveData()
        End If
    End Sub

    Public Function ExchangeRateCheckForNullDate() As Boolean

        ' The date is checked by column position 2, so reordering the band's columns would change
        ' which field is validated.
        Dim p_intCloumn As Int32 = 2
        Dim p_selectedRows As New Collection
        Dim i As Integer
        Dim p_strText As String
        Dim m_boolExchangeRateOK As Boolean = True

        ' The scan stops at the first row with empty text, so the message appears once and False
        ' is returned; a grid with no rows passes.
        For i = 0 To Me.m_treeController1.m_ultraGridControl.Rows.Count - 1
            p_strText = Me.m_treeController1.m_ultraGridControl.Rows(i).Cells(p_intCloumn).Text
            If p_strText = "" Then
                m_boolExchangeRateOK = False
                DisplayMessage.ShowMessage("Call Pricing Group cannot have empty dates for Exchange Rates.", MsgBoxStyle.OkOnly, Nothing)
                Exit For
            End If
        Next

        Return m_boolExchangeRateOK

    End Function

End Class

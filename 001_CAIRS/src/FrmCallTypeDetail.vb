' Shows one call type record in the generic detail form, with an editable grid of its pricing rows
' beneath it. Each time a record loads, a grid tree controller is built on the grid. Its band
' manager is keyed to that record's GUID, so listing, inserting, updating and deleting pricing
' rows go through the UCE_CallTypePricing actions. HasChanges combines the record and grid state.
' DoSave writes only the grid; the main form calls it after saving the record itself.
Imports Unique.CAIRS.Common.Schema
Imports CAIRS.ControlUtilities.Generic

Public Class FrmCallTypeDetail

    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)
        ' The UCE_CallTypes action object handed to the base constructor serves the call type
        ' record itself; the pricing grid uses its own action set.
        MyBase.New(New Unique.CAIRS.Common.Actions.UCE_CallTypes, deleteFunction)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.amcDetails = amcSubFormDerived
        ' The banner is set through amcDetails, so it depends on the assignment just above from
        ' the designer-created sub form.
        Me.amcDetails.BannerImage = My.Resources.Images.UCE_CallTypes_32
        Me.amcDetails.BannerLabelText = "Call Types"
        Me.amcDetails.BannerVisible = True

    End Sub

    ''' <summary>
    ''' The same text is used as the grid band caption and as the search control banner, so the two
    ''' always match.
    ''' </summary>
    Public Const dialCodes As String = "Default Pricing"

    ''' <summary>
    ''' Stays Nothing until the first record load, which HasChanges allows for; each later load
    ''' replaces it with a new controller.
    ''' </summary>
    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController


    ''' <summary>
    ''' Runs after the base form has loaded the call type record. The controller and search control
    ''' are rebuilt for detailRecordGuid, and the method returns LoadData's result, so a failed grid
    ''' load makes the whole detail load fail.
    ''' </summary>
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As Guid) As Boolean

        'init the controller
        m_treeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(Me.GridControl1.UltraGrid,
                                                                                           New CallTypeDefaultPricingManager(detailRecordGuid))
        m_treeController.PrimaryBand.BandCaption = Me.dialCodes

        'init the grid search control
        Me.GridSearchControl1.BannerImage = My.Resources.Images.UCE_CallType_Pricing_32
        Me.GridSearchControl1.BannerLabelText = Me.dialCodes
        Me.GridSearchControl1.InitControl(m_treeController, False)


        If m_treeController.LoadData(detailRecordGuid) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' True if the record fields or the pricing grid have unsaved edits. The grid is asked only
    ''' when the record reports none, and either source is skipped while it is still Nothing.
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
    ''' Saves only the pricing grid; the caller saves the record fields through SaveDetails first.
    ''' It uses m_treeController directly, so LoadDetails_AfterLoad must have run before it.
    ''' </summary>
    Public Sub DoSave()
        If m_treeController.HasChanges Then
            m_treeController.SaveData()
        End If

    End Sub


    Private Class CallTypeDefaultPricingManager
        Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

        Public Sub New(ByVal p_CallTypeGuid As Guid)
            ' Each manager gets its own row factory holding the call type GUID, so new rows are
            ' tied to the record being edited.
            MyBase.New(MyActionSet, New CallTypeRowFactory(p_CallTypeGuid))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet
            Return New UniqueActionSet("UCE_CallTypePricing.LIST", Nothing,
                                       "UCE_CallTypePricing.INSERT",
                                       "UCE_CallTypePricing.UPDATE",
                                       "UCE_CallTypePricing.DELETE", Nothing)
        End Function

        Private Class CallTypeRowFactory
            Inherits ControlUtilities.GridTreeController.UniqueRowManagerFactory

            Private m_CallTypeGuid As Guid

            Public Sub New(ByVal p_CallTypeGuid As Guid)
                m_CallTypeGuid = p_CallTypeGuid
            End Sub

            ''' <summary>
            ''' Lets the base factory build the row manager, then fills default values into the new
            ''' row by schema field name. For example, a row added in the grid starts with
            ''' CallTypeGUID set to the open call type, both standard durations and both standard
            ''' prices at 0, PricePer at 15, Calile at 10 and IsAutoInsert False, before the user
            ''' edits it.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim makedRowManager = MyBase.CreateRowManagerForNewRow(newRow)

                'item base 
                Dim defaultPricing As New UCE_CallTypePricing

                ' Field names come from a fresh UCE_CallTypePricing schema object through Fn, not
                ' from literal strings.
                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.CallTypeGUID), m_CallTypeGuid)

                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.StdAnswerDuration), 0)
                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.StdUnanswerDuration), 0)
                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.StdUnansweredPrice), 0)
                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.StdAnsweredPrice), 0)
                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.PricePer), 15)

                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.Calile), 10)

                makedRowManager.UpdateFieldIfFound(defaultPricing.Fn(UCE_CallTypePricing.Fields.IsAutoInsert), False)

                Return makedRowManager
            End Function

        End Class

    End Class

End Class

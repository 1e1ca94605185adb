''' <summary>
''' Shows a dial codes group record and, after it loads, binds a grid of that group's dial codes
''' through a tree controller. The grid's band manager uses a row factory that stamps each new row
''' with the group's Guid. HasChanges combines the pending changes of the detail control and the
''' grid. DoSave uses m_treeController without a Nothing check, so it needs LoadDetails_AfterLoad to
''' have run first. It collects the added rows as code|description strings, commits the grid, then
''' hands those strings to a further action.
''' </summary>
Public Class FrmDialCodesGroupDetail

#Region " Private class "
    ''' <summary>
    ''' Band manager that pairs the dial codes action set with a row factory tied to one parent
    ''' group.
    ''' </summary>
    Private Class DialCodesBandManager : Inherits ControlUtilities.GridTreeController.ZenleMexBand.UniqueBandManager

#Region "Constructors"
        Public Sub New(ByVal p_DialCodesGroupGuid As Guid)
            ' The factory keeps the group Guid so that rows inserted in the grid are linked to
            ' this group.
            MyBase.New(MyActionSet, _
                       New DialCodesRowFactory(p_DialCodesGroupGuid))
        End Sub

#End Region

#Region "Private Methods"
        ''' <summary>
        ''' the ActionSet Definition 
        ''' </summary>
        ''' <returns>The ActionSet with all the Actions, AS LambdaFunctions</returns>
        ''' <remarks></remarks>
        Private Shared Function MyActionSet() As ControlUtilities.Generic.UniqueActionSet
            ' Positional action names for list, insert, update and delete; the two Nothing
            ' arguments leave those slots unset.
            Return New ControlUtilities.Generic.UniqueActionSet( _
                                "UCE_DialCodes.LIST", _
                                                Nothing, _
                                                "UCE_DialCodes.INSERT", _
                                                "UCE_DialCodes.UPDATE", _
                                                "UCE_DialCodes.DELETE", _
                                                Nothing)
        End Function
#End Region

        Private Class DialCodesRowFactory : Inherits CAIRS.ControlUtilities.GridTreeController.UniqueRowManagerFactory
            ''' <summary>
            ''' Parent group Guid written into every row this factory creates.
            ''' </summary>
            Private m_DialCodesGroupGuid As Guid

            ''' <summary>
            ''' Dial codes row factory constructor
            ''' </summary>
            ''' <param name="p_DialCodesGroupGuid">Is the Parent Guid</param>
            ''' <remarks> </remarks>
            Public Sub New(ByVal p_DialCodesGroupGuid As Guid)
                MyBase.New()
                m_DialCodesGroupGuid = p_DialCodesGroupGuid
            End Sub

            ''' <summary>
            ''' Factory function. <see cref="ControlUtilities.GridTreeController.UniqueRowManagerFactory"/>
            ''' </summary>
            ''' <param name="newRow"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As ControlUtilities.GridTreeController.UniqueRowManager
                Dim rowManager As ControlUtilities.GridTreeController.UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)
                ' The schema instance resolves the column name for DialCodesGroupGuid; the Guid is
                ' written only if the row has that field.
                Dim dataSchema As New Unique.CAIRS.Common.Schema.UCE_DialCodes
                ' Set values for Dial Code detail
                rowManager.UpdateFieldIfFound(dataSchema.Fn(Unique.CAIRS.Common.Schema.UCE_DialCodes.Fields.DialCodesGroupGuid, False), m_DialCodesGroupGuid)
                Return rowManager
            End Function

        End Class

    End Class

#End Region

#Region " Instance variables "
    ''' <summary>
    ''' Shared caption for the grid band and the search control banner.
    ''' </summary>
    Public Const dialCodes As String = "Dial Codes"

#End Region
#Region " Instance properties "
    Private WithEvents m_treeController As ControlUtilities.GridTreeController.UniqueGridTreeController

#End Region
#Region " New "

    ''' <summary>
    ''' Constructor 
    ''' </summary>
    ''' <remarks>
    ''' Loads the manually created forms for subforms.
    ''' Initializes the configuration form specific settings
    ''' </remarks>
    Public Sub New(ByVal deleteFunction As DeleteRecordDelegate)

        ' The base form receives the dial codes group action object and the delete delegate.
        MyBase.New(New Unique.CAIRS.Common.Actions.UCE_DialCodesGroup, deleteFunction)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        amcDetails = amcSubFormDerived

        amcDetails.BannerImage = My.Resources.Images.UCE_DialCodesGroup_32
        amcDetails.BannerLabelText = "Dial Codes Group"
        amcDetails.BannerVisible = True

    End Sub

#End Region
#Region " LoadDetails "
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean

        ' Use the Factory design build pattern to create and link to the ultraGrid.
        m_treeController = New ControlUtilities.GridTreeController.UniqueGridTreeController(GridControl1.UltraGrid, New DialCodesBandManager(detailRecordGuid))
        m_treeController.PrimaryBand.BandCaption = dialCodes
        GridSearchControl1.BannerImage = My.Resources.Images.UCE_DialCodes_32
        GridSearchControl1.BannerLabelText = dialCodes

        'set theGridSearchControl and call its InitControl method to initialize it
        GridSearchControl1.InitControl(m_treeController, False)

        ' The load result is passed straight back, so a failed grid load reports the detail load
        ' as failed.
        If m_treeController.LoadData(detailRecordGuid) Then
            Return True
        Else
            Return False

        End If


    End Function
#End Region
#Region "Save"
    Public Overrides ReadOnly Property HasChanges As Boolean
        Get
            ' If both parts are Nothing the result stays False; the grid is only checked when the
            ' detail control reports no changes.
            Dim results As Boolean = False
            If amcDetails IsNot Nothing Then
                results = amcDetails.HasChanges
            End If

            If Not m_treeController Is Nothing AndAlso Not results Then
                results = m_treeController.HasChanges
            End If

            Return results
        End Get
    End Property

    Public Sub DoSave()
        ' Skips all work, including GetChanges, when the grid has nothing pending.
        If m_treeController.HasChanges Then
            Dim List As Collection
            Dim DataCode As String = Nothing  'row(0) = DialCode
            Dim DataDesc As String = Nothing  'row(1) = code description
            Dim DialCode As String = Nothing
            List = New Collection()

            'Added row to data set
            For Each row As DataRow In m_treeController.PrimaryDataSet.Tables(0).GetChanges.Rows
                ' Only new rows are gathered; edited and deleted rows are saved but not forwarded.
                If row.RowState.ToString = "Added" Then
                    DataCode = row.Item(0).ToString
                    DataDesc = row.Item(1).ToString
                    ' For example, code "44" with description "UK" becomes "44|UK".
                    DialCode = DataCode & "|" & DataDesc
                    List.Add(DialCode)
                End If
            Next

            ' The list is forwarded only if the save succeeded and at least one row was added.
            If m_treeController.SaveData() Then
                If List.Count > 0 Then
                    ' The collected strings travel to the named action under the "Data" key.
                    Dim NewModelState As New Unique.Utilities.ModelState("UCE_CustomActions.UPDATE.SAVENEWDIALCODESASSOC")
                    NewModelState.HashTable("Data") = List
                    WinController.TransferControl(NewModelState)
                End If
            End If
        End If
    End Sub

#End Region


End Class

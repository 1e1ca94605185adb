' Shows a project's TDM-to-VoIP conversion log as a two-level grid, with session rows on top and
' item rows beneath each session. LoadData stores the project GUID and then calls
' CreateTreeController. That override ignores its arguments and builds the controller through
' LoadDetails_ConversionLog. The builder disposes any earlier controller, attaches a session band
' and a child items band, binds the search control to the controller, and starts an asynchronous
' load keyed by the project GUID. The GUID field must be set before CreateTreeController runs,
' because that override reads it rather than its parameters.
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.SqlServer.MessageBox
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.ControlUtilities.GridTreeController.ZenleMexBand
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class FrmTdmToVoipProjectConversionLog
    Inherits FrmGenericListDetails

#Region "Constructors"
    Public Sub New()
        ' The form-level action set fills only the first slot, with the session SELECT name; every
        ' other slot is Nothing.
        MyBase.New(New UniqueActionSet("TdmToVoipConversionLogSession.SELECT",
                       Nothing,
                       Nothing,
                       Nothing,
                       Nothing,
                       Nothing), True, True)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        Me.GridSearchControl1.BannerLabelText = "Conversion Log"

    End Sub

#End Region


#Region "Member Variables"
    ''' <summary>
    ''' Project key for the log being shown, written by LoadData and read by CreateTreeController.
    ''' </summary>
    Private m_ProjGuid As Guid

#End Region

#Region "Method Overrides"
    Public Overrides Function LoadData(ByVal projGuid As Guid) As Boolean
        ' Assigned before the controller is built, since CreateTreeController takes the key from
        ' this field.
        m_ProjGuid = projGuid
        Try
            m_treeController = CreateTreeController(Me.GridControl1.UltraGrid, Me.m_actionSet)
            Return True
        Catch ex As Exception
            ' After the error form is shown, the function ends without a Return, so it yields the
            ' Boolean default, False.
            DisplayMessage.ShowErrorForm(Me, ex, ExceptionMessageBoxSymbol.Error, "")
        End Try
    End Function

    ''' <summary>
    ''' The grid and action set passed in are not used; the controller is built on gridLog with the
    ''' band managers' own action sets.
    ''' </summary>
    Protected Overrides Function CreateTreeController( _
        ByVal grid As UltraGrid, ByVal p_actionSet As UniqueActionSet) As UniqueGridTreeController
        Return Me.LoadDetails_ConversionLog(m_ProjGuid)
    End Function

#End Region

    Private Function LoadDetails_ConversionLog(ByVal detailRecordGuid As Guid) As UniqueGridTreeController
        ' Releases the controller from any earlier load before a new one replaces it in the same
        ' field.
        ObjectHelper.DisposeExistingObject(m_treeController)
        m_treeController = Nothing

        m_treeController = New UniqueGridTreeController(Me.gridLog.UltraGrid, _
                                                   New ConversionLogSessionBandManager(detailRecordGuid))
        m_treeController.PrimaryBand.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False
        m_treeController.GridHeaderClickAction = HeaderClickAction.SortSingle
        m_treeController.UseLoadOnDemand = False

        '*******************************************
        ' add child bands...
        '*******************************************
        Dim bandItems As ZenleMexBand = m_treeController.PrimaryBand.AddChildBand(New ConversionLogItemsBandManager(Me))
        bandItems.BandCaptionVisible = Infragistics.Win.DefaultableBoolean.False

        GridSearchControl1.BannerImage = My.Resources.Images.Set_Device_24
        GridSearchControl1.BannerLabelText = "Conversion Log"
        ' Called after the bands are configured and before the load starts, so the search control
        ' works against the finished controller.
        GridSearchControl1.InitControl(m_treeController, False)

        ' go load the log...
        m_treeController.LoadDataAsync(detailRecordGuid)

        Return m_treeController
    End Function


    '*******************************************************************************
    ' ConversionLogSessionBandManager
    '*******************************************************************************
    Private Class ConversionLogSessionBandManager
        Inherits UniqueBandManager

        Public Sub New(ByVal projectGuid As Guid)
            ' The action set comes from a Shared function because arguments to MyBase.New cannot
            ' use instance members.
            MyBase.New(MyActionSet(), New SessionRowFactory(projectGuid))

        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet

            ' Session rows are listed, inserted, updated and deleted through these operation
            ' names; the second and last slots are Nothing.
            Return New UniqueActionSet("TdmToVoipConversionLogSession.LIST",
                                       Nothing,
                                       "TdmToVoipConversionLogSession.INSERT",
                                       "TdmToVoipConversionLogSession.UPDATE",
                                       "TdmToVoipConversionLogSession.DELETE",
                                       Nothing)
        End Function

        Private Class SessionRowFactory
            Inherits UniqueRowManagerFactory

            Private m_ProjectGuid As Guid

            Public Sub New(ByVal projGuid As Guid)
                Me.m_ProjectGuid = projGuid
            End Sub

            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As UniqueRowManager
                Dim retval As UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)

                Dim MLPSession As TDMToVoipProjectLogSession = New TDMToVoipProjectLogSession

                ' Each new session row gets this factory's project GUID in the project ID field,
                ' which is looked up through a fresh schema object, if the row has that field.
                retval.UpdateFieldIfFound(MLPSession.Fn(TDMToVoipProjectLogSession.Fields.TdmToVoipConversionLogSession_Proj_ID), Me.m_ProjectGuid)

                Return retval

            End Function

        End Class

    End Class

    '*******************************************************************************
    ' ConversionLogItemsBandManager
    '*******************************************************************************
    Private Class ConversionLogItemsBandManager
        Inherits UniqueBandManager

        Private m_relatedForm As FrmGenericListDetails

        Public Sub New(ByVal relatedForm As FrmGenericListDetails)
            MyBase.New(MyActionSet(), New ConversionLogItemsRowFactory())

            m_relatedForm = relatedForm

            Dim MLPitem As TDMToVoipProjectLogItems = New TDMToVoipProjectLogItems
            ' Registers GUID as the column that ties each item row to its parent session row.
            Me.ParentRowSearchColumns.Add(New UniqueModelStateItem("GUID"))
        End Sub

        Private Shared Function MyActionSet() As UniqueActionSet

            Return New UniqueActionSet("TdmToVoipConversionLogItems.LIST",
                                       Nothing,
                                       "TdmToVoipConversionLogItems.INSERT",
                                       "TdmToVoipConversionLogItems.UPDATE",
                                       "TdmToVoipConversionLogItems.DELETE",
                                       Nothing)
        End Function

        Private Class ConversionLogItemsRowFactory
            Inherits UniqueRowManagerFactory

            ''' <summary>
            ''' Returns the base row manager unchanged, so no field is prefilled on new item rows.
            ''' </summary>
            Public Overrides Function CreateRowManagerForNewRow(ByVal newRow As Infragistics.Win.UltraWinDataSource.UltraDataRow) As UniqueRowManager
                Dim retval As UniqueRowManager = MyBase.CreateRowManagerForNewRow(newRow)
                Dim MLPItem As TDMToVoipProjectLogItems = New TDMToVoipProjectLogItems
                Return retval
            End Function

        End Class

    End Class

End Class

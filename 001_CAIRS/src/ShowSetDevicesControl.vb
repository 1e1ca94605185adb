' Hosts a grid of set devices for one subscriber, driven by a tree controller that loads, tracks
' and saves the rows. LoadList must run first: it builds the controller over the grid and search
' control and starts a load filtered by the subscriber GUID. ActiveRow, HasChanges and SaveData
' read the controller field, which stays Nothing until then, while Count reads the grid directly.
' SaveData runs local checks on the primary data table, and when one fails it shows a message and
' cancels the save.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO
Imports Unique.CAIRS.WPF
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.ClientFacade
Imports System.Windows.Forms
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Data
Imports System.ComponentModel
Imports Unique.Utilities
Imports CAIRS.ControlUtilities.GridTreeController
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.Model

Public Class ShowSetDevicesControl

    Private WithEvents m_treeSetDevices As UniqueGridTreeController
    Private WithEvents m_grdSetDevices As Infragistics.Win.UltraWinGrid.UltraGrid

    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_grdSetDevices = grdSetDevices.UltraGrid
        ' Add any initialization after the InitializeComponent() call.
    End Sub

    Public ReadOnly Property Count() As Integer
        Get
            Return m_grdSetDevices.Rows.Count
        End Get
    End Property

    Public ReadOnly Property ActiveRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
        Get
            Return Me.m_treeSetDevices.ActiveRow
        End Get
    End Property


    ''' <summary>
    ''' Each call makes a new controller with the action set key for the set-device list and points
    ''' the search control at it. The banner image is assigned even when it is Nothing.
    ''' </summary>
    Private Function CreateTreeController(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal searchControl As GridSearchControl, ByVal imageForBanner As Image) As UniqueGridTreeController

        Dim tree As New UniqueGridTreeController(grid, New UniqueActionSet("Subscribers.LIST.SetDevices", Nothing, Nothing, Nothing, Nothing, Nothing))

        'Initialize the search control.
        searchControl.InitControl(tree, False)

        'Assign an image if it has been specified.
        searchControl.BannerImage = imageForBanner
        Return tree
    End Function

    Public ReadOnly Property HasChanges() As Boolean
        Get
            Return Me.m_treeSetDevices.HasChanges()
        End Get
    End Property

    Public Sub LoadList(ByVal SubscriberGuid As Guid)
        ' Guid.Empty is rejected before a controller is built, so a failed call leaves any earlier
        ' controller in place.
        If SubscriberGuid = Guid.Empty Then Throw New Exception("Set Device items cannot be loaded.  Subscriber GUID is not available.")
        m_treeSetDevices = CreateTreeController(Me.grdSetDevices.UltraGrid, Me.searchSetDevices, My.Resources.Images.Set_Device_24)

        m_treeSetDevices.LoadDataAsync(ListSearchParameters(SubscriberGuid))
    End Sub

    Private Function ListSearchParameters(ByVal subscriberGuid As Guid) As List(Of UniqueModelStateItem)

        Dim stateItems As New List(Of UniqueModelStateItem)

        Dim guidItem As New UniqueModelStateItem("SubscriberGUID", subscriberGuid, DbType.Guid, False)
        stateItems.Add(guidItem)

        Return stateItems

    End Function

    Public Function SaveData() As Boolean

        ' The GUID check runs only when the controller reports changes, while the date check below
        ' runs on every save.
        If m_treeSetDevices.HasChanges Then
            If Not VerifyNoEmptyGuidValuesInData(m_treeSetDevices.PrimaryBand.PrimaryDataTable, True) Then Return False
            If Not VerifyNoEmptyGuidValuesInData(m_treeSetDevices.PrimaryBand.PrimaryDataTable, True) Then Return False
        End If

        If Not VerifyDeleteLaterThanInstall(m_treeSetDevices.PrimaryBand.PrimaryDataTable, True) Then Return False

        If m_treeSetDevices.SaveData() Then
            Return True
        Else
            Return False
        End If


    End Function

    ''' <summary>
    ''' Stops at the first Guid.Empty found in any Guid-typed column and names that column's caption
    ''' in the message. Deleted rows are skipped because their current values cannot be read, and
    ''' DBNull passes. So a row with DBNull in one Guid column and a real GUID in another returns
    ''' True.
    ''' </summary>
    Private Function VerifyNoEmptyGuidValuesInData(ByVal dt As DataTable, ByVal showError As Boolean) As Boolean
        For Each dc As DataColumn In dt.Columns
            If dc.DataType Is GetType(System.Guid) Then
                For Each row As DataRow In dt.Rows
                    If row.RowState = DataRowState.Deleted Then
                        'cannot verify what is deleted
                    ElseIf row(dc) Is DBNull.Value Then
                        'the value is ok as Null.  Do nothing.
                    Else
                        Dim value As Guid = row(dc)
                        If value = Guid.Empty Then
                            If showError Then
                                DisplayMessage.ShowMessage("A value is required in column, " & dc.Caption, MsgBoxStyle.Information, Nothing)
                            End If
                            Return False
                        End If

                    End If
                Next

            End If
        Next
        Return True
    End Function

    ''' <summary>
    ''' Install and delete date column names come from EquipmentServiceAssignedItem.Fn. A row fails
    ''' only when both dates are present and the delete date is earlier, so equal dates pass under
    ''' the strict less-than. A delete date one day before its install date shows the message and
    ''' returns False, while a row with no delete date is never compared.
    ''' </summary>
    Private Function VerifyDeleteLaterThanInstall(ByVal dt As DataTable, ByVal showError As Boolean) As Boolean

        Dim sai As New EquipmentServiceAssignedItem
        Dim installDateCaption As String = sai.Fn(EquipmentServiceAssignedItem.Fields.Install_Date, False)
        Dim deleteDateCaption As String = sai.Fn(EquipmentServiceAssignedItem.Fields.Delete_Date, False)

        For Each row As DataRow In dt.Rows
            If row.RowState = DataRowState.Deleted Then
                'cannot verify what is deleted
            ElseIf row(deleteDateCaption) Is DBNull.Value Then
                'the value is ok as Null.  Do nothing.
            ElseIf row(installDateCaption) Is DBNull.Value Then
                'no install date to compare against.  Do nothing.
            ElseIf CType(row(deleteDateCaption), Date) < CType(row(installDateCaption), Date) Then
                If showError Then
                    DisplayMessage.ShowMessage("Delete date cannot be earlier then Install Date.", MsgBoxStyle.Information, Nothing)
                End If
                Return False
            End If
        Next
        Return True
    End Function

End Class

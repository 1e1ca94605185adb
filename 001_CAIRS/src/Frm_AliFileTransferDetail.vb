' Detail form for an ALI file transfer record that, once the record is loaded, fills a log grid
' asynchronously through a grid tree controller keyed on the record's GUID. LoadDetails_AfterLoad
' stores the GUID, stamps it on new records and starts LoadListAsync before handing back to the
' base class. The controller's DataLoaded event then styles each log row by type. Its RowSelected
' event shows the chosen row's messages in a text box.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.ComponentModel.ComponentModelUtilities
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports CAIRS.ControlUtilities.GridTreeController
Imports Unique.Utilities
Imports Infragistics.Win.UltraWinGrid
Imports Unique.CoreBase
Imports System.Windows.Forms.Cursors
Imports Unique.CAIRS

Public Class Frm_AliFileTransferDetail
    Inherits FrmGenericEditDetails
    Private WithEvents m_theGrid As UltraGrid
    Private m_Interface911GUID As Guid
    Private WithEvents m_logList As UltraGrid
    Private WithEvents m_treeController As UniqueGridTreeController

    Sub New()
        MyBase.New(New Actions.AliFileTransfer, Nothing, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Points the base class's detail control at this form's ALI file transfer control, so that
        ' base loading and display go through it.
        Me.amcDetails = Me.amcAliFileTransfer
        Me.FormLayoutVersion = 1
        Me.FormLayoutUltraDockManager = Me.UltraDockManager1
    End Sub

    '========================================================================
    ' LoadDetails_AfterLoad()
    '
    ' Purpose: override this base function, execute some code when the form load
    '------------------------------------------------------------------------
    Protected Overrides Function LoadDetails_AfterLoad(ByVal detailRecordGuid As System.Guid) As Boolean
        'Call the base function and return the value back
        m_Interface911GUID = detailRecordGuid
        If Me.IsNewRecord Then
            ' A new record gets the incoming GUID in its Interface911GUID field, tying it to the
            ' record it was opened for.
            Me(AliFileTransfer.Fields.Interface911GUID.ToString, True, False) = detailRecordGuid
        End If
        ' Passes GuidFieldValue rather than detailRecordGuid, so the logs are searched by this
        ' form's own key field.
        LoadListAsync(Me.GuidFieldValue)
        Return MyBase.LoadDetails_AfterLoad(detailRecordGuid)

    End Function
    Private Sub LoadListAsync(ByVal searchGuid As Guid)
        ' Disposes any earlier controller first, so a reload leaves only one controller raising
        ' events for the same grid.
        ObjectHelper.DisposeExistingObject(m_treeController)

        Dim treeAction As New ControlUtilities.Generic.UniqueActionSet("AliFileTransfer.LIST.LOADLOGS", Nothing, Nothing, Nothing, Nothing, "ALI File Transfer Logs")

        m_treeController = New UniqueGridTreeController(Me.gridLogList.uGrid, treeAction)
        m_treeController.LoadDataAsync(searchGuid)

    End Sub

    Public Overrides ReadOnly Property IsNewRecord() As Boolean
        Get
            ' Relies on DisplayTable having at least one row, because Rows(0) throws on an empty
            ' table.
            If Me.amcDetails.DisplayTable.Rows(0).RowState = DataRowState.Added Then
                Return True
            Else
                Return False
            End If
        End Get
    End Property

    Protected Overrides Function LoadData_ExistingRowLoaded() As Boolean
        ' Reports success without any extra processing of the loaded row.
        Return True
    End Function
    Private Sub m_treeController_RowSelected(ByVal sender As Object) Handles m_treeController.RowSelected
        Try
            Dim selectedRow As ControlUtilities.GridTreeController.UniqueRowManager = m_treeController.ActiveRowManager

            Dim val As Object = selectedRow(AliFileTransferLog.Fields.Messages.ToString)

            logDetailsTxtBox.Text = StringManip.ObjectToString(val)
        Catch ex As Exception
            logDetailsTxtBox.Text = String.Empty
        End Try

    End Sub
    Private Sub m_treeController_DataLoaded(ByVal sender As System.Object, ByVal e As CAIRS.ControlUtilities.GridTreeController.UniqueGridTreeController.DataLoadedEventArgs) Handles m_treeController.DataLoaded
        Dim valUltraGridRow As UltraGridRow
        For Each valUltraGridRow In m_treeController.UltraGridRef.Rows
            valUltraGridRow.Appearance.FontData.Bold = Infragistics.Win.DefaultableBoolean.True
            valUltraGridRow.Appearance.Cursor = Cursors.Hand
            ' A Log_Type other than these three keeps the default colour, but the row is still
            ' bold and shows a hand cursor.
            Select Case valUltraGridRow.Cells("Log_Type").Text
                Case "Error"
                    valUltraGridRow.Appearance.ForeColor = Color.Red
                Case "Warning"
                    valUltraGridRow.Appearance.ForeColor = Color.Orange
                Case "Success"
                    valUltraGridRow.Appearance.ForeColor = Color.Green
            End Select
        Next valUltraGridRow
    End Sub

End Class

' Ties together the parts of a custom report being edited: the raw template data, the grid size,
' the designer template built from both, and the selected cell. It relays
' TemplateDataSourceChanged and CellDropdownsChanged from those parts to its own listeners. It
' also rebuilds the template when the selected cell's data changes. Construction follows the
' dependency order, and Dispose releases the parts in reverse.
Imports Unique.CAIRS.Common.Def.UIConcepts.Grid
Imports Unique.CAIRS.Common.Helpers.Table.CustomReport
Imports Unique.CAIRS.Core.Business.CustomReport.Base.Data.Workflow

Namespace CustomReport.Base.Data
Public Class UIData
  Implements IDisposable

#Region "Class Field Variables"

  Private m_rawData As Raw
  Private WithEvents m_templateData As Template
  Private m_gridSizeData As GridSize
  Private WithEvents m_selectedCellData As SelectedCell
  Private disposedValue As Boolean = False

#End Region

#Region "Events"

  Public Event TemplateDataSourceChanged(sender As Object, e As System.EventArgs)
  Public Event CellDropdownsChanged(sender As Object, e As System.EventArgs)

#End Region

#Region "Properties"

  Public Property RawData As Raw
    Get
      Return m_rawData
    End Get
    Private Set(value As Raw)
      m_rawData = value
    End Set
  End Property

#End Region

#Region "Constructor"

  ''' <summary>
  ''' Order follows dependencies: GridSize reads Raw, Template needs both, and SelectedCell receives
  ''' this whole object, so it runs last.
  ''' </summary>
  Public Sub New(p_modelState As Utilities.ModelState)
    RawData = New Raw(p_modelState)
    GridSizeData = New GridSize(RawData)
    TemplateData = New Template(RawData, m_gridSizeData)
    SelectedCellData = New SelectedCell(Me)
  End Sub

#End Region

#Region "Template Data Methods and Properties"

  Public ReadOnly Property ReportTemplateName As String
    Get
      Dim templateSettings As Main.FieldValueClass = GetTemplateSettings()
      Return If(templateSettings Is Nothing, String.Empty, templateSettings.ReportTemplateName)
    End Get
  End Property

  ''' <summary>
  ''' Throws when the main table has no rows, so callers such as ReportTemplateName get the
  ''' exception rather than an empty result.
  ''' </summary>
  Public Function GetTemplateSettings() As Main.FieldValueClass
    Dim templateMainHelper As New Common.Helpers.Table.CustomReport.Main(RawData.DtMain)
    If Not templateMainHelper.SetCurrentRowToFirstRow() Then
      Throw New ApplicationException("The current template does not have any settings.")
    End If
    Return templateMainHelper.Values
  End Function

  Public Sub ExportTemplate(exportFileName As String)
    RawData.ExportTemplate(exportFileName)
  End Sub

  Public Property GridSizeData As GridSize
    Get
      Return m_gridSizeData
    End Get
    Private Set(value As GridSize)
      m_gridSizeData = value
    End Set
  End Property

  Public Property TemplateData As Template
    Get
      Return m_templateData
    End Get
    Private Set(value As Template)
      m_templateData = value
    End Set
  End Property

  Public Property SelectedCellData As SelectedCell
    Get
      Return m_selectedCellData
    End Get
    Private Set(value As SelectedCell)
      m_selectedCellData = value
    End Set
  End Property

  ''' <summary>
  ''' Delegates entirely to the raw data, so only edits recorded there count as changes.
  ''' </summary>
  Public ReadOnly Property HasChanges As Boolean
    Get
      Return RawData.HasChanges
    End Get
  End Property

#End Region

#Region "Selected Cell Events"

  Private Sub m_selectedCellData_CellDataChanged(sender As Object, e As System.EventArgs) Handles m_selectedCellData.CellDataChanged
    ' ReInitialize already raises the template's event, which the relay below forwards. Listeners
    ' therefore receive TemplateDataSourceChanged once from that relay and once more from the line
    ' after this.
    TemplateData.ReInitialize()
    RaiseEvent TemplateDataSourceChanged(sender, e)
  End Sub

  Private Sub m_selectedCellData_CellDropdownsChanged(sender As Object, e As System.EventArgs) Handles m_selectedCellData.CellDropdownsChanged
    RaiseEvent CellDropdownsChanged(sender, e)
  End Sub

#End Region

#Region "Template Events"

  ''' <summary>
  ''' Passes along the template's own sender, so listeners can tell a template rebuild apart from a
  ''' selected-cell change.
  ''' </summary>
  Private Sub m_templateData_TemplateDataSourceChanged(sender As Object, e As System.EventArgs) Handles m_templateData.TemplateDataSourceChanged
    RaiseEvent TemplateDataSourceChanged(sender, e)
  End Sub

#End Region

#Region "Dispose Methods"

  ' IDisposable
  Protected Overridable Sub Dispose(disposing As Boolean)
    ' Disposes the selected cell and grid size before the raw data they were built on, clearing
    ' each reference as it goes.
    If Not Me.disposedValue Then
      If disposing Then
        If SelectedCellData IsNot Nothing Then
          SelectedCellData.Dispose()
          SelectedCellData = Nothing
        End If

        If GridSizeData IsNot Nothing Then
          GridSizeData.Dispose()
          GridSizeData = Nothing
        End If

        If RawData IsNot Nothing Then
          RawData.Dispose()
          RawData = Nothing
        End If
      End If
    End If
    ' Set even when disposing is False, so any later call does nothing.
    Me.disposedValue = True
  End Sub

  ' This code added by Visual Basic to correctly implement the disposable pattern.
  Public Sub Dispose() Implements IDisposable.Dispose
    ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
    Dispose(True)
    GC.SuppressFinalize(Me)
  End Sub

#End Region
End Class
End Namespace

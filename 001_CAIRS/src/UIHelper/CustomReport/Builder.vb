' Wraps a custom report builder for one record. Setting the system ID creates the matching
' builder, and the user can pick a template in a dialog. Generation runs asynchronously behind a
' progress notification. When the action group completes, the produced file is opened. Disposing
' releases the current action manager. TemplateGUID and ReportBuilder depend on the builder
' created during construction.
Imports Unique.Cairs


Namespace UIHelper.CustomReport

	Public Class Builder
		Implements IDisposable

		Private m_systemID As Unique.CAIRS.Common.Schema.CustomReportTemplateMain.SystemID

		Public Property SystemID As Unique.CAIRS.Common.Schema.CustomReportTemplateMain.SystemID
			Get
				Return m_systemID
			End Get
			Private Set(value As Unique.CAIRS.Common.Schema.CustomReportTemplateMain.SystemID)
				m_systemID = value
				' Each SystemID assignment builds a new builder with the local currency symbol, so
				' any TemplateGUID or SystemRecordGUID set on an earlier builder is lost.
				ReportBuilder = Unique.CAIRS.Core.Business.CustomReport.ReportBuilder.GetBuilder(m_systemID, CAIRS.UICore.CoreSettingsManager.GetLocalCurrencySymbol)
			End Set
		End Property

		Public Property TemplateGUID As Guid
			Get
				Return ReportBuilder.TemplateGUID
			End Get
			Set(value As Guid)
				ReportBuilder.TemplateGUID = value
			End Set
		End Property

		Private m_reportBuilder As Unique.CAIRS.Core.Business.CustomReport.ReportBuilder

		Public Property ReportBuilder As Unique.CAIRS.Core.Business.CustomReport.ReportBuilder
			Get
				Return m_reportBuilder
			End Get
			Private Set(value As Unique.CAIRS.Core.Business.CustomReport.ReportBuilder)
				m_reportBuilder = value
			End Set
		End Property

		Public Sub New(ByVal p_systemID As Unique.CAIRS.Common.Schema.CustomReportTemplateMain.SystemID, p_systemRecordGUID As Guid)
			' SystemID must be assigned first, because its setter creates the ReportBuilder that
			' the next line dereferences.
			SystemID = p_systemID
			ReportBuilder.SystemRecordGUID = p_systemRecordGUID
		End Sub

		Public Function UserSelectReport(ByVal p_ownerForm As Form) As Boolean
			Dim frm As New FrmCustomReportSelectionDialog
			' Only DialogResult.OK stores the chosen template. Any other result leaves
			' TemplateGUID unchanged and returns False.
			If frm.ShowDialog(SystemID, p_ownerForm) = DialogResult.OK Then
				ReportBuilder.TemplateGUID = frm.TemplateGUID
				Return True
			Else
				Return False
			End If
		End Function

		Private WithEvents m_generateReportActionManager As Unique.CAIRS.Core.Business.CustomReport.ReportBuilder.ReportActionManager
		Public Sub GenerateReportAsync()
			' Each call replaces the manager. WithEvents moves the completion handler to the new
			' one, and the previous manager is disposed before it is replaced.
			If m_generateReportActionManager IsNot Nothing Then m_generateReportActionManager.Dispose()
			m_generateReportActionManager = ReportBuilder.CreateGenerateReportCommandGroup(False)
			' The notification form receives the manager before processing starts, and the local
			' variable is not used afterward.
			Dim frmNotif As New FrmCoreProgressNotification(m_generateReportActionManager)
			m_generateReportActionManager.ProcessGroupAsync()
		End Sub
		Public Sub GenerateReportTemplateAsync()
			If m_generateReportActionManager IsNot Nothing Then m_generateReportActionManager.Dispose()
			' Same flow as GenerateReportAsync, except that True is passed when the command group
			' is created.
			m_generateReportActionManager = ReportBuilder.CreateGenerateReportCommandGroup(True)
			Dim frmNotif As New FrmCoreProgressNotification(m_generateReportActionManager)
			m_generateReportActionManager.ProcessGroupAsync()
		End Sub
		Private Sub m_generateReportActionManager_AsyncGroupCompleted(sender As Object, e As EventArgs) Handles m_generateReportActionManager.AsyncGroupCompleted
			' WithEvents handles events only from the manager currently in the field, so this
			' reads the file name of the group that finished.
			Dim fileName As String = m_generateReportActionManager.ReportFileName
			' Opens the generated file with the application associated with its type.
			Process.Start(fileName)
		End Sub

		Private disposedValue As Boolean ' To detect redundant calls

		' IDisposable
		Protected Overridable Sub Dispose(disposing As Boolean)
			If Not Me.disposedValue Then
				' Set before anything is released, so a second Dispose call does nothing.
				Me.disposedValue = True
				If disposing Then
					If m_generateReportActionManager IsNot Nothing Then
						m_generateReportActionManager.Dispose()
					End If
				End If
			End If
		End Sub

		Public Sub Dispose() Implements IDisposable.Dispose
			Dispose(True)
			GC.SuppressFinalize(Me)
		End Sub


	End Class

End Namespace

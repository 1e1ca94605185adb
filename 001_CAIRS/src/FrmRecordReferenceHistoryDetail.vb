Imports Unique.CAIRS.Common.Actions

Public Class FrmRecordReferenceHistoryDetail

	Public Sub New()
		' The base edit form works on the RecordReferenceHistory instance created here.
		MyBase.New(New RecordReferenceHistory())
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.

	End Sub

End Class

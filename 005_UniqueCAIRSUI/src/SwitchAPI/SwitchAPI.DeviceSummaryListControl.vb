' Loads a summary list from a model state into the hosted list control and republishes that
' control's item and delete clicks as this control's own events. Initialize must run first: it
' sets SummaryList, and AllRequiredFieldsHaveValue reads it without a Nothing check. The list is
' written back under the same key that Initialize reads. Each click handler copies the clicked
' SummaryItem into this control's nested event-args type.
Imports System.ComponentModel

Namespace SwitchAPI
	Public Class DeviceSummaryListControl
		Inherits UserControl

#Region "Data Member"
		Private m_exceptionManager As UICore.Utilities.ExceptionPresenter
		Private m_SummaryList As Unique.SwitchAPI.Foundation.MasterSwitchSummaryData
#End Region

#Region "Properties"
		<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
		Public Property LoadException As System.Exception
			Get
				' LoadException lives on the hosted control; this property only forwards to it.
				Return Me.CiscoButtonControl1.LoadException
			End Get
			Set(value As System.Exception)
				Me.CiscoButtonControl1.LoadException = value
			End Set
		End Property

		Public Property SummaryList As Unique.SwitchAPI.Foundation.MasterSwitchSummaryData
			Get
				Return m_SummaryList
			End Get
			Private Set(value As Unique.SwitchAPI.Foundation.MasterSwitchSummaryData)
				m_SummaryList = value
			End Set
		End Property
#End Region

#Region "Constructor"
		Public Sub New()

			' This call is required by the designer.
			InitializeComponent()

			' Add any initialization after the InitializeComponent() call.
			AddHandler Me.CiscoButtonControl1.SummaryItemClicked, AddressOf WPFButtonInformationClicked
			AddHandler Me.CiscoButtonControl1.DeleteItemClicked, AddressOf WPFDeleteButtonClicked
		End Sub
#End Region

#Region "Initialize"
		Public Sub Initialize(p_modelState As Unique.Utilities.ModelState)
			' A value of another type becomes Nothing through TryCast and leads to the exception
			' below.
			SummaryList = TryCast(p_modelState.HashTable("MasterSwitchSummaryData"), Unique.SwitchAPI.Foundation.MasterSwitchSummaryData)
			If SummaryList Is Nothing Then Throw New ApplicationException("Switch Summary Information not loaded.")
			' This is only reached with a non-Nothing list.
			CiscoButtonControl1.LoadData(SummaryList)
		End Sub
#End Region

		Public Function AllRequiredFieldsHaveValue(throwExceptionIfMissingValues As Boolean) As Boolean
			' This relies on a successful Initialize, because SummaryList is not checked for
			' Nothing here.
			Return SummaryList.AllRequiredFieldsHaveValue(throwExceptionIfMissingValues)
		End Function

		Public Sub PopulateInsertUpdateModel(modelInsertUpdate As Unique.Utilities.ModelState)
			' This is the same key Initialize reads. DeviceItemDetailControl.Initialize also falls
			' back to it to find a detail.
			modelInsertUpdate.HashTable("MasterSwitchSummaryData") = SummaryList
		End Sub

#Region "Events"
#Region "SummaryItemClicked"
		''' <summary>
		''' Parent forms handle these nested types instead of the toolkit's argument types, and the
		''' handlers copy SummaryItem across.
		''' </summary>
		Public Class SummaryItemClickedEventArgs
			Inherits EventArgs
			Public Property SummaryItem As Unique.SwitchAPI.Foundation.SwitchSummaryItem
		End Class
		Public Event SummaryItemClicked(sender As Object, e As SummaryItemClickedEventArgs)

		Private Sub WPFButtonInformationClicked(sender As Object, e As Unique.WPFToolKit.SwitchAPI.DeviceSummaryListControl.SummaryItemClickedEventArgs)
			'Raising Event to the parent forms
			Dim p As New SummaryItemClickedEventArgs()
			p.SummaryItem = e.SummaryItem
			RaiseEvent SummaryItemClicked(sender, p)
		End Sub

#End Region
#Region "FieldChanged"
		Public Class FieldChangedEventArgs
			Inherits EventArgs
			Public Property Field As String
			Public Property Value As String
		End Class
		Public Event FieldChanged(sender As Object, e As FieldChangedEventArgs)
#End Region
#Region "DeleteItemClicked"
		Public Class DeleteItemClickedEventArgs
			Inherits EventArgs
			Public Property SummaryItem As Unique.SwitchAPI.Foundation.SwitchSummaryItem
		End Class
		Public Event DeleteItemClicked(sender As Object, e As DeleteItemClickedEventArgs)

		''' <summary>
		''' This does the same copy as the information click, but into the delete event's arguments.
		''' </summary>
		Private Sub WPFDeleteButtonClicked(sender As Object, e As Unique.WPFToolKit.SwitchAPI.DeviceSummaryListControl.DeleteItemClickedEventArgs)
			'Raising Event to the parent forms
			Dim p As New DeleteItemClickedEventArgs()
			p.SummaryItem = e.SummaryItem
			RaiseEvent DeleteItemClicked(sender, p)
		End Sub
#End Region
#End Region
		Public Function HasChanges() As Boolean
			' Before Initialize, there is nothing to save, so the result is no changes.
			If Me.SummaryList Is Nothing Then Return False
			Return Me.SummaryList.HasChanges
		End Function
	End Class
End Namespace

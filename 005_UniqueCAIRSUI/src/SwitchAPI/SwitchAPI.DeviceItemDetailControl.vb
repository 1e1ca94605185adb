' Resolves one bindable detail object from a model state or a summary item and loads it into the
' hosted detail element. Both public Initialize overloads set DetailItem and then call the private
' Initialize, which clears LoadException and calls LoadData. Once loaded, the item answers
' required-field, validation and change checks, and is written back under the key that Initialize
' reads first. LoadException and IsReadOnly are passed straight through to the hosted element, and
' its lost-focus events are raised again to the parent.
Imports System.ComponentModel
Imports System.Windows
Imports Unique.Bindable

Namespace SwitchAPI
	Public Class DeviceItemDetailControl
		Inherits System.Windows.Forms.UserControl

#Region "Data Members"
		Private m_detailItem As IBindingMaster
#End Region

#Region "Properties"
		<Browsable(False), DesignerSerializationVisibility(DesignerSerializationVisibility.Hidden)>
		Public Property LoadException As Exception
			Get
				Return Me.cntDeviceItemDetail.LoadException
			End Get
			Set(value As Exception)
				Me.cntDeviceItemDetail.LoadException = value
			End Set
		End Property

		Public Property DetailItem As IBindingMaster
			Get
				Return m_detailItem
			End Get
			Private Set(value As IBindingMaster)
				m_detailItem = value
			End Set
		End Property
		Public Property IsReadOnly As Boolean
			Get
				Return cntDeviceItemDetail.IsReadOnly
			End Get
			Set(value As Boolean)
				cntDeviceItemDetail.IsReadOnly = value
			End Set
		End Property
#End Region

#Region "Constructor"
		Public Sub New()

			' This call is required by the designer.
			InitializeComponent()

			' Add any initialization after the InitializeComponent() call.
			AddHandler cntDeviceItemDetail.ElementLostFocus, AddressOf CatchElementLostFocus

		End Sub
#End Region

#Region "Load data"
		Public Sub Initialize(p_modelState As Unique.Utilities.ModelState)
			' Clearing first stops an item from an earlier call surviving when no key matches, so
			' the check after the lookups can throw.
			Me.DetailItem = Nothing
			' The keys are tried in order, and only the first one present is used: the bindable
			' object itself, then a summary list, then a single summary item.
			If p_modelState.HashTable.Contains("BindableMasterObject") Then
				Me.DetailItem = TryCast(p_modelState.HashTable("BindableMasterObject"), IBindingMaster)
			ElseIf p_modelState.HashTable.Contains("MasterSwitchSummaryData") Then
				'This is only to allow the screens to pass in the inital data as the same object across multiple screens, should have summary list, pulled from the first detail thta is set
				Dim summaryList As Unique.SwitchAPI.Foundation.MasterSwitchSummaryData = TryCast(p_modelState.HashTable("MasterSwitchSummaryData"), Unique.SwitchAPI.Foundation.MasterSwitchSummaryData)
				' Takes the first item with a non-Nothing Detail. For example, details of Nothing,
				' A and B give A; if every detail is Nothing, the throw below fires.
				For Each item As Unique.SwitchAPI.Foundation.SwitchSummaryItem In summaryList.Items
					If Not item.Detail Is Nothing Then
						Me.DetailItem = item.Detail
						Exit For
					End If
				Next


			ElseIf p_modelState.HashTable.Contains("SwitchSummaryItemDetail") Then
				Dim detailItem As Unique.SwitchAPI.Foundation.SwitchSummaryItem = TryCast(p_modelState.HashTable("SwitchSummaryItemDetail"), Unique.SwitchAPI.Foundation.SwitchSummaryItem)
				If Not detailItem Is Nothing Then Me.DetailItem = detailItem.Detail
			End If
			' This is reached with Nothing when no key matched or when a TryCast failed.
			If Me.DetailItem Is Nothing Then Throw New ApplicationException("Switch Detail Information not loaded.")
			Me.LoadException = Nothing
			Me.Initialize()
		End Sub

		''' <summary>
		''' This overload skips the model-state lookup and the Nothing check, so a Nothing Detail is
		''' passed on to LoadData.
		''' </summary>
		Public Sub Initialize(loadedData As Unique.SwitchAPI.Foundation.SwitchSummaryItem)
			Me.DetailItem = loadedData.Detail
			Me.Initialize()
		End Sub

		''' <summary>
		''' Clearing LoadException before loading keeps an exception from a previous load from
		''' remaining after a new one.
		''' </summary>
		Private Sub Initialize()
			Me.LoadException = Nothing
			cntDeviceItemDetail.LoadData(Me.DetailItem)
		End Sub
#End Region

		Public Function AllRequiredFieldsHaveValue(throwExceptionIfMissingValues As Boolean) As Boolean
			' With nothing loaded, there is nothing to check, so the result counts as complete.
			If Me.DetailItem Is Nothing Then Return True
			Return Me.DetailItem.AllRequiredFieldsHaveValue(throwExceptionIfMissingValues)
		End Function

		Public Function ValidateData(throwExceptionIfNotValid As Boolean) As Boolean
			If Me.DetailItem Is Nothing Then Return True
			Return Me.DetailItem.Validate(throwExceptionIfNotValid)
		End Function

		Public Function HasChanges() As Boolean
			If Me.DetailItem Is Nothing Then Return False
			' An item without change tracking is reported as changed, while no item at all is
			' reported as unchanged.
			Dim trackChange As Unique.Bindable.ITrackChanges = TryCast(Me.DetailItem, Unique.Bindable.ITrackChanges)
			If trackChange Is Nothing Then Return True
			Return trackChange.HasChanges
		End Function

		Public Sub PopulateInsertUpdateModel(modelInsertUpdate As Unique.Utilities.ModelState)
			' This uses the same key that Initialize checks first, so the populated model can be
			' passed back to Initialize.
			modelInsertUpdate.HashTable("BindableMasterObject") = Me.DetailItem
		End Sub

#Region "Catch Element LostFocus"
		Public Event ElementLostFocus(sender As Object, e As RoutedEventArgs)
		''' <summary>
		''' Sender and arguments are forwarded unchanged.
		''' </summary>
		Private Sub CatchElementLostFocus(sender As Object, e As RoutedEventArgs)
			'Raising Event to the parent forms
			RaiseEvent ElementLostFocus(sender, e)
		End Sub
#End Region
	End Class

End Namespace

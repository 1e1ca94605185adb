' Runs a caller-supplied asynchronous load and keeps an optional progress view in step with it.
' FetchAsync builds a helper and calls DoFetchAsync, which marks the view as loading and hands the
' load delegate the query plus RunWorkerCompleted as its callback. When that callback fires, the
' helper records the outcome, raises AsyncCompleted, and then either runs the success delegate and
' binds the view or shows the error. The view and the success delegate may each be Nothing, and
' every step that needs one is then skipped.
Imports Unique.CoreBase.MVPBase
Imports Unique.Base.Gateway

Public Class BOAsyncHelper

	''' <summary>
	''' The helper is returned so the caller can watch IsCompleted or handle AsyncCompleted. If the
	''' load delegate calls back before returning, completion happens inside this call, before a
	''' handler could be attached, though IsCompleted and CompletedInfo still record it.
	''' </summary>
	Public Shared Function FetchAsync(ByVal loadDelegate As FetchAsyncDelegate, ByVal query As Unique.Utilities.Search.ISearchCriteria, ByVal completedSuccessfullyDelegate As GatewayAsyncCompleted, ByVal view As IProgressView) As BOAsyncHelper
		Dim helper As New BOAsyncHelper(completedSuccessfullyDelegate, view)
		helper.DoFetchAsync(loadDelegate, query)
		Return helper
	End Function

	Public Shared Function FetchAsync(ByVal loadDelegate As FetchAsyncDelegate, ByVal query As Unique.Utilities.Search.ISearchCriteria, ByVal completedSuccessfullyDelegate As GatewayAsyncCompleted) As BOAsyncHelper
		Return FetchAsync(loadDelegate, query, completedSuccessfullyDelegate, Nothing)
	End Function

	Public Shared Function FetchAsync(ByVal loadDelegate As FetchAsyncDelegate, ByVal query As Unique.Utilities.Search.ISearchCriteria, ByVal view As IProgressView) As BOAsyncHelper
		Return FetchAsync(loadDelegate, query, Nothing, view)
	End Function

	Public Delegate Sub FetchAsyncDelegate(ByVal query As Unique.Utilities.Search.ISearchCriteria, ByVal asyncCompleted As GatewayAsyncCompleted)

	Public Sub New(ByVal completedSuccessfullyDelegate As GatewayAsyncCompleted, ByVal view As IProgressView)
		Me.CompletedSuccessfullyDelegate = completedSuccessfullyDelegate
		Me.View = view
	End Sub

#Region " Do Async Fetch "

	Public Sub DoFetchAsync(ByVal loadDelegate As FetchAsyncDelegate, ByVal query As Unique.Utilities.Search.ISearchCriteria)

		Try
			ReportViewLoading()
			' Only exceptions thrown while starting the load land in the Catch; failures that
			' happen later arrive through e.Error in RunWorkerCompleted.
			loadDelegate.Invoke(query, AddressOf RunWorkerCompleted)
		Catch ex As Exception
			ShowViewError(ex)
		End Try

	End Sub
#End Region

#Region " Create Background Worker "

	Private Property CompletedSuccessfullyDelegate As GatewayAsyncCompleted

	Private Property View As IProgressView

	Private Sub ReportViewLoading()
		If Me.View Is Nothing Then Exit Sub

		Me.View.BeginProcess()
		Me.View.UpdateProgress("Loading ...")
	End Sub
#End Region

	Public Property IsCompleted As Boolean

	Public Property CompletedInfo As AsyncGatewayEventArgs

	Public Event AsyncCompleted(ByVal sender As Object, ByVal e As AsyncGatewayEventArgs)
	Private Sub OnAsyncCompleted(ByVal e As AsyncGatewayEventArgs)
		RaiseEvent AsyncCompleted(Me, e)
	End Sub

	''' <summary>
	''' AsyncCompleted is raised for both success and failure, and before the success delegate or
	''' the view sees the result.
	''' </summary>
	Private Sub RunWorkerCompleted(ByVal sender As Object, ByVal e As AsyncGatewayEventArgs)

		Me.IsCompleted = True
		Me.CompletedInfo = e

		OnAsyncCompleted(e)

		If e.Error Is Nothing Then
			' The success delegate runs before the view is ended and bound.
			OnCompleted(e)
			UpdateViewCompleted(e)
		Else
			ShowViewError(e.Error)
		End If

	End Sub

	Private Sub UpdateViewCompleted(ByVal e As AsyncGatewayEventArgs)
		If Me.View Is Nothing Then Exit Sub

		Me.View.EndProcess()

		Try
			' Only a view that is also an IStandardView gets bound; any other view just has its
			' process ended. A binding exception is shown on the view rather than rethrown.
			BindResults(TryCast(Me.View, IStandardView), e)
		Catch ex As Exception
			ShowViewError(ex)
		End Try

	End Sub

	Private Sub BindResults(ByVal bindingView As IStandardView, ByVal e As AsyncGatewayEventArgs)
		If bindingView Is Nothing Then Exit Sub

		bindingView.Bind(BindingInfo.CreateWithBinding(e.ReturnValue))

	End Sub

	Private Sub ShowViewError(ByVal ex As Exception)
		If Not Me.View Is Nothing Then Me.View.ShowError(ex)
	End Sub

	Private Sub OnCompleted(ByVal args As AsyncGatewayEventArgs)
		If Me.CompletedSuccessfullyDelegate Is Nothing Then Exit Sub
		' The helper, not the gateway that produced the result, is passed as sender.
		Me.CompletedSuccessfullyDelegate.Invoke(Me, args)
	End Sub

End Class

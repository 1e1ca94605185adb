' Turns a bound object into the business object and display-customization loader held by a set of
' load parameters, then fetches that object's display binding on a background worker. Call
' TryGetBusinessBindingSource first and go on only when it returns True, because the worker reads
' BindingLoader from the same parameters. The caller's completion handler then gets those
' parameters back with HeaderInfo filled in.
Imports Unique.Base
Imports WelbeNex.BO.Customization
Imports Unique.CoreBase.MVPBase
Imports Unique.Base.BusinessLogicBase
Imports WelbeNex.BO

Namespace Root.Binding
Public Class DisplayLoader

  Public Shared Function TryGetBusinessBindingSource(newBindingObject As Object, args As IDisplayLoadParamsBase) As Boolean
    args.BusinessObject = TryCast(newBindingObject, IBusinessBase)
    If args.BusinessObject Is Nothing Then
      Return False
    End If
    ' Both casts write to args even when they fail, so a False result can leave BusinessObject set
    ' and BindingLoader Nothing.
    args.BindingLoader = TryCast(args.BusinessObject, IDisplayCustomization)
    If args.BindingLoader Is Nothing Then
      Return False
    End If
    Return True
  End Function

#Region "Fetch Display Async"
  Sub FetchAsync(args As IDisplayLoadParamsBase, view As IStandardView, workerCompletedDelegate As AsyncPresenterHelper.RunWorkerCompletedSuccessfullyEventHandler)
    Dim asyncHelper As New AsyncPresenterHelper(New MultiView(New IStandardView() {view}))
    AddHandler asyncHelper.DoWork, AddressOf DisplayLoader_DoWork
    AddHandler asyncHelper.RunWorkerCompletedSuccessfully, workerCompletedDelegate
    asyncHelper.BeginProcess(args, True)
  End Sub

  Private Sub DisplayLoader_DoWork(sender As Object, e As AsyncDoWorkEventArgs)
    e.AsyncHelper.ReportProgress("Fetching Display ...")
    Dim param As IDisplayLoadParamsBase = DirectCast(e.Argument, IDisplayLoadParamsBase)
    param.HeaderInfo = param.BindingLoader.FetchDisplayBinding()
    e.Result = param
  End Sub
#End Region

End Class
End Namespace

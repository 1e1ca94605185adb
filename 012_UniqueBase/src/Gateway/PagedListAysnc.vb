' Loads one page of a list object of type LO asynchronously, choosing in-process or SOAP execution
' from the gateway path for the search. In-process, the page request is packed into PagedListArgs
' and run on the inherited background worker, which creates LO and calls Gateway_PagedList. Over
' SOAP, the type identity and serialized criteria are sent with the page number and size as plain
' parameters, and WebAsyncCompleted receives the byte result. The GetResult overrides read that
' byte payload from either client's completion arguments.
Imports System.ComponentModel

Namespace Gateway

	Friend Class PagedListAysnc(Of LO As {Base.IListable, Base.IBusinessBase})
		Inherits BaseListAsync(Of LO, GatewaySoapEntry.PagedListCompletedEventArgs, GatewayWcfEntry.PagedListCompletedEventArgs)

#Region " override "
		Protected Overrides Function GetResult(ByVal asyncCompletedArgs As GatewaySoapEntry.PagedListCompletedEventArgs) As Byte()
			Return asyncCompletedArgs.Result
		End Function

		Protected Overrides Function GetResult(ByVal asyncCompletedArgs As GatewayWcfEntry.PagedListCompletedEventArgs) As Byte()
			Return asyncCompletedArgs.Result
		End Function

		''' <summary>
		''' Runs on the worker thread. It expects e.Argument to be a PagedListArgs, which holds only
		''' when the worker is started from PagedListFromDatabase.
		''' </summary>
		Protected Overrides Sub directConnectBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

			Dim result As LO = CType(Activator.CreateInstance(GetType(LO), True), LO)

			Dim args As PagedListArgs = e.Argument
			' Page number and size go through unchanged; this layer does not check their range or
			' whether they are zero or negative.
			result.Gateway_PagedList(args.Search, args.PageNumber, args.PageSize)
			e.Result = result

		End Sub

#End Region

		Public Sub New(ByVal asyncCompleted As GatewayAsyncCompleted)
			MyBase.New(asyncCompleted)
		End Sub

		Public Sub PagedList(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer)

			Dim gPath As Path = Gateway.GetGatewayPath(search)

			' Direct and SOAP are the only accepted paths; any other value throws before a worker
			' or client is touched.
			If gPath = Path.Direct Then
				PagedListFromDatabase(search, pageNumber, pageSize)
			ElseIf gPath = Path.SOAP Then
				PagedListFromSoap(search, pageNumber, pageSize)
			Else
				Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recoginized", Convert.ToString(gPath)))
			End If

		End Sub

#Region " Direct Database "

		Private Sub PagedListFromDatabase(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer)
			' RunWorkerAsync takes a single argument, so the criteria and both paging values are
			' bundled into one object.
			Dim args As New PagedListArgs()
			args.Search = search
			args.PageNumber = pageNumber
			args.PageSize = pageSize

			directConnectBackgroundWorker.RunWorkerAsync(args)
		End Sub
#End Region

#Region " Direct Wcf "

		Private Sub PagedListFromWcf(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer)

			Dim client As GatewayWcfEntry.GatewayEntryClient = Gateway.GetWcfClient()

			AddHandler client.PagedListCompleted, AddressOf WebAsyncCompleted

			Dim ser As Utilities.Serialize = _ser

			' Only the criteria are serialized; pageNumber and pageSize are sent as separate
			' integer parameters.
			client.PagedListAsync(GetType(LO).Assembly.GetName().Name, GetType(LO).FullName, ser.SerializeBinary(search), pageNumber, pageSize)

		End Sub

#End Region

#Region " SOAP "

		Private Sub PagedListFromSoap(ByVal search As Unique.Utilities.Search.ISearchCriteria, ByVal pageNumber As Integer, ByVal pageSize As Integer)

			Dim client As GatewaySoapEntry.GatewayEntrySoap = Gateway.GetSoapClient()

			' The handler is attached to the fresh client before the call starts, so the
			' completion is routed to WebAsyncCompleted.
			AddHandler client.PagedListCompleted, AddressOf WebAsyncCompleted

			Dim ser As Utilities.Serialize = _ser

			client.PagedListAsync(GetType(LO).Assembly.GetName().Name, GetType(LO).FullName, ser.SerializeBinary(search), pageNumber, pageSize)

		End Sub
#End Region

		''' <summary>
		''' Carries the three paging inputs from the calling thread to DoWork; it is nested and
		''' private, so only this class builds or reads it.
		''' </summary>
		Private Class PagedListArgs
			Public Property Search As Unique.Utilities.Search.ISearchCriteria
			Public Property PageNumber As Integer
			Public Property PageSize As Integer
		End Class

	End Class

End Namespace

' Loads one business object of type BO asynchronously, picking the route from the gateway path
' configured for the search. The Direct path runs the inherited background worker, whose DoWork
' override builds and fills the object in-process. The SOAP path sends the assembly name, type
' name and serialized criteria to the remote entry point, and WebAsyncCompleted receives the
' reply. The GetResult overrides pull the raw byte payload out of either client's completion
' arguments.
Imports System.ComponentModel

Namespace Gateway

	Friend Class FetchAysnc(Of BO As {Base.IFetchable, Base.IBusinessBase})
		Inherits BaseListAsync(Of BO, GatewaySoapEntry.FetchCompletedEventArgs, GatewayWcfEntry.FetchCompletedEventArgs)

#Region " override "
		Protected Overrides Function GetResult(ByVal asyncCompletedArgs As GatewaySoapEntry.FetchCompletedEventArgs) As Byte()
			Return asyncCompletedArgs.Result
		End Function

		Protected Overrides Function GetResult(ByVal asyncCompletedArgs As GatewayWcfEntry.FetchCompletedEventArgs) As Byte()
			Return asyncCompletedArgs.Result
		End Function

		''' <summary>
		''' Runs on the worker thread. Passing True lets BO be created through a non-public
		''' parameterless constructor. The search is the argument given to RunWorkerAsync, and the
		''' loaded object goes back as e.Result.
		''' </summary>
		Protected Overrides Sub directConnectBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

			Dim result As BO = CType(Activator.CreateInstance(GetType(BO), True), BO)

			Dim search As Unique.Utilities.Search.ISearchCriteria = e.Argument
			result.Gateway_Fetch(search)
			e.Result = result

		End Sub

#End Region

		Public Sub New(ByVal asyncCompleted As GatewayAsyncCompleted)
			MyBase.New(asyncCompleted)
		End Sub

		Public Sub Fetch(ByVal search As Unique.Utilities.Search.ISearchCriteria)

			Dim gPath As Path = Gateway.GetGatewayPath(search)

			' Only Direct and SOAP are handled; any other path value throws
			' InvalidOperationException naming that value.
			If gPath = Path.Direct Then
				FetchFromDatabase(search)
			ElseIf gPath = Path.SOAP Then
				FetchFromSoap(search)
			Else
				Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recoginized", Convert.ToString(gPath)))
			End If

		End Sub

#Region " Direct Database "

		Private Sub FetchFromDatabase(ByVal search As Unique.Utilities.Search.ISearchCriteria)
			' RunWorkerAsync throws if the worker is still busy, so one instance can run only one
			' direct fetch at a time.
			directConnectBackgroundWorker.RunWorkerAsync(search)
		End Sub
#End Region

#Region " Direct Wcf "

		Private Sub FetchFromWcf(ByVal search As Unique.Utilities.Search.ISearchCriteria)

			Dim client As GatewayWcfEntry.GatewayEntryClient = Gateway.GetWcfClient()

			AddHandler client.FetchCompleted, AddressOf WebAsyncCompleted

			Dim ser As Utilities.Serialize = _ser

			' The service finds BO from its assembly's simple name and full type name; the
			' criteria travel as a binary-serialized byte array.
			client.FetchAsync(GetType(BO).Assembly.GetName().Name, GetType(BO).FullName, ser.SerializeBinary(search))

		End Sub

#End Region

#Region " SOAP "

		Private Sub FetchFromSoap(ByVal search As Unique.Utilities.Search.ISearchCriteria)

			Dim client As GatewaySoapEntry.GatewayEntrySoap = Gateway.GetSoapClient()

			' A new client is created on each call, and the handler is attached before the call
			' starts so the completion cannot be missed.
			AddHandler client.FetchCompleted, AddressOf WebAsyncCompleted

			Dim ser As Utilities.Serialize = _ser

			client.FetchAsync(GetType(BO).Assembly.GetName().Name, GetType(BO).FullName, ser.SerializeBinary(search))

		End Sub

#End Region


	End Class

End Namespace

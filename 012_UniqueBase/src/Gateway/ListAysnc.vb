' Loads a list object of type LO asynchronously by one of two routes, chosen from the gateway path
' for the search. On the Direct route the inherited background worker creates LO and fills it
' through Gateway_List. On the SOAP route a web client is sent the type identity and serialized
' criteria, and WebAsyncCompleted receives the result. The GetResult overrides return the byte
' payload carried by each client's ListCompleted arguments.
Imports System.ComponentModel

Namespace Gateway

	Friend Class ListAysnc(Of LO As {Base.IListable, Base.IBusinessBase})
		Inherits BaseListAsync(Of LO, GatewaySoapEntry.ListCompletedEventArgs, GatewayWcfEntry.ListCompletedEventArgs)

#Region " override "
		Protected Overrides Function GetResult(ByVal asyncCompletedArgs As GatewaySoapEntry.ListCompletedEventArgs) As Byte()
			Return asyncCompletedArgs.Result
		End Function

		Protected Overrides Function GetResult(ByVal asyncCompletedArgs As GatewayWcfEntry.ListCompletedEventArgs) As Byte()
			Return asyncCompletedArgs.Result
		End Function

		''' <summary>
		''' Runs on the worker thread. The search criteria come from the argument given to
		''' RunWorkerAsync, and the filled list is handed back as e.Result.
		''' </summary>
		Protected Overrides Sub directConnectBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)

			' Passing True allows LO's parameterless constructor to be non-public.
			Dim result As LO = CType(Activator.CreateInstance(GetType(LO), True), LO)

			Dim args As Unique.Utilities.Search.ISearchCriteria = e.Argument
			result.Gateway_List(args)
			e.Result = result

		End Sub

#End Region

		Public Sub New(ByVal asyncCompleted As GatewayAsyncCompleted)
			MyBase.New(asyncCompleted)
		End Sub

		Public Sub List(ByVal search As Unique.Utilities.Search.ISearchCriteria)

			Dim gPath As Path = Gateway.GetGatewayPath(search)

			' Any path value other than Direct or SOAP throws, so an unrecognised configuration
			' fails before any work starts.
			If gPath = Path.Direct Then
				ListFromDatabase(search)
			ElseIf gPath = Path.SOAP Then
				ListFromSoap(search)
			Else
				Throw New InvalidOperationException(String.Format("Configured GatewayPath {0} not recoginized", Convert.ToString(gPath)))
			End If

		End Sub

#Region " Direct Database "

		Private Sub ListFromDatabase(ByVal search As Unique.Utilities.Search.ISearchCriteria)
			' A second call while the worker is still running makes RunWorkerAsync throw
			' InvalidOperationException.
			directConnectBackgroundWorker.RunWorkerAsync(search)
		End Sub
#End Region

#Region " Direct Wcf "

		Private Sub ListFromWcf(ByVal search As Unique.Utilities.Search.ISearchCriteria)

			Dim client As GatewayWcfEntry.GatewayEntryClient = Gateway.GetWcfClient()

			AddHandler client.ListCompleted, AddressOf WebAsyncCompleted

			Dim ser As Utilities.Serialize = _ser

			' The list type is sent as its assembly's simple name plus full type name, and the
			' criteria as serialized bytes.
			client.ListAsync(GetType(LO).Assembly.GetName().Name, GetType(LO).FullName, ser.SerializeBinary(search))

		End Sub

#End Region

#Region " SOAP "

		Private Sub ListFromSoap(ByVal search As Unique.Utilities.Search.ISearchCriteria)

			Dim client As GatewaySoapEntry.GatewayEntrySoap = Gateway.GetSoapClient()

			' The handler is attached to this call's own client before ListAsync starts, so the
			' reply reaches WebAsyncCompleted.
			AddHandler client.ListCompleted, AddressOf WebAsyncCompleted

			Dim ser As Utilities.Serialize = _ser

			client.ListAsync(GetType(LO).Assembly.GetName().Name, GetType(LO).FullName, ser.SerializeBinary(search))

		End Sub
#End Region

	End Class

End Namespace

Imports System.Reflection
Imports System.Runtime.ExceptionServices
Imports System.Threading
Imports Unique.CAIRS.Common.Actions
Imports Unique.Utilities
Imports Unique.Utilities.BaseClass

Namespace Global.WindowsServiceController

    ''' <summary>
    ''' The server's dispatcher. The root of an action key (the text before its first ".", e.g.
    ''' "Maintenance" of "Maintenance.GetAllSystemSettings") names the data handler class
    ''' Unique.CAIRS.DAO.&lt;root&gt; (ActionParser.GetDAOInstanceName). DAOEntry.ProcessRequest of the
    ''' data layer creates that handler, which reads its arguments from the model's HashTable and
    ''' puts its results (DataSet, objects) back there. The data layer stands above this assembly, so
    ''' it is loaded by name.
    ''' </summary>
    Public NotInheritable Class WinServiceController

        Public Const DAOAssemblyName As String = "Unique.CAIRS.DAO"
        Private Const DAOEntryTypeName As String = "Unique.CAIRS.DAO.DAOEntry"

        Private Shared m_daoAssembly As Assembly

        Private Sub New()
        End Sub

        ''' <summary>
        ''' Runs the model's action. In process, the handler works on the caller's own model;
        ''' otherwise on a serialized copy, which replaces the caller's model afterwards, as a call
        ''' to a server would. Asynchronously, the call returns at once and a failure is stored on
        ''' the model; otherwise a failure is thrown. An action key with no handler throws a
        ''' UniqueException.
        ''' </summary>
        Public Shared Sub TransferControl(ByRef p_modelState As ModelState, p_inProcess As Boolean, p_async As Boolean)
            If Not p_inProcess Then
                Dim serializer As New Serialize
                p_modelState = serializer.DeserializeModelState(serializer.SerializeModelState(p_modelState, True))
            End If

            If p_async Then
                Dim model As ModelState = p_modelState
                ThreadPool.QueueUserWorkItem(
                    Sub()
                        Try
                            ProcessRequest(model)
                        Catch ex As Exception
                            model.Exception = ex
                        End Try
                    End Sub)
            Else
                ProcessRequest(p_modelState)
            End If
        End Sub

        Private Shared Sub ProcessRequest(ByRef p_modelState As ModelState)
            Dim daoAssembly As Assembly = GetDAOAssembly()

            ' The handler is looked up first, so an unknown key fails before any login or database
            ' work.
            Dim actionKey As String = p_modelState.ActionKey
            If String.IsNullOrEmpty(actionKey) OrElse daoAssembly.GetType(ActionParser.GetDAOInstanceName(actionKey)) Is Nothing Then
                Throw New UniqueException("No action is registered for the action key '" & actionKey & "'.")
            End If

            ' DAOEntry.ProcessRequest(ByRef modelState, privileges, memoryCache): the privileges are
            ' the logged-in user's and the cache is this process's.
            Dim processRequestMethod As MethodInfo = Nothing
            For Each method As MethodInfo In daoAssembly.GetType(DAOEntryTypeName, True).GetMethods(BindingFlags.Public Or BindingFlags.Static)
                If method.Name = "ProcessRequest" AndAlso method.GetParameters.Length = 3 Then processRequestMethod = method
            Next
            If processRequestMethod Is Nothing Then
                Throw New UniqueException(DAOEntryTypeName & ".ProcessRequest was not found in " & DAOAssemblyName & ".")
            End If

            Dim parameters As ParameterInfo() = processRequestMethod.GetParameters
            Dim privileges As Object = parameters(1).ParameterType.GetMethod("CurrentCAIRSPrivileges", Type.EmptyTypes).Invoke(Nothing, Nothing)
            Dim memoryCache As Object = Activator.CreateInstance(parameters(2).ParameterType, WinMemoryGroup.Instance())

            Dim args As Object() = {p_modelState, privileges, memoryCache}
            Try
                processRequestMethod.Invoke(Nothing, args)
            Catch ex As TargetInvocationException When ex.InnerException IsNot Nothing
                ' The handler's own exception goes to the caller, as with a direct call.
                ExceptionDispatchInfo.Capture(ex.InnerException).Throw()
            End Try
            p_modelState = DirectCast(args(0), ModelState)
        End Sub

        Private Shared Function GetDAOAssembly() As Assembly
            If m_daoAssembly Is Nothing Then
                Try
                    m_daoAssembly = Assembly.Load(DAOAssemblyName)
                Catch ex As Exception
                    Throw New UniqueException("The data layer " & DAOAssemblyName & " could not be loaded.", ex)
                End Try
            End If
            Return m_daoAssembly
        End Function

    End Class

End Namespace

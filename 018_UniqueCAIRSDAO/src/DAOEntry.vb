' Routes a request, held in a model state, to a handler object found from the request's action key
' and created by reflection. Before dispatch it stores the caller's memory cache and privileges in
' shared settings so the handler can read them. After the handler returns it clears some drop-down
' tables and marks dataset columns visible when the model state says the caller is an import
' screen. Other entry points add a privilege check, catch exceptions into the model state, or run
' the request on a thread pool thread with a completion callback.
Option Explicit On

Imports Unique.CAIRS.DAO.DAOCore
Imports Unique.Framework.Security
Imports Unique.Framework
Imports Unique.CAIRS.Common
Imports Unique.Utilities.ErrorHandling
Imports System.Threading
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.DAO.Diagnostic

Public Class DAOEntry

    Public Shared Sub ProcessRequest(ByRef p_modelState As Utilities.ModelState,
                                     p_privileges As Common.Privileges,
                                     p_cairsMemory As Unique.CAIRS.Common.CAIRSCore.MemoryCache)

        Dim diagnostic As ProcessInfo
        diagnostic = Manager.StartDiagnostic(p_modelState, "DAO Process Request")
        'CM-73080: when we get here the cache will be empty for the concurrent request.
        'We need to be able to grab a shared or tied cache for the duration of the request for data standardization reasons
        'Let whatever called us set the cache.
        Settings.Memory = p_cairsMemory

        ' Both values are set before the handler is created and run, so the handler reads this
        ' request's cache and privileges.
        Settings.UserPrivileges = p_privileges

        'if you want to log the time to process that uses a framework call for logging
        'We do this as a separate setting so that it is turned off by default
        Dim logProcessRequestDetails As Boolean = Framework.SystemSetting.LoadStandard.GetBoolean("Diagnostic Logging", False)
        Dim startProcessTime As DateTime, endProcessTime As DateTime

        Dim daoHandler As IDAOHandler = GetDAOInstance(p_modelState)

        ' The timestamps bracket only the handler call, not handler lookup or the post-processing
        ' below.
        startProcessTime = Now

        'this is the primary function of this class
        daoHandler.ProcessRequest(p_modelState, p_privileges)

        endProcessTime = Now

        If logProcessRequestDetails = True Then

            ' For example, a start of 10:00:00 and an end of 10:00:02.5 give a logged total of
            ' 00:00:02.5000000.
            Dim processTime As TimeSpan = endProcessTime - startProcessTime

            Framework.Logging.StandardActions.LogServiceMessage(
                "Before process time: " & startProcessTime.ToString & ", after process time: " & endProcessTime.ToString & ". Total time to process " & p_modelState.ActionKey.ToString & " = " & processTime.ToString,
              "ProcessRequest",
              EventLogEntryType.Information, "cairs.net", 44, "Logging ProcessRequest details", Nothing)

        End If

        ' The drop-down tables are cleared first, then every column of the dataset is marked
        ' visible for import callers.
        ImportDropDownDisable(p_modelState)
        ImportExternalDataModelStatePostProcess(p_modelState)

        Manager.StopDiagnostic(p_modelState, diagnostic)

    End Sub


    ''' <summary>
    ''' Type.GetType returns Nothing when the name cannot be resolved, so Activator.CreateInstance
    ''' then throws ArgumentNullException; that is rethrown with the type name added. The created
    ''' object is returned through an implicit conversion to IDAOHandler.
    ''' </summary>
    Friend Shared Function GetDAOInstance(ByVal p_modelState As Utilities.ModelState) As IDAOHandler
        Dim daoInstanceNamespace As String
        daoInstanceNamespace = ActionParser.GetDAOInstanceName(p_modelState.ActionKey)

        Dim daoInstanceTypeCheck As Type = Type.GetType(daoInstanceNamespace)

        Dim daoInstance As Object
        Try
            daoInstance = Activator.CreateInstance(daoInstanceTypeCheck)
        Catch ex As ArgumentNullException
            Throw New ArgumentNullException("Could not find library for " & daoInstanceNamespace, ex)
        End Try

        Return daoInstance

    End Function

    Friend Shared Function PerformActionIfAllowed(ByRef p_modelState As Utilities.ModelState,
                                                        p_privileges As Common.Privileges) As Utilities.ModelState
        ' Resolves the handler from the action key and then applies the same privilege check as
        ' the overload below.
        Return PerformActionIfAllowed(p_modelState, GetDAOInstance(p_modelState), p_privileges)
    End Function

    Friend Shared Function PerformActionIfAllowed(ByRef p_modelState As Utilities.ModelState,
                                                  daoHandler As IDAOHandler,
                                                        p_privileges As Common.Privileges) As Utilities.ModelState


        ' An action outside the user's privileges raises a not-authorized exception through the
        ' helper, so the handler never runs.
        If Not p_privileges.ActionAllowed(p_modelState.ActionKey) Then
            Security.Exceptions.Helper.ThrowActionNotAuthorizedException(p_modelState.ActionKey, p_privileges.UserName)
        End If

        daoHandler.ProcessRequest(p_modelState, p_privileges)

        Return p_modelState

    End Function

    ''' <summary>
    ''' Unlike PerformActionIfAllowed, failures, including a privilege refusal, are stored on the
    ''' model state instead of thrown, and the model state is returned either way.
    ''' </summary>
    Friend Shared Function TryPerformActionIfAllowed(ByRef p_modelState As Utilities.ModelState,
                                                  daoHandler As IDAOHandler,
                                                        p_privileges As Common.Privileges) As Utilities.ModelState
        Try
            PerformActionIfAllowed(p_modelState, daoHandler, p_privileges)
        Catch ex As Exception
            p_modelState.Exception = ex

        End Try

        Return p_modelState

    End Function

    Friend Shared Sub ProcessRequest(ByRef p_modelState As Utilities.ModelState,
                                     p_privileges As Common.Privileges)

        ' Passes the cache already in the shared settings, so the three-argument overload
        ' reassigns that same cache.
        ProcessRequest(p_modelState, p_privileges, DAOCore.Settings.Memory)

    End Sub

    Friend Delegate Sub AsyncRequestCompletedDelegate(sender As Object, args As ProcessEventArgs)

    ''' <summary>
    ''' Carries the finished model state, the privileges and the callback itself to the completion
    ''' handler.
    ''' </summary>
    Friend Class ProcessEventArgs
        Inherits EventArgs
        Public Model As Utilities.ModelState
        Public Privs As Common.Privileges
        Public OnCompleted As AsyncRequestCompletedDelegate
    End Class

    Friend Shared Sub ProcessRequestAsync(p_modelState As Utilities.ModelState,
                                          p_privileges As Common.Privileges,
                                          OnCompleted As AsyncRequestCompletedDelegate)
        ' Work runs on a thread pool thread. A failed request is logged and stored on the model
        ' state, and the callback still runs afterwards with Nothing as sender. Callback
        ' exceptions are logged and kept inside the work item so that none escapes the pool
        ' thread.
        ThreadPool.QueueUserWorkItem(
           Sub()
               Try
                   ProcessRequest(p_modelState, p_privileges)
               Catch ex As Exception
                   Logging.StandardActions.LogServiceException(ex, "Run async LORVEBEX action", EventLogEntryType.Error, "cairs.net", 0, Nothing)
                   p_modelState.Exception = ex

               End Try
               Try
                   OnCompleted.Invoke(Nothing, New ProcessEventArgs With {.Model = p_modelState, .Privs = p_privileges, .OnCompleted = OnCompleted})
               Catch ex As Exception
                   Logging.StandardActions.LogServiceException(ex, "Perform callback after async LORVEBEX action completed.", EventLogEntryType.Error, "cairs.net", 0, Nothing)
               End Try
           End Sub)
    End Sub

    Private Shared Sub ImportExternalDataModelStatePostProcess(ByRef p_modelState As Utilities.ModelState)

        ' Both the caller flag and a non-null DataSet entry are required; without them the dataset
        ' columns are left as the handler set them.
        If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso
                   p_modelState.HashTable.Contains("DataSet") AndAlso p_modelState.HashTable.Item("DataSet") IsNot Nothing Then

            'set all columns to be visible
            For Each dt As DataTable In DirectCast(p_modelState.HashTable.Item("DataSet"), DataSet).Tables
                For Each dc As DataColumn In dt.Columns
                    'Every column should be set to be visible to user regardless of purpose. The callee will decide what it will need for filtering, sorting.
                    Display.Properties.VisibleToUser(dc) = True
                Next
            Next

        End If

    End Sub

    Private Shared Sub ImportDropDownDisable(p_modelState As Utilities.ModelState)

        ' Nothing is done when there is no model state or no DataSet entry.
        If p_modelState Is Nothing OrElse p_modelState.HashTable.Item("DataSet") Is Nothing Then Exit Sub

        'Import Drop Down cause circular referencing between action
        'As such, disable fields could lead to ambigious sql text.
        'The column 'disable_guid' appears in field_properties and in groups.
        'The column 'disable_guid' appears in field_properties and in sub_groups.
        If p_modelState.HashTable.Contains("ImportExternalData.CallerIsAssociationScreen") AndAlso
            p_modelState.HashTable.Contains("ImportExternalData.CallerIsAssociationScreen") Then
            ' Association-screen callers: each drop-down table whose drop-down is not enabled for
            ' the action type is emptied.
            For Each dt As DataTable In DirectCast(p_modelState.HashTable.Item("DataSet"), DataSet).Tables
                ' Drop-down tables share the prefix made by DropDownTableName with an empty field;
                ' the text after that prefix is taken as the field name passed to
                ' IsDropDownEnabled.
                If dt.TableName.StartsWith(Display.Properties.DropDownTableName(String.Empty)) Then
                    If Not ImportDropDown.IsDropDownEnabled(p_modelState.HashTable.Item("ImportExternalData.ActionType").ToString, dt.TableName.Substring(Display.Properties.DropDownTableName(String.Empty).Length)) Then
                        ' Clear removes the rows but keeps the table and its columns in the
                        ' dataset.
                        dt.Clear()
                    End If
                End If
            Next
        Else
            If p_modelState.HashTable.Contains("ImportExternalData.CallerIsImportScreen") AndAlso
                p_modelState.HashTable.Contains("ImportExternalData.CallerIsImportScreen") Then
                ' Import-screen callers: only the drop-down tables for the action type's
                ' dependency fields are emptied; a Nothing result means no table is cleared.
                Dim dependencyFields As String() = Common.ImportDependencyDefinition.GetActionDependencyFields(p_modelState.HashTable.Item("ImportExternalData.ActionType").ToString)
                If dependencyFields IsNot Nothing Then
                    For Each depndencyField As String In dependencyFields

                        With CType(p_modelState.HashTable.Item("DataSet"), DataSet)
                            ' A dependency field without a drop-down table in this dataset is
                            ' skipped.
                            If .Tables.Contains(Display.Properties.DropDownTableName(depndencyField)) Then
                                .Tables.Item(Display.Properties.DropDownTableName(depndencyField)).Clear()
                            End If
                        End With
                    Next
                End If
            End If

        End If

    End Sub


End Class

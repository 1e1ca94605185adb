' Works through logged billed-assignment account changes whose LogActionType is 1, setting the
' extension-updated field to null on matching unbilled call records. DoProcess creates an instance
' that opens one connection at once and shares it across an update command, a billed-assignment
' loader and a log-record deleter. Its Using block disposes all of them, and the connection, when
' processing ends. For each logged change the linked billed assignment is loaded, and only item
' type 12 runs the call-record update over the change's review window, while the log row is
' deleted either way. Progress messages and counts go to the caller's CallUpdateProperties.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.Utilities

Namespace Helpers.DAOCore.Billing.CallRecord.RemoveOwnership
  ''' <summary>
  ''' Handles the responsibility of finding any logged call ownership changes, remove those assignments, process those changes
  ''' </summary>
  ''' <remarks></remarks>
  Public Class ProcessLoggedChanges
    Inherits Utilities.BaseClass.DisposableBase

    Private Cnx As IConnectionManager
    Private CmdRemoveCallOwnership As CallRecordRemoveOwnershipCommand
    Private CmdLoadBilledAssn As StandardLoadSingle(Of Unique.DTO.Table.BilledAssignment.DTOBasic)
    Private CmdDeleteLogRecord As StandardDelete(Of Unique.DTO.Table.BilledAssignmentAccountChange.DTOBasic)

    ''' <summary>
    ''' Private, so DoProcess is the only way to create an instance, and each instance is disposed
    ''' by its Using block.
    ''' </summary>
    Private Sub New()
      InitCommands()
    End Sub

    Friend Shared Sub DoProcess(ByVal props As Sync.CallUpdateProperties)
      Using obj As New ProcessLoggedChanges()
        obj.ProcessChanges(props)
      End Using
    End Sub

    Private Sub ProcessChanges(ByVal props As Sync.CallUpdateProperties)
      Dim billedAssn As Unique.DTO.Table.BilledAssignment.DTOBasic
      props.UpdateProgressMessage("Removing old call ownership.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)

      For Each item In LoadCallOwnershipChangeList(props)
        ' A missing assignment yields Nothing here, which the next check skips.
        billedAssn = Me.CmdLoadBilledAssn.TryLoadDataByGuid(item.BilledAssignmentGUID)

        If billedAssn IsNot Nothing AndAlso billedAssn.ItemType = 12 Then
          ' The row count returned by the update is added to the caller's progress.
          props.IncProgress(CmdRemoveCallOwnership.Update(billedAssn.ItemNumberorName, item.ReviewStartDate,
                                                          item.ReviewEndDate))
        End If
        ' Deleted whether or not the assignment was found or matched, so a logged change is not
        ' picked up again on the next run.
        CmdDeleteLogRecord.Delete(item)
      Next
      props.UpdateProgressMessage("Old call ownership removed.  " & props.TotalUpdated.ToString & " calls updated.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Standard)
      props.UpdateProgressTotal(0)
    End Sub

    Private Function LoadCallOwnershipChangeList(ByVal props As Sync.CallUpdateProperties) As IEnumerable(Of _
                                                                              Unique.DTO.Table.
                                                                              BilledAssignmentAccountChange.DTOBasic)
      props.UpdateProgressMessage("Loading logged changes.", Unique.DTO.Table.ServiceManagerLogging.NotificationLevel.Minimal)

      Dim queryInfo As ArgsBaseQueryInfo = ArgsBaseQueryInfo.NewWithLists()
      ' Only log rows with LogActionType 1 are loaded, and the value is sent as a byte parameter.
      queryInfo.SearchGroup.Items.Add(New Search.Item("LogActionType", "=", CByte(1),
                                                      DbType.Byte, "", Search.SimpleSqlFunctionType.None))

      Using cmd As New StandardLoadByCriteria(Of Unique.DTO.Table.BilledAssignmentAccountChange.DTOBasic)(Cnx, queryInfo)
        Return cmd.LoadAll()
      End Using
    End Function

    Private Sub InitCommands()
      ' Opened immediately; every command below is given this same connection manager, and
      ' DisposeCommands disposes it only after the commands.
      Cnx = DAOFactory.CreateGeneralConnectionManager(ConnectionInitializationBehavior.OpenImmediately, Nothing)

      CmdRemoveCallOwnership = New CallRecordRemoveOwnershipCommand()
      CmdRemoveCallOwnership.ConnectionManager = Cnx

      CmdLoadBilledAssn = New StandardLoadSingle(Of Unique.DTO.Table.BilledAssignment.DTOBasic)()
      CmdLoadBilledAssn.ConnectionManager = Cnx

      CmdDeleteLogRecord = New StandardDelete(Of Unique.DTO.Table.BilledAssignmentAccountChange.DTOBasic)()
      CmdDeleteLogRecord.ConnectionManager = Cnx
    End Sub

    Private Sub DisposeCommands()
      ObjectHelper.DisposeExistingObject(CmdRemoveCallOwnership)
      CmdRemoveCallOwnership = Nothing

      ObjectHelper.DisposeExistingObject(CmdLoadBilledAssn)
      CmdLoadBilledAssn = Nothing

      ObjectHelper.DisposeExistingObject(CmdDeleteLogRecord)
      CmdDeleteLogRecord = Nothing

      ObjectHelper.DisposeExistingObject(Cnx)
      Cnx = Nothing
    End Sub

    Protected Overrides Sub DoDispose()
      DisposeCommands()
    End Sub
  End Class


  ''' <summary>
  ''' Parameterized UPDATE on the call-record table that nulls the extension-updated field for one
  ''' extension's calls inside a date window. It only touches calls with neither a billing run nor a
  ''' billed history attached. ConfigureBuilder records parameter positions so that Update can fill
  ''' them on each call.
  ''' </summary>
  Public Class CallRecordRemoveOwnershipCommand
    Inherits BaseCommand

    Private m_posStartDate As Integer
    Private m_posEndDate As Integer
    Private m_posExtension As Integer

    Public Sub New()
      InitCommand()
    End Sub

    Protected Overrides Sub ConfigureBuilder(ByVal sqlBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder)
      Dim schema As New Unique.DTO.Table.CallRecord.SchemaName()

      With sqlBuilder
        .AddUpdateClause()
        .AddRawSQLText(schema.TableOrViewName())
        .AddSetClause()
        .AddSQLNullExpression(schema.FnExtensionUpdated(False), "=")

        .AddWhereClause()
        ' AddSQLExpression returns the parameter's position, which is kept for SetParameters; the
        ' DateTime.Now given here is overwritten on every Update.
        m_posStartDate = .AddSQLExpression(schema.FnCallDate(False), ">=", DateTime.Now, DbType.Date).Value
        .AddAndClause()
        ' The upper bound is exclusive, which SetParameters relies on to include the whole last
        ' day.
        m_posEndDate = .AddSQLExpression(schema.FnCallDate(False), "<", DateTime.Now, DbType.Date).Value
        .AddAndClause()

        m_posExtension = .AddSQLExpression(schema.FnExtension(False), "=", String.Empty, DbType.String).Value
        .AddAndClause()

        ' Both GUID checks restrict the update to calls not yet billed.
        .AddSQLNullExpression(schema.FnBillingRunGUID(False), " IS ")
        .AddAndClause()
        .AddSQLNullExpression(schema.FnBilledHistoryGUID(False), " IS ")
      End With
    End Sub

    Private Sub SetParameters(ByVal [extension] As String, ByVal startDate As Date, ByVal endDate As Date?)
      m_dbCommand.Parameters(m_posExtension).Value = [extension]
      ' The start is cut to midnight, so the whole first day is included by the >= test.
      m_dbCommand.Parameters(m_posStartDate).Value = startDate.Date
      ' A missing end date means today. The end moves to midnight of the following day, so an end
      ' on day N at 15:30 becomes day N+1 at 00:00, and the exclusive < then covers all of day N.
      m_dbCommand.Parameters(m_posEndDate).Value = endDate.GetValueOrDefault(Date.Now).Date.AddDays(1)
    End Sub


    Public Function Update([extension] As String, startDate As Date, endDate As Date?) As Integer
      SetParameters([extension], startDate, endDate)

      ' Returns the number of call records changed.
      Return DAOManager.ExecutionManager.ExecuteNonQuery(m_dbCommand)
    End Function
  End Class
End Namespace

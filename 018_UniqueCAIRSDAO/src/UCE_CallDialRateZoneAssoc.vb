' Data access for the links between call pricing groups and dial codes: a DAOBase subclass set up
' by a shared settings builder, with a list select filtered by parent pricing group and one custom
' action that repairs the link table. The repair runs three steps in a fixed order on one shared
' RepairMissingCommands container. It moves every zone start and end time onto 1/1/1900, then
' deletes links whose dial code and dial code group no longer match UCE_DialCodes, then inserts a
' link for each pricing group and dial code pair that lacks one. The container's five prepared
' commands are built once, take new parameter values for each row and are disposed together when
' the repair ends.
Imports Schema = Unique.CAIRS.Common.Schema
Imports System.Data.Common
Imports Unique.CoreBase
Imports Unique.Utilities
Imports Actions = Unique.CAIRS.Common.Actions

Public Class UCE_CallDialRateZoneAssoc
  Inherits DAOBase

  Public Sub New()
    ' GetSettings has to be Shared because a VB constructor cannot use instance members while it
    ' builds the arguments for MyBase.New.
    MyBase.New(GetSettings)
  End Sub

#Region "DAO Base Overrides"

  ''' <summary>
  ''' Builds the whole configuration in one helper object: the action set, the label "Dial Code
  ''' Rates", the source schema, the sort column, the two display names and the parent link column.
  ''' </summary>
  Private Shared Function GetSettings() As Unique.CAIRS.DAO.DAOBase.DAOBaseHelper
    Dim daoSettings As New DAOBase.DAOBaseHelper(New Actions.UCE_CallDialRateZoneAssoc, "Dial Code Rates")
    With daoSettings
      .SourceSchema = New Schema.UCE_CallDialRateZoneAssoc()
      ' The default sort uses the Code column of the UCECallDialRateZoneList view rather than a
      ' column of the association table, which fits the list display registered two lines below.
      .PrimarySortField = Schema.View.UCECallDialRateZoneList.Fields.Code.ToString
      .Displays.InsertUpdate = "UCECallDialRateZoneList.InsertUpdate"
      .Displays.List = "UCECallDialRateZoneList.List"
      ' Naming the association's CallPricingGroupGUID column as the parent field makes these rows
      ' children of a call pricing group.
      .ParentGuidFieldName = Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID.ToString
    End With
    Return daoSettings
  End Function

  Protected Overrides Sub ManageCustomActionKey(p_modelState As Utilities.ModelState)
    Select Case p_modelState.ActionKey
      ' Only this exact key starts the repair; any other action key is passed on to the base class
      ' unchanged.
      Case "UCE_CallDialRateZoneAssoc.UPDATE.RepairMissingCallDialRateZoneAssociation"
        RepairMissingCallDialRateZoneAssociation(p_modelState)

      Case Else
        MyBase.ManageCustomActionKey(p_modelState)
    End Select
  End Sub

  ' Use the display and fetch the parent guid automatically
  Protected Overrides Sub DoSelect(p_modelState As Utilities.ModelState)
    ' Lists through the same display that GetSettings registers as Displays.List and passes the
    ' CallPricingGroupGUID field name as the parent filter column; the last argument is left
    ' Nothing.
    DoList(p_modelState, "UCECallDialRateZoneList.List", Schema.UCE_DialCodes.Fields.CallPricingGroupGUID.ToString, Nothing)
  End Sub

#End Region


#Region "Custom actions"

#Region "Repair Missing Call Dial Code"

  ''' <summary>
  ''' Holds one instance of each prepared command for a whole repair run, so each SQL statement is
  ''' built once and only its parameter values change per row. Callers wrap it in Using so that
  ''' Dispose releases every command and the DAOHelper inside it.
  ''' </summary>
  Private Class RepairMissingCommands
    Implements IDisposable

    ''' <summary>
    ''' These instances live from construction until Dispose, and the properties below return the
    ''' same objects each time. Parameters set through one property access are therefore still in
    ''' place when a later access executes the command.
    ''' </summary>
    Private m_UpdateZoneTimeDatesCommand As New UpdateZoneTimeDatesCommand()
    Private m_FindDialCodeGroupCommand As New FindDialCodeGroupCommand()
    Private m_DeleteCallDialRateZoneAssocCommand As New DeleteCallDialRateZoneAssocCommand()
    Private m_FindCallDialRateZoneAssocCommand As New FindCallDialRateZoneAssocCommand()
    Private m_UpdateCallDialRateZoneAssocCommand As New UpdateCallDialRateZoneAssocCommand()

    Public ReadOnly Property UpdateZoneTimeDates() As UpdateZoneTimeDatesCommand
      Get
        Return m_UpdateZoneTimeDatesCommand
      End Get
    End Property

    Public ReadOnly Property FindDialCodeGroup() As FindDialCodeGroupCommand
      Get
        Return m_FindDialCodeGroupCommand
      End Get
    End Property

    Public ReadOnly Property DeleteCallDialRateZoneAssoc() As DeleteCallDialRateZoneAssocCommand
      Get
        Return m_DeleteCallDialRateZoneAssocCommand
      End Get
    End Property

    Public ReadOnly Property FindCallDialRateZoneAssoc() As FindCallDialRateZoneAssocCommand
      Get
        Return m_FindCallDialRateZoneAssocCommand
      End Get
    End Property

    Public ReadOnly Property UpdateCallDialRateZoneAssoc() As UpdateCallDialRateZoneAssocCommand
      Get
        Return m_UpdateCallDialRateZoneAssocCommand
      End Get
    End Property

    ''' <summary>
    ''' Disposes each command once and then sets its field to Nothing; disposedValue turns any
    ''' second call into a no-op. When disposing is False nothing is released.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
      If Not disposedValue Then
        If disposing Then
          If (m_UpdateZoneTimeDatesCommand IsNot Nothing) Then
            m_UpdateZoneTimeDatesCommand.Dispose()
            m_UpdateZoneTimeDatesCommand = Nothing
          End If

          If (m_FindDialCodeGroupCommand IsNot Nothing) Then
            m_FindDialCodeGroupCommand.Dispose()
            m_FindDialCodeGroupCommand = Nothing
          End If

          If (m_DeleteCallDialRateZoneAssocCommand IsNot Nothing) Then
            m_DeleteCallDialRateZoneAssocCommand.Dispose()
            m_DeleteCallDialRateZoneAssocCommand = Nothing
          End If

          If (m_FindCallDialRateZoneAssocCommand IsNot Nothing) Then
            m_FindCallDialRateZoneAssocCommand.Dispose()
            m_FindCallDialRateZoneAssocCommand = Nothing
          End If

          If (m_UpdateCallDialRateZoneAssocCommand IsNot Nothing) Then
            m_UpdateCallDialRateZoneAssocCommand.Dispose()
            m_UpdateCallDialRateZoneAssocCommand = Nothing
          End If

        End If
      End If
      Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    Public Sub Dispose() Implements IDisposable.Dispose
      ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
      Dispose(True)
      GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "Find DialCodeGroup/Command"
    ''' <summary>
    ''' Prepared existence check on UCE_DialCodes. It returns the dial code's Guid only when one row
    ''' has both that Guid and that group, so a dial code that was removed or now belongs to another
    ''' group yields no row.
    ''' </summary>
    Public Class FindDialCodeGroupCommand
      Implements IDisposable
      Private m_dbCmd As DbCommand
      Private m_daoHelper As DAOHelper
      Private m_schUCE_DialCodes As New Schema.UCE_DialCodes()

      ''' <summary>
      ''' Builds the SQL once, with Guid.Empty as placeholder parameter values; this command owns
      ''' its DAOHelper and releases it in Dispose.
      ''' </summary>
      Public Sub New()

        ' Create daoHelper
        m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

        ' Primary Key : UCE_DialCodes.Guid
        '               UCE_DialCodes.DialCodesGroupGUID
        Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        ' The properties below read the parameters at positions 0 and 1, dial code then group, so
        ' the order of the two expressions here must stay in step with them.
        cb.AddRawSQLText("SELECT " & m_schUCE_DialCodes.Fn(Schema.UCE_DialCodes.Fields.Guid, True) & " FROM UCE_DialCodes")
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression(m_schUCE_DialCodes.Fn(Schema.UCE_DialCodes.Fields.Guid), "=", Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(" AND (")
        cb.AddSQLExpression(m_schUCE_DialCodes.Fn(Schema.UCE_DialCodes.Fields.DialCodesGroupGUID), "=", Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(" )")
        m_dbCmd = cb.BuildDbCommand(True)
      End Sub

#Region " Data Access "
      Public ReadOnly Property SchUCE_DialCodes() As Schema.UCE_DialCodes
        Get
          Return m_schUCE_DialCodes
        End Get
      End Property

      Public Property DialCodeGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(0).Value = Value
        End Set
      End Property

      Public Property DialCodeGroupGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(1).Value = Value
        End Set
      End Property

      ''' <summary>
      ''' Returns the first column of the first row; the delete step treats Nothing as meaning no
      ''' such dial code exists in that group.
      ''' </summary>
      Public Function ExecuteScalar() As Object
        Return Me.m_daoHelper.DB.ExecuteScalar(m_dbCmd)
      End Function
#End Region


#Region " IDisposable Support "
      ''' <summary>
      ''' Disposes the helper first and then the command, setting each field to Nothing so a
      ''' repeated call skips them.
      ''' </summary>
      Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
          If disposing Then
            If (m_daoHelper IsNot Nothing) Then
              m_daoHelper.Dispose()
              m_daoHelper = Nothing
            End If

            If (m_dbCmd IsNot Nothing) Then
              m_dbCmd.Dispose()
              m_dbCmd = Nothing
            End If
          End If
        End If
        Me.disposedValue = True
      End Sub

      Private disposedValue As Boolean = False        ' To detect redundant calls

      Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
      End Sub
#End Region

    End Class
#End Region

#Region "Find CallDialRateZoneAssoc/Command"
    ''' <summary>
    ''' Checks for a link by pricing group and dial code only; the dial code group column is not in
    ''' the filter, so a link stored under any group counts as present.
    ''' </summary>
    Public Class FindCallDialRateZoneAssocCommand
      Implements IDisposable

      Private m_dbCmd As DbCommand
      Private m_daoHelper As DAOHelper
      Private m_schUCE_CallDialRateZoneAssoc As New Schema.UCE_CallDialRateZoneAssoc()

      Public Sub New()

        ' Create daoHelper
        m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

        ' Primary Key : UCE_CallDialRateZoneAssoc.CallPricingGroupGUID
        '               UCE_CallDialRateZoneAssoc.DialCodeGUID
        Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        ' Parameter 0 is the pricing group and parameter 1 is the dial code, in the order the two
        ' properties below index them.
        cb.AddRawSQLText("SELECT " & m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID, True) & " FROM UCE_CallDialRateZoneAssoc")
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression(m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID), "=", Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(" AND (")
        cb.AddSQLExpression(m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID), "=", Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(" )")
        m_dbCmd = cb.BuildDbCommand(True)
      End Sub

#Region " Data Access "
      Public ReadOnly Property SchUCE_CallDialRateZoneAssoc() As Schema.UCE_CallDialRateZoneAssoc
        Get
          Return m_schUCE_CallDialRateZoneAssoc
        End Get
      End Property

      Public Property CallPricingGroupGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(0).Value = Value
        End Set
      End Property

      Public Property DialCodeGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(1).Value = Value
        End Set
      End Property

      ''' <summary>
      ''' The create step inserts a row only when this returns Nothing.
      ''' </summary>
      Public Function ExecuteScalar() As Object
        Return Me.m_daoHelper.DB.ExecuteScalar(m_dbCmd)
      End Function
#End Region


#Region " IDisposable Support "
      Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
          If disposing Then
            If (m_daoHelper IsNot Nothing) Then
              m_daoHelper.Dispose()
              m_daoHelper = Nothing
            End If

            If (m_dbCmd IsNot Nothing) Then
              m_dbCmd.Dispose()
              m_dbCmd = Nothing
            End If
          End If
        End If
        Me.disposedValue = True
      End Sub

      Private disposedValue As Boolean = False        ' To detect redundant calls

      Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
      End Sub
#End Region
    End Class
#End Region

#Region "UpdateZoneTimeDates"
    ''' <summary>
    ''' Prepared UPDATE that writes Start_Time and End_Time of the UCE_ZoneTimes rows matching one
    ''' GUID. Unlike the other commands, it takes column names from each field's ToString rather
    ''' than Fn.
    ''' </summary>
    Public Class UpdateZoneTimeDatesCommand
      Implements IDisposable

      Private m_dbCmd As DbCommand
      Private m_daoHelper As DAOHelper
      Private m_schUCE_ZoneTimes As New Schema.UCE_ZoneTimes()

      Public Sub New()

        ' Create daoHelper
        m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

        Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        cb.AddRawSQLText("UPDATE UCE_ZoneTimes SET ")
        cb.AddRawSQLText(Schema.UCE_ZoneTimes.Fields.Start_Time.ToString & "=")
        ' The 1/1/1900 and 1/1/1900 11:59:59 PM values are only initial parameter values; the
        ' repair sets all three parameters before each run.
        cb.AddSQLParameter(Schema.UCE_ZoneTimes.Fields.Start_Time.ToString, #1/1/1900#, DbType.DateTime)
        cb.AddRawSQLText("," & Schema.UCE_ZoneTimes.Fields.End_Time.ToString & "=")
        cb.AddSQLParameter(Schema.UCE_ZoneTimes.Fields.End_Time.ToString, #1/1/1900 11:59:59 PM#, DbType.DateTime)
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
        m_dbCmd = cb.BuildDbCommand(True)
      End Sub

#Region " Data Access "
      Public ReadOnly Property SchUCE_ZoneTimes() As Schema.UCE_ZoneTimes
        Get
          Return m_schUCE_ZoneTimes
        End Get
      End Property

      ''' <summary>
      ''' Positions 0, 1 and 2 follow the order of SET and WHERE in the constructor: start time, end
      ''' time, then the row GUID.
      ''' </summary>
      Public Property StartTime() As Date
        Get
          Return DirectCast(m_dbCmd.Parameters(0).Value, DateTime)
        End Get
        Set(ByVal Value As Date)
          m_dbCmd.Parameters(0).Value = Value
        End Set
      End Property

      Public Property EndTime() As Date
        Get
          Return DirectCast(m_dbCmd.Parameters(1).Value, DateTime)
        End Get
        Set(ByVal Value As Date)
          m_dbCmd.Parameters(1).Value = Value
        End Set
      End Property

      Public Property zoneTimeGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(2).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(2).Value = Value
        End Set
      End Property

      ''' <summary>
      ''' Runs the UPDATE and discards the affected row count, so a GUID that matches nothing is not
      ''' reported.
      ''' </summary>
      Public Sub UpdateDataTable()
        Me.m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
      End Sub
#End Region


#Region " IDisposable Support "
      Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
          If disposing Then
            If (m_daoHelper IsNot Nothing) Then
              m_daoHelper.Dispose()
              m_daoHelper = Nothing
            End If

            If (m_dbCmd IsNot Nothing) Then
              m_dbCmd.Dispose()
              m_dbCmd = Nothing
            End If
          End If
        End If
        Me.disposedValue = True
      End Sub

      Private disposedValue As Boolean = False        ' To detect redundant calls

      Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
      End Sub
#End Region

    End Class
#End Region

#Region "Update CallDialRateZoneAssoc/Command"
    ''' <summary>
    ''' Despite its name, this builds an INSERT that adds one association row from three GUIDs:
    ''' pricing group, dial code group and dial code. It does no existence check itself, so the
    ''' caller looks the pair up first.
    ''' </summary>
    Public Class UpdateCallDialRateZoneAssocCommand
      Implements IDisposable

      Private m_dbCmd As DbCommand
      Private m_daoHelper As DAOHelper
      Private m_schUCE_CallDialRateZoneAssoc As New Schema.UCE_CallDialRateZoneAssoc()

      Public Sub New()

        ' Create daoHelper
        m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

        Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        cb.AddRawSQLText("INSERT INTO UCE_CallDialRateZoneAssoc")
        ' The column list order of pricing group, dial code group and dial code must match both
        ' the VALUES parameters and the positions 0 to 2 that the properties use.
        cb.AddRawSQLText(" (" & m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID) & ", ")
        cb.AddRawSQLText(m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID) & ", ")
        cb.AddRawSQLText(m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID))
        cb.AddRawSQLText(") VALUES (")
        cb.AddSQLParameter(Schema.UCE_CallDialRateZoneAssoc.Fields.CallPricingGroupGUID.ToString(), Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(",")
        cb.AddSQLParameter(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID.ToString(), Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(",")
        cb.AddSQLParameter(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID.ToString(), Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(")")

        m_dbCmd = cb.BuildDbCommand(True)
      End Sub

#Region " Data Access "
      Public ReadOnly Property SchUCE_CallDialRateZoneAssoc() As Schema.UCE_CallDialRateZoneAssoc
        Get
          Return m_schUCE_CallDialRateZoneAssoc
        End Get
      End Property

      Public Property CallPricingGroupGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(0).Value = Value
        End Set
      End Property

      Public Property DialCodeGroupGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(1).Value = Value
        End Set
      End Property

      Public Property DialCodeGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(2).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(2).Value = Value
        End Set
      End Property


      ''' <summary>
      ''' Each call inserts one row using the current parameter values.
      ''' </summary>
      Public Sub InsertDataTable()
        Me.m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
      End Sub
#End Region


#Region " IDisposable Support "
      Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
          If disposing Then
            If (m_daoHelper IsNot Nothing) Then
              m_daoHelper.Dispose()
              m_daoHelper = Nothing
            End If

            If (m_dbCmd IsNot Nothing) Then
              m_dbCmd.Dispose()
              m_dbCmd = Nothing
            End If
          End If
        End If
        Me.disposedValue = True
      End Sub

      Private disposedValue As Boolean = False        ' To detect redundant calls

      Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
      End Sub
#End Region

    End Class
#End Region

#Region "Delete CallDialRateZoneAssoc/Command"
    ''' <summary>
    ''' Deletes every association row that has the given dial code and dial code group, whatever its
    ''' CallPricingGroupGUID, so one call clears that pair from all pricing groups.
    ''' </summary>
    Public Class DeleteCallDialRateZoneAssocCommand
      Implements System.IDisposable
      Private m_dbCmd As DbCommand
      Private m_daoHelper As DAOHelper
      Private m_schUCE_CallDialRateZoneAssoc As New Schema.UCE_CallDialRateZoneAssoc()

      Public Sub New()

        ' Create daoHelper
        m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)

        ' Unique Key : UCE_CallDialRateZoneAssoc.DialCodeGUID
        '               UCE_CallDialRateZoneAssoc.DialCodeGroupGUID
        Dim cb As New DAOHelper.DAOCommandBuilder(m_daoHelper)
        ' The table name here comes from the schema object rather than a literal. Parameter 0 is
        ' the dial code and parameter 1 is the group, matching the property positions.
        cb.AddRawSQLText("DELETE FROM " & m_schUCE_CallDialRateZoneAssoc.TableName)
        cb.AddRawSQLText(" WHERE ")
        cb.AddSQLExpression(m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID), "=", Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(" AND (")
        cb.AddSQLExpression(m_schUCE_CallDialRateZoneAssoc.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID), "=", Guid.Empty, DbType.Guid)
        cb.AddRawSQLText(" )")

        m_dbCmd = cb.BuildDbCommand(True)
      End Sub

#Region " Data Access "
      Public ReadOnly Property SchUCE_CallDialRateZoneAssoc() As Schema.UCE_CallDialRateZoneAssoc
        Get
          Return m_schUCE_CallDialRateZoneAssoc
        End Get
      End Property

      Public Property DialCodeGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(0).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(0).Value = Value
        End Set
      End Property

      Public Property DialCodeGroupGUID() As Guid
        Get
          Return DirectCast(m_dbCmd.Parameters(1).Value, Guid)
        End Get
        Set(ByVal Value As Guid)
          m_dbCmd.Parameters(1).Value = Value
        End Set
      End Property

      ''' <summary>
      ''' The affected row count is discarded, so deleting zero rows is not treated as an error.
      ''' </summary>
      Public Sub DeleteDataTable()
        Me.m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
      End Sub
#End Region

#Region " IDisposable Support "
      Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
          If disposing Then
            If (m_daoHelper IsNot Nothing) Then
              m_daoHelper.Dispose()
              m_daoHelper = Nothing
            End If

            If (m_dbCmd IsNot Nothing) Then
              m_dbCmd.Dispose()
              m_dbCmd = Nothing
            End If
          End If
        End If
        Me.disposedValue = True
      End Sub

      Private disposedValue As Boolean = False        ' To detect redundant calls

      Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
      End Sub
#End Region
    End Class
#End Region

  End Class

  ''' <summary>
  ''' Runs the three steps in a fixed order on one shared RepairMissingCommands, and the Using block
  ''' disposes every prepared command even if a step throws. Each step runs its own SELECT, so the
  ''' create step sees the rows the delete step has just removed.
  ''' </summary>
  Private Sub RepairMissingCallDialRateZoneAssociation(p_modelState As Utilities.ModelState)
    Using myCmdRepair As New RepairMissingCommands

      ' This removes any date part in the UCE_ZoneTimes table
      RepairMissingCallDialRateZoneAssociation_FixZoneTimeDates(p_modelState, myCmdRepair)

      ' This deletes any associations between dial codes and dial code groups that don't actually exist
      ' ie if the Dial Code Group was deleted, we need to delete all associations to that group or the
      ' dial codes in that group won't show in the repair
      RepairMissingCallDialRateZoneAssociation_DeleteInvalidAssociations(p_modelState, myCmdRepair)

      ' This creates any missing associations
      RepairMissingCallDialRateZoneAssociation_CreateMissingAssociations(p_modelState, myCmdRepair)
    End Using
  End Sub

  ''' <summary>
  ''' Reads every UCE_ZoneTimes row and rewrites both times so that each keeps only its time of day,
  ''' on 1/1/1900. For example, a Start_Time at 08:30:15 on any day is stored back as 1/1/1900
  ''' 08:30:15. Every row is written, including rows already on that day.
  ''' </summary>
  Private Sub RepairMissingCallDialRateZoneAssociation_FixZoneTimeDates(p_modelState As Utilities.ModelState, myCmdRepair As RepairMissingCommands)

    Dim sdaTemp As New Schema.UCE_ZoneTimes
    Using myDAO As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cb As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(myDAO)


    ' Reads GUID, Start_Time and End_Time from all rows, since there is no WHERE clause.
    cb.AddRawSQLText("Select " & sdaTemp.Fn(Schema.UCE_ZoneTimes.Fields.GUID) & "," & sdaTemp.Fn(Schema.UCE_ZoneTimes.Fields.Start_Time) & "," & sdaTemp.Fn(Schema.UCE_ZoneTimes.Fields.End_Time))
    cb.AddRawSQLText(" FROM " & sdaTemp.TableName)
    Using dbCmd As DbCommand = cb.BuildDbCommand(True)
    Dim dsData As New DataSet
    dsData = myDAO.DB.ExecuteDataSet(dbCmd)
    If (dsData.Tables(0).Rows.Count > 0) Then

      For Each drData As DataRow In (dsData.Tables(0).Rows)
        Dim temp As Guid = GuidHelper.ObjectToGuid(drData.Item(sdaTemp.Fn(Schema.UCE_ZoneTimes.Fields.GUID)))
        ' CDate needs a date in each column; a NULL time arrives as DBNull, which CDate cannot
        ' convert, so it throws and the repair stops at that row.
        Dim tempDate As DateTime = CDate(drData.Item(sdaTemp.Fn(Schema.UCE_ZoneTimes.Fields.Start_Time)))
        Dim tempDate2 As DateTime = CDate(drData.Item(sdaTemp.Fn(Schema.UCE_ZoneTimes.Fields.End_Time)))

        'remove date parts
        Dim newdate As DateTime = DateTime.Parse("1/1/1900 " & tempDate.ToString("HH:mm:ss"))
        ' The HH:mm:ss format drops fractional seconds, so 08:30:15.750 comes back as 08:30:15.
        ' The 1/1/1900 prefix reads the same whether the culture puts the month or the day first.
        Dim newdate2 As DateTime = DateTime.Parse("1/1/1900 " & tempDate2.ToString("HH:mm:ss"))

        'now update
        myCmdRepair.UpdateZoneTimeDates.StartTime = newdate
        myCmdRepair.UpdateZoneTimeDates.EndTime = newdate2
        ' All three parameters are set before every run, so no value carries over from the
        ' previous row.
        myCmdRepair.UpdateZoneTimeDates.zoneTimeGUID = temp

        myCmdRepair.UpdateZoneTimeDates.UpdateDataTable()

      Next
    End If

    ' Dispose Data
    dsData = Nothing
    End Using
    End Using

  End Sub


  ''' <summary>
  ''' Removes association rows whose dial code and dial code group no longer appear together in
  ''' UCE_DialCodes, as happens after a group is deleted or a dial code moves to another group.
  ''' DISTINCT means each pair is checked once, and one delete then clears it from every pricing
  ''' group.
  ''' </summary>
  Private Sub RepairMissingCallDialRateZoneAssociation_DeleteInvalidAssociations(p_modelState As Utilities.ModelState, myCmdRepair As RepairMissingCommands)

    ' Load a datatable with all the UCE_CallDialRateZoneAssoc rows
    Dim sdaTemp As New Schema.UCE_CallDialRateZoneAssoc
    Using myDAO As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cb As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(myDAO)

    ' Only the pair is read; CallPricingGroupGUID is left out because the delete command does not
    ' filter on it.
    cb.AddRawSQLText("Select DISTINCT " & sdaTemp.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID) & "," & sdaTemp.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID))
    cb.AddRawSQLText(" FROM " & sdaTemp.TableName)

    Using dbCmd As DbCommand = cb.BuildDbCommand(True)

    Dim dsData As New DataSet
    dsData = myDAO.DB.ExecuteDataSet(dbCmd)

    If (dsData.Tables(0).Rows.Count > 0) Then
      Dim DialCodeGroupGuid As Guid
      Dim DialCodeGUID As Guid

      For Each drData As DataRow In (dsData.Tables(0).Rows)
        DialCodeGUID = GuidHelper.ObjectToGuid(drData.Item(sdaTemp.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodeGUID)))
        DialCodeGroupGuid = GuidHelper.ObjectToGuid(drData.Item(sdaTemp.Fn(Schema.UCE_CallDialRateZoneAssoc.Fields.DialCodesGroupGUID)))

        ' Does this CallDialRateZoneAssoc group still exist?
        myCmdRepair.FindDialCodeGroup.DialCodeGUID = DialCodeGUID
        myCmdRepair.FindDialCodeGroup.DialCodeGroupGUID = DialCodeGroupGuid
        ' A returned row means the dial code still belongs to this group, and the link is kept.
        Dim objCheck As Object = myCmdRepair.FindDialCodeGroup.ExecuteScalar()

        ' Looking for DialCodeGUID where DialCodeGroup was deleted
        '   But AdvaView being a moron doesn't cascade delete,
        '      so DialCodes stay with nowhere to go.

        If (objCheck Is Nothing) Then
          ' The Group and DialCodeGUID does not exist
          ' The CallDialRateZoneAssoc was deleted and not cascaded
          myCmdRepair.DeleteCallDialRateZoneAssoc.DialCodeGUID = DialCodeGUID
          myCmdRepair.DeleteCallDialRateZoneAssoc.DialCodeGroupGUID = DialCodeGroupGuid
          ' Example: a pair of group G and dial code D that is linked to three pricing groups
          ' appears once in this loop, and this single DELETE removes all three rows.
          myCmdRepair.DeleteCallDialRateZoneAssoc.DeleteDataTable()
        End If

      Next

    End If
    ' Dispose Data
    dsData = Nothing
    End Using
    End Using
  End Sub

  ''' <summary>
  ''' Makes sure each call pricing group is linked to each dial code by loading all pricing group
  ''' GUIDs and all dial codes with their group, then checking every pairing. With 3 pricing groups
  ''' and 4 dial codes it runs 12 lookups, and a group that already has 1 of the 4 links gets 3
  ''' inserts.
  ''' </summary>
  Private Sub RepairMissingCallDialRateZoneAssociation_CreateMissingAssociations(p_modelState As Utilities.ModelState, myCmdRepair As RepairMissingCommands)
    Dim sdaCallDialRateGroup As New Schema.UCE_CallPricingGroup
    Dim sdaCallDialRateZone As New Schema.UCE_DialCodes
    Dim sdaCallDialRateZoneAssoc As New Schema.UCE_CallDialRateZoneAssoc

    ' Load a datatable with all the CallDialRateGroup rows
    Using myDAO As New DAOHelper(Nothing, Nothing, Nothing)
    Dim cb As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(myDAO)

    ' First query: the Guid of every pricing group, with no filter.
    cb.AddRawSQLText("Select " & sdaCallDialRateGroup.Fn(Schema.UCE_CallPricingGroup.Fields.Guid))
    cb.AddRawSQLText(" FROM " & sdaCallDialRateGroup.TableName)
    Dim dbCmd As DbCommand = cb.BuildDbCommand(True)
    Dim dsData As New DataSet
    dsData = myDAO.DB.ExecuteDataSet(dbCmd)
    ' Reset empties the builder so the second SELECT starts from nothing while reusing the same
    ' DAOHelper.
    cb.Reset()


    cb.AddRawSQLText("Select " & sdaCallDialRateZone.Fn(Schema.UCE_DialCodes.Fields.GUID) & "," & sdaCallDialRateZone.Fn(Schema.UCE_DialCodes.Fields.DialCodesGroupGUID))
    cb.AddRawSQLText(" FROM " & sdaCallDialRateZone.TableName)
    ' The first command is disposed before the builder makes the second one; its results are
    ' already held in dsData.
    dbCmd.Dispose()
    dbCmd = cb.BuildDbCommand(True)

    Dim dsData2 As New DataSet
    ' The dial code list is loaded once and reused for every pricing group in the loop below, and
    ' it is loaded even when there are no pricing groups.
    dsData2 = myDAO.DB.ExecuteDataSet(dbCmd)


    ' For each CallDialRateGroup
    If (dsData.Tables(0).Rows.Count > 0) Then

      Dim GroupGuid As Guid
      Dim CallDialRateZoneGuid As Guid
      Dim CallPricingGroupGuid As Guid
      For Each drData As DataRow In (dsData.Tables(0).Rows)
        GroupGuid = GuidHelper.ObjectToGuid(drData.Item(sdaCallDialRateGroup.Fn(Schema.UCE_CallPricingGroup.Fields.Guid)))

        ' See if a CallDialRateZone has an entry
        If (dsData2.Tables(0).Rows.Count > 0) Then

          ' For Each CallDialRateZone

          For Each drData2 As DataRow In (dsData2.Tables(0).Rows)
            CallPricingGroupGuid = GuidHelper.ObjectToGuid(drData2.Item(sdaCallDialRateZone.Fn(Schema.UCE_DialCodes.Fields.DialCodesGroupGUID)))
            CallDialRateZoneGuid = GuidHelper.ObjectToGuid(drData2.Item(sdaCallDialRateZone.Fn(Schema.UCE_DialCodes.Fields.GUID)))

            ' Does the entry exist on CallDialRateZoneAssoc
            myCmdRepair.FindCallDialRateZoneAssoc.CallPricingGroupGUID = GroupGuid
            myCmdRepair.FindCallDialRateZoneAssoc.DialCodeGUID = CallDialRateZoneGuid
            ' This lookup ignores the dial code group, so a stale row under an old group would
            ' count as present. The delete step runs first to clear such rows, so they are
            ' recreated here under the current group.
            Dim objCheck As Object = myCmdRepair.FindCallDialRateZoneAssoc.ExecuteScalar()

            If (objCheck Is Nothing) Then

              ' Missing Association
              myCmdRepair.UpdateCallDialRateZoneAssoc.CallPricingGroupGUID = GroupGuid
              ' The dial code's DialCodesGroupGUID column is stored as the link's
              ' DialCodeGroupGUID. This is the same pairing the delete step checks through
              ' FindDialCodeGroup.
              myCmdRepair.UpdateCallDialRateZoneAssoc.DialCodeGroupGUID = CallPricingGroupGuid
              myCmdRepair.UpdateCallDialRateZoneAssoc.DialCodeGUID = CallDialRateZoneGuid
              ' Each pricing group and dial code pairing is visited once per run, so within one
              ' run a pair is inserted at most once unless UCE_DialCodes holds the same GUID
              ' twice.
              myCmdRepair.UpdateCallDialRateZoneAssoc.InsertDataTable()

            End If
          Next
        End If
      Next
    End If
    ' Dispose Data
    dsData = Nothing
    dsData2 = Nothing
    ' Disposes the second command; the DAOHelper is released when the Using block ends.
    dbCmd.Dispose()
    End Using
  End Sub

#End Region

#End Region
End Class

' Supplies data-access handlers for switch sync schedules and for the switch-features-by-package
' grid. The two schedule classes hand DAOBase a helper built by a Shared Settings function.
' Settings runs as the argument to MyBase.New and replaces the Shared action object on every
' construction. SwitchFeaturesByPackageDetailed instead implements IDAOHandler itself:
' ProcessRequest sends its single list action to Do_List. Do_List reads the switch, package and
' category values from the model state, queries the view through GetListCmd, and returns the rows
' under the "DataSet" key.
Option Strict On
Option Explicit On

Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common

Public Class SwitchSyncScheduleMain
  Inherits DAOBase

  ''' <summary>
  ''' Shared by all instances and reassigned by Settings each time a new instance is constructed.
  ''' </summary>
  Private Shared m_actionClass As Actions.SwitchSyncScheduleMain

  Sub New()
    ' Settings has to be Shared because it runs as the argument to the base constructor, before
    ' any instance member can be used.
    MyBase.New(Settings)
  End Sub

  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Actions.SwitchSyncScheduleMain

    Dim Helper As New DAOBaseHelper(m_actionClass, "Switch Sync Schedule")
    Helper.SourceSchema = New Common.Schema.SwitchSyncScheduleMain

    Helper.Displays.InsertUpdate = "SwitchSyncScheduleMain.InsertUpdate"
    Helper.Displays.ListClass = New Display.Keys.SwitchSyncScheduleMain.DisplayList

    Return Helper
  End Function

End Class

Public Class SwitchSyncScheduleDetail
  Inherits DAOBase

  Private Shared m_actionClass As Actions.SwitchSyncScheduleDetail

  Sub New()
    MyBase.New(Settings)
  End Sub


  Private Shared Function Settings() As DAOBaseHelper
    m_actionClass = New Actions.SwitchSyncScheduleDetail

    Dim Helper As New DAOBaseHelper(m_actionClass, "Switch Sync Schedule - Detail")
    Dim disp As New Common.Display.Keys.SwitchSyncScheduleDetail.DisplayList
    ' The parent key field name and ListClass come from the same display-list object, so they
    ' cannot describe different lists.
    Helper.ParentGuidFieldName = disp.ParentGUIDFieldName
    Helper.SourceSchema = New Common.Schema.SwitchSyncScheduleDetail
    Helper.Displays.InsertUpdate = "SwitchSyncScheduleDetail.InsertUpdate"
    Helper.Displays.ListClass = disp

    Return Helper
  End Function

End Class



Public Class SwitchFeaturesByPackageDetailed
  Implements IDAOHandler

  Private m_userPrivs As Common.Privileges

  '*********************************************************************************
  ' The sole purpose of this DAO is to supply a method for fetching results from the
  ' View used in this object's back-end.  Since the view tries to supply a full 
  ' grid worth of results (all physical switch feature types + all package types, left
  ' outer joined to the "features by package" table) complete with flags and averages,
  ' we can't use DAOBase for this.
  '*********************************************************************************
  Sub New()

  End Sub


  Public Sub ProcessRequest(p_modelState As Unique.Utilities.ModelState, p_privileges As Unique.CAIRS.Common.Privileges) Implements IDAOHandler.ProcessRequest
    m_userPrivs = p_privileges
    ' Only the LIST key is handled; any other key raises ArgumentException with the key in its
    ' message.
    Select Case p_modelState.ActionKey
      Case "SwitchFeaturesByPackageDetailed.LIST"
        Do_List(p_modelState)
      Case Else
        Throw New System.ArgumentException(String.Format("Action {0} can not be found.", p_modelState.ActionKey))
    End Select
  End Sub

  Private Sub Do_List(ByVal modState As Unique.Utilities.ModelState)
    ' The model state must carry SwitchGUID and GUID as Guid values and Category as an Integer;
    ' GUID is used as the feature package key.
    Dim swGuid As Guid = CType(modState.HashTable.Item("SwitchGUID"), Guid)
    Dim pkgGuid As Guid = CType(modState.HashTable.Item("GUID"), Guid)
    Dim category As Integer = CType(modState.HashTable.Item("Category"), Integer)

    Dim dao As New DAOHelper(Nothing, Nothing, Nothing) ' with null connection
    Dim cmd As System.Data.Common.DbCommand
    cmd = GetListCmd(dao, pkgGuid, category, swGuid)
    Dim ds As New DataSet
    dao.FillDataset(ds, cmd)

    modState.HashTable.Add("DataSet", ds)
  End Sub

  ''' <summary>
  ''' Selects whole view rows filtered on package GUID, switch GUID and category, joined with AND,
  ''' so a row comes back only when all three values match. Each value is passed to AddSQLExpression
  ''' with its DbType rather than written into the raw SQL text.
  ''' </summary>
  Private Overloads Function GetListCmd(ByVal dao As DAOHelper, ByVal featurePkgGuid As Guid, ByVal category As Integer, ByVal switchGuid As Guid) As System.Data.Common.DbCommand
    Dim sf As New Schema.View.SwitchFeaturesByPackageDetailed
    Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(dao)
    cmdBuilder.AddRawSQLText("SELECT * FROM " & sf.ViewName & " WHERE ")

    cmdBuilder.AddSQLExpression(sf.Fn(Schema.View.SwitchFeaturesByPackageDetailed.Fields.FeaturePkgGUID), "=", featurePkgGuid, DbType.Guid)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(sf.Fn(Schema.View.SwitchFeaturesByPackageDetailed.Fields.SwitchGUID), "=", switchGuid, DbType.Guid)
    cmdBuilder.AddRawSQLText(" AND ")
    cmdBuilder.AddSQLExpression(sf.Fn(Schema.View.SwitchFeaturesByPackageDetailed.Fields.Category), "=", category, DbType.Int32)

    Return cmdBuilder.BuildDbCommand(True)
  End Function

End Class

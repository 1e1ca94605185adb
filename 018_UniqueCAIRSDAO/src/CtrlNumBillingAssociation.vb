' Provides data access for control-number billing associations, which link a TCO record to an
' organization and a billing account. Settings runs on each construction, replaces the shared
' action class, and gives the base class the association schema and display names. Updates write
' the association table from the model state's DataSet. Selects reuse the base list path with the
' insert/update display keys. The two query helpers share one command builder and one command
' field; each resets the builder, builds a command and runs it through the helper's database
' object.
Imports Unique.CAIRS.Actions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.CAIRS.Common.Display.Keys.CtrlNumBillingAssociation

Public Class CtrlNumBillingAssociation
  Inherits DAOBase

#Region " Data Access Instantiation Code "

#Region " Constructor "
  Public Sub New()
    MyBase.New(Settings)
  End Sub
#End Region

#Region " Configuration "
  Private Shared m_actionClass As Common.Actions.CtrlNumBillingAssociation
  Dim m_schTCOOrgAcct As New Schema.View.TCOOrgAccountView
  Dim m_schCNBillAssc As New Schema.ControlNumberBillingAssoc
  Dim m_schTCO As New Schema.TCOMain
  Dim m_schOrg As New Schema.OrgData
  Dim m_OrgGuid As Guid
  Dim m_BACGUID As Guid
  ''' <summary>
  ''' One builder is reused by every query, so each query begins with Reset to keep text from an
  ''' earlier query from carrying over.
  ''' </summary>
  Dim m_dH As New DAOHelper(Nothing, Nothing, Nothing)
  Dim m_qry As New DAOHelper.DAOCommandBuilder(m_dH)
  Dim m_dbCmd As DbCommand
  Dim m_schACL As New AccountConsolidatedList
  Private Shared Function Settings() As DAOBase.DAOBaseHelper
    m_actionClass = New Common.Actions.CtrlNumBillingAssociation
    Dim retVal As New DAOBase.DAOBaseHelper(m_actionClass, "Control Number Billing Association")
    retVal.SourceSchema = New Schema.ControlNumberBillingAssoc
    retVal.Displays.InsertUpdate = "CtrlNumBillingAssociation.InsertUpdate"
    retVal.Displays.ListClass = m_actionClass.DisplayList
    Return retVal
  End Function
#End Region
#End Region

#Region "Data Access Methods"

  ''' <summary>
  '''  Override DoUpdate()
  ''' </summary>
  ''' <param name="p_modelState"></param>
  ''' <remarks>Updates ControlNumberBillingAssociationTable while owner is Organization Data</remarks>
  ''' <history>
  ''' </history>
  Protected Overrides Sub DoUpdate(ByVal p_modelState As Utilities.ModelState)

    Dim schCNBA As New Schema.ControlNumberBillingAssoc
    ' Expects the model state's HashTable to hold the DataSet under the "DataSet" key, with a
    ' table named by the association schema.
    Dim datDs As DataSet = p_modelState.HashTable.Item("DataSet")
    Dim dtMain As DataTable = datDs.Tables(schCNBA.TableName)

    MyBase.DoUpdateWithoutDisplay(dtMain, Nothing)
  End Sub

  ''' <summary>
  ''' Select goes through the list overload with the insert/update display keys rather than through
  ''' a separate single-row query.
  ''' </summary>
  Protected Overrides Sub DoSelect(ByVal p_modelState As Utilities.ModelState)
    DoList(p_modelState, New DisplayInsertUpdate, True)
  End Sub

  ''' <summary>
  ''' Adds one association row with a fresh GUID only when the TCO GUID, organization GUID and
  ''' billing-account GUID are all non-empty, and writes it at once. AcceptChanges then marks the
  ''' table unchanged, so a later update does not write the same row again.
  ''' </summary>
  Private Sub AssignAccountAndOrganizationToAssocTable(ByVal dtAssoc As DataTable, ByVal TcoGuid As Guid)

    If (Not TcoGuid = Guid.Empty AndAlso Not m_OrgGuid = Guid.Empty) Then
      If (Not m_BACGUID = Guid.Empty) Then
        Dim newRow As DataRow = dtAssoc.NewRow
        newRow(m_schCNBillAssc.Fn(Schema.ControlNumberBillingAssoc.Fields.GUID)) = Guid.NewGuid
        newRow(m_schCNBillAssc.Fn(Schema.ControlNumberBillingAssoc.Fields.TCOGUID)) = TcoGuid
        newRow(m_schCNBillAssc.Fn(Schema.ControlNumberBillingAssoc.Fields.OrgGuid)) = m_OrgGuid
        newRow(m_schCNBillAssc.Fn(Schema.ControlNumberBillingAssoc.Fields.BACGuid)) = m_BACGUID
        dtAssoc.Rows.Add(newRow)

        MyBase.DoUpdateWithoutDisplay(dtAssoc, Nothing)
        dtAssoc.AcceptChanges()
      End If

    End If
  End Sub

  ''' <summary>
  ''' Returns at most one row for the TCO. The subquery finds the lowest organization code joined to
  ''' that TCO, and the outer query keeps a row with that code; for example, codes A07 and B12 give
  ''' the A07 row. Top 1 picks a single row if several share that code. The TCO GUID is bound as a
  ''' Guid parameter in both places.
  ''' </summary>
  Private Function GetTCOOrgAccountView(ByVal TCOGuid As Guid) As DataTable
    With m_qry
      .Reset()
      .AddRawSQLText("SELECT top 1 ")
      .AddRawSQLText(m_schTCO.Fn(Schema.TCOMain.Fields.GUID))
      .AddRawSQLText(" as TCOGUID")
      .AddRawSQLText(", ")
      .AddRawSQLText(m_schTCO.Fn(Schema.TCOMain.Fields.ControlNumber))
      .AddRawSQLText(", ")
      .AddRawSQLText(m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.AcctGuid))
      .AddRawSQLText(", ")
      .AddRawSQLText(m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.AccountNumber))
      .AddRawSQLText(", ")
      .AddRawSQLText(m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.OrgName))
      .AddRawSQLText(", ")
      .AddRawSQLText(m_schOrg.Fn(Schema.OrgData.Fields.Code))
      .AddRawSQLText(", ")
      .AddRawSQLText(m_schOrg.Fn(Schema.OrgData.Fields.GUID))
      .AddRawSQLText(" as ORGGUID")
      .AddRawSQLText(" FROM ")
      .AddRawSQLText(SQLInnerJoin(m_schTCOOrgAcct.ViewName, m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.TCOGuid), m_schTCO.TableName, m_schTCO.Fn(Schema.TCOMain.Fields.GUID), True))
      .AddRawSQLText(SQLInnerJoin(m_schTCOOrgAcct.ViewName, m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.OrgGuid), m_schOrg.TableName, m_schOrg.Fn(Schema.OrgData.Fields.GUID)))
      .AddRawSQLText(" WHERE ")
      .AddSQLExpression(m_schTCO.Fn(Schema.TCOMain.Fields.GUID), " = ", TCOGuid, DbType.Guid)
      .AddRawSQLText(" AND ")
      .AddRawSQLText(m_schOrg.Fn(Schema.OrgData.Fields.Code))
      .AddRawSQLText(" = (SELECT min(")
      .AddRawSQLText(m_schOrg.Fn(Schema.OrgData.Fields.Code))
      .AddRawSQLText(")")
      .AddRawSQLText(" FROM ")
      .AddRawSQLText(SQLInnerJoin(m_schTCOOrgAcct.ViewName, m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.TCOGuid), m_schTCO.TableName, m_schTCO.Fn(Schema.TCOMain.Fields.GUID), True))
      .AddRawSQLText(SQLInnerJoin(m_schTCOOrgAcct.ViewName, m_schTCOOrgAcct.Fn(Schema.View.TCOOrgAccountView.Fields.OrgGuid), m_schOrg.TableName, m_schOrg.Fn(Schema.OrgData.Fields.GUID)))
      .AddRawSQLText(" WHERE ")
      .AddSQLExpression(m_schTCO.Fn(Schema.TCOMain.Fields.GUID), " = ", TCOGuid, DbType.Guid)
      .AddRawSQLText(")")
      m_dbCmd = .BuildDbCommand
    End With
    Dim ds As DataSet = m_dH.DB.ExecuteDataSet(m_dbCmd)
    ' Renames the first result table to the view name so that it can be returned by name.
    ds.Tables(0).TableName = m_schTCOOrgAcct.ViewName
    Return ds.Tables(m_schTCOOrgAcct.ViewName)
  End Function
  ''' <summary>
  ''' Follows the same pattern over the consolidated account list, keeping a row whose
  ''' Organization_Level equals the lowest level for the TCO. For example, levels 2 and 3 yield a
  ''' level 2 row, and top 1 limits the result to one row.
  ''' </summary>
  Private Function GetAccountConsolidationFile(ByVal TCOGuid As Guid) As DataTable
    With m_qry
      .Reset()
      .AddRawSQLText("SELECT top 1 * FROM ")
      .AddRawSQLText(m_schACL.ViewName)
      .AddRawSQLText(" WHERE ")
      .AddSQLExpression(m_schACL.Fn(Schema.View.AccountConsolidatedList.Fields.TCOGuid), " = ", TCOGuid, DbType.Guid)
      .AddRawSQLText(" AND ")
      .AddRawSQLText(m_schACL.Fn(Schema.View.AccountConsolidatedList.Fields.Organization_Level))
      .AddRawSQLText(" = (SELECT MIN(")
      .AddRawSQLText(m_schACL.Fn(Schema.View.AccountConsolidatedList.Fields.Organization_Level))
      .AddRawSQLText(") FROM ")
      .AddRawSQLText(m_schACL.ViewName)
      .AddRawSQLText(" WHERE ")
      .AddSQLExpression(m_schACL.Fn(Schema.View.AccountConsolidatedList.Fields.TCOGuid), " = ", TCOGuid, DbType.Guid)
      .AddRawSQLText(")")
      m_dbCmd = .BuildDbCommand
    End With
    Dim ds As DataSet = m_dH.DB.ExecuteDataSet(m_dbCmd)
    ' The result is renamed with the TCO/org/account view name rather than the consolidated list's
    ' name, so it is looked up under that name.
    ds.Tables(0).TableName = m_schTCOOrgAcct.ViewName
    Return ds.Tables(m_schTCOOrgAcct.ViewName)

  End Function
  '''<summary>
  ''' Override DoInsert 
  ''' </summary>
  ''' <param name="p_modelState"></param>
  ''' <remarks></remarks>
  Protected Overrides Sub DoInsert(ByVal p_modelState As Utilities.ModelState)
    MyBase.DoInsert(p_modelState)

  End Sub
#End Region

End Class

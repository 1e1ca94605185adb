' Data access for billing cycle history records. The constructor configures the base class through
' Settings, which also stores the action class in a Shared field that the two custom list methods
' read. ManageCustomActionKey sends two list keys and one run-bill key to local methods and passes
' every other key to the base. Do_RunBill builds a manual-start history row through the base
' insert-begin/insert sequence. When no scheduler time is supplied, it also asks the Windows
' service record to start billing at once.
Option Strict On

Imports Unique.CAIRS.Common.Schema.BillingCycleHistory
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Expression
Imports Unique.Utilities.Search
Imports Unique.Utilities.Search.SortHelper.SortClauseList
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common
Imports System.Data.Common

Public Class BillingCycleHistory
    Inherits DAOBase

    ''' <summary>
    ''' This field is Shared and is replaced each time Settings runs, so every instance reads the
    ''' action object from the most recent construction.
    ''' </summary>
    Private Shared m_actionClass As Actions.BillingCycleHistory

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        m_actionClass = New Actions.BillingCycleHistory
        Dim answer As New DAOBaseHelper(m_actionClass, "Billing Cycle History")
        ' The sort expression adds DESC to the column name, so lists show the latest requested
        ' start time first.
        answer.PrimarySortField = Fields.Requested_Start_Time.ToString & " DESC"
        answer.SourceSchema = New Common.Schema.BillingCycleHistory
        answer.Displays.InsertUpdate = "BillingCycleHistory.InsertUpdate"
        answer.Displays.ListClass = m_actionClass.DisplayList
        Return answer
    End Function


    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Dim actionKey As String = p_modelState.ActionKey
        ' Keys are matched exactly, including case; anything not listed here goes to the base
        ' implementation.
        Select Case actionKey
            Case "BillingCycleHistory.LIST.Bills"
                DoListBills(p_modelState)

            Case "BillingCycleHistory.LIST.FailedAccountsForBillCycle"
                DoListFailedAccountsForBillCycle(p_modelState)

            Case "BillingCycleHistory.INSERT.RunBill"
                Do_RunBill(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' This only delegates to the base; Do_RunBill calls it with its own prepared model state.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        MyBase.DoInsert(p_modelState)
    End Sub


    ''' <summary>
    ''' Any failure to flag the service is turned into a warning on the model state. The history row
    ''' inserted before this call is kept.
    ''' </summary>
    Private Sub RunBillNow(ByVal modState As ModelState)
        Try
            Dim Svc As New WindowService()
            Svc.SetServiceRecordToRunProcessNow("Execute Billing")
        Catch ex As Exception
            AddWarningToModelState(modState, "Failed to set the Reassign Accounts process to run now.")
        End Try
    End Sub


    Private Sub Do_RunBill(ByVal modState As ModelState)
        Dim accountType As Common.Schema.BillingAccount.Account_Type
        ' The caller must put an AccountType value in the hashtable; it is written straight into
        ' the new row.
        accountType = CType(modState.HashTable("AccountType"), Common.Schema.BillingAccount.Account_Type)


        Dim processStartTime As Date
        Dim runNow As Boolean = False

        ' if background process is running on the server during scheduler run bill time,
        ' incoming time specified by scheduler will be used
        If modState.HashTable.ContainsKey("ProcessStartTime") Then
            processStartTime = CType(modState.HashTable("ProcessStartTime"), Date)
        Else
            ' when user hits Run Bill button, current time is used and record is run immediately
            processStartTime = Now
            runNow = True
        End If

        ' A supplied GUID means the record already exists, so no row is inserted. A run-now
        ' request can still follow.
        If Not modState.HashTable.ContainsKey("GUID") Then
            Dim schemaRef As New Common.Schema.BillingCycleHistory
            ' A separate model state runs the INSERT.BEGIN step, so the empty dataset it returns
            ' is shaped by the schema without touching the caller's hashtable.
            Dim bldMS As New ModelState("BillingCycleHistory.INSERT.BEGIN")
            DoInsertBegin(bldMS)


            Dim bldDs As DataSet = CType(bldMS.HashTable("DataSet"), DataSet)
            Dim row As DataRow = bldDs.Tables(schemaRef.TableName).NewRow

            With schemaRef
                row(.Fn(Fields.GUID)) = Guid.NewGuid
                row(.Fn(Fields.Account_Type)) = accountType
                row(.Fn(Fields.Start_Type)) = Common.Schema.BillingCycleHistory.StartType.ManualStart
                row(.Fn(Fields.Status)) = Common.Schema.BillingCycleHistory.Status.Not_Started
                row(.Fn(Fields.Requested_Start_Time)) = processStartTime
            End With

            bldDs.Tables(schemaRef.TableName).Rows.Add(row)
            ' The action key must be changed from INSERT.BEGIN to INSERT before DoInsert is
            ' called, so the row just added is saved rather than rebuilt.
            bldMS.ActionKey = "BillingCycleHistory.INSERT"

            DoInsert(bldMS)
            ' The inserted dataset is copied back so the caller sees the new record.
            modState.HashTable("DataSet") = bldMS.HashTable("DataSet")
        End If

        ' Only a button-driven run, where no ProcessStartTime is present, starts billing right
        ' away; scheduler runs wait for their requested time.
        If runNow Then
            RunBillNow(modState)
        End If

    End Sub

    Private Sub DoListBills(ByVal p_modelState As ModelState)
        ' DoList gets the display key, the view's BillingCycleHistoryGUID column name and the
        ' display's order-by clause from the shared action object.
        Dim displayListBills As Common.Display.Keys.BillingCycleHistory.DisplayListBills = m_actionClass.DisplayListBills
        DoList(p_modelState, displayListBills.DisplayKey, displayListBills.SchemaRef.Fn(Common.Schema.View.BillingCycleHistoryDetailList.Fields.BillingCycleHistoryGUID), displayListBills.OrderByClause)
        displayListBills = Nothing
    End Sub

    Private Sub DoListFailedAccountsForBillCycle(ByVal p_modelState As ModelState)
        Dim displayListFailedAccounts As Common.Display.Keys.BillingCycleHistory.DisplayListFailedAccountsForBillCycle = m_actionClass.DisplayListFailedAccountsForBillCycle
        ' This follows the same pattern as DoListBills, but uses the failed-accounts view and its
        ' own display settings.
        DoList(p_modelState, displayListFailedAccounts.DisplayKey, displayListFailedAccounts.SchemaRef.Fn(Common.Schema.View.BillingCycleHistoryFailedAccountList.Fields.BillingCycleHistoryGUID), displayListFailedAccounts.OrderByClause)
        displayListFailedAccounts = Nothing
    End Sub
End Class

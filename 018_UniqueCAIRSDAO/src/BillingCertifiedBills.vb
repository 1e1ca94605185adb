' Handles certified-bill records through the generic DAO and adds three custom actions: fetching
' certification notice text, listing uncertified bills, and listing billing periods newest first.
' Each insert runs the base insert and then writes an association row built from two GUIDs taken
' from the model state.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports System.Data.Common

Public Class BillingCertifiedBills
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' No source schema or sort field is set here, only the title and the two display keys.
    ''' </summary>
    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim theSettings As New DAOBase.DAOBaseHelper(New CAIRS.Common.Actions.BillingCertifiedBills, "Certified Bills")
        theSettings.Displays.InsertUpdate = "BillingCertifiedBills.InsertUpdate"
        theSettings.Displays.List = "BillingCertifiedBills.List"
        Return theSettings
    End Function

    ''' <summary>
    ''' Three action keys are handled locally; all others go to the base dispatcher.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "BillingCertifiedBills.SELECT.CertifyBillText"
                Do_CertifyBillText(p_modelState)

            Case "BillingCertifiedBills.LIST.Uncertified"
                Do_ListUncertifiedBills(p_modelState)

            Case "BillingCertifiedBills.LIST.Period"
                Do_ListPeriod(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The association row is written only after the base insert returns, so a base insert that
    ''' throws never reaches it.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        MyBase.DoInsert(p_modelState)
        Me.Do_InsertBilledHistoryCertifyAssoc(p_modelState)
    End Sub

    Private Sub Do_InsertBilledHistoryCertifyAssoc(ByVal modelState As ModelState)
        Dim asscCertBill As New BilledHistoryCertifyAssoc
        Dim fldCertifyGUID As String = asscCertBill.Fn(BilledHistoryCertifyAssoc.Fields.BillCertifyGUID)
        Dim fldBilledGUID As String = asscCertBill.Fn(BilledHistoryCertifyAssoc.Fields.BilledHistoryGUID)
        Dim billingPeriodGUID As Guid = modelState.HashTable("BillingPeriodGUID")
        Dim certifyGUID As Guid = modelState.HashTable("BillCertifyGUID")
        Dim div As New DAOHelper(Nothing, Nothing, Nothing)

        Dim con As DbConnection = div.DB.CreateConnection
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(div)
        ''ex: insert into tbl(f1,f2,..) values (f1Val,f2Val,..)
        ''ex: insert into tbl values (f1Val,f2Val,..)
        'create query
        Try
            ' Builds a single INSERT with an explicit column list followed by a VALUES list;
            ' values pair with columns purely by position.
            cmdBuilder.AddRawSQLText("INSERT INTO " + asscCertBill.TableName + "( ")
            cmdBuilder.AddRawSQLText(fldCertifyGUID + ", " + fldBilledGUID)
            cmdBuilder.AddRawSQLText(" ) VALUES ( '")
            cmdBuilder.AddRawSQLText(billingPeriodGUID.ToString + "', '" + certifyGUID.ToString)
            cmdBuilder.AddRawSQLText("')")
            'create and prep command object
            Dim cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
            ''execute command
            div.DB.ExecuteNonQuery(cmd)
        Catch ex As Exception

        End Try


    End Sub

    ''' <summary>
    ''' Reads the certification notice text from the billing global info table and stores it in the
    ''' model state under the HowMany key.
    ''' </summary>
    Private Sub Do_CertifyBillText(ByVal modelState As ModelState)
        Dim schGlobalInfo As New Schema.BillingGlobalInfo
        Dim div As New DAOHelper(Nothing, Nothing, Nothing)
        Dim cmdBuilder As New DAOHelper.DAOCommandBuilder(div)
        cmdBuilder.AddRawSQLText(" SELECT " + schGlobalInfo.Fn(Schema.BillingGlobalInfo.Fields.Certify_Notice_Text) + " FROM " + schGlobalInfo.TableName)
        Dim cmd As DbCommand = cmdBuilder.BuildDbCommand(True)
        Dim fldData As Object = div.DB.ExecuteScalar(cmd)
        Dim fldString As String = ""
        ' Only a Nothing result selects the built-in sentence; a DBNull result is not Nothing and
        ' would become an empty string through ToString.
        If fldData Is Nothing Then
            fldString = "I certify that the charges on this bill are accurate."
        Else
            fldString = fldData.ToString
        End If

        modelState.HashTable.Add("HowMany", fldString)

    End Sub

    Private Sub Do_ListUncertifiedBills(ByVal p_modelState As ModelState)
        MyBase.DoList(p_modelState, "BillingCertifiedBills.List.ListUnCert", Nothing, Nothing)
    End Sub

    Private Sub Do_ListPeriod(ByVal p_modelState As ModelState)
        ' The schema instance is used only to resolve physical column names for the ORDER BY
        ' clause passed to DoList.
        Dim schBillPeriodList As New BillingCertifiedPeriodList
        ' Newest period first by year, month and day, all descending.
        MyBase.DoList(p_modelState, "BillingCertifiedBills.List.Period", Nothing, _
        "ORDER BY " + schBillPeriodList.Fn(BillingCertifiedPeriodList.Fields.Fiscal_Year) + " DESC," + schBillPeriodList.Fn(BillingCertifiedPeriodList.Fields.From_Month) + " DESC," + schBillPeriodList.Fn(BillingCertifiedPeriodList.Fields.From_Day) + " DESC")
    End Sub

End Class

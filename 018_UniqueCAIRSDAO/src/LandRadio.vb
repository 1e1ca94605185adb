' Data access for land radios: the base list, insert/update and delete behaviour, plus two custom
' actions used when starting a work order. Settings fills the helper with the radio schema, its
' billed-assignment association schema and the display keys. ManageCustomActionKey sends the
' work-order keys to DoSelectForWorkOrder, which lists through a dedicated display, and to
' DoOpenNewWorkOrder, which runs a hand-built join for one radio and leaves the result under
' "DataSet". Deletes pass through the billing end-date manager before the base delete.
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CUtil.Database
Imports Unique.CoreBase.ActionBase
Imports Unique.CoreBase.Root
Imports Unique.Framework.BilledAssignment.Data
Imports Unique.Utilities

Public Class LandRadio : Inherits DAOBase

    ''' <summary>
    ''' Shared and replaced by Settings on every construction; the action-key comparisons read it.
    ''' </summary>
    Private Shared m_actionClass As Common.Actions.LandRadio

#Region "  Create "

    Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        m_actionClass = New Common.Actions.LandRadio
        Dim helper As DAOBase.DAOBaseHelper
        helper = New DAOBase.DAOBaseHelper(m_actionClass, "Land Radio")
        Dim s As New Schema.LandRadio
        helper.SourceSchema = s
        helper.BilledAssignmentAssocSchema = New Schema.BilledAssignmentLandRadioAssoc
        ' The radio's Name column serves both as the primary name for billed-assignment
        ' association and as the component name.
        helper.BilledAssignmentPrimaryNameField = s.Fn(Schema.LandRadio.Fields.Name)
        helper.Displays.InsertUpdate = "LandRadio.InsertUpdate"

        helper.Displays.ListClass = New Common.Display.Keys.LandRadio.DisplayList()

        helper.ComponentName = s.Fn(Schema.LandRadio.Fields.Name)

        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case m_actionClass.SelectForWorkOrderKey
                DoSelectForWorkOrder(p_modelState)
            Case m_actionClass.ListForNewWorkOrderKey
                DoOpenNewWorkOrder(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub


    ''' <summary>
    ''' Holds the schema objects and alias-qualified column names used to compose the work-order
    ''' query. The derived table is aliased "ActiveAccounts", and each of the three composite fields
    ''' joins that alias to a column name with a dot, for example "ActiveAccounts.AccountGuid".
    ''' </summary>
    Private Class SchemaForNewWorkOrder

        Public LandRad As New Schema.LandRadio
        Public CrossConnect As New Schema.CrossConnect
        Public Building As New Schema.Building
        Public BilledAss As New Schema.BilledAssignment
        Public BilledAssAccnt As New Schema.BilledAssignmentAccounts
        Public BillingAccount As New Schema.BillingAccount
        Public ActiveAccounts As String = "ActiveAccounts"

        Public AccountGuid As String = "AccountGuid"
        Public ActiveAccounts_AccountGuid As String
        Public ActiveAccountsItem_Number_or_Name As String
        Public ActiveAccounts_SubscriberGuid As String


        Public Sub New()
            ActiveAccounts_AccountGuid = String.Format("{0}.{1}", ActiveAccounts, AccountGuid)
            ActiveAccountsItem_Number_or_Name = String.Format("{0}.{1}", ActiveAccounts, BilledAss.Fn(Schema.BilledAssignment.Fields.Number_or_Name))
            ActiveAccounts_SubscriberGuid = String.Format("{0}.{1}", ActiveAccounts, BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.SubscriberGuid))
        End Sub

    End Class
    ''' <summary>
    ''' Loads one land radio for a new work order, identified by the "GUID" entry, together with its
    ''' building name and any matching active account.
    ''' </summary>
    Private Sub DoOpenNewWorkOrder(ByVal p_modelState As Utilities.ModelState)
        Dim helper As New DAOHelper(Nothing, Nothing, Nothing)
        Dim build As New DAOHelper.DAOCommandBuilder(helper)
        Dim cmd As DbCommand
        Dim s As New SchemaForNewWorkOrder


        ' The radio is left-joined to its building and to a derived table, ActiveAccounts, that
        ' joins billed assignments to their account rows and billing accounts. That table keeps
        ' rows whose process type is InstanceService_FS_AG or null, applies the account-use-type
        ' tests, requires a null billing end date, and is matched on the radio's name. Because
        ' both joins are left joins, the radio row survives without a building or account, with
        ' nulls in those columns. The guid is formatted into a quoted literal.
        build.AddRawSQLText(
            String.Format("SELECT {0}, {1}, {2}, {3}, {4},
        {5} as {6}, {7}
        from {8} 
        LEFT JOIN {9} on {10} = {11}
        LEFT JOIN (SELECT {12}, {13} as {14}, {15} as {16}
                    FROM {17} LEFT OUTER JOIN {18} ON {19}={20}
                    LEFT OUTER JOIN {21} ON {22}={23}
                    WHERE ({24} = {25} OR {26} IS NULL) AND 
                    ({27} IS NOT NULL) AND ({28} IS NULL) AND
                    ({29} IS NULL)) AS {30} ON {31} = {32}
        WHERE {33} = '{34}'",
                s.LandRad.Fn(Schema.LandRadio.Fields.VendorName, True),
                s.Building.Fn(Schema.Building.Fields.Building_Name, True),
                s.LandRad.Fn(Schema.LandRadio.Fields.ACF, True),
                s.LandRad.Fn(Schema.LandRadio.Fields.Latitude, True),
                s.LandRad.Fn(Schema.LandRadio.Fields.Longitude, True),
                s.ActiveAccounts_AccountGuid, s.AccountGuid,
                s.ActiveAccounts_SubscriberGuid,
                s.LandRad.TableName,
                s.Building.TableName,
                s.LandRad.Fn(Schema.LandRadio.Fields.BuildingGuid, True),
                s.Building.Fn(Schema.Building.Fields.Guid, True),
                s.BilledAss.Fn(Schema.BilledAssignment.Fields.SubscriberGuid, True),
                s.BillingAccount.Fn(Schema.BillingAccount.Fields.Guid, True),
                s.AccountGuid,
                s.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.NumberGuid, True),
                s.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.NumberGuid),
                s.BilledAss.TableName,
                s.BilledAssAccnt.TableName,
                s.BilledAss.Fn(Schema.BilledAssignment.Fields.Guid, True),
                s.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.AssignmentGuid, True),
                s.BillingAccount.TableName,
                s.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.AccountGuid, True),
                s.BillingAccount.Fn(Schema.BillingAccount.Fields.Guid, True),
                s.BilledAss.Fn(Schema.BilledAssignment.Fields.BilledAssignmentProcessTypeID, True),
                Convert.ToInt32(BillDef.BilledAssignmentProcessTypeID.InstanceService_FS_AG),
                s.BilledAss.Fn(Schema.BilledAssignment.Fields.BilledAssignmentProcessTypeID, True),
                s.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.AccountUseType, True),
                s.BilledAssAccnt.Fn(Schema.BilledAssignmentAccounts.Fields.AccountUseType, True),
                s.BilledAss.Fn(Schema.BilledAssignment.Fields.BillingEndDate, True),
                s.ActiveAccounts,
                s.LandRad.Fn(Schema.LandRadio.Fields.Name),
                s.ActiveAccountsItem_Number_or_Name,
                s.LandRad.Fn(Schema.LandRadio.Fields.Guid, True),
                GuidHelper.ObjectToGuid(p_modelState.HashTable("GUID"))
                ))

        cmd = build.BuildDbCommand(True)
        ' The timeout is the display builder's, as for the other list queries.
        cmd.CommandTimeout = DisplayBuilder.CommandTimeout
        ' Only the first table is renamed to the radio table name, so readers find the result
        ' under that name in the stored "DataSet".
        Dim ds As DataSet = helper.DB.ExecuteDataSet(cmd)
        ds.Tables(0).TableName = s.LandRad.TableName
        p_modelState.HashTable("DataSet") = ds
    End Sub

    ''' <summary>
    ''' Unlike the new-work-order query, this uses the standard list path with a display built for
    ''' work-order selection.
    ''' </summary>
    Private Sub DoSelectForWorkOrder(ByVal p_modelState As Utilities.ModelState)

        Dim list As New Common.Display.Keys.LandRadio.DisplaySelectForWorkOrder
        MyBase.DoList(p_modelState, list, True)

    End Sub
#End Region

#Region "  Relationship Code Above This Point   "

#Region "  DAO Overrides   "

    ''' <summary>
    ''' Association cleanup through BillingEndDateManager runs before the base delete removes the
    ''' radio; the list passed in starts empty.
    ''' </summary>
    Protected Overrides Sub DoDelete(p_ModelState As ModelState)

        Dim dtoLandRadioLists As New List(Of DTO.Table.LandRadio.DTOBasic)
        Dim assocSchema As New DTO.Table.BilledAssignmentLandRadioAssoc.SchemaCustom
        BillingEndDateManager.DeleteGenericTypeItem(p_ModelState, dtoLandRadioLists, assocSchema)

        MyBase.DoDelete(p_ModelState)

    End Sub
#End Region


#End Region
End Class

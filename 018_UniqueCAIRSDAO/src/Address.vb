' Each custom action key is turned into SQL on the BillingAccountAddressAssoc link table, and any
' other key goes to the base class. The two list keys share DoListByAccount, which filters the
' account-address view on one account or on none. Counting and removing share Execute, which
' builds a WHERE on the model's BillingAccountGUID and, for removal, its AddressGUID. Assigning
' inserts a new link row, and Cleanup deletes address rows that have no link row left.
Imports Unique.CAIRS.Common
Imports Unique.Utilities
Imports Unique.Utilities.Search

''' <summary>
''' Addresses, and their assignment to billing accounts through BillingAccountAddressAssoc. The
''' basic keys come from the Address action class; the account keys carry "BillingAccountGUID"
''' and, to assign or remove one, "AddressGUID".
''' </summary>
Public Class Address
    Inherits DAOBase

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' The base class receives this helper, which ties the Address action keys and schema to the
    ''' insert/update and list displays for the standard actions.
    ''' </summary>
    Private Shared Function Settings() As DAOBaseHelper
        Dim helper As New DAOBaseHelper(New Common.Actions.Address, "Address")
        helper.SourceSchema = New Common.Schema.Address
        helper.Displays.InsertUpdate = Common.Display.Keys.Address.InsertUpdate
        helper.Displays.List = Common.Display.Keys.Address.List
        Return helper
    End Function

    Protected Overrides Sub ManageCustomActionKey(p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case Common.Actions.Address.AccountAssignedList
                ' The account GUID is passed on as the raw model value, not converted, because
                ' DoListByAccount compares it with DBNull to pick the operator.
                DoListByAccount(p_modelState, p_modelState.HashTable("BillingAccountGUID"))
            Case Common.Actions.Address.AccountUnassignedList
                DoListByAccount(p_modelState, DBNull.Value)
            Case Common.Actions.Address.CountAssigned
                ' The verb makes Execute run SELECT COUNT(*) over this account's link rows. For
                ' example, an account linked to three addresses stores 3.
                p_modelState.HashTable("AddressCount") = CInt(Execute(p_modelState, "SELECT COUNT(*) FROM ", False))
            Case Common.Actions.Address.AssignToAccount
                Dim assoc As New Common.Schema.BillingAccountAddressAssoc
                Dim dao As New DAOHelper
                Dim cmd As New DAOHelper.DAOCommandBuilder(dao)
                ' Each link row gets its own new GUID. The address and account GUIDs are converted
                ' from the model values and sent as parameters, not spliced into the text.
                cmd.AddRawSQLText("INSERT INTO " & assoc.TableName & " (" & assoc.Fn(Common.Schema.BillingAccountAddressAssoc.Fields.GUID) & ", " & assoc.Fn(Common.Schema.BillingAccountAddressAssoc.Fields.AddressGUID) & ", " & assoc.Fn(Common.Schema.BillingAccountAddressAssoc.Fields.BillingAccountGUID) & ") VALUES (")
                cmd.AddSQLParameter("GUID", Guid.NewGuid, DbType.Guid)
                cmd.AddRawSQLText(", ")
                cmd.AddSQLParameter("AddressGUID", GuidHelper.ObjectToGuid(p_modelState.HashTable("AddressGUID")), DbType.Guid)
                cmd.AddRawSQLText(", ")
                cmd.AddSQLParameter("BillingAccountGUID", GuidHelper.ObjectToGuid(p_modelState.HashTable("BillingAccountGUID")), DbType.Guid)
                cmd.AddRawSQLText(")")
                dao.DB.ExecuteNonQuery(cmd.BuildDbCommand)
            Case Common.Actions.Address.RemoveFromAccount
                ' Only the one link row for this account and address is deleted. The address row
                ' stays until Cleanup runs, and the scalar result is not used.
                Execute(p_modelState, "DELETE FROM ", True)
            Case Common.Actions.Address.Cleanup
                ' Addresses that no billing account holds any more (left by an import or its undo).
                Dim address As New Common.Schema.Address, assoc As New Common.Schema.BillingAccountAddressAssoc
                Dim dao As New DAOHelper
                Dim cmd As New DAOHelper.DAOCommandBuilder(dao)
                ' The subquery lists every address still linked to some account, so an address
                ' shared by two accounts survives when only one link is removed.
                cmd.AddRawSQLText("DELETE FROM " & address.TableName & " WHERE " & address.Fn(Common.Schema.Address.Fields.GUID) & " NOT IN (SELECT " & assoc.Fn(Common.Schema.BillingAccountAddressAssoc.Fields.AddressGUID) & " FROM " & assoc.TableName & ")")
                dao.DB.ExecuteNonQuery(cmd.BuildDbCommand)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' The list display (the account-address view) filtered on its BillingAccountGUID: an account's
    ''' addresses, or with DBNull the addresses no account holds.
    ''' </summary>
    Private Sub DoListByAccount(p_modelState As ModelState, accountGuid As Object)
        Dim view As New Common.Schema.View.BillingAccountAddressView
        Dim search As New Group(SearchOperator.[AND])
        ' With DBNull the condition becomes "IS NULL", which in the view matches addresses without
        ' an account. With a GUID it is an equality test.
        search.AddItemToSearch(New Item(view.Fn(Common.Schema.View.BillingAccountAddressView.Fields.BillingAccountGUID), If(accountGuid Is DBNull.Value, " IS ", "="), accountGuid, DbType.Guid))
        p_modelState.HashTable("DataSet") = DoList_WithSearch(p_modelState, search)
    End Sub

    ''' <summary>
    ''' Runs "verb BillingAccountAddressAssoc WHERE BillingAccountGUID = @ [AND AddressGUID = @]"
    ''' with the model's GUIDs and returns the first value.
    ''' </summary>
    Private Function Execute(p_modelState As ModelState, verb As String, byAddress As Boolean) As Object
        Dim assoc As New Common.Schema.BillingAccountAddressAssoc
        Dim dao As New DAOHelper
        Dim cmd As New DAOHelper.DAOCommandBuilder(dao)
        ' The verb is plain text placed before the table name. "SELECT COUNT(*) FROM " and "DELETE
        ' FROM " therefore both become complete statements with the same WHERE clause.
        cmd.AddRawSQLText(verb & assoc.TableName & " WHERE " & assoc.Fn(Common.Schema.BillingAccountAddressAssoc.Fields.BillingAccountGUID) & " = ")
        cmd.AddSQLParameter("BillingAccountGUID", GuidHelper.ObjectToGuid(p_modelState.HashTable("BillingAccountGUID")), DbType.Guid)
        If byAddress Then
            cmd.AddRawSQLText(" AND " & assoc.Fn(Common.Schema.BillingAccountAddressAssoc.Fields.AddressGUID) & " = ")
            cmd.AddSQLParameter("AddressGUID", GuidHelper.ObjectToGuid(p_modelState.HashTable("AddressGUID")), DbType.Guid)
        End If
        ' Only the count action uses this value. The DELETE caller discards it.
        Return dao.DB.ExecuteScalar(cmd.BuildDbCommand)
    End Function

End Class

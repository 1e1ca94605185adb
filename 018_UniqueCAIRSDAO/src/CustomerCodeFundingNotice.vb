' Reads a customer code's email addresses and funding rows with parameterized SQL whose table and
' column names come from the schema classes. Both address lookups go through ReadAddresses, which
' opens a DAOHelper connection, binds the customer code as @CustomerCode, lets the caller bind any
' further parameters, and collects the first column of every row. The two funds classes pass their
' view and customer-code column to FundsQuery.Read. That method loads the whole result into a
' DataSet and returns a reader over the in-memory table, so the connection is already closed when
' the caller starts reading. Their Dispose methods have nothing to release.
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema

Namespace Global.Unique.Framework.Email.Data

    ''' <summary>
    ''' The addresses a customer code's emails go to (018 CustomerCodeNoticeMain's funding request):
    ''' the addresses kept for the customer code (CustomerCodeEmailSendTo) by send-to type and email
    ''' type, an address of type All counting for every email type; or else the e-mail addresses of
    ''' the TCO subscribers of the customer code's accounts.
    ''' </summary>
    Public NotInheritable Class GetEmailSendToListByCustomerCodeAndTypes

        Private Sub New()
        End Sub

        ''' <summary>
        ''' The customer code and send-to type must match exactly, but the email type may be either
        ''' the requested type or All. An address stored as All is therefore returned for every
        ''' email type. DISTINCT keeps an address once even if it is stored both under the type and
        ''' under All.
        ''' </summary>
        Public Shared Function EmailSentToList(ByVal customerCodeGUID As Guid, ByVal sendToType As EmailSendToTypes, ByVal emailType As Global.Unique.DTO.Table.CustomerCodeEmailSendTo.EmailType) As List(Of String)
            Dim sendTo As New CustomerCodeEmailSendTo
            Return ReadAddresses("SELECT DISTINCT " & sendTo.Fn(CustomerCodeEmailSendTo.Fields.Email_Address) & " FROM " & sendTo.TableName &
                                 " WHERE " & sendTo.Fn(CustomerCodeEmailSendTo.Fields.CustomerCodeGUID) & " = @CustomerCode AND " & sendTo.Fn(CustomerCodeEmailSendTo.Fields.Send_To_Type) & " = @SendTo" &
                                 " AND (" & sendTo.Fn(CustomerCodeEmailSendTo.Fields.Email_Type) & " = @EmailType OR " & sendTo.Fn(CustomerCodeEmailSendTo.Fields.Email_Type) & " = @All)",
                                 customerCodeGUID, Sub(db, command)
                                                       ' This lambda runs inside ReadAddresses after
                                                       ' @CustomerCode is bound and before the query
                                                       ' executes. Each enum value is sent as a Byte.
                                                       db.AddInParameter(command, "@SendTo", DbType.Byte, CByte(sendToType))
                                                       db.AddInParameter(command, "@EmailType", DbType.Byte, CByte(emailType))
                                                       db.AddInParameter(command, "@All", DbType.Byte, CByte(Global.Unique.DTO.Table.CustomerCodeEmailSendTo.EmailType.All))
                                                   End Sub)
        End Function

        ''' <summary>
        ''' Follows the inner joins from customer code to associated billing account, then to the
        ''' account's resolved TCO, then to that TCO's subscribers, then to each subscriber's email.
        ''' An account with no TCO, or a TCO with no subscribers, adds nothing.
        ''' </summary>
        Public Shared Function TCOSubscriberEmails(ByVal customerCodeGUID As Guid) As List(Of String)
            Dim accountAssoc As New CustomerCodeAccountAssoc
            Dim accountTco As New View.AccountTCOresolved
            Dim tcoSubscribers As New TCOSubscribers
            Dim subscriber As New SubscriberMain
            ' The email column expression is built once so the select list and the NULL and
            ' empty-string filters all name the same column.
            Dim email As String = subscriber.Fn(SubscriberMain.Fields.Email_Address, True)
            Return ReadAddresses("SELECT DISTINCT " & email & " FROM " & accountAssoc.TableName &
                                 " INNER JOIN " & accountTco.ViewName & " ON " & accountTco.Fn(View.BaseAccountConsolidation.Fields.GUID, True) & " = " & accountAssoc.Fn(CustomerCodeAccountAssoc.Fields.BillingAccountGUID, True) &
                                 " INNER JOIN " & tcoSubscribers.TableName & " ON " & tcoSubscribers.Fn(TCOSubscribers.Fields.TCOGUID, True) & " = " & accountTco.Fn(View.BaseAccountConsolidation.Fields.TCOGuid, True) &
                                 " INNER JOIN " & subscriber.TableName & " ON " & subscriber.Fn(SubscriberMain.Fields.GUID, True) & " = " & tcoSubscribers.Fn(TCOSubscribers.Fields.SubscriberGUID, True) &
                                 " WHERE " & accountAssoc.Fn(CustomerCodeAccountAssoc.Fields.CustomerCodeGUID, True) & " = @CustomerCode AND " & email & " IS NOT NULL AND " & email & " <> ''",
                                 customerCodeGUID, Nothing)
        End Function

        Private Shared Function ReadAddresses(ByVal sql As String, ByVal customerCodeGUID As Guid, ByVal addParameters As Action(Of Global.Microsoft.Practices.EnterpriseLibrary.Data.Database, DbCommand)) As List(Of String)
            Dim addresses As New List(Of String)
            Using dbHelper As New Global.Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
                Using command As DbCommand = dbHelper.DB.GetSqlStringCommand(sql)
                    dbHelper.DB.AddInParameter(command, "@CustomerCode", DbType.Guid, customerCodeGUID)
                    If addParameters IsNot Nothing Then addParameters(dbHelper.DB, command)
                    ' Only the first table and its first column are read, and each value is turned
                    ' into text with ToString.
                    For Each row As DataRow In dbHelper.DB.ExecuteDataSet(command).Tables(0).Rows
                        addresses.Add(row(0).ToString)
                    Next
                End Using
            End Using
            Return addresses
        End Function

    End Class

End Namespace

Namespace Global.Unique.Framework.Billing.Dynamic.Report

    ''' <summary>
    ''' The funded programs of a customer code with their allotments (view CustomerCodeFunding), for
    ''' 018 CustomerCodeNoticeMain's funding request. The reader holds the rows read, so it stays
    ''' readable after the query is disposed.
    ''' </summary>
    Public Class SelectCurrentFunds
        Implements IDisposable

        ''' <summary>
        ''' The reader is over a detached table, so it can be read after this object is disposed.
        ''' </summary>
        Public Function OpenReader(ByVal customerCodeGUID As Guid) As DbDataReader
            Return FundsQuery.Read(Global.Unique.DTO.View.CustomerCodeFunding.SchemaDef.TableOrViewName, Global.Unique.DTO.View.CustomerCodeFunding.SchemaDef.FdGUID, customerCodeGUID)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    ''' <summary>
    ''' The billing periods in which a customer code's funds fell short (view
    ''' BillingRunInsufficientFundsDetails), for 018 CustomerCodeNoticeMain's funding request.
    ''' </summary>
    Public Class SelectInsufficentFunds
        Implements IDisposable

        Public Function OpenReader(ByVal customerCodeGUID As Guid) As DbDataReader
            Return FundsQuery.Read(Global.Unique.DTO.View.BillingRunInsufficientFundsDetails.SchemaDef.TableOrViewName, Global.Unique.DTO.View.BillingRunInsufficientFundsDetails.SchemaDef.FdCustomerCodeGUID, customerCodeGUID)
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Friend NotInheritable Class FundsQuery
        Private Sub New()
        End Sub

        Friend Shared Function Read(ByVal viewName As String, ByVal customerCodeField As String, ByVal customerCodeGUID As Guid) As DbDataReader
            Using dbHelper As New Global.Unique.CAIRS.DAO.DAOHelper(Nothing, Nothing, Nothing)
                ' Only the customer code is a parameter. The view and column names are
                ' concatenated in, and callers pass names from the schema definitions.
                Using command As DbCommand = dbHelper.DB.GetSqlStringCommand("SELECT * FROM " & viewName & " WHERE " & customerCodeField & " = @CustomerCode")
                    dbHelper.DB.AddInParameter(command, "@CustomerCode", DbType.Guid, customerCodeGUID)
                    ' The result is fully loaded before the Using blocks close the command and
                    ' connection, so the returned reader does not depend on them. A customer code
                    ' with no rows gives a reader with no rows.
                    Return dbHelper.DB.ExecuteDataSet(command).Tables(0).CreateDataReader()
                End Using
            End Using
        End Function
    End Class

End Namespace

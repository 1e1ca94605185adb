' Defines a view that lists billing accounts alongside their status-management rows that have not
' yet been applied, together with the linked change type column when one exists. GetFields starts
' from the account's own field collection and appends four management and change-type columns
' under additional names. ViewFields caches the result, and the query text builds its select list
' from that cache. GetMetaProperties ties the view to the account action classes.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
    Partial Public Class View
        Partial Public Class AccountsPendingStatusChange
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

#Region " Additional Fields"
            ''' <summary>
            ''' Names of the columns appended to the account fields; each name is also the key used
            ''' by AdditionalViewFieldItem and FnAdditional.
            ''' </summary>
            Public Enum AdditionalFields
                [Unknown]
                [Pending_Status]
                [Pending_Date_Requested]
                [Pending_Status_Change_Type]
                ' The date the pending change's first step runs: the date it was requested for (018 BillingAccount orders by it).
                [FirstStepExecDate]
            End Enum

            ''' <summary>
            ''' Returns the enum name as the column name, optionally prefixed with the view name.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "AccountsPendingStatusChange." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
#End Region
#Region "Private Variables"
            Private m_DbFields As Unique.Utilities.DBFieldCollection

#End Region
#Region "Public Methods"

            ''' <summary>
            ''' Builds new metadata on each call, listing the two action classes for this view.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                Dim m_Meta As New Meta.DBSchema.MetaSchemaProperties
                m_Meta.ActionClass.Add("BillingAccount")
                m_Meta.ActionClass.Add("BilledAssignmentAccount")

                Return m_Meta
            End Function

#End Region
#Region "Properties"
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim adAct As New BillingAccount
                    Dim adASM As New AccountStatusManagement
                    Dim adASC As New AccountStatusChangeType

                    Dim strSql As New Text.StringBuilder(1024)

                    '   Fields
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))
                    strSql.Append(FROM)
                    ' The inner join keeps only accounts with at least one status-management row;
                    ' an account with several such rows appears once per row.
                    strSql.Append(SQLInnerJoin(adAct.TableName, _
                                               adAct.Fn(BillingAccount.Fields.GUID), _
                                               adASM.TableName, _
                                               adASM.Fn(AccountStatusManagement.Fields.BillingAccountGUID), True))
                    ' The left outer join keeps a pending row that has no linked change type, with
                    ' a null change type column.
                    strSql.Append(SQLLeftOuterJoin(adASM.TableName, _
                                                   adASM.Fn(AccountStatusManagement.Fields.AccountStatusChangeTypeGUID), _
                                                   adASC.TableName, _
                                                   adASC.Fn(AccountStatusChangeType.Fields.GUID)))
                    strSql.Append(WHERE)
                    ' Only rows whose Date_Applied is null are kept, meaning the change has been
                    ' requested but not yet applied.
                    strSql.Append(SQLExpr(adASM.Fn(AccountStatusManagement.Fields.Date_Applied), " IS ", DBNull.Value, GetType(Date)))

                    Return strSql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Takes BillingAccount field names because the view's base columns are the account's
            ''' columns.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As BillingAccount.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "AccountsPendingStatusChange." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim adAct As New BillingAccount
                Dim adASM As New AccountStatusManagement
                Dim adASC As New AccountStatusChangeType

                ' The account's DBFields collection is the starting point; the additional columns
                ' are appended to it, and it becomes this view's cached collection.
                m_DbFields = adAct.DBFields
                m_DbFields.Add(adASM(AccountStatusManagement.Fields.Status), AdditionalFields.Pending_Status.ToString)
                m_DbFields.Add(adASM(AccountStatusManagement.Fields.Date_Requested), AdditionalFields.Pending_Date_Requested.ToString)
                m_DbFields.Add(adASC(AccountStatusChangeType.Fields.Status_Change_Type), AdditionalFields.Pending_Status_Change_Type.ToString)
                ' Date_Requested is exposed a second time under FirstStepExecDate, taken from a
                ' fresh AccountStatusManagement instance rather than adASM.
                m_DbFields.Add(New AccountStatusManagement().DBFieldItem(AccountStatusManagement.Fields.Date_Requested), AdditionalFields.FirstStepExecDate.ToString)

                Return m_DbFields
            End Function
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built lazily on first use; later calls reuse the same collection.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()

                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Looks up by enum name in the same collection as AdditionalViewFieldItem, so base and
            ''' additional lookups share one key space.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BillingAccount.Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' The additional names are the keys given in GetFields, so each enum value except
            ''' Unknown maps to one appended column.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region
#Region "Custom Business Logic"

#End Region


        End Class
    End Class
End Namespace

' Reports each billing account with its GUID, account type and the highest Bill_To_Date among its
' billed-history rows. GetFields builds the three columns once into m_DbFields, and ViewFields and
' ViewFieldItem both read through that cache. CreateViewSelectQueryText passes that one collection
' to both the select builder and the group-by builder, so the two clauses come from the same
' column list. Fn gives a column name, optionally prefixed with the view name.
Imports System.Text
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Meta

Namespace Schema
    Partial Public Class View
        Partial Public Class AccountsWithLastBillDate
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition


#Region "Private Variables"
            ''' <summary>
            ''' Cached column collection. It stays Nothing until ViewFields or ViewFieldItem first
            ''' reads it, and GetFields assigns it directly while building.
            ''' </summary>
            Private m_DbFields As Unique.Utilities.DBFieldCollection

#End Region
#Region "Public Methods"

            ''' <summary>
            ''' Names the action classes "BillingAccount" and "BilledAssignmentAccount"; every view
            ''' here lists these same two.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
                ' A new properties object is created on each call, so one caller's changes do not
                ' reach the next.
                Dim m_Meta As New Meta.DBSchema.MetaSchemaProperties
                m_Meta.ActionClass.Add("BillingAccount")
                m_Meta.ActionClass.Add("BilledAssignmentAccount")

                Return m_Meta
            End Function

#End Region
#Region "Properties"
            ''' <summary>
            ''' The left outer join keeps accounts with no billed history. For those accounts,
            ''' Last_Bill_To_Date comes out null.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are used only for their table and column names in the join.
                    Dim adAcct As New BillingAccount
                    Dim adHistory As New BilledHistory
                    Dim strSql As New Text.StringBuilder(1024)

                    '   Fields
                    strSql.Append(CreateSelectClause(ViewFields, databaseType))
                    strSql.Append(FROM)
                    strSql.Append(SQLLeftOuterJoin(adAcct.TableName, _
                                              adAcct.Fn(BillingAccount.Fields.GUID), _
                                              adHistory.TableName, _
                                              adHistory.Fn(BilledHistory.Fields.BillingAccountGUID), True))

                    ' Grouping relies on the aggregates in GetFields: account columns as First,
                    ' Bill_To_Date as Maximum.
                    strSql.Append(CreateGroupByClause(ViewFields, databaseType))
                    Return strSql.ToString
                End Get
            End Property
            ''' <summary>
            ''' Member names are the view's column names and the lookup keys of ViewFieldItem.
            ''' </summary>
            Public Enum Fields
                ''' <summary>
                ''' GetFields adds no column under Unknown, so no column is keyed by it.
                ''' </summary>
                [Unknown]
                [GUID]
                [Account_Type]
                [Last_Bill_To_Date]
            End Enum

            ''' <summary>
            ''' Fn(Fields.GUID, True) gives "AccountsWithLastBillDate.GUID". Without the flag it
            ''' gives just "GUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "AccountsWithLastBillDate." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Each Add keys a source column by its Fields name, which is what ViewFieldItem looks
            ''' up. The method also assigns m_DbFields as a side effect, as well as returning it.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim adAcct As New BillingAccount
                Dim adHistory As New BilledHistory

                m_DbFields = New Unique.Utilities.DBFieldCollection
                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.GUID), Fields.GUID.ToString, Utilities.DBField.SqlAggregateType.First)
                m_DbFields.Add(adAcct.DBFieldItem(BillingAccount.Fields.Account_Type), Fields.Account_Type.ToString, Utilities.DBField.SqlAggregateType.First)

                ' Maximum makes this the latest bill-to date. For example, bills to 31 Jan and 28
                ' Feb give 28 Feb.
                m_DbFields.Add(adHistory(BilledHistory.Fields.Bill_To_Date), Fields.Last_Bill_To_Date.ToString, Utilities.DBField.SqlAggregateType.Max)

                Return m_DbFields
            End Function
            Public ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The first read calls GetFields. Later reads return that same collection
                    ' object, so any change a caller makes to it persists.
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()

                    Return m_DbFields
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    ' Goes through ViewFields so that the first lookup builds the collection.
                    ' Fields.Last_Bill_To_Date finds the column added under the key
                    ' "Last_Bill_To_Date".
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Instance access to ViewNameShared, serving both interface name members.
            ''' </summary>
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

' Declares the tables the past-due view reads, plus helpers that build alias names for results and
' sub-queries. The nested field-definition class keeps a reference back to its owning schema, so
' its alias properties can read that schema's BilledHistory table name when they are called. The
' prefix and suffix constants at the bottom of the outer class are the only other parts of the
' generated names.
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    ''' <summary>
    ''' Get All Past Due Invoices for this Account
    ''' </summary>
    Partial Public Class AccountDaysPastDue
        Implements IClsDatabaseView, IClsDataDefinition

#Region "Schema Classes"
        Private Partial Class ViewSchema
            Public Sub New()
            End Sub
            ''' <summary>
            ''' Fields receives Me before BilledHistory and the later fields are initialised,
            ''' because VB runs field initialisers in declaration order. This works only because the
            ''' helper stores the reference and reads BilledHistory later, inside a property getter.
            ''' </summary>
            Public ReadOnly Fields As New CustomFieldDefClass(Me)
            Public ReadOnly BillingAccount As New BillingAccount
            Public ReadOnly AccountStatusManagement As New AccountStatusManagement
            Public ReadOnly BillingAccountAdjustment As New BillingAccountAdjustment
            Public ReadOnly BillingAccountFunding As New BillingAccountFunding
            Public ReadOnly BilledHistory As New BilledHistory

            Partial Public Class CustomFieldDefClass
                Public Sub New(pParentSchema As ViewSchema)
                    _parentSchema = pParentSchema
                End Sub
                Private ReadOnly _parentSchema As ViewSchema

                ''' <summary>
                ''' Takes the definition's TableOrViewName and hands it to the string overload, so
                ''' both overloads produce the same alias for the same name.
                ''' </summary>
                Default Public ReadOnly Property ApplyResultName(sch As IClsDataDefinition) As String
                    Get
                        Return ApplyResultName(sch.TableOrViewName)
                    End Get
                End Property
                ''' <summary>
                ''' Appends ResultSuffix to the name; for example, a table named Account gives
                ''' AccountResult.
                ''' </summary>
                Default Public ReadOnly Property ApplyResultName(tableName As String) As String
                    Get
                        Return tableName & ResultSuffix
                    End Get
                End Property

                ''' <summary>
                ''' Both properties prefix the same BilledHistory table name. For a table name T
                ''' they give OuterT and InnerT, so two copies of that table can sit in one query
                ''' under distinct aliases.
                ''' </summary>
                Public ReadOnly Property OuterBilledHistoryName As String
                    Get
                        Return OuterQueryPrefix & _parentSchema.BilledHistory.TableName
                    End Get
                End Property
                Public ReadOnly Property InnerBilledHistoryName As String
                    Get
                        Return InnerQueryPrefix & _parentSchema.BilledHistory.TableName
                    End Get
                End Property

            End Class
        End Class

        Public Const InnerQueryPrefix As String = "Inner"
        Public Const OuterQueryPrefix As String = "Outer"
        Public Const ResultSuffix As String = "Result"
#End Region

    End Class
End Class
End Namespace

' Defines the BillingAccountFutureStatus view, which yields, for each billing account with pending
' requests, the AccountStatusManagement row of its earliest status request not yet applied.
' CreateViewSelectQueryText produces the view's SQL. ViewFields, DataFields and ViewFieldItem
' share one lazily filled field cache built from the AccountStatusManagement schema, and Fn turns
' a field into its stored name, optionally prefixed with the view name.
Imports System.Text
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Public Class BillingAccountFutureStatus
        Implements IClsDatabaseView, IClsDataDefinition

        Public Const ViewNameShared As String = "BillingAccountFutureStatus"


        Private m_DbFields As DBFieldCollection

        ''' <summary>
        ''' Registers the action class names BillingAccount and BillingReportTemplate in this view's
        ''' metadata.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New Meta.DBSchema.MetaSchemaProperties
            props.ActionClass.Add("BillingAccount")
            props.ActionClass.Add("BillingReportTemplate")
            Return props
        End Function
        ''' <summary>
        ''' ViewFieldItem looks fields up by these member names, so each one resolves only if the
        ''' AccountStatusManagement field collection holds a field of that name.
        ''' </summary>
        Enum Fields
            'Row index fields
            GUID
            GUID2
            BillingAccountGUID
            Status
            Date_Requested
            AccountStatusChangeTypeGUID
            Date_Applied
            UserGUID
            Time_Requested

        End Enum


        ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                ' The inner query groups unapplied rows by account, and for each group a
                ' correlated subquery over the same table, aliased ASM, returns the GUID of the
                ' row whose Date_Requested equals the group's minimum. Unqualified names inside
                ' that subquery bind to ASM, and table-qualified ones bind to the grouped copy. If
                ' two pending requests share the earliest date, TOP (1) without ORDER BY may
                ' return either.
                Dim fm As New AccountStatusManagement
                Dim str As New StringBuilder(1500)
                str.Append("SELECT * FROM (")
                str.Append("SELECT ( SELECT TOP (1) GUID ")
                str.Append("FROM " & fm.TableName & " AS ASM ")
                str.Append("WHERE (" & fm.Fn(AccountStatusManagement.Fields.BillingAccountGUID))
                str.Append("=" & fm.Fn(AccountStatusManagement.Fields.BillingAccountGUID, True))
                str.Append([AND] & fm.Fn(AccountStatusManagement.Fields.Date_Requested))
                str.Append("= MIN(")
                str.Append(fm.Fn(AccountStatusManagement.Fields.Date_Requested, True))
                str.Append(")")
                str.Append([AND] & fm.Fn(AccountStatusManagement.Fields.Date_Applied) & " IS NULL ))")

                str.Append(" AS GUID1 ")
                str.Append(FROM & fm.TableName)
                str.Append(" WHERE (" & fm.Fn(AccountStatusManagement.Fields.Date_Applied) & " IS NULL )")
                str.Append(GROUPBY & fm.Fn(AccountStatusManagement.Fields.BillingAccountGUID) & ")")

                str.Append(" AS InnerStatus ")

                ' Joining back on GUID1 expands each chosen GUID into its full row, so SELECT *
                ' returns GUID1 followed by every AccountStatusManagement column.
                str.Append(INNERJOIN)
                str.Append(fm.TableName & [ON])
                str.Append(" InnerStatus.GUID1 = " & fm.Fn(AccountStatusManagement.Fields.GUID, True))

                Return str.ToString

            End Get
        End Property
        ''' <summary>
        ''' Reuses AccountStatusManagement's field collection and sets only the first field's
        ''' TableName to this view's name.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim statusSchema As New AccountStatusManagement
            Dim fieldCollection As DBFieldCollection = statusSchema.DBFields
            fieldCollection(0).TableName = Me.ViewName
            Return fieldCollection
        End Function

        ReadOnly Property ViewFields As DBFieldCollection Implements IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()

                End If
                Return m_DbFields
            End Get
        End Property


        ''' <summary>
        ''' Fills the shared cache through ViewFields when it is empty, so whichever of ViewFields,
        ''' DataFields or this property runs first builds it.
        ''' </summary>
        ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = Me.ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                ' Uses the field's PermName rather than the member name.
                Dim fieldName As String = Me.ViewFieldItem(WhichField).PermName
                If IncludeTableInName Then fieldName = Me.ViewName & "." & fieldName
                Return fieldName
            End Get
        End Property
        ReadOnly Property ViewName As String Implements IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        Public ReadOnly Property DataFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields

            End Get
        End Property

        Public ReadOnly Property TableOrViewName As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class


End Class
End Namespace

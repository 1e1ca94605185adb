' Defines a view that gives, for each billing account, the status row from account status
' management with the most recent non-null Date_Applied. The inner query numbers each account's
' applied rows by ROW_NUMBER, newest first, and the outer query keeps only row 1 and renames
' BillingAccountGUID to GUID. GetFields prepares the three columns without table prefixes, because
' the outer select names them only by their bare view names, and ViewFields caches them in
' m_DbFields.
Imports System.Text
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View


        Partial Public Class BillingAccountStatusByMostRecentDateApplied
            Implements IClsDatabaseView, Utilities.IClsDataDefinition
            ''' <summary>
            ''' Returns fresh metadata listing BillingAccount then BilledAssignmentAccount as action
            ''' classes.
            ''' </summary>
            Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim MetaProperties As New Meta.DBSchema.MetaSchemaProperties

                MetaProperties.ActionClass.Add("BillingAccount")
                MetaProperties.ActionClass.Add("BilledAssignmentAccount")
                Return MetaProperties
            End Function

            ''' <summary>
            ''' Builds the inner query's column list: the account GUID under the view name GUID,
            ''' then Status and Date_Applied under their own names.
            ''' </summary>
            Private Function GetFields As Utilities.DBFieldCollection
                Dim schAccountStatusManagement As New AccountStatusManagement
                Dim fieldList As New Utilities.DBFieldCollection

                'Required Fields
                With fieldList
                    Dim fieldGuid As Utilities.DBField = schAccountStatusManagement(AccountStatusManagement.Fields.BillingAccountGUID)
                    ' Renaming here makes the inner column match the GUID that the outer select
                    ' list asks for.
                    fieldGuid.NameInView = Fn(Fields.GUID)
                    .Add(fieldGuid)
                    .Add(schAccountStatusManagement(AccountStatusManagement.Fields.Status))
                    .Add(schAccountStatusManagement(AccountStatusManagement.Fields.Date_Applied))
                End With

                'Turn off Column prefixing when building the query text
                For Each field As Utilities.DBField In fieldList
                    ' Without this, the inner select list would carry table prefixes, which the
                    ' outer select's bare names would not match.
                    field.IncludeTableNameWhenBuildingTextForDbView = False
                Next

                Return fieldList

            End Function

            ''' <summary>
            ''' Example: an account with rows applied at three different times and one row with a
            ''' null Date_Applied loses the null row to the inner WHERE, numbers the other three 1
            ''' to 3 from newest, and returns only the newest. Rows tied on Date_Applied get
            ''' distinct numbers in no set order.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    'Row_number to agregate status package's on the billing account from Account status management
                    Dim sb As New StringBuilder(1024)
                    Dim schBillingAccountStatusManagement As New AccountStatusManagement

                    sb.Append([SELECT])
                    sb.Append(Fn(Fields.GUID))
                    sb.Append(",")
                    sb.Append(Fn(Fields.Status))
                    sb.Append(",")
                    sb.Append(Fn(Fields.Date_Applied))

                    sb.Append(FROM)
                    sb.Append("(")
                    ' The inner select list comes from ViewFields, and the ROW_NUMBER column
                    ' follows after the comma.
                    sb.Append(CreateSelectClause(ViewFields, databaseType, , , False))
                    sb.Append(",")
                    sb.Append("ROW_NUMBER() OVER (PARTITION BY ")
                    sb.Append(schBillingAccountStatusManagement.Fn(AccountStatusManagement.Fields.BillingAccountGUID))
                    sb.Append(ORDERBY)
                    ' Ordering uses the bare Date_Applied name, which equals the source column
                    ' name because that field was not renamed.
                    sb.Append(Fn(Fields.Date_Applied))
                    sb.Append(" DESC) AS ")
                    sb.Append("RowNumber")
                    sb.Append(FROM)
                    sb.Append(schBillingAccountStatusManagement.TableName)
                    sb.Append(WHERE)
                    sb.Append(schBillingAccountStatusManagement.Fn(AccountStatusManagement.Fields.Date_Applied))
                    ' The derived table must be aliased for the outer WHERE to filter on its
                    ' RowNumber column.
                    sb.Append(" IS NOT NULL) AS InnerQuery")
                    sb.Append(WHERE)
                    ' Keeping RowNumber 1 leaves exactly one row per account partition.
                    sb.Append(ADOMod.SQLExpr("RowNumber", "=", "1", GetType(Integer)))

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName it prefixes the fixed class name and calls itself once without
            ''' the flag, e.g. Fields.Status gives
            ''' "BillingAccountStatusByMostRecentDateApplied.Status".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return String.Concat("BillingAccountStatusByMostRecentDateApplied", ".", Me.Fn(whichField))
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Built once per instance, on first read, through GetFields.
            ''' </summary>
            ReadOnly Property ViewFields As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            Public ReadOnly Property ViewFieldItem(ByVal whichField As BillingAccountStatusByMostRecentDateApplied.Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' These names are the view's column names and the collection keys; the outer select
            ''' and Fn depend on them matching.
            ''' </summary>
            Public Enum Fields
                GUID
                Status
                Date_Applied
            End Enum
        End Class
    End Class
End Namespace

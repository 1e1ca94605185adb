' Combines the three account-consolidation branch views into one list. The select text reads each
' branch view by name, joins the results with UNION and carries the Precedence column through. Its
' column list is taken from AccountByTCOAndSubscriber, so every branch is queried with the same
' column names in the same order. DependentViews reports the three branch views this view reads
' from.
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
	Public Class AccountConsolidatedList
        Inherits BaseAccountConsolidation
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

        ''' <summary>
        ''' Names Subscribers and BillingAccount as the action classes, in that order.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties

            metaProperties.ActionClass.Add("Subscribers")
            metaProperties.ActionClass.Add("BillingAccount")

            Return metaProperties
        End Function


        ''' <summary>
        ''' The branches are queried in the order subscriber, organization, direct, and each part is
        ''' a plain SELECT from the named view.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim acctTCOAndSubscriber As New AccountByTCOAndSubscriber
                Dim acctTCOOrg As New AccountByTCOOrgAssoc
                Dim acctTCODirect As New AccountByTCODirectAssoc
                Dim strSQL As New System.Text.StringBuilder

                CreateSelectQueryFromBase(strSQL, acctTCOAndSubscriber)
                strSQL.Append(UNION)
                CreateSelectQueryFromBase(strSQL, acctTCOOrg)
                strSQL.Append(UNION)
                CreateSelectQueryFromBase(strSQL, acctTCODirect)

                Return strSQL.ToString

            End Get
        End Property

        ''' <summary>
        ''' Writes SELECT col1,col2,...,Precedence FROM viewName, using this view's own column names
        ''' for every branch, so each branch view has to expose columns under those names. The flag
        ''' makes sure commas appear only between columns and not before the first one.
        ''' </summary>
        Private Sub CreateSelectQueryFromBase(ByVal str As System.Text.StringBuilder, ByVal schBaseView As BaseAccountConsolidation)
            str.Append("SELECT ")
            Dim blnHasSelectFieldAlready As Boolean = False
            For Each field As DBField In ViewFields
                    If blnHasSelectFieldAlready Then str.Append(",")
                    str.Append(field.NameInView)
                    blnHasSelectFieldAlready = True
                Next
                str.Append(",")
                str.Append("Precedence")
                str.Append(FROM)
            str.Append(schBaseView.ViewName)
        End Sub

        ''' <summary>
        ''' Reuses AccountByTCOAndSubscriber's field list after passing that view through
        ''' UpdateDbFieldsToReferenceCurrentTable, then changes the table name of the first field.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            Dim accountByTco As New AccountByTCOAndSubscriber
            Utility.UpdateDbFieldsToReferenceCurrentTable(New Unique.Utilities.IClsDataDefinition() {accountByTco})

            accountByTco.ViewFields(0).TableName = GetType(View.AccountByTCOOrgAssoc).Name

            Return accountByTco.ViewFields

        End Function

        ''' <summary>
        ''' Built lazily from GetFields on first use, then returned from the cache.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If Me.m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.BaseAccountConsolidation.Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

#Region "Overrides"
        Public Overrides ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
#End Region
        ''' <summary>
        ''' Lists the three branch views whose names the union select reads from, so they need to
        ''' exist when this view is created.
        ''' </summary>
        Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim views As New System.Collections.Generic.List(Of IClsDatabaseView)

            views.Add(New AccountByTCOAndSubscriber)
            views.Add(New AccountByTCOOrgAssoc)
            views.Add(New AccountByTCODirectAssoc)

            Return views
        End Function

    End Class
End Class
End Namespace

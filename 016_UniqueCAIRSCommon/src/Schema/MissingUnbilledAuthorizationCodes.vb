' Defines a view that lists, per site, the authorization codes that appear on call records whose
' extension has not been updated but that have no entry in the authorization code table.
' CreateViewSelectQueryText writes the SQL: an inner summary groups and counts call records by
' site and code, and an outer left join to the authorization code table keeps only the summary
' rows with no match. ViewFields describes the three result columns, whose names are the Fields
' enum texts used as aliases in that SQL. The field list is built once and kept in m_DbFields.
Imports System.Text
Imports Unique.CUtil
Imports Unique.Meta
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View
        Partial Public Class MissingUnbilledAuthorizationCodes
            Implements IClsDatabaseView, IClsDataDefinition


            ''' <summary>
            ''' Registers "ActiveCalls" as the only action class for this view.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MetaProperties As New DBSchema.MetaSchemaProperties
                MetaProperties.ActionClass.Add("ActiveCalls")
                Return MetaProperties
            End Function

            ''' <summary>
            ''' Example: if code 1234 appears on three call records at one site with
            ''' Extension_Updated null or 0, the summary yields one row with CountData 3, and that
            ''' row survives only when no authorization code row has Authorization_Code 1234.
            ''' </summary>
            ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim crd = New CallRecord
                    Dim acd = New AuthorizationCode

                    ' these are used several places so define once.
                    Dim srccodefield As String
                    Dim srcsiteguidfield As String
                    Dim srcextensupdatedfield As String

                    ' These come from Fn without the qualifying flag, so they are bare column
                    ' names; the outer select reaches them as columns of the CallRecordSummary
                    ' derived table.
                    srccodefield = crd.Fn(CallRecord.Fields.Auth_Code)
                    srcsiteguidfield = crd.Fn(CallRecord.Fields.SiteGUID)
                    srcextensupdatedfield = crd.Fn(CallRecord.Fields.Extension_Updated)

                    ' Initial view sql script.
                    ' Simple outer join of callrecord table to unbilled summary
                    ' to get unverified callrecord data which has no matching
                    ' assignment.(Need to join on site as well)


                    Dim SB = New StringBuilder(1500)

                    SB.Append("SELECT ")

                    ' Output aliases are the Fields enum texts, matching the field names declared
                    ' in GetFields.
                    SB.Append("CallRecordSummary.CountData as " & Fields.Total_Count.ToString & ", ")  ' Total_Count
                    SB.Append("CallRecordSummary." & srcsiteguidfield & " as " & Fields.SiteGUID.ToString & ", ")  ' SiteGUID 
                    SB.Append("CallRecordSummary." & srccodefield & " as " & Fields.Authorization_Code.ToString)

                    SB.Append(FROM)  ' From 
                    SB.Append("(")
                    SB.Append("SELECT ")
                    SB.Append("COUNT(" & srccodefield & ") AS CountData, ")

                    SB.Append(srcsiteguidfield & ", " & srccodefield)
                    SB.Append(FROM)
                    SB.Append(crd.TableName)
                    SB.Append(WHERE)
                    ' Only records whose Extension_Updated is NULL or 0 are counted; any other
                    ' value excludes the record.
                    SB.Append("(" & srcextensupdatedfield & " IS NULL OR ")
                    SB.Append(srcextensupdatedfield & " = 0 ) AND ")
                    SB.Append("(" & srccodefield & " IS NOT NULL)")
                    SB.Append(GROUPBY & srcsiteguidfield & ", " & srccodefield)
                    ' HAVING drops codes that are empty or only leading spaces, such as "   ",
                    ' which trim to '' and would otherwise be grouped as a code.
                    SB.Append(" HAVING (LTRIM(" & srccodefield & ") <> '')")
                    SB.Append(") AS CallRecordSummary")
                    ' Left join followed by the GUID IS NULL test keeps only the summary rows for
                    ' which no authorization code row matched.
                    SB.Append(" LEFT OUTER JOIN " & acd.TableName & [ON])
                    SB.Append("CallRecordSummary." & srccodefield & EQUAL & acd.Fn(AuthorizationCode.Fields.Authorization_Code, True))
                    SB.Append(WHERE) ' only want codes which have NO code in auth code
                    SB.Append(acd.Fn(AuthorizationCode.Fields.GUID) & " IS NULL")

                    Return SB.ToString

                End Get
            End Property
            ''' <summary>
            ''' Returns the enum member text, which is also the column name this view exposes.
            ''' </summary>
            ReadOnly Property Fn(whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Built on first use and then reused from m_DbFields.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Lazily filled cache of the three view columns; GetFields also assigns it directly.
            ''' </summary>
            Private m_DbFields As Utilities.DBFieldCollection
            Private Function GetFields() As Utilities.DBFieldCollection
                m_DbFields = New Utilities.DBFieldCollection

                ' In grid visible order
                m_DbFields.Add(New DBField("", Fields.Authorization_Code.ToString, Fields.Authorization_Code.ToString, GetType(String)))
                ' SiteGUID carries the Site GUID relationship, unlike the other two columns.
                m_DbFields.Add(New DBField("", Fields.SiteGUID.ToString, Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))
                m_DbFields.Add(New DBField("", Fields.Total_Count.ToString, Fields.Total_Count.ToString, GetType(Integer)))

                Return m_DbFields
            End Function

            ReadOnly Property ViewFieldItem(whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Member names become both SQL aliases and field names, so renaming one changes the
            ''' view's column names.
            ''' </summary>
            Public Enum Fields
                Total_Count
                SiteGUID
                Authorization_Code
            End Enum
        End Class
     
    End Class
End Namespace

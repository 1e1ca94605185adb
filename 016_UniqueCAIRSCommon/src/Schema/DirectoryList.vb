' Defines the directory list view, whose rows are built around each directory line on a set button
' together with set, site, number plan, subscriber, cross connect, building, organization, billing
' and primary number details. Fn resolves a column to its NameInView through ViewFieldItem, which
' relies on ViewFields caching the field list on first use. CreateViewSelectQueryText writes most
' columns straight from ViewFields. It computes four of them (hunt member, hunt primary, speed
' dial group and official) as CASE expressions appended after the loop, then builds the join chain
' outward from SetButton.
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.ErrorHandling
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Schema.View
Imports System.Text
Imports Unique.Cairs.Common.Schema.[Structure]

Namespace Schema

    Partial Public Class View


        Partial Public Class DirectoryList
            Implements IClsDatabaseView, IClsDataDefinition

            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ThisTableDef = New Unique.Meta.DBSchema.MetaSchemaProperties
                ThisTableDef.ActionClass.Add("SetManagement")
                Return ThisTableDef
            End Function


            ''' <summary>
            ''' This is the default property, so indexing an instance by a Fields value returns the
            ''' column's NameInView, with ViewName and a dot in front when IncludeTableInName is
            ''' True.
            ''' </summary>
            Default Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim result As String = ViewFieldItem(WhichField).NameInView
                    If IncludeTableInName Then result = ViewName & "." & result
                    Return result
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' ViewFields fills m_DbFields on first use. The lookup is by the enum's name.
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property


            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim Sm As New SetMain
                    Dim Npl As New NumberPlanListing
                    Dim Dl As New DirectoryLine
                    Dim Site As New Site
                    Dim Building As New Building
                    Dim Od As New OrgData
                    Dim View_Connectivity As New Connectivity
                    Dim Dlp As New DirectoryLineProperties
                    Dim Setb As New SetButton
                    Dim Asm As New Assignment
                    Dim Smain As New SubscriberMain
                    Dim Ba As New BillingAccount
                    Dim Avs As New AccountLastStatus
                    Dim Cc As New CrossConnect
                    Dim Pn = New PrimaryNumberOnSet


                    Dim Results As New StringBuilder(2500)
                    Results.Append("SELECT ")
                    ' IsFirst starts False and turns True after a column is written, so every
                    ' column after the first is preceded by a comma: columns A then B give 'A,B'.
                    Dim IsFirst As Boolean
                    For Each field As Unique.Utilities.DBField In ViewFields
                        ' These four columns are left out of the loop because each is appended
                        ' below as a computed CASE column.
                        If field.NameInView = DirectoryList.Fields.IsMultiLineHuntPrimary.ToString Then

                        Else
                            If field.NameInView = DirectoryList.Fields.IsMultiLineHuntMember.ToString Then 'This dynamically produced in alternate query.
                                Continue For
                            End If
                            If field.NameInView = DirectoryList.Fields.IsSpeedDialGroup.ToString Then 'This dynamically produced in alternate query.
                                Continue For
                            End If
                            If field.NameInView = DirectoryList.Fields.Official.ToString Then 'This dynamically produced in alternate query.
                                Continue For
                            End If
                            If IsFirst Then Results.Append(",")
                            ' Account_Status is 0 when a billing account number exists but
                            ' AccountLastStatus has no status for it. Otherwise it is that status,
                            ' which is NULL when no billing account joined.
                            If field.NameInView = DirectoryList.Fields.Account_Status.ToString Then
                                Results.Append("CASE WHEN " & Avs.Fn(AccountLastStatus.Fields.Status, True) & " IS NULL  AND ")
                                Results.Append(Ba.Fn(BillingAccount.Fields.Account_Number, True) & " IS NOT NULL THEN 0 ELSE ")
                                Results.Append(Avs.Fn(AccountLastStatus.Fields.Status, True) & " END AS " & DirectoryList.Fields.Account_Status.ToString())
                            Else
                                Results.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            End If
                            IsFirst = True

                        End If
                    Next

                    ' Every column appended after the loop begins with a comma, so the loop must
                    ' have written at least one column first.
                    Dim shgm As New SwitchHuntGroupMember
                    Dim spgm As New SpeedDialGroup
                    Dim shg As New SwitchHuntGroup

                    ' Each of the next three CASE columns runs a TOP 1 subquery keyed on the
                    ' current directory line's GUID. It yields the string 'true' when the first
                    ' matching row's selected value is not NULL, otherwise 'false'; a line with no
                    ' SwitchHuntGroupMember row gets 'false'.
                    Results.Append(", CASE WHEN (SELECT TOP 1 " & shgm.Fn(SwitchHuntGroupMember.Fields.Position) & FROM & shgm.TableName)
                    Results.Append(WHERE & Dl.Fn(DirectoryLine.Fields.GUID, True) & "=" & shgm.Fn(SwitchHuntGroupMember.Fields.Member, True))
                    Results.Append(") IS NULL THEN 'false' ELSE 'true' END AS " & DirectoryList.Fields.IsMultiLineHuntMember.ToString)

                    ' A line counts as hunt primary when some SwitchHuntGroup names its GUID as
                    ' Pilot_Member.
                    Results.Append(", CASE WHEN (SELECT TOP 1 " & shg.Fn(SwitchHuntGroup.Fields.Pilot_Member) & FROM & shg.TableName)
                    Results.Append(WHERE & Dl.Fn(DirectoryLine.Fields.GUID, True) & "=" & shg.Fn(SwitchHuntGroup.Fields.Pilot_Member, True))
                    Results.Append(") IS NULL THEN 'false' ELSE 'true' END AS " & DirectoryList.Fields.IsMultiLineHuntPrimary.ToString)

                    Results.Append(", CASE WHEN (SELECT TOP 1 " & spgm.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True) & FROM & spgm.TableName)
                    Results.Append(WHERE & Dl.Fn(DirectoryLine.Fields.GUID, True) & "=" & spgm.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))
                    Results.Append(") IS NULL THEN 'false' ELSE 'true' END AS " & DirectoryList.Fields.IsSpeedDialGroup.ToString)

                    ' The enum values are concatenated into the SQL as literals. An Account_Type
                    ' matching neither value, or no billing account at all, gives NULL.
                    Results.Append(", CASE WHEN " & Ba.Fn(BillingAccount.Fields.Account_Type, True) & EQUAL & BillingAccount.Account_Type.Unofficial & " THEN 'Unofficial' ")

                    Results.Append(" WHEN " & Ba.Fn(BillingAccount.Fields.Account_Type, True) & EQUAL & BillingAccount.Account_Type.Official & " THEN 'Official' ")

                    Results.Append("ELSE NULL END AS " & DirectoryList.Fields.Official.ToString)

                    Results.Append(FROM)

                    ' SetButton opens the FROM list, and the True flag is passed only on this
                    ' first join. SetMain and Assignment are then inner-joined, so only buttons on
                    ' a set with an assignment appear.
                    Results.Append(SQLInnerJoin(Setb.TableName, Setb.Fn(SetButton.Fields.SetGUID), Sm.TableName, Sm.Fn(SetMain.Fields.GUID), True))
                    Results.Append(SQLInnerJoin(Sm.TableName, Sm.Fn(SetMain.Fields.GUID), Asm.TableName, Asm.Fn(Assignment.Fields.SetGUID), False))
                    ' Nested join: the first ON pairs DirectoryLine with DirectoryLineProperties,
                    ' and the second attaches that pair to SetButton by the line's SetButtonGUID.
                    ' A button without a directory line or line properties therefore yields no
                    ' row.
                    Results.Append(INNERJOIN & Dlp.TableName)
                    Results.Append(INNERJOIN & Dl.TableName & [ON])
                    Results.Append(Dlp.Fn(DirectoryLineProperties.Fields.GUID, True) & EQUAL & Dl.Fn(DirectoryLine.Fields.DirLinePropsGUID, True) & [ON])
                    Results.Append(Setb.Fn(SetButton.Fields.GUID, True) & EQUAL & Dl.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                    ' Number plan listing and site are inner joins too, so a row also needs both.
                    Results.Append(INNERJOIN & Npl.TableName & [ON])
                    Results.Append(Dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL & Npl.Fn(NumberPlanListing.Fields.GUID, True))
                    Results.Append(INNERJOIN & Site.TableName & [ON])
                    Results.Append(Sm.Fn(SetMain.Fields.SiteGUID, True) & EQUAL & Site.Fn(Site.Fields.GUID, True))
                    ' The remaining joins are outer joins. Building hangs off CrossConnect, so its
                    ' columns are NULL whenever the assignment has no cross connect.
                    Results.Append(" LEFT OUTER JOIN " & Smain.TableName & [ON])
                    Results.Append(Sm.Fn(SetMain.Fields.SubscriberGUID, True) & EQUAL & Smain.Fn(SubscriberMain.Fields.GUID, True))
                    Results.Append(" LEFT OUTER JOIN " & Cc.TableName & [ON])
                    Results.Append(Asm.Fn(Assignment.Fields.GUID, True) & EQUAL & Cc.Fn(CrossConnect.Fields.AssignmentGUID, True))
                    Results.Append(" LEFT OUTER JOIN " & Building.TableName & [ON])
                    Results.Append(Cc.Fn(CrossConnect.Fields.BuildingGUID, True) & EQUAL & Building.Fn(Building.Fields.GUID, True))
                    Results.Append(" LEFT OUTER JOIN " & Od.TableName & [ON])
                    Results.Append(Sm.Fn(SetMain.Fields.OrganizationGUID, True) & EQUAL & Od.Fn(OrgData.Fields.GUID, True))

                    Dim BilledAssignmentSetMainAssoc As New BilledAssignmentSetMainAssoc
                    Dim BilledAssignment As New BilledAssignment
                    Dim BilledAssignmentAccounts As New BilledAssignmentAccounts

                    ' Billing data is reached through the chain SetMain,
                    ' BilledAssignmentSetMainAssoc, BilledAssignment, BilledAssignmentAccounts,
                    ' BillingAccount, AccountLastStatus. Each step is a left join, so a set with
                    ' no billing link still appears with NULL billing columns, and a billed
                    ' assignment with two accounts yields two rows per line.
                    Results.Append(SQLLeftOuterJoin(Sm.TableName, Sm.Fn(SetMain.Fields.GUID), BilledAssignmentSetMainAssoc.TableName, BilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID)))
                    Results.Append(SQLLeftOuterJoin(BilledAssignmentSetMainAssoc.TableName, BilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID), BilledAssignment.TableName, BilledAssignment.Fn(BilledAssignment.Fields.GUID)))
                    Results.Append(SQLLeftOuterJoin(BilledAssignment.TableName, BilledAssignment.Fn(BilledAssignment.Fields.GUID), BilledAssignmentAccounts.TableName, BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID)))
                    Results.Append(SQLLeftOuterJoin(BilledAssignmentAccounts.TableName, BilledAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID), Ba.TableName, Ba.Fn(BillingAccount.Fields.GUID)))
                    Results.Append(SQLLeftOuterJoin(Ba.TableName, Ba.Fn(BillingAccount.Fields.GUID), Avs.ViewName, Avs.Fn(AccountLastStatus.Fields.GUID)))

                    ' PrimaryNumberOnSet is matched on the set's GUID and may be absent, leaving
                    ' its columns NULL.
                    Results.Append(SQLLeftOuterJoin(Sm.TableName, Sm.Fn(SetMain.Fields.GUID), Pn.ViewName, Pn.Fn(PrimaryNumberOnSet.Fields.GUID)))

                    Return Results.ToString()
                End Get

            End Property

            ''' <summary>
            ''' Field list created on the first read of ViewFields and reused by ViewFieldItem and
            ''' Fn.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

        End Class

    End Class

End Namespace

' Builds the SQL SELECT text for the DirectoryUnofficial view and exposes the field list that text
' is built from. The query starts at set buttons and inner-joins sets, assignments, directory
' lines, number plan listings and sites, then left-joins subscriber, connectivity, building,
' organization and the billed-assignment chain down to billing accounts and their last status.
' Four flag columns are computed with CASE expressions rather than read from a table.
' CreateViewSelectQueryText reads ViewFields, so the first call also fills the cached field
' collection.
Imports Unique.CUtil.Data
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod
Imports Unique.Utilities.Data

Namespace Schema
    Partial Class View
        Partial Public Class DirectoryUnofficial
            Implements IClsDatabaseView, IClsDataDefinition
#Region "View"

            ''' <summary>
            ''' Returns the full SELECT as one string: the plain view columns first, then the four
            ''' computed columns, then the FROM/JOIN chain and the WHERE filter. Each call rebuilds
            ''' the text from scratch.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are only used to supply table names, view names and column
                    ' references for the SQL text.
                    Dim telSet As New SetMain
                    Dim numbPlanList As New NumberPlanListing
                    Dim dirLine As New DirectoryLine
                    Dim aSite As New Site
                    Dim build As New Building
                    Dim org As New OrgData
                    Dim connect As New Connectivity
                    Dim dirLineProp As New DirectoryLineProperties
                    Dim setButt As New SetButton
                    Dim assign As New Assignment
                    Dim subMain As New SubscriberMain
                    Dim blAccount As New BillingAccount
                    Dim lastStatus As New AccountLastStatus
                    Dim setMainAssoc As New BilledAssignmentSetMainAssoc
                    Dim blAssignment As New BilledAssignment
                    Dim blAssignmentAccounts As New BilledAssignmentAccounts

                    Dim dbFld As DBField

                    ' Puts a comma before every selected column except the first, so the list
                    ' never starts with a separator.
                    Dim first As Boolean = True
                    With New System.Text.StringBuilder(1500)
                        .Append("SELECT ")
                        For Each dbFld In ViewFields
                            ' These four names are produced later by CASE expressions under the
                            ' same aliases, so selecting them here as plain columns would repeat
                            ' those column names in the result.
                            If dbFld.NameInView = DirectoryUnofficial.Fields.IsMultiLineHuntPrimary.ToString() Then
                                'do nothing
                            ElseIf dbFld.NameInView = DirectoryUnofficial.Fields.IsMultiLineHuntMember.ToString() Then
                                'do nothing
                            ElseIf dbFld.NameInView = DirectoryUnofficial.Fields.IsSpeedDialGroup.ToString() Then
                                'do nothing
                            ElseIf dbFld.NameInView = DirectoryUnofficial.Fields.Official.ToString() Then
                                'do nothing
                            Else
                                If first Then
                                Else
                                    .Append(",")
                                End If
                                .Append(dbFld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                                first = False
                            End If

                        Next

                        Dim aSwitchHuntGroupMember As New SwitchHuntGroupMember()
                        Dim aSpeedDialGroup As New SpeedDialGroup()
                        Dim aSwitchHuntGroup As New SwitchHuntGroup()

                        ' The correlated subquery returns no row when the directory line is not
                        ' listed as a hunt group member, so IS NULL maps that case to 'false'. A
                        ' line whose GUID appears in the member column gets 'true', unless that
                        ' row's Position is NULL, which also reads as 'false'.
                        .Append(", CASE WHEN (SELECT " & aSwitchHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.Position, False) & FROM & aSwitchHuntGroupMember.TableName)
                        .Append(WHERE & dirLine.Fn(DirectoryLine.Fields.GUID, True) & "=" & aSwitchHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.Member, True))
                        .Append(") IS NULL THEN 'false' ELSE 'true' END AS " & DirectoryUnofficial.Fields.IsMultiLineHuntMember.ToString())

                        ' Same pattern against the hunt group's pilot member column: 'true' only
                        ' when this directory line is the pilot of some hunt group.
                        .Append(", CASE WHEN (SELECT " & aSwitchHuntGroup.Fn(SwitchHuntGroup.Fields.Pilot_Member, False) & FROM & aSwitchHuntGroup.TableName)
                        .Append(WHERE & dirLine.Fn(DirectoryLine.Fields.GUID, True) & "=" & aSwitchHuntGroup.Fn(SwitchHuntGroup.Fields.Pilot_Member, True))
                        .Append(") IS NULL THEN 'false' ELSE 'true' END AS " & DirectoryUnofficial.Fields.IsMultiLineHuntPrimary.ToString())

                        ' 'true' when a speed dial group row refers to this directory line,
                        ' otherwise 'false'.
                        .Append(", CASE WHEN (SELECT " & aSpeedDialGroup.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True) & FROM & aSpeedDialGroup.TableName)
                        .Append(WHERE & dirLine.Fn(DirectoryLine.Fields.GUID, True) & "=" & aSpeedDialGroup.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))
                        .Append(") IS NULL THEN 'false' ELSE 'true' END AS " & DirectoryUnofficial.Fields.IsSpeedDialGroup.ToString())

                        ' CStr on the enum emits its numeric value, so the comparison is against a
                        ' number literal. Account types other than these two yield NULL.
                        .Append(", CASE WHEN " + blAccount.Fn(BillingAccount.Fields.Account_Type, True) + EQUAL + CStr(BillingAccount.Account_Type.Unofficial) + " THEN 'Unofficial' ")
                        .Append(" WHEN " + blAccount.Fn(BillingAccount.Fields.Account_Type, True) + EQUAL + CStr(BillingAccount.Account_Type.Official) + " THEN 'Official' ")
                        .Append("ELSE NULL END AS " + DirectoryUnofficial.Fields.Official.ToString())

                        ' Inner joins from here to the site join mean a row appears only when the
                        ' set button has a set, an assignment, a directory line with its
                        ' properties, a number plan listing and a site.
                        .Append(FROM)
                        .Append(setButt.TableName)
                        .Append(INNERJOIN)
                        .Append(telSet.TableName)
                        .Append([ON])
                        .Append(setButt.Fn(SetButton.Fields.SetGUID, True))
                        .Append(EQUAL)
                        .Append(telSet.Fn(SetMain.Fields.GUID, True))

                        .Append(INNERJOIN)
                        .Append(assign.TableName)
                        .Append([ON])
                        .Append(telSet.Fn(SetMain.Fields.GUID, True))
                        .Append(EQUAL)
                        .Append(assign.Fn(Assignment.Fields.SetGUID, True))

                        ' Nested join form: the properties table joins the directory line first
                        ' (first ON), and that pair then joins the set button through the second
                        ' ON.
                        .Append(INNERJOIN)
                        .Append(dirLineProp.TableName)
                        .Append(INNERJOIN)
                        .Append(dirLine.TableName)
                        .Append([ON])
                        .Append(dirLineProp.Fn(DirectoryLineProperties.Fields.GUID, True))
                        .Append(EQUAL)
                        .Append(dirLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))

                        .Append([ON])
                        .Append(setButt.Fn(SetButton.Fields.GUID, True))
                        .Append(EQUAL)
                        .Append(dirLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))

                        .Append(INNERJOIN)
                        .Append(numbPlanList.TableName)
                        .Append([ON])
                        .Append(dirLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
                        .Append(EQUAL)
                        .Append(numbPlanList.Fn(NumberPlanListing.Fields.GUID, True))

                        .Append(INNERJOIN)
                        .Append(aSite.TableName)
                        .Append([ON])
                        .Append(telSet.Fn(SetMain.Fields.SiteGUID, True))
                        .Append(EQUAL)
                        .Append(aSite.Fn(Site.Fields.GUID, True))

                        ' Left outer joins keep directory lines that have no subscriber,
                        ' connectivity, building or organization; those columns come back NULL.
                        .Append(" LEFT OUTER JOIN ")
                        .Append(subMain.TableName)
                        .Append([ON])
                        .Append(telSet.Fn(SetMain.Fields.SubscriberGUID, True))
                        .Append(EQUAL)
                        .Append(subMain.Fn(SubscriberMain.Fields.GUID, True))

                        .Append(" LEFT OUTER JOIN ")
                        ' Connectivity is joined as a view, so its columns are prefixed with
                        ' ViewName by hand.
                        .Append(connect.ViewName)
                        .Append([ON])
                        .Append(assign.Fn(Assignment.Fields.GUID, True))
                        .Append(EQUAL)
                        .Append(connect.ViewName + "." + connect.Fn(Connectivity.Fields.AssignmentGUID, False))

                        .Append(" LEFT OUTER JOIN ")
                        .Append(build.TableName)
                        .Append([ON])
                        .Append(connect.ViewName + "." + connect.Fn(Connectivity.Fields.BuildingGUID, False))
                        .Append(EQUAL)
                        .Append(build.Fn(Building.Fields.GUID, True))

                        .Append(" LEFT OUTER JOIN ")
                        .Append(org.TableName)
                        .Append([ON])
                        .Append(telSet.Fn(SetMain.Fields.OrganizationGUID, True))
                        .Append(EQUAL)
                        .Append(org.Fn(OrgData.Fields.GUID, True))

                        ' Walks set to association, to billed assignment, to billed assignment
                        ' accounts, to billing account, then to that account's last-status view;
                        ' each step depends on the table joined in the step before.
                        .Append(SQLLeftOuterJoin(telSet.TableName, telSet.Fn(SetMain.Fields.GUID, False), setMainAssoc.TableName, setMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID, False), False, Nothing))
                        .Append(SQLLeftOuterJoin(setMainAssoc.TableName, setMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, False), blAssignment.TableName, blAssignment.Fn(BilledAssignment.Fields.GUID, False), False, Nothing))
                        .Append(SQLLeftOuterJoin(blAssignment.TableName, blAssignment.Fn(BilledAssignment.Fields.GUID, False), blAssignmentAccounts.TableName, blAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), False, Nothing))
                        .Append(SQLLeftOuterJoin(blAssignmentAccounts.TableName, blAssignmentAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, False), blAccount.TableName, blAccount.Fn(BillingAccount.Fields.GUID, False), False, Nothing))

                        .Append(SQLLeftOuterJoin(blAccount.TableName, blAccount.Fn(BillingAccount.Fields.GUID, False), lastStatus.ViewName, lastStatus.Fn(AccountLastStatus.Fields.GUID, False), False, Nothing))
                        ' Keeps only rows whose billing account type equals the Unofficial value,
                        ' written as its numeric literal through CByte.
                        .Append(WHERE & blAccount.Fn(BillingAccount.Fields.Account_Type, True) & EQUAL & CByte(BillingAccount.Account_Type.Unofficial).ToString())
                        ' Keeps only directory lines whose primary directory line listing
                        ' reference is empty.
                        .Append([AND] & dirLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True) & " IS NULL")
                        Return .ToString()
                    End With
                End Get
            End Property


            ''' <summary>
            ''' Serves both the data definition field list and the view field list. GetFields runs
            ''' on the first read only; after that the same cached m_DbFields collection is
            ''' returned.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Unique.Utilities.DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get

                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()

                    End If
                    Return m_DbFields
                End Get

            End Property
#End Region
        End Class
    End Class

End Namespace

' Builds the SQL SELECT text behind the DirectoryOfficial database view and exposes the field list
' that the view publishes. The text walks the cached field list to emit ordinary columns and gives
' the account status column its own CASE rule. Four flag columns are skipped in that walk and
' appended after it, so they come last. Inner joins run from set buttons through sets, assignments
' and directory lines to number plan listings and sites; left joins then add subscriber,
' connectivity, building, organisation and a chain of billing tables ending at the account's last
' status, and a WHERE clause filters the rows.
Option Strict On
Imports Unique.Utilities

Namespace Schema
Partial Public Class View

    Partial Public Class DirectoryOfficial
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Returns the full SELECT statement for the given database type; each call rebuilds the
        ''' text from scratch, and each helper object is created only so its table name and
        ''' qualified field names can be spliced in.
        ''' </summary>
        Public Shadows ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                'Create new class data definitions for each of our tables we're going to join up.
                Dim sm As New SetMain
                Dim nrpGPP As New NumberPlanListing
                Dim dln As New DirectoryLine 'GUID
                Dim sitGPP As New Site
                Dim bld As New Building
                Dim org As New OrgData
                Dim con As New View.Connectivity
                Dim dlp As New DirectoryLineProperties
                Dim sb As New SetButton
                Dim asn As New Assignment
                Dim sm2 As New SubscriberMain
                Dim ba As New BillingAccount
                Dim als As New AccountLastStatus 'gt status and date latest yyyy-mm

                Dim blSetMainAssoc As New BilledAssignmentSetMainAssoc
                Dim blAssignment As New BilledAssignment
                Dim blAccounts As New BilledAssignmentAccounts

                Dim fld As DBField
                Dim atleastOne As Boolean = False
                ' 1500 is only an initial capacity; the builder grows if the statement is longer.
                Dim sb2 As New Text.StringBuilder(1500)

                sb2.Append("SELECT ")

                For Each fld In ViewFields
                    'order of fields is important here:
                    If fld.NameInView = View.DirectoryOfficial.Fields.IsMultiLineHuntPrimary.ToString Then
                        'do not list field in column
                        Continue For

                    ElseIf fld.NameInView = View.DirectoryOfficial.Fields.IsMultiLineHuntMember.ToString Then
                        'do not list field in column
                        Continue For

                    ElseIf fld.NameInView = View.DirectoryOfficial.Fields.IsSpeedDialGroup.ToString Then
                        'do not list field in column
                        Continue For

                    ElseIf fld.NameInView = View.DirectoryOfficial.Fields.Official.ToString Then
                        'do not list field in column
                        Continue For
                    End If

                    ' The comma goes before every emitted column except the first; skipped fields
                    ' never set the flag, so they leave no stray or doubled commas.
                    If atleastOne Then sb2.Append(",")

                    ' Example: no status row but an account number present gives 0; a status value
                    ' of 3 gives 3; no status and no account number falls to ELSE and yields NULL.
                    If fld.NameInView = View.DirectoryOfficial.Fields.Account_Status.ToString Then

                        'this is a special case:
                        'this lower query is done this way instead of using the DirectoryView
                        'because using the directory view would render the query quite slow.
                        'status display is restricted to only official lines.
                        sb2.Append("CASE WHEN " & als.Fn(View.AccountLastStatus.Fields.Status, True) & " IS NULL")
                        ' Both conditions must hold for the 0 substitute, so a line with no
                        ' billing account keeps a NULL status.
                        sb2.Append([AND])
                        sb2.Append(ba.Fn(BillingAccount.Fields.Account_Number, True) & " IS NOT NULL THEN 0 ")
                        sb2.Append("ELSE " & als.Fn(View.AccountLastStatus.Fields.Status, True) & " END AS ")
                        sb2.Append(View.DirectoryOfficial.Fields.Account_Status.ToString)

                    Else
                        'writes fields [tablename].[fieldname]
                        sb2.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If

                    ' Set only after a column is really written, so the next column gets its
                    ' leading comma.
                    atleastOne = True
                Next

                'build computed fields....

                Dim smg1 As New SwitchHuntGroupMember
                Dim sdg As New SpeedDialGroup
                Dim sm4 As New SwitchHuntGroup

                ' The column list is already non-empty here, so each computed column starts with
                ' its own comma. True when any SwitchHuntGroupMember row names this directory line
                ' as Member.
                sb2.Append(", CASE WHEN (SELECT " & smg1.Fn(SwitchHuntGroupMember.Fields.Position, False) & FROM & smg1.TableName)
                sb2.Append(WHERE & dln.Fn(DirectoryLine.Fields.GUID, True) & "=" & smg1.Fn(SwitchHuntGroupMember.Fields.Member, True))
                sb2.Append(") IS NULL THEN 'false' ELSE 'true' END AS " & View.DirectoryOfficial.Fields.IsMultiLineHuntMember.ToString)

                ' True when this directory line is the Pilot_Member of some SwitchHuntGroup.
                sb2.Append(", CASE WHEN (SELECT " & sm4.Fn(SwitchHuntGroup.Fields.Pilot_Member, False) & FROM & sm4.TableName)
                sb2.Append(WHERE & dln.Fn(DirectoryLine.Fields.GUID, True) & "=" & sm4.Fn(SwitchHuntGroup.Fields.Pilot_Member, True))
                sb2.Append(") IS NULL THEN 'false' ELSE 'true' END AS " & View.DirectoryOfficial.Fields.IsMultiLineHuntPrimary.ToString)

                ' True when this directory line's GUID appears in SpeedDialGroup.
                sb2.Append(", CASE WHEN (SELECT " & sdg.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True) & FROM & sdg.TableName)
                sb2.Append(WHERE & dln.Fn(DirectoryLine.Fields.GUID, True) & "=" & sdg.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))
                sb2.Append(") IS NULL THEN 'false' ELSE 'true' END AS " & View.DirectoryOfficial.Fields.IsSpeedDialGroup.ToString)

                ' Maps the billing account type to the text 'Official' or 'Unofficial'; any other
                ' type, or no joined account, gives NULL.
                sb2.Append(", CASE WHEN " & ba.Fn(BillingAccount.Fields.Account_Type, True) & EQUAL & DTO.Table.BillingAccount.AccountType.Unofficial & " THEN 'Unofficial' ")
                sb2.Append(" WHEN " & ba.Fn(BillingAccount.Fields.Account_Type, True) & EQUAL & DTO.Table.BillingAccount.AccountType.Official & " THEN 'Official' ")
                sb2.Append("ELSE NULL END AS " & View.DirectoryOfficial.Fields.Official.ToString)

                '***********Table JOINs
                sb2.Append(FROM & sb.TableName)

                ' Inner joins drop any set button that lacks a matching set, assignment, directory
                ' line, number plan listing or site.
                sb2.Append(INNERJOIN & sm.TableName)
                sb2.Append([ON] & sb.Fn(SetButton.Fields.SetGUID, True) & EQUAL & sm.Fn(SetMain.Fields.GUID, True))
                sb2.Append(INNERJOIN & asn.TableName)
                sb2.Append([ON] & sm.Fn(SetMain.Fields.GUID, True) & EQUAL & asn.Fn(Assignment.Fields.SetGUID, True))
                sb2.Append(INNERJOIN & dlp.TableName)
                ' Two INNER JOINs followed by two ON clauses form a nested join: the first ON
                ' pairs DirectoryLineProperties with DirectoryLine, the second attaches that pair
                ' to SetButton. Swapping the ON clauses would tie each condition to the wrong
                ' join.
                sb2.Append(INNERJOIN & dln.TableName)
                sb2.Append([ON] & dlp.Fn(DirectoryLineProperties.Fields.GUID, True) & EQUAL & dln.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
                sb2.Append([ON] & sb.Fn(SetButton.Fields.GUID, True) & EQUAL & dln.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                sb2.Append(INNERJOIN & nrpGPP.TableName)
                sb2.Append([ON] & dln.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL & nrpGPP.Fn(NumberPlanListing.Fields.GUID, True))
                sb2.Append(INNERJOIN & sitGPP.TableName)
                sb2.Append([ON] & sm.Fn(SetMain.Fields.SiteGUID, True) & EQUAL & sitGPP.Fn(Site.Fields.GUID, True))

                ' Left outer joins keep the line even when it has no subscriber, connectivity,
                ' building or organisation.
                sb2.Append(" LEFT OUTER JOIN " & sm2.TableName)
                sb2.Append([ON] & sm.Fn(SetMain.Fields.SubscriberGUID, True) & EQUAL)
                sb2.Append(sm2.Fn(SubscriberMain.Fields.GUID, True))

                sb2.Append(" LEFT OUTER JOIN " & con.ViewName)
                ' The view name is prefixed by hand here, so the column is referenced through the
                ' Connectivity view.
                sb2.Append([ON] & asn.Fn(Assignment.Fields.GUID, True) & EQUAL & con.ViewName & "." & con.Fn(View.Connectivity.Fields.AssignmentGUID, False))

                sb2.Append(" LEFT OUTER JOIN " & bld.TableName)
                ' The building is reached through the Connectivity view rather than from the set,
                ' so it needs the preceding join to be in place.
                sb2.Append([ON] & con.ViewName & "." & con.Fn(View.Connectivity.Fields.BuildingGUID, False) & EQUAL & bld.Fn(Building.Fields.GUID, True))


                sb2.Append(" LEFT OUTER JOIN " & org.TableName)
                sb2.Append([ON] & sm.Fn(SetMain.Fields.OrganizationGUID, True) & EQUAL & org.Fn(OrgData.Fields.GUID, True))

                'start account status join 
                sb2.Append(ADOMod.SQLLeftOuterJoin(sm.TableName, sm.Fn(Unique.CAIRS.Common.Schema.SetMain.Fields.GUID, False), blSetMainAssoc.TableName, blSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID, False), False, Nothing))
                sb2.Append(ADOMod.SQLLeftOuterJoin(blSetMainAssoc.TableName, blSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID, False), blAssignment.TableName, blAssignment.Fn(BilledAssignment.Fields.GUID, False), False, Nothing))
                sb2.Append(ADOMod.SQLLeftOuterJoin(blAssignment.TableName, blAssignment.Fn(BilledAssignment.Fields.GUID, False), blAccounts.TableName, blAccounts.Fn(BilledAssignmentAccounts.Fields.BilledAssignmentGUID, False), False, Nothing))
                sb2.Append(ADOMod.SQLLeftOuterJoin(blAccounts.TableName, blAccounts.Fn(BilledAssignmentAccounts.Fields.BillingAccountGUID, False), ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), False, Nothing))
                sb2.Append(ADOMod.SQLLeftOuterJoin(ba.TableName, ba.Fn(BillingAccount.Fields.GUID, False), als.ViewName, als.Fn(View.AccountLastStatus.Fields.GUID, False), False, Nothing))
                'lastly, we only want lines with official billing accounts.
                sb2.Append(WHERE & ba.Fn(BillingAccount.Fields.Account_Type, True) & EQUAL & CByte(DTO.Table.BillingAccount.AccountType.Official).ToString)

                'restrict to only lines listed in the main directory, thereby excluding all secondary listings 
                sb2.Append([AND] & dln.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True) & " IS NULL")

                Return sb2.ToString
            End Get
        End Property

        ''' <summary>
        ''' Built by GetFields on first read and cached in m_DbFields; later reads return the same
        ''' collection, which also drives the column loop of the select text.
        ''' </summary>
        Public Shadows ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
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

' Builds the SQL SELECT text for the directory simple-list view and supplies the view's field
' list. The query property reads the cached field collection and appends each plain column. It
' then adds three computed true/false columns from correlated subqueries against the hunt-group
' and speed-dial tables. Finally it joins set buttons, sets, assignments, directory lines and
' related tables, keeping only rows whose directory line has no PrimaryDirectoryLineListingGUID.
' The field property fills its cache from GetFields on first read, so the query builder and other
' callers read the same collection.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Cairs.APIBase

Namespace Schema


    Partial Public Class View


#Region "Directory Simple List View"
        Partial Public Class DirectorySimpleList : Implements IClsDatabaseView, IClsDataDefinition


#Region "Members"
            ''' <summary>
            ''' Field cache behind ViewFields; it stays Nothing until the first read of that
            ''' property.
            ''' </summary>
            Private m_DbFields As DBfieldCollection
#End Region


            ''' <summary>
            ''' Returns the full view SELECT as one string, passing databaseType to each field's
            ''' column builder so the column text fits that database.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    '--------------
                    ' Create SQL view text

                    Dim mainSet As New SetMain         ' Set
                    ' These instances are used for their TableName and for column names built with
                    ' Fn when the joins and subqueries are assembled.
                    Dim numPlanList As New NumberPlanListing
                    Dim udssDirectoryLine As New DirectoryLine
                    Dim udssSite As New Site
                    Dim udssBld As New Building
                    Dim organization As New OrgData
                    Dim udssConnectivity As New View.Connectivity
                    Dim udssDirLineProperties As New DirectoryLineProperties
                    Dim setButton As New SetButton   ' Set
                    Dim udssAssignment As New Assignment
                    Dim udssSubscriber As New SubscriberMain
                    Dim billingAccount As New BillingAccount
                    Dim udssAccountLastStatus As New View.AccountLastStatus
                    Dim udssCrossConnect As New CrossConnect
                    Dim dbField As DBField
                    Dim addedField As Boolean

                    ' The capacity of 2500 only preallocates space; the builder grows if the query
                    ' text is longer.
                    Dim str As New System.Text.StringBuilder(2500)

                    str.Append("SELECT ")

                    ' Reading ViewFields here loads and caches the field collection if it has not
                    ' been read yet.
                    For Each dbField In ViewFields

                        ' Need to exclude fields talking to another table or fields defined in the other partial class. Hmm, this if is to long, but will be temporary at best
                        Dim fieldName As String = dbField.NameInView
                        ' These three flag columns are left out here because they are appended
                        ' below as computed CASE expressions; emitting them here as well would
                        ' give duplicate column names.
                        If fieldName <> DirectorySimpleList.Fields.IsMultiLineHuntPrimary.ToString _
                            AndAlso fieldName <> DirectorySimpleList.Fields.IsMultiLineHuntMember.ToString _
                            AndAlso fieldName <> DirectorySimpleList.Fields.IsSpeedDialGroup.ToString _
                            Then
                            ' The comma is written before every column except the first one
                            ' emitted, so fields A and B give "SELECT A,B".
                            If addedField Then
                                str.Append(",") ' add comma after first column
                            Else
                                addedField = True
                            End If
                            str.Append(dbField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        End If

                    Next

                    Dim swtHGMember As New SwitchHuntGroupMember
                    Dim speedDialGroup As New SpeedDialGroup
                    Dim swtHuntGroup As New SwitchHuntGroup

                    ' Add the special fields, SpeedDialGRoup, SwitchHuntgroup and the SwitchHuntGroupMember fields:
                    str.Append(", CASE WHEN (SELECT TOP 1 ").Append(swtHGMember.Fn(SwitchHuntGroupMember.Fields.Position, False))
                    str.Append(FROM).Append(swtHGMember.TableName)
                    str.Append(WHERE).Append(udssDirectoryLine.Fn(DirectoryLine.Fields.GUID, True)).Append("=").Append(swtHGMember.Fn(SwitchHuntGroupMember.Fields.Member, True))
                    str.Append(") IS NULL THEN 'false' ELSE 'true' END AS ").Append(DirectorySimpleList.Fields.IsMultiLineHuntMember.ToString)

                    ' A line is flagged as hunt-group primary when its GUID matches the
                    ' Pilot_Member column of any hunt group row.
                    str.Append(", CASE WHEN (SELECT TOP 1 ").Append(swtHuntGroup.Fn(SwitchHuntGroup.Fields.Pilot_Member, False))
                    str.Append(FROM).Append(swtHuntGroup.TableName)
                    str.Append(WHERE).Append(udssDirectoryLine.Fn(DirectoryLine.Fields.GUID, True)).Append("=").Append(swtHuntGroup.Fn(SwitchHuntGroup.Fields.Pilot_Member, True))
                    str.Append(") IS NULL THEN 'false' ELSE 'true' END AS ").Append(DirectorySimpleList.Fields.IsMultiLineHuntPrimary.ToString)

                    ' A line is flagged as a speed-dial group when any speed-dial row carries its
                    ' GUID as DirectoryLineGUID.
                    str.Append(", CASE WHEN (SELECT TOP 1 ").Append(speedDialGroup.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))
                    str.Append(FROM).Append(speedDialGroup.TableName)
                    str.Append(WHERE).Append(udssDirectoryLine.Fn(DirectoryLine.Fields.GUID, True)).Append("=").Append(speedDialGroup.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))
                    str.Append(") IS NULL THEN 'false' ELSE 'true' END AS ").Append(DirectorySimpleList.Fields.IsSpeedDialGroup.ToString)


                    ' The FROM chain starts at set buttons and reaches assignments through the
                    ' set, so each row is one set button with its set and assignment.
                    str.Append(FROM).Append(setButton.TableName)
                    str.Append(INNERJOIN).Append(mainSet.TableName).Append([ON]).Append(setButton.Fn(SetButton.Fields.SetGUID, True)).Append(EQUAL).Append(mainSet.Fn(SetMain.Fields.GUID, True))

                    str.Append(INNERJOIN).Append(udssAssignment.TableName).Append([ON]).Append(mainSet.Fn(SetMain.Fields.GUID, True)).Append(EQUAL).Append(udssAssignment.Fn(Assignment.Fields.SetGUID, True))

                    ' Nested join: the first ON that follows binds directory line properties to
                    ' the directory line, and the next ON binds that pair to the set button;
                    ' swapping the two ON clauses would break the nesting.
                    str.Append(INNERJOIN).Append(udssDirLineProperties.TableName)
                    str.Append(INNERJOIN).Append(udssDirectoryLine.TableName)
                    str.Append([ON]).Append(udssDirLineProperties.Fn(Schema.DirectoryLineProperties.Fields.GUID, True)).Append(EQUAL).Append(udssDirectoryLine.Fn(Schema.DirectoryLine.Fields.DirLinePropsGUID, True))

                    str.Append([ON]).Append(setButton.Fn(Schema.SetButton.Fields.GUID, True)).Append(EQUAL).Append(udssDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))

                    ' Inner joins mean a directory line without a number-plan listing, or a set
                    ' without a site, drops out of the view.
                    str.Append(INNERJOIN).Append(numPlanList.TableName)
                    str.Append([ON]).Append(udssDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True)).Append(EQUAL).Append(numPlanList.Fn(NumberPlanListing.Fields.GUID, True))

                    str.Append(INNERJOIN).Append(udssSite.TableName)
                    str.Append([ON]).Append(mainSet.Fn(SetMain.Fields.SiteGUID, True)).Append(EQUAL).Append(udssSite.Fn(Site.Fields.GUID, True))

                    ' Outer joins keep rows that have no subscriber, cross-connect, building or
                    ' organization; those columns come back NULL.
                    str.Append(" LEFT OUTER JOIN ").Append(udssSubscriber.TableName).Append([ON]).Append(mainSet.Fn(SetMain.Fields.SubscriberGUID, True)).Append(EQUAL).Append(udssSubscriber.Fn(SubscriberMain.Fields.GUID, True))

                    str.Append(" LEFT OUTER JOIN ").Append(udssCrossConnect.TableName).Append([ON]).Append(udssAssignment.Fn(Assignment.Fields.GUID, True)).Append(EQUAL).Append(udssCrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True))

                    ' The building is reached only through the cross-connect, so a missing
                    ' cross-connect also leaves the building columns NULL.
                    str.Append(" LEFT OUTER JOIN ").Append(udssBld.TableName).Append([ON]).Append(udssCrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True)).Append(EQUAL).Append(udssBld.Fn(Building.Fields.GUID, True))
                    str.Append(" LEFT OUTER JOIN ").Append(organization.TableName).Append([ON]).Append(mainSet.Fn(SetMain.Fields.OrganizationGUID, True)).Append(EQUAL).Append(organization.Fn(OrgData.Fields.GUID, True))

                    ' Only directory lines whose PrimaryDirectoryLineListingGUID is NULL are
                    ' listed.
                    str.Append(WHERE).Append(udssDirectoryLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, False)).Append(" IS NULL")

                    Return str.ToString

                End Get
            End Property

            ''' <summary>
            ''' Serves both interface members from one cache; if GetFields returns Nothing, it is
            ''' called again on the next read.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields
                    End If
                    Return m_DbFields
                End Get
            End Property

        End Class
#End Region 'Directory Simple List 


    End Class

End Namespace

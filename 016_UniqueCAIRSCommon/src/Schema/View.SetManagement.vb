' Builds the SQL SELECT text that defines the set management view and exposes that view's column
' list and column names. CreateViewSelectQueryText walks the cached ViewFields and writes one
' select expression per field. It skips three flag columns and appends them after the loop as
' correlated existence subqueries. It then chains inner joins from SetButton through the set, its
' directory line, number plan listing, site and primary number view. Optional data is added with
' left outer joins, the last two through a DAOSqlJoin helper writing into the same StringBuilder.
Option Strict On

Imports Unique.Meta.DBSchema
Imports Unique.Utilities

Namespace Schema

Partial Public Class View

    Partial Public Class SetManagement
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        Public Sub New()

        End Sub

        ''' <summary>
        ''' Returns metadata whose ActionClass list holds only this view's shared name.
        ''' </summary>
        Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim metaProperties As New MetaSchemaProperties
            metaProperties.ActionClass.Add(ViewNameShared)
            Return metaProperties
        End Function

        ''' <summary>
        ''' Gives the column name as the enum member's text, prefixed with ViewName and a dot when
        ''' IncludeTableInName is True. For example, Fields.Subscriber with True yields ViewName
        ''' &amp; ".Subscriber".
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get

                Dim ret As String = WhichField.ToString
                If IncludeTableInName Then ret = String.Concat(ViewName, ".", ret)

                Return ret
            End Get
        End Property

        ''' <summary>
        ''' Builds the field collection on first access with GetFields and reuses the cached
        ''' instance afterwards.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If (m_DbFields Is Nothing) Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Goes through ViewFields so the cache is filled, then looks the field up by the enum
        ''' member's name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If (IsNothing(m_DbFields)) Then m_DbFields = ViewFields
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

#Region "Implementation of IClsDatabaseView.CreateViewSelectQueryText"
        ''' <summary>
        ''' Only the default column branch passes databaseType on. The CASE expressions, TOP 1
        ''' subqueries and join text are written the same for every database type.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get

                Dim qs As New QuerySchema
                Dim viewField As DBField
                Dim firstOne As Boolean
                ' 3500 is only the builder's starting capacity; it grows if the query runs longer.
                Dim sqlString As New Text.StringBuilder(3500)

                sqlString.Append("SELECT DISTINCT ")
                Dim tcoGuidResolved As String = Fields.TCOGuidResolved.ToString

                ' The loop writes columns in the collection's order, so reordering GetFields
                ' reorders the SELECT list.
                For Each viewField In ViewFields

                    ' The three flag columns are skipped here because they need subqueries against
                    ' other tables. They are appended after the loop, so each still appears
                    ' exactly once.
                    If (viewField.NameInView = Fields.IsMultiLineHuntPrimary.ToString) Then
                        Continue For
                    End If

                    If (viewField.NameInView = Fields.IsMultiLineHuntMember.ToString) Then
                        Continue For
                    End If

                    If (viewField.NameInView = Fields.IsSpeedDialGroup.ToString) Then
                        Continue For
                    End If

                    ' Despite its name, firstOne becomes True after the first column is written,
                    ' so every later column gets a leading comma and the first does not.
                    If firstOne Then
                        sqlString.Append(",")
                    End If

                    ' Prefers the set's own TCO GUID and falls back to the subscriber's resolved
                    ' one. For example, if SetMain.TCOGuid is NULL and the subscriber resolves to
                    ' X, the column yields X.
                    If viewField.NameInView = tcoGuidResolved Then

                        Dim setMainTCOGuid As String = qs.SetMain.Fn(SetMain.Fields.TCOGuid, True)
                        Dim subscriberTCOGuid As String = qs.SubscribersTCOResolved.FnAdditional(View.SubscribersTCOResolved.AdditionalFields.TCOGuidResolved, True)

                        sqlString.Append("CASE WHEN ")
                        sqlString.Append(setMainTCOGuid)
                        sqlString.Append(" IS NOT NULL THEN ")
                        sqlString.Append(setMainTCOGuid)
                        sqlString.Append(" ELSE ")
                        sqlString.Append(subscriberTCOGuid)
                        sqlString.Append(" END AS ")
                        sqlString.Append(tcoGuidResolved)

                    ElseIf (viewField.NameInView = Fields.Subscriber.ToString) Then

                        ' Joins first and last name with a single space using the '+' string
                        ' operator, taken from the left-joined subscriber view.
                        sqlString.Append(qs.SubscribersTCOResolved.Fn(SubscriberMain.Fields.First_Name, True) + " + ' ' + " + qs.SubscribersTCOResolved.Fn(SubscriberMain.Fields.Last_Name, True))
                        sqlString.Append([AS] + Fields.Subscriber.ToString)

                    ElseIf (viewField.NameInView = Fields.SwitchType.ToString) Then

                        ' A set with no switch GUID reports switch type 0 rather than NULL;
                        ' otherwise the joined switch's type is used.
                        sqlString.Append("CASE WHEN " + qs.SetMain.Fn(SetMain.Fields.SwitchGUID, True) + " IS NULL THEN 0")
                        sqlString.Append(" ELSE " + qs.Switch.Fn(Switch.Fields.Switch_Type, True) + " END AS " + Fields.SwitchType.ToString)

                    Else
                        ' Every other column is rendered by the field itself for the requested
                        ' database type.
                        sqlString.Append(viewField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))

                    End If

                    ' Set after writing so that the comma check above applies from the second
                    ' column on.
                    firstOne = True

                Next viewField

                ' Each flag column is the string 'true' when a matching row exists for the current
                ' directory line and 'false' otherwise. The leading comma assumes the loop wrote
                ' at least one column. Here the directory line GUID is matched against a hunt
                ' group member.
                sqlString.Append(", CASE WHEN (SELECT TOP 1 " + qs.SwitchHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.Position, False) + FROM + qs.SwitchHuntGroupMember.TableName)
                sqlString.Append(WHERE + qs.DirectoryLine.Fn(DirectoryLine.Fields.GUID, True) + "=" + qs.SwitchHuntGroupMember.Fn(SwitchHuntGroupMember.Fields.Member, True))
                sqlString.Append(") IS NULL THEN 'false' ELSE 'true' END AS " + Fields.IsMultiLineHuntMember.ToString)

                ' 'true' when the directory line is the pilot member of some hunt group.
                sqlString.Append(", CASE WHEN (SELECT TOP 1 " + qs.SwitchHuntGroup.Fn(SwitchHuntGroup.Fields.Pilot_Member, False) + FROM + qs.SwitchHuntGroup.TableName)
                sqlString.Append(WHERE + qs.DirectoryLine.Fn(DirectoryLine.Fields.GUID, True) + "=" + qs.SwitchHuntGroup.Fn(SwitchHuntGroup.Fields.Pilot_Member, True))
                sqlString.Append(") IS NULL THEN 'false' ELSE 'true' END AS " + Fields.IsMultiLineHuntPrimary.ToString)

                ' 'true' when the directory line has a speed dial group row.
                sqlString.Append(", CASE WHEN (SELECT TOP 1 " + qs.SpeedDialGroup.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True) + FROM + qs.SpeedDialGroup.TableName)
                sqlString.Append(WHERE + qs.DirectoryLine.Fn(DirectoryLine.Fields.GUID, True) + "=" + qs.SpeedDialGroup.Fn(SpeedDialGroup.Fields.DirectoryLineGUID, True))
                sqlString.Append(") IS NULL THEN 'false' ELSE 'true' END AS " + Fields.IsSpeedDialGroup.ToString)

                ' SetButton is the base table, so the view yields one row per button that survives
                ' the inner joins. DISTINCT then drops rows that come out identical.
                sqlString.Append(FROM)
                sqlString.Append(qs.SetButton.TableName)

                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.SetMain.TableName)

                sqlString.Append([ON])
                sqlString.Append(qs.SetButton.Fn(SetButton.Fields.SetGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.GUID, True))

                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.Assignment.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.GUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.Assignment.Fn(Assignment.Fields.SetGUID, True))

                ' Nested join: the first ON below pairs DirectoryLineProperties with
                ' DirectoryLine, and the second ON ties that pair to SetButton. The two ON clauses
                ' must stay in this order.
                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.DirectoryLineProperties.TableName)

                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.DirectoryLine.TableName)

                sqlString.Append([ON])
                sqlString.Append(qs.DirectoryLineProperties.Fn(DirectoryLineProperties.Fields.GUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.DirectoryLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))

                sqlString.Append([ON])
                sqlString.Append(qs.SetButton.Fn(SetButton.Fields.GUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))

                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.NumberPlanListing.TableName)

                sqlString.Append([ON])
                sqlString.Append(qs.DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True))

                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.Site.TableName)

                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.SiteGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.Site.Fn(Site.Fields.GUID, True))

                ' Inner joins up to here drop any set lacking an assignment, directory line,
                ' number plan listing, site or primary number row.
                sqlString.Append(INNERJOIN)
                sqlString.Append(qs.PrimaryNumberOnSet.ViewName)

                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.GUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.PrimaryNumberOnSet.Fn(View.PrimaryNumberOnSet.Fields.GUID, True))

                ' The left outer joins from here on keep sets that have no subscriber,
                ' connectivity, building, port, organization, switch or set type.
                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.SubscribersTCOResolved.ViewName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.SubscriberGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.SubscribersTCOResolved.Fn(SubscriberMain.Fields.GUID, True))

                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.Connectivity.ViewName)
                sqlString.Append([ON])
                sqlString.Append(qs.Assignment.Fn(Assignment.Fields.GUID, True))
                sqlString.Append(EQUAL)
                ' The connectivity column is prefixed by hand with ViewName and a dot instead of
                ' passing True to Fn.
                sqlString.Append(qs.Connectivity.ViewName & "." + qs.Connectivity.Fn(View.Connectivity.Fields.AssignmentGUID, False))

                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.Building.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.Connectivity.ViewName & "." + qs.Connectivity.Fn(View.Connectivity.Fields.BuildingGUID, False))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.Building.Fn(Building.Fields.GUID, True))

                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.PortDetail.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.PortGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.PortDetail.Fn(PortDetail.Fields.GUID, True))

                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.OrgData.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.OrganizationGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.OrgData.Fn(OrgData.Fields.GUID, True))

                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.Switch.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.SwitchGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.Switch.Fn(Switch.Fields.GUID, True))

                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.SetType.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetMain.Fn(SetMain.Fields.SetTypeGUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.SetType.Fn(SetType.Fields.GUID, True))

                ' Joins through SetType, so it must follow the SetType join above.
                sqlString.Append(" LEFT OUTER JOIN ")
                sqlString.Append(qs.SetTypeBySwitchType.TableName)
                sqlString.Append([ON])
                sqlString.Append(qs.SetType.Fn(SetType.Fields.GUID, True))
                sqlString.Append(EQUAL)
                sqlString.Append(qs.SetTypeBySwitchType.Fn(SetTypeBySwitchType.Fields.SetTypeGUID, True))

                ' The helper is built on sqlString, and its joins land in the text returned below.
                Dim whereClause As New CoreBase.Root.DAOCore.DAOSqlJoin(sqlString)

                ' The ERL join must come before the next one, which references the ERL table.
                whereClause.AddLeftOuterJoin(qs.SetMain.TableName, qs.SetMain.Fn(SetMain.Fields.EmergencyResponseLocationGUID, False),
                                             qs.ERL.TableName, qs.ERL.Fn(BuildingEmergencyResponseLocation.Fields.GUID, False), False, Nothing, False)

                ' Building is already joined through connectivity. This second join to it uses
                ' qs.ERLBuildingTableAltName as its name so the two copies stay apart.
                whereClause.AddLeftOuterJoin(qs.ERL.TableName, qs.ERL.Fn(BuildingEmergencyResponseLocation.Fields.BuildingGUID, False),
                                             qs.Building.TableName, qs.Building.Fn(Building.Fields.GUID, False), False, qs.ERLBuildingTableAltName, False)

                Return sqlString.ToString

            End Get

        End Property
#End Region

    End Class
End Class
End Namespace

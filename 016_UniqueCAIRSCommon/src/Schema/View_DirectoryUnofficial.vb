' Defines the column layout of the DirectoryUnofficial database view. GetFields builds a
' DBFieldCollection that pairs each member of the Fields enum, in enum order, with the table or
' view column it is read from and the .NET type it carries. The sources are the set, subscriber,
' directory line, number plan listing, organization, site, building, billing account and
' class-of-service tables, plus the Connectivity and AccountLastStatus views. Schema instances of
' those types are used only to ask for their table or view names and column names. A few columns
' (Official and the hunt and speed-dial flags) name this view itself as their source, and ViewName
' exposes the shared view name through both implemented interfaces.
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View

        Partial Public Class DirectoryUnofficial
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Serves both IClsDataDefinition.TableOrViewName and IClsDatabaseView.ViewName from
            ''' one shared value, so callers using either interface and the Me.ViewName references
            ''' inside GetFields all see the same name.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Names of the view's output columns, turned into column text with ToString, so
            ''' renaming a member renames the column callers see (Last_Name yields "Last_Name").
            ''' GetFields adds exactly one field per member in this same order, 44 in all, so a
            ''' member added here needs a matching Add there.
            ''' </summary>
            Public Enum Fields
                [GUID]
                Official
                Number
                Last_Name
                First_Name
                Middle_Name
                Publishing
                Alt_Number
                Rank
                Organization
                Organization_Path
                Organization_Abbreviation
                Organization_Description
                Class_Of_Service
                Class_Of_Service_Name
                Class_Of_Restriction
                Class_Of_Restriction_Name
                Personnel
                Job_Description
                Account_Number
                Account_Status
                Office_Symbol
                SiteGUID
                Site
                Building
                BuildingGUID
                Building_Description
                Floor
                Room
                Set_Misc_1
                Set_Misc_2
                Set_Misc_3
                Set_Misc_4
                Directory_Misc_1
                Directory_Misc_2
                Directory_Misc_3
                Directory_Misc_4
                Directory_Misc_5
                Install_Date
                IsMultiLineHuntMember
                IsMultiLineHuntPrimary
                IsSpeedDialGroup
                SwitchGUID
                DirectoryLineGUID
            End Enum

            ''' <summary>
            ''' Rebuilds m_DbFields from scratch on each call, replacing whatever it held, and
            ''' returns it. Each DBField gets, in order, the source table or view name, the source
            ''' column name, the view column name from Fields and the value type. Of the optional
            ''' arguments, only the fifth (a GUID relationship) and the seventh (a dropdown manager)
            ''' are ever filled here; the rest stay Nothing and the eighth is False throughout.
            ''' </summary>
            Private Function GetFields() As Unique.Utilities.DBFieldCollection

                ' These instances are used here only for their TableName or ViewName and for
                ' column-name lookups through Fn.
                Dim objSet As New SetMain
                Dim objNumberPlan As New NumberPlanListing
                Dim objDirectoryLine As New DirectoryLine
                Dim objSite As New Site
                Dim objBuilding As New Building
                Dim objOrgData As New OrgData
                Dim objConnectivity As New Connectivity
                Dim objDirectoryProperties As New DirectoryLineProperties
                Dim objSubscriber As New SubscriberMain
                Dim objBillingAccount As New BillingAccount
                Dim objAccountLastStatus As New AccountLastStatus

                m_DbFields = New DBFieldCollection

                ' The view's own GUID column is taken from the SetMain GUID, not from the
                ' directory line; the directory line's key is exposed separately as
                ' DirectoryLineGUID at the end.
                m_DbFields.Add(New DBField(objSet.TableName, objSet.Fn(SetMain.Fields.GUID, False), View.DirectoryUnofficial.Fields.GUID.ToString, GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                ' Official names this view itself as its source and its enum text as the column,
                ' so its value comes from the view definition rather than from a base table.
                m_DbFields.Add(New DBField(Me.ViewName, View.DirectoryUnofficial.Fields.Official.ToString, View.DirectoryUnofficial.Fields.Official.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                ' Number is the number plan listing's Directory_Number column under a new name.
                m_DbFields.Add(New DBField(objNumberPlan.TableName, objNumberPlan.Fn(NumberPlanListing.Fields.Directory_Number, False), View.DirectoryUnofficial.Fields.Number.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                m_DbFields.Add(New DBField(
                    objSubscriber.TableName,
                    objSubscriber.Fn(SubscriberMain.Fields.Last_Name, False),
                    View.DirectoryUnofficial.Fields.Last_Name.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objSubscriber.TableName,
                    objSubscriber.Fn(SubscriberMain.Fields.First_Name, False),
                    View.DirectoryUnofficial.Fields.First_Name.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objSubscriber.TableName,
                    objSubscriber.Fn(SubscriberMain.Fields.Middle_Name, False),
                    View.DirectoryUnofficial.Fields.Middle_Name.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                ' Publishing is a Byte column whose dropdown manager is built over the
                ' DirectoryLine.Publish_Options enum, tying the stored number to that enum's
                ' options.
                m_DbFields.Add(New DBField(
                    objDirectoryLine.TableName,
                    objDirectoryLine.Fn(DirectoryLine.Fields.Publishing, False),
                    View.DirectoryUnofficial.Fields.Publishing.ToString,
                    GetType(Byte), Nothing, Nothing,
                    New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options)),
                    False, Nothing, Nothing
                ))

                ' Alt_Number is the subscriber's Alt_Sub_Number column under a new name.
                m_DbFields.Add(New DBField(
                    objSubscriber.TableName,
                    objSubscriber.Fn(SubscriberMain.Fields.Alt_Sub_Number, False),
                    View.DirectoryUnofficial.Fields.Alt_Number.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objSubscriber.TableName,
                    objSubscriber.Fn(SubscriberMain.Fields.Rank, False),
                    View.DirectoryUnofficial.Fields.Rank.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                m_DbFields.Add(New DBField(
                    objOrgData.TableName,
                    objOrgData.Fn(OrgData.Fields.Organization_Name, False),
                    View.DirectoryUnofficial.Fields.Organization.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objOrgData.TableName,
                    objOrgData.Fn(OrgData.Fields.Organization_Path, False),
                    View.DirectoryUnofficial.Fields.Organization_Path.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objOrgData.TableName,
                    objOrgData.Fn(OrgData.Fields.Abbreviation, False),
                    View.DirectoryUnofficial.Fields.Organization_Abbreviation.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                ' Organization_Description is read from the organization's Org_Misc_1 column, not
                ' from a column named for descriptions.
                m_DbFields.Add(New DBField(
                    objOrgData.TableName,
                    objOrgData.Fn(OrgData.Fields.Org_Misc_1, False),
                    View.DirectoryUnofficial.Fields.Organization_Description.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                ' The four class-of-service and class-of-restriction columns are Guid keys from
                ' DirectoryLineProperties, each given a GUID relationship in the fifth argument.
                ' The switch-level ones build theirs with a string argument, while the name-level
                ' ones below build theirs with none.
                m_DbFields.Add(New DBField(
                    objDirectoryProperties.TableName,
                    objDirectoryProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID, False),
                    View.DirectoryUnofficial.Fields.Class_Of_Service.ToString,
                    GetType(Guid),
                    SwitchClassOfService.GUIDRelationship(""),
                    Nothing, Nothing, False, Nothing, Nothing
                ))

                m_DbFields.Add(New DBField(
                    objDirectoryProperties.TableName,
                    objDirectoryProperties.Fn(DirectoryLineProperties.Fields.COSNameGUID, False),
                    View.DirectoryUnofficial.Fields.Class_Of_Service_Name.ToString,
                    GetType(Guid),
                    ClassOfServiceName.GUIDRelationship(),
                    Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objDirectoryProperties.TableName,
                    objDirectoryProperties.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID, False),
                    View.DirectoryUnofficial.Fields.Class_Of_Restriction.ToString,
                    GetType(Guid),
                    SwitchClassOfRestriction.GUIDRelationship(""),
                    Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objDirectoryProperties.TableName,
                    objDirectoryProperties.Fn(DirectoryLineProperties.Fields.CORNameGUID, False),
                    View.DirectoryUnofficial.Fields.Class_Of_Restriction_Name.ToString,
                    GetType(Guid),
                    ClassOfRestrictionName.GUIDRelationship(),
                    Nothing, Nothing, False, Nothing, Nothing
                ))

                m_DbFields.Add(New DBField(
                    objDirectoryLine.TableName,
                    objDirectoryLine.Fn(DirectoryLine.Fields.Personnel, False),
                    View.DirectoryUnofficial.Fields.Personnel.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objDirectoryLine.TableName,
                    objDirectoryLine.Fn(DirectoryLine.Fields.Job_Description, False),
                    View.DirectoryUnofficial.Fields.Job_Description.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                m_DbFields.Add(New DBField(
                    objBillingAccount.TableName,
                    objBillingAccount.Fn(BillingAccount.Fields.Account_Number, False),
                    View.DirectoryUnofficial.Fields.Account_Number.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                ' Account_Status is read from the AccountLastStatus view rather than a table. It
                ' is a Byte whose dropdown source is the DTO BillingAccount.Status enum.
                m_DbFields.Add(New DBField(
                    objAccountLastStatus.ViewName,
                    objAccountLastStatus.Fn(View.AccountLastStatus.Fields.Status, False),
                    View.DirectoryUnofficial.Fields.Account_Status.ToString,
                    GetType(Byte), Nothing, Nothing,
                    New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status)),
                    False, Nothing, Nothing
                ))

                m_DbFields.Add(New DBField(
                    objDirectoryLine.TableName,
                    objDirectoryLine.Fn(DirectoryLine.Fields.Office_Symbol, False),
                    View.DirectoryUnofficial.Fields.Office_Symbol.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                ' SiteGUID and Site both come from the Site table, giving the key and the name
                ' side by side; the Building columns below do the same for buildings.
                m_DbFields.Add(New DBField(
                    objSite.TableName,
                    objSite.Fn(Site.Fields.GUID, False),
                    View.DirectoryUnofficial.Fields.SiteGUID.ToString,
                    GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objSite.TableName,
                    objSite.Fn(Site.Fields.Site, False),
                    View.DirectoryUnofficial.Fields.Site.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                m_DbFields.Add(New DBField(
                    objBuilding.TableName,
                    objBuilding.Fn(Building.Fields.Building_Name, False),
                    View.DirectoryUnofficial.Fields.Building.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objBuilding.TableName,
                    objBuilding.Fn(Building.Fields.GUID, False),
                    View.DirectoryUnofficial.Fields.BuildingGUID.ToString,
                    GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))
                m_DbFields.Add(New DBField(
                    objBuilding.TableName,
                    objBuilding.Fn(Building.Fields.Description, False),
                    View.DirectoryUnofficial.Fields.Building_Description.ToString,
                    GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing
                ))

                ' Floor and Room are taken from the Connectivity view rather than a base table.
                m_DbFields.Add(New DBField(objConnectivity.ViewName, objConnectivity.Fn(View.Connectivity.Fields.Floor, False), View.DirectoryUnofficial.Fields.Floor.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objConnectivity.ViewName, objConnectivity.Fn(View.Connectivity.Fields.Room, False), View.DirectoryUnofficial.Fields.Room.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                ' Unlike the other base-table columns, these pass this view's enum text (for
                ' example "Set_Misc_1") as the source column name instead of resolving it through
                ' objSet.Fn. They therefore depend on SetMain having columns with exactly these
                ' names.
                m_DbFields.Add(New DBField(objSet.TableName, Fields.Set_Misc_1.ToString, Fields.Set_Misc_1.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objSet.TableName, Fields.Set_Misc_2.ToString, Fields.Set_Misc_2.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objSet.TableName, Fields.Set_Misc_3.ToString, Fields.Set_Misc_3.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objSet.TableName, Fields.Set_Misc_4.ToString, Fields.Set_Misc_4.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                ' Directory_Misc_1 to 5 map one-to-one onto the directory line's misc columns with
                ' the same suffix.
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_1, False), Fields.Directory_Misc_1.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_2, False), Fields.Directory_Misc_2.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_3, False), Fields.Directory_Misc_3.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_4, False), Fields.Directory_Misc_4.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_5, False), Fields.Directory_Misc_5.ToString, GetType(String), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                ' Install_Date is the only DateTime column in the view.
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.Install_Date, False), Fields.Install_Date.ToString, GetType(DateTime), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                ' Like Official, the hunt-group and speed-dial flags are sourced from this view
                ' itself and typed Boolean.
                m_DbFields.Add(New DBField(Me.ViewName, Fields.IsMultiLineHuntMember.ToString, Fields.IsMultiLineHuntMember.ToString, GetType(Boolean), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(Me.ViewName, Fields.IsMultiLineHuntPrimary.ToString, Fields.IsMultiLineHuntPrimary.ToString, GetType(Boolean), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                m_DbFields.Add(New DBField(Me.ViewName, Fields.IsSpeedDialGroup.ToString, Fields.IsSpeedDialGroup.ToString, GetType(Boolean), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                ' SwitchGUID comes from the set, and DirectoryLineGUID carries the directory
                ' line's own key, distinct from the set-based GUID column at the top.
                m_DbFields.Add(New DBField(objSet.TableName, objSet.Fn(SetMain.Fields.SwitchGUID, False), Fields.SwitchGUID.ToString, GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))
                m_DbFields.Add(New DBField(objDirectoryLine.TableName, objDirectoryLine.Fn(DirectoryLine.Fields.GUID, False), Fields.DirectoryLineGUID.ToString, GetType(Guid), Nothing, Nothing, Nothing, False, Nothing, Nothing))

                ' Returns the same instance just stored in m_DbFields, so the caller and the field
                ' share one collection.
                Return m_DbFields

            End Function

        End Class

    End Class

End Namespace

' Defines the columns of two database views, DirectoryList and DirectorySimpleList, as DBField
' entries that each map a column of a source table or view to a column name in the view. GetFields
' creates one schema object per source table or view, only so it can read that source's TableName
' or ViewName and its column names through Fn. It then fills m_DbFields with one entry per view
' column, keyed by the name of a Fields enum member. DirectorySimpleList reads from the same kind
' of m_DbFields collection, filling it from ViewFields the first time a lookup finds it empty.
Imports Unique.CoreBase
Imports Unique.CoreBase.Schema
Imports Unique.Cairs.APIBase
Imports Unique.Utilities

Namespace Schema
    Partial Public Class View

        Partial Public Class DirectoryList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' Rebuilds the field list from scratch and returns it. Each entry gives the source
            ''' table or view, the source column, the view column name and the .NET type of its
            ''' values.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                ' These instances are never queried for data here; each one only supplies a source
                ' name and column names for the DBField entries below.
                Dim SM As New SetMain
                Dim NP As New NumberPlanListing
                Dim DL As New DirectoryLine
                Dim Site As New Site
                Dim BLDG As New Building
                Dim oData As New OrgData
                Dim C As New Connectivity
                Dim DLP As New DirectoryLineProperties
                Dim ABU As New AccountBalanceUnofficialComplete
                Dim SbM As New SubscriberMain
                Dim BA As New BillingAccount
                Dim AL As New AccountLastStatus
                Dim CC As New Schema.CrossConnect
                Dim SB As New SetButton
                Dim PN As New PrimaryNumberOnSet
                Dim BAA As New BilledAssignmentAccounts

                ' A new collection replaces any earlier one, so calling GetFields more than once
                ' does not duplicate entries.
                m_DbFields = New DBFieldCollection


                ' The view column name is the enum member's text, so Fields.GUID becomes "GUID";
                ' renaming an enum member renames the view column and changes the key used for
                ' lookups.
                m_DbFields.Add(New DBField(SM.TableName, SM.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)))

                m_DbFields.Add(New DBField(SM.TableName, SM.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)))


                m_DbFields.Add(New DBField(NP.TableName, NP.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SB.TableName, SB.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(Int16)))

                ' PrimaryNumberOnSet is read through ViewName rather than TableName, so this
                ' column comes from another view, as does the account status below.
                m_DbFields.Add(New DBField(PN.ViewName, PN.Fn(PrimaryNumberOnSet.Fields.Directory_Number), Fields.Primary_Number.ToString, GetType(String)))

                m_DbFields.Add(New DBField(SbM.TableName, SbM.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SbM.TableName, SbM.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SbM.TableName, SbM.Fn(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SbM.TableName, SbM.Fn(SubscriberMain.Fields.Alt_Sub_Number), Fields.Alt_Number.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SbM.TableName, SbM.Fn(SubscriberMain.Fields.Rank), Fields.Rank.ToString, GetType(String)))

                ' Publishing is held as a Byte, and its dropdown lists the members of
                ' DirectoryLine.Publish_Options; the two Nothing arguments leave the intermediate
                ' constructor parameters unset.
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Publishing), Fields.Publishing.ToString, GetType(Byte), Nothing, Nothing, New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Personnel), Fields.Personnel.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Job_Description), Fields.Job_Description.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Office_Symbol), Fields.Office_Symbol.ToString, GetType(String)))

                m_DbFields.Add(New DBField(oData.TableName, oData.Fn(OrgData.Fields.Organization_Name), Fields.Organization.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oData.TableName, oData.Fn(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString, GetType(String)))
                m_DbFields.Add(New DBField(oData.TableName, oData.Fn(OrgData.Fields.Abbreviation), Fields.Organization_Abbreviation.ToString, GetType(String)))
                ' The general-purpose Org_Misc_1 column of OrgData is exposed under the name
                ' Organization_Description.
                m_DbFields.Add(New DBField(oData.TableName, oData.Fn(OrgData.Fields.Org_Misc_1), Fields.Organization_Description.ToString, GetType(String)))

                ' These four GUID columns each pass a GUIDRelationship taken from a separate
                ' schema class, so each GUID is tied to the record type it refers to.
                m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID), Fields.Class_Of_Service.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship))
                m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.COSNameGUID), Fields.Class_Of_Service_Name.ToString, GetType(Guid), ClassOfServiceName.GUIDRelationship))
                m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID), Fields.Class_Of_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship))
                m_DbFields.Add(New DBField(DLP.TableName, DLP.Fn(DirectoryLineProperties.Fields.CORNameGUID), Fields.Class_Of_Restriction_Name.ToString, GetType(Guid), ClassOfRestrictionName.GUIDRelationship))

                m_DbFields.Add(New DBField(Site.TableName, Site.Fn(Site.Fields.GUID), Fields.SiteGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(Site.TableName, Site.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)))

                m_DbFields.Add(New DBField(BA.TableName, BA.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)))
                ' Status is stored as a Byte and shown through a dropdown built from the DTO
                ' BillingAccount.Status enum.
                m_DbFields.Add(New DBField(AL.ViewName, AL.Fn(AccountLastStatus.Fields.Status), Fields.Account_Status.ToString, GetType(Byte), Nothing, Nothing, New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))))
                ' BilledAssignmentAccounts builds its own DBField through DBFieldItem, so this
                ' uses the Add overload that takes a ready field plus the view column name.
                m_DbFields.Add(BAA.DBFieldItem(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString)
                m_DbFields.Add(BAA.DBFieldItem(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString)


                m_DbFields.Add(New DBField(BLDG.TableName, BLDG.Fn(Schema.Building.Fields.Building_Name), Fields.Building.ToString, GetType(String)))
                m_DbFields.Add(New DBField(BLDG.TableName, BLDG.Fn(Schema.Building.Fields.GUID), Fields.BuildingGUID.ToString, GetType(Guid)))
                m_DbFields.Add(New DBField(BLDG.TableName, BLDG.Fn(Schema.Building.Fields.Description), Fields.Building_Description.ToString, GetType(String)))


                ' Floor and room come from the cross-connect record rather than from Building.
                m_DbFields.Add(New DBField(CC.TableName, CC.Fn(CrossConnect.Fields.Floor), Fields.Floor.ToString, GetType(String)))
                m_DbFields.Add(New DBField(CC.TableName, CC.Fn(CrossConnect.Fields.Room), Fields.Room.ToString, GetType(String)))

                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Install_Date), Fields.Install_Date.ToString, GetType(Date)))

                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(Guid)))
                ' The Set_Misc columns use the enum text as the source column name instead of
                ' SM.Fn, so they only resolve if SetMain has columns with exactly these names.
                m_DbFields.Add(New DBField(SM.TableName, Fields.Set_Misc_1.ToString, Fields.Set_Misc_1.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SM.TableName, Fields.Set_Misc_2.ToString, Fields.Set_Misc_2.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SM.TableName, Fields.Set_Misc_3.ToString, Fields.Set_Misc_3.ToString, GetType(String)))
                m_DbFields.Add(New DBField(SM.TableName, Fields.Set_Misc_4.ToString, Fields.Set_Misc_4.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_1), Fields.Directory_Misc_1.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_2), Fields.Directory_Misc_2.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_3), Fields.Directory_Misc_3.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_4), Fields.Directory_Misc_4.ToString, GetType(String)))
                m_DbFields.Add(New DBField(DL.TableName, DL.Fn(DirectoryLine.Fields.Directory_Misc_5), Fields.Directory_Misc_5.ToString, GetType(String)))


                ' These four columns are attributed to this view itself, with the same name on
                ' both sides, so they are not read from any of the joined tables above.
                m_DbFields.Add(New DBField(ViewName, Fields.IsMultiLineHuntMember.ToString, Fields.IsMultiLineHuntMember.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(ViewName, Fields.IsMultiLineHuntPrimary.ToString, Fields.IsMultiLineHuntPrimary.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(ViewName, Fields.IsSpeedDialGroup.ToString, Fields.IsSpeedDialGroup.ToString, GetType(Boolean)))
                m_DbFields.Add(New DBField(ViewName, Fields.Official.ToString, Fields.Official.ToString, GetType(String)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' One property satisfies both interface members, so the data definition and the view
            ''' report the same name, taken from ViewNameShared.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Each member's text is the key of a field in m_DbFields. GetFields adds no entry for
            ''' OrderBy1 or OrderBy2.
            ''' </summary>
            Public Enum Fields
                GUID
                SwitchGUID
                Number
                Button_Number
                Primary_Number
                Last_Name
                First_Name
                Middle_Name
                Alt_Number
                Rank
                Publishing
                Personnel
                Job_Description
                Office_Symbol
                Organization
                Organization_Path
                Organization_Abbreviation
                Organization_Description
                Class_Of_Service
                Class_Of_Service_Name
                Class_Of_Restriction
                Class_Of_Restriction_Name
                SiteGUID
                Site
                Account_Number
                Account_Status
                Billing_Start_Date
                Billing_End_Date
                Building
                BuildingGUID
                Building_Description
                Floor
                Room
                Install_Date
                DirectoryLineGUID
                Set_Misc_1
                Set_Misc_2
                Set_Misc_3
                Set_Misc_4
                Directory_Misc_1
                Directory_Misc_2
                Directory_Misc_3
                Directory_Misc_4
                Directory_Misc_5
                IsMultiLineHuntMember
                IsMultiLineHuntPrimary
                IsSpeedDialGroup
                Official
                OrderBy1
                OrderBy2
            End Enum
        End Class


        Partial Public Class DirectorySimpleList
            Implements IClsDatabaseView, IClsDataDefinition

            ''' <summary>
            ''' The constructor does nothing; the field collection is filled only when ViewFieldItem
            ''' first needs it.
            ''' </summary>
            Public Sub New()
            End Sub

            ''' <summary>
            ''' A fresh metadata object is built on each call, with "SetManagement" as its only
            ''' action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim MP As New Meta.DBSchema.MetaSchemaProperties

                MP.ActionClass.Add("SetManagement")

                Return MP
            End Function

            ''' <summary>
            ''' As the default property, an instance indexed by a field returns that field's column
            ''' name in the view. If ViewName were "V" and the field's NameInView "Number",
            ''' IncludeTableInName True would give "V.Number" and False would give "Number".
            ''' </summary>
            Default Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get

                    ' The name comes from the DBField's NameInView, not from the enum text,
                    ' although for most fields the two match.
                    Dim OutName As String = ViewFieldItem(WhichField).NameInView

                    ' The qualified form is for queries that must say which source a column
                    ' belongs to.
                    If IncludeTableInName Then OutName = ViewName & "." & OutName

                    Return OutName

                End Get
            End Property

            ''' <summary>
            ''' Looks a field up by its enum member's text, so the collection keys must match the
            ''' enum member names exactly.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' The collection is filled from ViewFields only while it is Nothing, so later
                    ' lookups reuse the same instance-level collection.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

        End Class

    End Class
End Namespace

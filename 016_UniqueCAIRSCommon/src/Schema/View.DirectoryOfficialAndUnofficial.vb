' Defines the DirectoryOfficial view's column list and the lookup and metadata members of
' DirectoryUnofficial. DirectoryOfficial's GetFields takes columns from sets, number plan
' listings, directory lines and their properties, subscribers, organizations, sites, buildings,
' connectivity, billing accounts, account status and billed assignments, and gives each one a view
' column name from the Fields enum. DirectoryUnofficial's default Fn property turns a Fields
' member into its column name by way of ViewFieldItem. ViewFieldItem fills the shared m_DbFields
' from ViewFields on first use, so Fn can be called on a new instance without reading ViewFields
' first.
Imports Unique.Cairs.APIBase
Imports Unique.CoreBase
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Remedy.THD
Imports Unique.Utilities
Imports Unique.Utilities.Controls

Namespace Schema
Partial Public Class View


    Partial Public Class DirectoryOfficial
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Both interface members resolve to this one property, so TableOrViewName and ViewName
        ''' always agree. GetFields also uses it as the table part of the columns that come from no
        ''' source table.
        ''' </summary>
        Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                ' Every instance reports the same shared view name.
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' The order of the initializer entries is the column order of the view. Official and the
        ''' three IsMultiLineHunt/IsSpeedDial flags are qualified with this view's own name rather
        ''' than with a source table. The two brace entries for the billing dates use the
        ''' collection's Add overload that takes an existing field and a name, so they reuse
        ''' BilledAssignmentAccounts' own field definitions under this view's names. The Set_Misc
        ''' columns use the Fields member text as the source column name too, so they only match
        ''' while SetMain has columns with exactly those names. Publishing and Account_Status are
        ''' stored as Byte and read through their enums' dropdowns. The class-of-service and
        ''' class-of-restriction GUIDs carry a GUIDRelationship, so they can be shown as lookups
        ''' instead of raw GUIDs.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection

            ' These instances are only used to read table, view and column names, so the view's
            ' column mapping follows any rename in those definitions.
            Dim tempSet = New SetMain, tempDirl = New NumberPlanListing, tempDl = New DirectoryLine,
                tempS = New Site, tempB = New Building, tempO = New OrgData, tempC = New View.Connectivity,
                tempDirlP = New DirectoryLineProperties, tempSub = New SubscriberMain,
                tempBA = New BillingAccount, tempStatus = New View.AccountLastStatus, tempBAA = New BilledAssignmentAccounts

            ' Each call builds a new collection and replaces whatever m_DbFields held before. The
            ' third argument is the name in the view, taken from the Fields enum, so renaming an
            ' enum member renames the view column.
            m_DbFields = New DBFieldCollection() From
            {
                New DBField(tempSet.TableName, tempSet.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(Guid)),
                New DBField(ViewName, Fields.Official.ToString, Fields.Official.ToString, GetType(String)),
                New DBField(tempDirl.TableName, tempDirl.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Number.ToString, GetType(String)),
                New DBField(tempSub.TableName, tempSub.Fn(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString, GetType(String)),
                New DBField(tempSub.TableName, tempSub.Fn(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString, GetType(String)),
                New DBField(tempSub.TableName, tempSub.Fn(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Publishing), Fields.Publishing.ToString, GetType(Byte), Nothing, 0, New DBField.DropdownManagerClass(GetType(DirectoryLine.Publish_Options))),
                New DBField(tempSub.TableName, tempSub.Fn(SubscriberMain.Fields.Alt_Sub_Number), Fields.Alt_Number.ToString, GetType(String)),
                New DBField(tempSub.TableName, tempSub.Fn(SubscriberMain.Fields.Rank), Fields.Rank.ToString, GetType(String)),
                New DBField(tempO.TableName, tempO.Fn(OrgData.Fields.Organization_Name), Fields.Organization.ToString, GetType(String)),
                New DBField(tempO.TableName, tempO.Fn(OrgData.Fields.Organization_Path), Fields.Organization_Path.ToString, GetType(String)),
                New DBField(tempO.TableName, tempO.Fn(OrgData.Fields.Abbreviation), Fields.Organization_Abbreviation.ToString, GetType(String)),
                New DBField(tempO.TableName, tempO.Fn(OrgData.Fields.Org_Misc_1), Fields.Organization_Description.ToString, GetType(String)),
                New DBField(tempDirlP.TableName, tempDirlP.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID), Fields.Class_Of_Service.ToString, GetType(Guid), SwitchClassOfService.GUIDRelationship("")),
                New DBField(tempDirlP.TableName, tempDirlP.Fn(DirectoryLineProperties.Fields.COSNameGUID), Fields.Class_Of_Service_Name.ToString, GetType(Guid), ClassOfServiceName.GUIDRelationship()),
                New DBField(tempDirlP.TableName, tempDirlP.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID), Fields.Class_Of_Restriction.ToString, GetType(Guid), SwitchClassOfRestriction.GUIDRelationship("")),
                New DBField(tempDirlP.TableName, tempDirlP.Fn(DirectoryLineProperties.Fields.CORNameGUID), Fields.Class_Of_Restriction_Name.ToString, GetType(Guid), ClassOfRestrictionName.GUIDRelationship()),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Personnel), Fields.Personnel.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Job_Description), Fields.Job_Description.ToString, GetType(String)),
                New DBField(tempBA.TableName, tempBA.Fn(BillingAccount.Fields.Account_Number), Fields.Account_Number.ToString, GetType(String)),
                New DBField(tempStatus.ViewName, tempStatus.Fn(View.AccountLastStatus.Fields.Status), Fields.Account_Status.ToString, GetType(Byte), Nothing, 0, New DBField.DropdownManagerClass(GetType(DTO.Table.BillingAccount.Status))),
                {tempBAA(BilledAssignmentAccounts.Fields.Billing_Start_Date), Fields.Billing_Start_Date.ToString},
                {tempBAA(BilledAssignmentAccounts.Fields.Billing_End_Date), Fields.Billing_End_Date.ToString},
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Office_Symbol), Fields.Office_Symbol.ToString, GetType(String)),
                New DBField(tempS.TableName, tempS.Fn(Site.Fields.GUID), Fields.SiteGUID.ToString, GetType(Guid)),
                New DBField(tempS.TableName, tempS.Fn(Site.Fields.Site), Fields.Site.ToString, GetType(String)),
                New DBField(tempB.TableName, tempB.Fn(Building.Fields.Building_Name), Fields.Building.ToString, GetType(String)),
                New DBField(tempB.TableName, tempB.Fn(Building.Fields.GUID), Fields.BuildingGUID.ToString, GetType(Guid)),
                New DBField(tempB.TableName, tempB.Fn(Building.Fields.Description), Fields.Building_Description.ToString, GetType(String)),
                New DBField(tempC.ViewName, tempC.Fn(View.Connectivity.Fields.Floor), Fields.Floor.ToString, GetType(String)),
                New DBField(tempC.ViewName, tempC.Fn(View.Connectivity.Fields.Room), Fields.Room.ToString, GetType(String)),
                New DBField(tempSet.TableName, Fields.Set_Misc_1.ToString, Fields.Set_Misc_1.ToString, GetType(String)),
                New DBField(tempSet.TableName, Fields.Set_Misc_2.ToString, Fields.Set_Misc_2.ToString, GetType(String)),
                New DBField(tempSet.TableName, Fields.Set_Misc_3.ToString, Fields.Set_Misc_3.ToString, GetType(String)),
                New DBField(tempSet.TableName, Fields.Set_Misc_4.ToString, Fields.Set_Misc_4.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Directory_Misc_1), Fields.Directory_Misc_1.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Directory_Misc_2), Fields.Directory_Misc_2.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Directory_Misc_3), Fields.Directory_Misc_3.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Directory_Misc_4), Fields.Directory_Misc_4.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Directory_Misc_5), Fields.Directory_Misc_5.ToString, GetType(String)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.Install_Date), Fields.Install_Date.ToString, GetType(Date)),
                New DBField(ViewName, Fields.IsMultiLineHuntMember.ToString, Fields.IsMultiLineHuntMember.ToString, GetType(Boolean)),
                New DBField(ViewName, Fields.IsMultiLineHuntPrimary.ToString, Fields.IsMultiLineHuntPrimary.ToString, GetType(Boolean)),
                New DBField(ViewName, Fields.IsSpeedDialGroup.ToString, Fields.IsSpeedDialGroup.ToString, GetType(Boolean)),
                New DBField(tempSet.TableName, tempSet.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(Guid)),
                New DBField(tempDl.TableName, tempDl.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(Guid))
        }

            ' The caller gets the same collection object that this instance keeps in m_DbFields.
            ' Any change a caller makes to it is therefore seen by later lookups on this instance.
            Return m_DbFields

        End Function

    End Class

    Partial Public Class DirectoryUnofficial
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        ''' <summary>
        ''' Sets no state. m_DbFields stays Nothing until ViewFieldItem or ViewFields first fills
        ''' it.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Reports "SetManagement" as the view's action class, which is the same value the
        ''' directory-number views in this namespace report.
        ''' </summary>
        Public Overloads Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

            Dim rtnVal = New MetaSchemaProperties

            ' A new properties object is built on each call, so adding to it never changes the
            ' result of earlier calls.
            rtnVal.ActionClass.Add("SetManagement")

            Return rtnVal

        End Function

        ''' <summary>
        ''' Being the default property, it lets an instance be indexed directly by a Fields value.
        ''' </summary>
        Default Public ReadOnly Property Fn(WhichField As Fields, Optional IncludeTableInName As Boolean = False) As String
            Get
                ' The result is the field's NameInView, not the enum text, so it follows whatever
                ' alias the field list registered for that member. The enum text is only the key
                ' used to find the field.
                Dim rtnVal As String = ViewFieldItem(WhichField).NameInView
                ' For example, if ViewName is "V" and the name in the view is "Number", the result
                ' is "V.Number", which can be used where a qualified column is needed.
                If IncludeTableInName Then rtnVal = ViewName & "." & rtnVal
                ' Without IncludeTableInName the name is bare. That is enough inside a query on
                ' this view alone, but it can be ambiguous once other tables are joined in.
                Return rtnVal
            End Get
        End Property

        ''' <summary>
        ''' Every call to Fn passes through here, so each Fn call does a by-name lookup in the
        ''' collection rather than reading a cached string.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
            Get
                ' The collection is filled from ViewFields on first access and reused after that.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                ' The lookup key is the enum member's text, so every Fields member needs a view
                ' field registered under that same name.
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

    End Class

End Class
End Namespace

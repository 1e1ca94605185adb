' Describes, for several preventive-maintenance-job views, the columns each view exposes and the
' SQL SELECT text that produces them. In each class, ViewFields builds the field collection once
' through GetFields and caches it in m_DbFields. CreateViewSelectQueryText reads ViewFields to
' produce the select list, appends FROM, then hands the same StringBuilder to DAOSqlJoin.
' DAOSqlJoin appends an inner join from the main table to an association table that carries the
' job GUID, followed by left outer joins to lookup tables. Column aliases are enum member names,
' so each enum must stay aligned with its GetFields.
Imports System.Text
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema
Imports Unique.CoreBase.Root
Imports Unique.Utilities

Namespace Schema

    Partial Public Class View


        Partial Public Class PreventiveMaintenanceJobSubscribers
            Implements IClsDatabaseView
            Implements IClsDataDefinition

#Region "    DB Field Constants and Properties"

            ''' <summary>
            ''' Builds the subscriber view's column list: the association's subscriber and job keys,
            ''' one display name each from site, organization, profile and commanding officer, then
            ''' the subscriber table's columns. The second argument of every Add is the matching
            ''' Fields member's name, so SubscriberGuid is exposed as GUID. ViewFieldItem finds
            ''' entries by those same names, so each Fields member needs a matching Add here. Unlike
            ''' the other GetFields methods in this file, this one does not clear Relationship on
            ''' its fields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' qs supplies the table schemas (schAssoc, schSub, schSite and so on) whose field
                ' objects are added. CreateViewSelectQueryText joins the same schemas, so a column
                ' added here from a new table needs a matching join there.
                Dim qs As New QuerySchema
                Dim DBFields As New DBFieldCollection

                ' The association's SubscriberGuid, not the subscriber table's own GUID, is the
                ' view's GUID column. The inner join makes the two equal on every returned row.
                DBFields.Add(qs.schAssoc(PreventiveMaintenanceJobSubscriberAssoc.Fields.SubscriberGuid), Fields.GUID.ToString)
                DBFields.Add(qs.schAssoc(PreventiveMaintenanceJobSubscriberAssoc.Fields.PreventiveMaintenanceJobGUID), Fields.PreventiveMaintenanceJobGUID.ToString)
                ' These four lookup columns come from left-joined tables, so each is null for a
                ' subscriber with no matching site, organization, profile or commanding officer.
                DBFields.Add(qs.schSite(Site.Fields.Site), Fields.Site.ToString)
                DBFields.Add(qs.schOrg(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString)
                DBFields.Add(qs.schProf(Profile.Fields.Profile_Name), Fields.Profile_Name.ToString)
                DBFields.Add(qs.schComm(CommandingOfficer.Fields.Commanding_Officer), Fields.Commanding_Officer.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Account_Type), Fields.Account_Type.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.ActiveDirEntry), Fields.ActiveDirEntry.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.AddedFrom), Fields.AddedFrom.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Alt_Sub_Number), Fields.Alt_Sub_Number.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Authorized), Fields.Authorized.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Branch), Fields.Branch.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.CertificateBytes), Fields.CertificateBytes.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Certificate_EDIPI), Fields.Certificate_EDIPI.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Certificate_Serial_Number), Fields.Certificate_Serial_Number.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Certificate_User_Name), Fields.Certificate_User_Name.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Comments), Fields.Comments.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.DateAdded), Fields.DateAdded.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Disabled), Fields.Disabled.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Middle_Name), Fields.Middle_Name.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Grade), Fields.Grade.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Is_Portal_Administrator), Fields.Is_Portal_Administrator.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Job_Description), Fields.Job_Description.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Last_Login_Date), Fields.Last_Login_Date.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Last_Login_Location), Fields.Last_Login_Location.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Password_Reset), Fields.Password_Reset.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Portal_Request), Fields.Portal_Request.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Publishing_Option), Fields.Publishing_Option.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Rank), Fields.Rank.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Rate), Fields.Rate.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Subscriber_Misc_1), Fields.Subscriber_Misc_1.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Subscriber_Misc_2), Fields.Subscriber_Misc_2.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Subscriber_Misc_3), Fields.Subscriber_Misc_3.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Subscriber_Misc_4), Fields.Subscriber_Misc_4.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.Subscriber_Misc_5), Fields.Subscriber_Misc_5.ToString)
                DBFields.Add(qs.schSub(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString)

                Return DBFields
            End Function

#End Region

#Region "    Database query generator"

            ''' <summary>
            ''' Assembles the whole statement in one StringBuilder: the select list from ViewFields
            ''' for the requested database type, then FROM, then the joins DAOSqlJoin appends to
            ''' that same builder. Reading ViewFields here also builds and caches the field list on
            ''' first use. 1024 is only the starting capacity.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim qs As New QuerySchema
                    Dim sqlQuery As New Text.StringBuilder(1024)

                    sqlQuery.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlQuery.Append(FROM)

                    ' Sets up the join relationships between tables/views/queries
                    Dim join As _
                        New DAOSqlJoin(sqlQuery)

                    ' Inner join: only subscribers with at least one association row appear. A
                    ' subscriber linked to three jobs yields three rows, each with a different
                    ' PreventiveMaintenanceJobGUID.
                    join.AddInnerJoin(qs.schSub.TableName, qs.schSub.Fn(SubscriberMain.Fields.GUID), _
                                   qs.schAssoc.TableName, qs.schAssoc.Fn(PreventiveMaintenanceJobSubscriberAssoc.Fields.SubscriberGuid))
                    ' The remaining joins are left outer and all key off the subscriber table.
                    ' Each one only adds nullable lookup columns and never removes a subscriber
                    ' row.
                    join.AddLeftOuterJoin(qs.schSub.TableName, qs.schSub.Fn(SubscriberMain.Fields.SiteGUID), _
                                   qs.schSite.TableName, qs.schSite.Fn(Site.Fields.GUID))
                    join.AddLeftOuterJoin(qs.schSub.TableName, qs.schSub.Fn(SubscriberMain.Fields.OrganizationGUID), _
                                   qs.schOrg.TableName, qs.schOrg.Fn(OrgData.Fields.GUID))
                    join.AddLeftOuterJoin(qs.schSub.TableName, qs.schSub.Fn(SubscriberMain.Fields.ProfileGUID), _
                                   qs.schProf.TableName, qs.schProf.Fn(Profile.Fields.GUID))
                    join.AddLeftOuterJoin(qs.schSub.TableName, qs.schSub.Fn(SubscriberMain.Fields.CommandingOfficerGUID), _
                                   qs.schComm.TableName, qs.schComm.Fn(CommandingOfficer.Fields.GUID))

                    Return sqlQuery.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the view column name for a Fields member. For example, Fn(Fields.Last_Name)
            ''' gives "Last_Name", and Fn(Fields.Last_Name, True) gives
            ''' "PreventiveMaintenanceJobSubscribers.Last_Name". The prefix is a fixed literal, not
            ''' the value of ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, _
                                        Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobSubscribers." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Field cache. It is Nothing until ViewFields or ViewFieldItem first runs, then the
            ''' same collection is returned for the life of the instance, so any change made to it
            ''' is seen by later callers.
            ''' </summary>
            Private m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Lazily builds the column list once and serves it for both interfaces' field
            ''' properties. CreateViewSelectQueryText and ViewFieldItem both depend on this
            ''' first-use build.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    ' Reading ViewFields fills m_DbFields itself. The assignment only forces the
                    ' lazy build before the lookup.
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    ' Looks up the entry by the enum member's name, which is the alias GetFields
                    ' gave that column. A Fields member without a matching Add in GetFields has no
                    ' entry to find.
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Instance access to the shared view name, so interface callers and shared callers get
            ''' the same string.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return View.PreventiveMaintenanceJobSubscribers.ViewNameShared
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Member names double as the view's column names through ToString, so renaming a
            ''' member renames the column and the alias lookup in ViewFieldItem. The numeric values
            ''' are not used in this file.
            ''' </summary>
            Public Enum Fields
                GUID
                PreventiveMaintenanceJobGUID
                Site
                Organization_Name
                Profile_Name
                Commanding_Officer
                Account_Type
                ActiveDirEntry
                AddedFrom
                Alt_Sub_Number
                Authorized
                Branch
                CertificateBytes
                Certificate_EDIPI
                Certificate_Serial_Number
                Certificate_User_Name
                Comments
                Contact_Phone_Number
                DateAdded
                Disabled
                Email_Address
                First_Name
                Middle_Name
                Last_Name
                Grade
                Is_Portal_Administrator
                Job_Description
                Last_Login_Date
                Last_Login_Location
                Password_Reset
                Portal_Request
                Publishing_Option
                Rank
                Rate
                Subscriber_Misc_1
                Subscriber_Misc_2
                Subscriber_Misc_3
                Subscriber_Misc_4
                Subscriber_Misc_5
                User_Name
            End Enum
        End Class


        Partial Public Class PreventiveMaintenanceJobHardware
            Implements IClsDatabaseView
            Implements IClsDataDefinition

#Region "    DB Field Constants and Properties"

            ''' <summary>
            ''' Returns a new MetaSchemaProperties on each call, with "WorkOrder" added to
            ''' ActionClass. Changes a caller makes to the result do not reach later calls.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties

                returnValue.ActionClass.Add("WorkOrder")

                Return returnValue
            End Function

            ''' <summary>
            ''' Builds the hardware view's columns in this order: the job key from the association,
            ''' the display names for hardware type, vendor, organization name and path, and site,
            ''' each aliased with its AdditionalFields name. After those come all of the hardware
            ''' table's columns. Relationship is then cleared on every entry.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim qs As New QuerySchema
                Dim DBFields As New DBFieldCollection

                ' Empty Parent Table Data
                DBFields.Add(qs.Assoc(PreventiveMaintenanceJobHardwareAssoc.Fields.PreventiveMaintenanceJobGUID), FnAdditional(AdditionalFields.PreventiveMaintenanceJobGUID))
                ' This and the other lookup columns below are null when the hardware row has no
                ' match in the left-joined table.
                DBFields.Add(qs.Type(HardwareType.Fields.Hardware_Type), FnAdditional(AdditionalFields.Hardware_Type))
                DBFields.Add(qs.Vendor(Vendor.Fields.Vendor_Name), FnAdditional(AdditionalFields.Vendor_Name))
                DBFields.Add(qs.OrgPath(OrgData.Fields.Organization_Name), FnAdditional(AdditionalFields.Organization_Name))
                DBFields.Add(qs.OrgPath(OrgData.Fields.Organization_Path), FnAdditional(AdditionalFields.Organization_Path))
                DBFields.Add(qs.Site(Site.Fields.Site), FnAdditional(AdditionalFields.Site))
                ' Select data from Related tables
                DBFields.AddRange(qs.Hardware.DBFields)

                ' Null out Relationship and Other Properties
                For Each field As DBField In DBFields
                    ' The loop runs after AddRange, so the hardware table's columns are cleared
                    ' too, not only the lookup columns added above.
                    field.Relationship = Nothing
                Next

                Return DBFields

            End Function

#End Region

#Region "    Database query generator"

            ''' <summary>
            ''' Follows the same pattern as the subscriber view, starting from the hardware table:
            ''' select list from ViewFields, FROM, then the joins appended to the same builder.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim qs As New QuerySchema
                    Dim sqlQuery As New Text.StringBuilder(1024)

                    sqlQuery.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlQuery.Append(FROM)

                    ' Sets up the join relationships between tables/views/queries
                    Dim join As _
                        New DAOSqlJoin(sqlQuery)

                    ' Inner join: only hardware linked to a job through the association table
                    ' appears. Hardware on two jobs appears twice, once for each
                    ' PreventiveMaintenanceJobGUID.
                    join.AddInnerJoin(qs.Hardware.TableName, qs.Hardware.Fn(Hardware.Fields.GUID), _
                                      qs.Assoc.TableName, qs.Assoc.Fn(PreventiveMaintenanceJobHardwareAssoc.Fields.HardwareGuid))
                    ' Lookup joins are left outer, so hardware with no type, vendor, organization
                    ' or site still returns a row with null lookup columns.
                    join.AddLeftOuterJoin(qs.Hardware.TableName, qs.Hardware.Fn(Hardware.Fields.HardwareTypeGUID), _
                                          qs.Type.TableName, qs.Type.Fn(HardwareType.Fields.GUID))
                    join.AddLeftOuterJoin(qs.Hardware.TableName, qs.Hardware.Fn(Hardware.Fields.VendorGUID), _
                                          qs.Vendor.TableName, qs.Vendor.Fn(Vendor.Fields.GUID))
                    join.AddLeftOuterJoin(qs.Hardware.TableName, qs.Hardware.Fn(Hardware.Fields.OrganizationGUID), _
                                          qs.OrgPath.TableName, qs.OrgPath.Fn(OrgData.Fields.GUID))
                    join.AddLeftOuterJoin(qs.Hardware.TableName, qs.Hardware.Fn(Hardware.Fields.SiteGUID), _
                                          qs.Site.TableName, qs.Site.Fn(Site.Fields.GUID))
                    Return sqlQuery.ToString
                End Get
            End Property

            ''' <summary>
            ''' Names a hardware-table column for this view; those columns arrive through AddRange
            ''' rather than AdditionalFields. For example, FnHardware(Hardware.Fields.GUID, True)
            ''' gives "PreventiveMaintenanceJobHardware.GUID".
            ''' </summary>
            Public ReadOnly Property FnHardware(ByVal whichField As Hardware.Fields, _
                                                Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobHardware." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Gives the alias GetFields assigns to each extra column.
            ''' FnAdditional(AdditionalFields.Vendor_Name) is "Vendor_Name", and with
            ''' includeViewName it is "PreventiveMaintenanceJobHardware.Vendor_Name". GetFields
            ''' calls it without the prefix, so the stored aliases are bare names.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, _
                            Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobHardware." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Built on first read and then cached. GetFields calls FnAdditional on this same
            ''' instance while building it.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return View.PreventiveMaintenanceJobHardware.ViewNameShared
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Names of the columns this view adds on top of the hardware table. They are also the
            ''' aliases in GetFields, where each member is used by exactly one Add.
            ''' </summary>
            Public Enum AdditionalFields
                PreventiveMaintenanceJobGUID
                Hardware_Type
                Vendor_Name
                Organization_Name
                Organization_Path
                Site
            End Enum
        End Class

        Partial Public Class PreventiveMaintenanceJobStandardSetDevice
            Implements IClsDatabaseView
            Implements IClsDataDefinition

#Region "    DB Field Constants and Properties"

            ''' <summary>
            ''' Returns a new properties object on each call, with "WorkOrder" added to its
            ''' ActionClass.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties

                returnValue.ActionClass.Add("WorkOrder")

                Return returnValue
            End Function

            ''' <summary>
            ''' Columns are the association's job key, then the set type name and switch name under
            ''' their AdditionalFields aliases, then every standard-set-device column. Relationship
            ''' is cleared on all of them afterwards, as in the hardware view.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim qs As New QuerySchema
                Dim DBFields As New DBFieldCollection

                ' Empty Parent Table Data
                DBFields.Add(qs.Assoc(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.PreventiveMaintenanceJobGUID), FnAdditional(AdditionalFields.PreventiveMaintenanceJobGUID))
                DBFields.Add(qs.Type(SetType.Fields.Set_Type_Name), FnAdditional(AdditionalFields.Set_Type_Name))
                DBFields.Add(qs.Switch(Switch.Fields.Switch_Name), FnAdditional(AdditionalFields.Switch_Name))
                ' Select data from Related tables
                DBFields.AddRange(qs.StandardSetDevice.DBFields)

                ' Null out Relationship and Other Properties
                For Each field As DBField In DBFields
                    field.Relationship = Nothing
                Next

                Return DBFields

            End Function

#End Region

#Region "    Database query generator"

            ''' <summary>
            ''' Starts from the standard set device table and inner joins the association, giving
            ''' one row per device-job link. Left outer joins then bring in set type and switch, so
            ''' a device lacking either keeps its row with a null name.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim qs As New QuerySchema
                    Dim sqlQuery As New Text.StringBuilder(1024)

                    sqlQuery.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlQuery.Append(FROM)

                    ' Sets up the join relationships between tables/views/queries
                    Dim join As _
                        New DAOSqlJoin(sqlQuery)

                    join.AddInnerJoin(qs.StandardSetDevice.TableName, qs.StandardSetDevice.Fn(StandardSetDevice.Fields.GUID), _
                                      qs.Assoc.TableName, qs.Assoc.Fn(PreventiveMaintenanceJobStandardSetDeviceAssoc.Fields.StandardSetDeviceGuid))
                    join.AddLeftOuterJoin(qs.StandardSetDevice.TableName, qs.StandardSetDevice.Fn(StandardSetDevice.Fields.SetTypeGUID), _
                                          qs.Type.TableName, qs.Type.Fn(SetType.Fields.GUID))
                    join.AddLeftOuterJoin(qs.StandardSetDevice.TableName, qs.StandardSetDevice.Fn(StandardSetDevice.Fields.SwitchGUID), _
                                          qs.Switch.TableName, qs.Switch.Fn(Switch.Fields.GUID))
                    Return sqlQuery.ToString

                End Get
            End Property

            ''' <summary>
            ''' Names a standard-set-device column for this view. For example,
            ''' FnStandardSetDevice(StandardSetDevice.Fields.GUID, True) gives
            ''' "PreventiveMaintenanceJobStandardSetDevice.GUID".
            ''' </summary>
            Public ReadOnly Property FnStandardSetDevice(ByVal whichField As StandardSetDevice.Fields, _
                                                Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobStandardSetDevice." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the alias used in GetFields. FnAdditional(AdditionalFields.Switch_Name) is
            ''' "Switch_Name", or "PreventiveMaintenanceJobStandardSetDevice.Switch_Name" with the
            ''' prefix.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, _
                            Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobStandardSetDevice." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Lazily built on first read and reused afterwards, including by
            ''' CreateViewSelectQueryText.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return View.PreventiveMaintenanceJobStandardSetDevice.ViewNameShared
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Columns added beyond the standard-set-device table. Each member is also an alias
            ''' passed to Add in GetFields.
            ''' </summary>
            Public Enum AdditionalFields
                PreventiveMaintenanceJobGUID
                Set_Type_Name
                Switch_Name
            End Enum
        End Class

        Partial Public Class PreventiveMaintenanceJobStandardSetImportProject
            Implements IClsDatabaseView
            Implements IClsDataDefinition

#Region "    DB Field Constants and Properties"

            ''' <summary>
            ''' Returns a new properties object on each call, with "WorkOrder" added to its
            ''' ActionClass.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties

                returnValue.ActionClass.Add("WorkOrder")

                Return returnValue
            End Function

            ''' <summary>
            ''' Columns are the association's job key and a switch name, followed by all bulk import
            ''' project columns, with Relationship cleared on every field. The switch name is
            ''' reached through the project's standard set default row, not through the project
            ''' itself.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim qs As New QuerySchema()
                Dim DBFields As New DBFieldCollection()

                ' Empty Parent Table Data
                DBFields.Add(qs.Assoc(PreventiveMaintenanceJobBulkImportProjectAssoc.Fields.PreventiveMaintenanceJobGUID), FnAdditional(AdditionalFields.PreventiveMaintenanceJobGUID))
                DBFields.Add(qs.Switch(Switch.Fields.Switch_Name), FnAdditional(AdditionalFields.Switch_Name))
                ' Select data from Related tables
                DBFields.AddRange(qs.BulkImportProject.DBFields)

                ' Null out Relationship and Other Properties
                For Each field As DBField In DBFields
                    field.Relationship = Nothing
                Next

                Return DBFields

            End Function

#End Region

#Region "    Database query generator"

            ''' <summary>
            ''' After the inner join, the joins form a chain: project to its standard set default
            ''' rows, then that default row to its switch. This differs from the other views, where
            ''' every lookup keys off the main table.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim qs As New QuerySchema()
                    Dim sqlQuery As New Text.StringBuilder(1024)

                    sqlQuery.Append(View.CreateSelectClause(ViewFields, databaseType))
                    sqlQuery.Append(FROM)

                    ' Sets up the join relationships between tables/views/queries
                    Dim join As _
                        New DAOSqlJoin(sqlQuery)

                    ' Inner join: only import projects linked to a job appear, one row per
                    ' project-job association.
                    join.AddInnerJoin(qs.BulkImportProject.TableName, qs.BulkImportProject.Fn(BulkImportProject.Fields.GUID), _
                                      qs.Assoc.TableName, qs.Assoc.Fn(PreventiveMaintenanceJobBulkImportProjectAssoc.Fields.BulkImportProjectGUID))
                    ' Left outer join on the project GUID. A project with no default row keeps a
                    ' single row with a null Switch_Name, while a project with two default rows
                    ' produces two rows for the same job link.
                    join.AddLeftOuterJoin(qs.BulkImportProject.TableName, qs.BulkImportProject.Fn(BulkImportProject.Fields.GUID), _
                                          qs.SetSpecificDefault.TableName, qs.SetSpecificDefault.Fn(BulkImportProjectStandardSetDefault.Fields.BulkImportProjectGUID))
                    ' This join keys off SetSpecificDefault, so it must follow the join that
                    ' brings that table in. When no default row matched, its SwitchGUID is null
                    ' and Switch_Name stays null.
                    join.AddLeftOuterJoin(qs.SetSpecificDefault.TableName, qs.SetSpecificDefault.Fn(BulkImportProjectStandardSetDefault.Fields.SwitchGUID), _
                                          qs.Switch.TableName, qs.Switch.Fn(Switch.Fields.GUID))

                    Return sqlQuery.ToString

                End Get
            End Property

            ''' <summary>
            ''' Names a bulk import project column for this view. For example,
            ''' FnStandardSetImportProject(BulkImportProject.Fields.GUID, True) gives
            ''' "PreventiveMaintenanceJobStandardSetImportProject.GUID".
            ''' </summary>
            Public ReadOnly Property FnStandardSetImportProject(ByVal whichField As BulkImportProject.Fields, _
                                                Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobStandardSetImportProject." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Returns the alias GetFields uses. FnAdditional(AdditionalFields.Switch_Name) is
            ''' "Switch_Name", or that name prefixed with
            ''' "PreventiveMaintenanceJobStandardSetImportProject." when includeViewName is True.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields, _
                            Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PreventiveMaintenanceJobStandardSetImportProject." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Built once on first read through GetFields, then the cached collection is returned
            ''' on every later call.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return View.PreventiveMaintenanceJobStandardSetImportProject.ViewNameShared
                End Get
            End Property

#End Region

            ''' <summary>
            ''' The two columns added ahead of the bulk import project columns. Each member name is
            ''' also the alias used by Add in GetFields.
            ''' </summary>
            Public Enum AdditionalFields
                PreventiveMaintenanceJobGUID
                Switch_Name
            End Enum
        End Class

        Partial Public Class PreventiveMaintenanceJobAuthCodes
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Same as the other job views: returns a new properties object on each call, with
            ''' "WorkOrder" added to its ActionClass.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim returnValue As New Unique.Meta.DBSchema.MetaSchemaProperties

                returnValue.ActionClass.Add("WorkOrder")

                Return returnValue
            End Function
        End Class

    End Class

End Namespace

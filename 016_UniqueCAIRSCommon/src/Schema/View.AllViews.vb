' Defines nested view definitions inside the View class, each pairing a list of named fields with
' the SQL text that produces those fields. A caller reads ViewFields, which builds the field
' collection through GetFields on first use and caches it in m_DbFields. ViewFieldItem,
' AdditionalViewFieldItem and CreateViewSelectQueryText then read that cached collection.
' CreateViewSelectQueryText writes the select list, then FROM and the join clauses, into one
' StringBuilder, so the column aliases it emits are the same NameInView strings that Fn and
' FnAdditional return. GetMetaProperties names the action classes tied to a view, and ViewName
' hands back the shared view name.
Option Strict On
Option Explicit On

Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Root.DAOCore


Namespace Schema

    Partial Public Class View

        Partial Public Class UserListByProfile
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition


            ''' <summary>
            ''' Returns the enum member's name unchanged, which is the NameInView key an additional
            ''' field is stored under.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property

            ''' <summary>
            ''' Looks up an additional field by the enum member's name. If the cache is still
            ''' Nothing it is filled through ViewFields first, so this works even when ViewFields
            ''' was never read.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' One getter implements both interfaces' name members, so TableOrViewName and ViewName
            ''' can never differ.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property

        End Class
        Partial Public Class ServiceManagerStatusView
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition


            Public Sub New()

            End Sub
            ''' <summary>
            ''' Builds a new MetaSchemaProperties on every call and lists the two action classes
            ''' tied to this view, in the order added.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("ServiceExceptionLog")
                mp.ActionClass.Add("ServiceManagerConfiguration")
                Return mp
            End Function

            ''' <summary>
            ''' Builds the column list from two tables of a ViewSchema: seven configuration columns,
            ''' then eight status columns. Each column is relabelled with the matching Fields member
            ''' name as its name in the view.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim sch As New ViewSchema
                Dim AllDbFields As New DBFieldCollection


                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.GUID), Fields.GUID.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.Service_Action_Name), Fields.Service_Action_Name.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.Start_Wait_Time_Sec), Fields.Start_Wait_Time_Sec.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.Cycle_Period_Sec), Fields.Cycle_Period_Sec.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.Startup_Type), Fields.Startup_Type.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.Notification_Level), Fields.Notification_Level.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerConfiguration(ServiceManagerConfiguration.Fields.Disabled), Fields.Disabled.ToString, Nothing, Nothing, Nothing)

                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Date_Last_Started), Fields.Date_Last_Started.ToString, Nothing, Nothing, Nothing)
                ' From here the alias comes from Fn with includeViewName left at its default of
                ' False. That gives the same bare name as Fields.X.ToString above, e.g.
                ' "Date_Last_Completed".
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Date_Last_Completed), Fn(Fields.Date_Last_Completed), Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Last_Reported_Status), Fn(Fields.Last_Reported_Status), Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Status_Last_Updated_Date), Fn(Fields.Status_Last_Updated_Date), Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Process_Current_Record), Fn(Fields.Process_Current_Record), Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Total_Records_To_Process), Fn(Fields.Total_Records_To_Process), Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Additional_Process_Information), Fn(Fields.Additional_Process_Information), Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.ServiceManagerStatus(ServiceManagerStatus.Fields.Next_Expected_Process_Run_Time), Fn(Fields.Next_Expected_Process_Run_Time), Nothing, Nothing, Nothing)

                Return AllDbFields
            End Function

            ''' <summary>
            ''' Appends the select clause generated from the cached ViewFields for the given
            ''' database type, then FROM, then lets DAOSqlJoin append its join onto the same
            ''' StringBuilder. The text is correct only if these steps run in this order.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)
                    Dim sch As New ViewSchema
                    Dim join As New DAOSqlJoin(sb)
                    ' The left outer join from configuration GUID to status ServiceManagerGUID
                    ' keeps every configuration row. A service with no status row still appears,
                    ' with its status columns null.
                    join.AddLeftOuterJoin(sch.ServiceManagerConfiguration.TableName, sch.ServiceManagerConfiguration.Fn(ServiceManagerConfiguration.Fields.GUID, False), sch.ServiceManagerStatus.TableName, sch.ServiceManagerStatus.Fn(ServiceManagerStatus.Fields.ServiceManagerGUID, False), True, Nothing, False)

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the column alias for a field. With includeViewName True it is qualified by
            ''' the view name, e.g. Fields.GUID gives "ServiceManagerStatusView.GUID"; otherwise it
            ''' gives just "GUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then

                        Return "ServiceManagerStatusView." & whichField.ToString

                    Else

                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the field collection on the first read and caches it in m_DbFields. Later
            ''' reads return that same collection object, so changes a caller makes to it persist
            ''' for this instance.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then

                        m_DbFields = GetFields()

                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Indexes the cached collection by the member name, which matches the NameInView
            ''' strings GetFields assigned. The cache is filled through ViewFields first if needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get

                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Shares one getter for both interfaces' name members, as in the other views.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property


            ''' <summary>
            ''' Member names are this view's column aliases. GetFields assigns the first fifteen,
            ''' from GUID through Next_Expected_Process_Run_Time.
            ''' </summary>
            Public Enum Fields
                GUID
                Service_Action_Name
                Start_Wait_Time_Sec
                Cycle_Period_Sec
                Startup_Type
                Notification_Level
                Disabled
                Date_Last_Started
                Date_Last_Completed
                Last_Reported_Status
                Status_Last_Updated_Date
                Process_Current_Record
                Total_Records_To_Process
                Additional_Process_Information
                Next_Expected_Process_Run_Time
                LastOnDt
                StatusStartTimeUTC
                StatusEndTimeUTC
                NextRunStart
            End Enum
        End Class

        Partial Public Class ServiceManagerPendingRunRequests
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition


            Public Sub New()

            End Sub

            ''' <summary>
            ''' Builds a new MetaSchemaProperties on each call, listing the same two action classes
            ''' as the status view.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("ServiceExceptionLog")
                mp.ActionClass.Add("ServiceManagerConfiguration")
                Return mp
            End Function


            ''' <summary>
            ''' Builds three columns: two from the configuration table, reached as Config on the
            ''' ViewSchema, and the desired run time from the runtime table. Each column is aliased
            ''' with the matching Fields member name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim sch As New ViewSchema
                Dim AllDbFields As New DBFieldCollection

                AllDbFields.Add(sch.Config(ServiceManagerConfiguration.Fields.GUID), Fields.GUID.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.Config(ServiceManagerConfiguration.Fields.Service_Action_Name), Fields.Service_Action_Name.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.Runtime(ServiceManagerRunTime.Fields.Desired_Run_Date_and_Time), Fields.Desired_Run_Date_and_Time.ToString, Nothing, Nothing, Nothing)

                Return AllDbFields

            End Function

            ''' <summary>
            ''' Builds the text in the same order as the status view: the generated select clause,
            ''' then FROM, then the join appended to the same builder.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)

                    Dim schema As New ViewSchema
                    Dim join As New DAOSqlJoin(sb)
                    ' Inner join on configuration GUID = runtime ServiceManagerGUID, so only
                    ' services that have runtime rows appear, once per such row. For example, a
                    ' service with two runtime rows gives two result rows, and one with none gives
                    ' no row.
                    join.AddInnerJoin(schema.Config.TableName, schema.Config.Fn(ServiceManagerConfiguration.Fields.GUID, False), schema.Runtime.TableName, schema.Runtime.Fn(ServiceManagerRunTime.Fields.ServiceManagerGUID, False), True, Nothing, False)

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the alias, optionally qualified, e.g.
            ''' "ServiceManagerPendingRunRequests.Desired_Run_Date_and_Time" when includeViewName is
            ''' True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then

                        Return "ServiceManagerPendingRunRequests." & whichField.ToString

                    Else

                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the collection once through GetFields and returns the cached object on every
            ''' later read.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then

                        m_DbFields = GetFields()

                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Goes through ViewFields when the cache is empty, then indexes by the member name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get

                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property


            ''' <summary>
            ''' Member names serve as column aliases. GetFields assigns the first three.
            ''' </summary>
            Public Enum Fields
                GUID
                Service_Action_Name
                Desired_Run_Date_and_Time
                ServiceActionName
            End Enum
        End Class

        Partial Public Class UserCertListBySiteAndProfile
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Ties this view to the Users action class only.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("Users")
                Return mp
            End Function

            ''' <summary>
            ''' Builds the SQL by hand rather than through CreateSelectClause. View fields that are
            ''' not certificate columns are listed explicitly with their aliases, and the
            ''' certificate table's own columns come in through TableName.*.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    'Master record is UserCertificate
                    Dim schUserCert As New UserCertificate
                    Dim schUserProfileAssoc As New UserProfileAssociation
                    Dim schProfile As New Profile
                    Dim schUserSiteAssoc As New UserSiteAssociation
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    Dim dbf As DBField
                    For Each dbf In Me.ViewFields
                        ' Skips a field when its NameInView is a key of UserCertificate's
                        ' DBFields, because the trailing .* already selects it. Each emitted field
                        ' is followed by a comma, and the .* appended next closes the list, so no
                        ' trailing comma is left. For example, Profile_Name is written out when
                        ' UserCertificate has no field by that name.
                        If schUserCert.DBFields.Contains(dbf.NameInView) = False Then
                            sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            sb.Append(",")
                        End If
                    Next
                    sb.Append(schUserCert.TableName)
                    sb.Append(".*")
                    ' Placeholder {2}, the certificate GUID, is used twice: it joins both the
                    ' profile association and the site association on UserGUID, while {5} = {6}
                    ' links the profile association to Profile. Left joins keep certificates that
                    ' have no associations. A user in two profiles and three sites yields six
                    ' rows.
                    Dim strFrom As String = String.Format(" from {0} left join {1} on {2} = {3} left join {4} on {5} = {6} left join {7} on {2} = {8}" _
                                                          , schUserCert.TableName, schUserProfileAssoc.TableName, schUserCert.Fn(UserCertificate.Fields.GUID, True) _
                                                          , schUserProfileAssoc.Fn(UserProfileAssociation.Fields.UserGUID, True) _
                                                          , schProfile.TableName, schUserProfileAssoc.Fn(UserProfileAssociation.Fields.ProfileGUID, True) _
                                                          , schProfile.Fn(Profile.Fields.GUID, True) _
                                                          , schUserSiteAssoc.TableName, schUserSiteAssoc.Fn(UserSiteAssociation.Fields.UserGUID, True))
                    sb.Append(strFrom)
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the certificate field's own name, since certificate columns keep their names
            ''' through TableName.*.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As UserCertificate.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Lazily builds the collection through GetFields and returns the cached object
            ''' afterwards.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then

                        m_DbFields = GetFields()

                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Starts from the field collection of a new UserCertificate, assigned straight to
            ''' m_DbFields, then appends two fields taken from other schema objects. The caller
            ''' assigns the returned collection to m_DbFields again, so both assignments refer to
            ''' the same object.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New UserCertificate
                m_DbFields = sch.DBFields

                Dim schProfile As New Profile
                Dim schUserSiteAssoc As New UserSiteAssociation
                Dim dbf As DBField = schProfile(Profile.Fields.Profile_Name)
                ' Setting NameInView makes this the alias written in the select clause and the key
                ' that AdditionalViewFieldItem looks up.
                dbf.NameInView = AdditionalFields.Profile_Name.ToString()
                m_DbFields.Add(dbf)
                dbf = schUserSiteAssoc(UserSiteAssociation.Fields.SiteGUID)
                dbf.NameInView = AdditionalFields.SiteGUID.ToString()
                ' Gives SiteGUID the relationship returned by Site.GUIDRelationship before adding
                ' it, so the field carries that link to Site.
                dbf.Relationship = Site.GUIDRelationship(Nothing, False)
                m_DbFields.Add(dbf)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Looks up certificate columns by their own field names. Additional columns use a
            ''' different enum and go through AdditionalViewFieldItem.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As UserCertificate.Fields) As DBField
                Get

                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Looks up an added column by its AdditionalFields name, filling the cache through
            ''' ViewFields first when needed.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the additional member's name, which equals the alias GetFields set for that
            ''' column.
            ''' </summary>
            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property


            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property

            ''' <summary>
            ''' Names of the non-certificate columns. Each one doubles as the alias set in GetFields
            ''' and the key read by AdditionalViewFieldItem and FnAdditional.
            ''' </summary>
            Public Enum AdditionalFields
                Profile_Name
                SiteGUID
            End Enum
        End Class


        Partial Public Class UserCertListBySite
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Ties this view to the Users action class only.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("Users")
                Return mp
            End Function

            ''' <summary>
            ''' Builds the text the same way as the site-and-profile view: explicit non-certificate
            ''' fields, then TableName.*, then the joins.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    'Master record is UserCertificate
                    Dim schUserCert As New UserCertificate
                    Dim schProfile As New Profile
                    Dim schUserSiteAssoc As New UserSiteAssociation
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    Dim dbf As DBField
                    For Each dbf In Me.ViewFields
                        ' As in the site-and-profile view, fields whose view name is a certificate
                        ' field are left to the .* that follows, and each written field ends with
                        ' a comma.
                        If schUserCert.DBFields.Contains(dbf.NameInView) = False Then
                            sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            sb.Append(",")
                        End If
                    Next
                    sb.Append(schUserCert.TableName)
                    sb.Append(".*")
                    ' A single left join from certificate GUID to site association UserGUID. A
                    ' user in three site associations appears three times, and one with none
                    ' appears once with SiteGUID null.
                    Dim strFrom As String = String.Format(" from {0} left join {1} on {2} = {3}" _
                                                          , schUserCert.TableName, schUserSiteAssoc.TableName, schUserCert.Fn(UserCertificate.Fields.GUID, True) _
                                                          , schUserSiteAssoc.Fn(UserSiteAssociation.Fields.UserGUID, True))
                    sb.Append(strFrom)
                    Return sb.ToString
                End Get
            End Property

            Public ReadOnly Property Fn(ByVal whichField As UserCertificate.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then

                        m_DbFields = GetFields()

                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Builds the certificate fields plus the site association's SiteGUID, aliased and
            ''' linked to Site as in the site-and-profile view.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New UserCertificate
                m_DbFields = sch.DBFields

                Dim schProfile As New Profile
                Dim schUserSiteAssoc As New UserSiteAssociation
                Dim dbf As DBField = schUserSiteAssoc(UserSiteAssociation.Fields.SiteGUID)
                dbf.NameInView = AdditionalFields.SiteGUID.ToString()
                dbf.Relationship = Site.GUIDRelationship(Nothing, False)
                m_DbFields.Add(dbf)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Looks up certificate columns by their own names after making sure the cache is
            ''' built.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As UserCertificate.Fields) As DBField
                Get

                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Looks up the SiteGUID column by its alias, building the cache first when needed.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property


            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property

            ''' <summary>
            ''' Holds the one added column, whose name is both its alias and its lookup key.
            ''' </summary>
            Public Enum AdditionalFields
                SiteGUID
            End Enum
        End Class

        Partial Public Class UserCertListByProfile
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            Public Sub New()

            End Sub

            ''' <summary>
            ''' Ties this view to the Users action class only.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("Users")
                Return mp
            End Function

            ''' <summary>
            ''' Builds the explicit non-certificate fields, then the certificate table's columns
            ''' through .*, then the two profile joins.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    'Master record is UserCertificate
                    Dim schUserCert As New UserCertificate
                    Dim schUserProfileAssoc As New UserProfileAssociation
                    Dim schProfile As New Profile
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    Dim dbf As DBField
                    For Each dbf In Me.ViewFields
                        If schUserCert.DBFields.Contains(dbf.NameInView) = False Then
                            sb.Append(dbf.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            sb.Append(",")
                        End If
                    Next
                    sb.Append(schUserCert.TableName)
                    sb.Append(".*")
                    ' Two left joins chain the certificate to the profile association on UserGUID,
                    ' and that association to Profile on ProfileGUID. A user in two profiles
                    ' yields two rows, each with one Profile_Name, and a user in none yields one
                    ' row with it null.
                    Dim strFrom As String = String.Format(" from {0} left join {1} on {2} = {3} left join {4} on {5} = {6}" _
                                                          , schUserCert.TableName, schUserProfileAssoc.TableName, schUserCert.Fn(UserCertificate.Fields.GUID, True) _
                                                          , schUserProfileAssoc.Fn(UserProfileAssociation.Fields.UserGUID, True) _
                                                          , schProfile.TableName, schUserProfileAssoc.Fn(UserProfileAssociation.Fields.ProfileGUID, True) _
                                                          , schProfile.Fn(Profile.Fields.GUID, True))
                    sb.Append(strFrom)
                    Return sb.ToString
                End Get
            End Property

            Public ReadOnly Property Fn(ByVal whichField As UserCertificate.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then

                        m_DbFields = GetFields()

                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Builds the certificate fields plus Profile_Name from Profile, renamed so its alias
            ''' matches AdditionalFields.Profile_Name.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim sch As New UserCertificate
                m_DbFields = sch.DBFields

                Dim schProfile As New Profile
                Dim dbf As DBField = schProfile(Profile.Fields.Profile_Name)
                dbf.NameInView = AdditionalFields.Profile_Name.ToString()
                m_DbFields.Add(dbf)
                Return m_DbFields
            End Function

            ''' <summary>
            ''' Looks up certificate columns by name, building the cache through ViewFields when it
            ''' is still Nothing.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As UserCertificate.Fields) As DBField
                Get

                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property


            ''' <summary>
            ''' Looks up Profile_Name by its alias, building the cache first when needed.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(ByVal whichField As AdditionalFields) As DBField
                Get
                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property


            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property

            ''' <summary>
            ''' Holds the one added column, whose name is both its alias and its lookup key.
            ''' </summary>
            Public Enum AdditionalFields
                Profile_Name
            End Enum
        End Class

        Partial Public Class ActiveCairsUsers
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition


            Public Sub New()

            End Sub
            ''' <summary>
            ''' Ties this view to the Users action class only.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("Users")
                Return mp
            End Function

            ''' <summary>
            ''' Builds six columns from the user lookup table of a QuerySchema, aliased by Fields
            ''' member names. The user and certificate tables feed only the joins and the WHERE
            ''' filter.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim sch As New QuerySchema
                Dim AllDbFields As New DBFieldCollection

                AllDbFields.Add(sch.schUserLook(UserLookup.Fields.GUID), Fields.GUID.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.schUserLook(UserLookup.Fields.User_Name), Fields.User_Name.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.schUserLook(UserLookup.Fields.First_Name), Fields.First_Name.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.schUserLook(UserLookup.Fields.Last_Name), Fields.Last_Name.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.schUserLook(UserLookup.Fields.Email_Address), Fields.Email_Address.ToString, Nothing, Nothing, Nothing)
                AllDbFields.Add(sch.schUserLook(UserLookup.Fields.Phone_Number), Fields.Phone_Number.ToString, Nothing, Nothing, Nothing)

                Return AllDbFields
            End Function

            ''' <summary>
            ''' Selects lookup rows that match either an active user or an enabled certificate. The
            ''' select clause and joins are written first, then WHERE with its two bracketed
            ''' branches joined by OR.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)

                    Dim join As New DAOSqlJoin(sb)
                    ' Both joins start from the lookup GUID, matching it against the user GUID and
                    ' the certificate GUID, so a lookup row may find either, both or neither. The
                    ' second call differs from the first only in passing False for the fifth
                    ' argument.
                    join.AddLeftOuterJoin(sch.schUserLook.TableName, sch.schUserLook.Fn(UserLookup.Fields.GUID, False), sch.schUserMain.TableName, sch.schUserMain.Fn(User.Fields.GUID, False), True, Nothing, False)
                    join.AddLeftOuterJoin(sch.schUserLook.TableName, sch.schUserLook.Fn(UserLookup.Fields.GUID, False), sch.schUserCert.TableName, sch.schUserCert.Fn(UserCertificate.Fields.GUID, False), False, Nothing, False)

                    'This seems a hack, but fine for now
                    sb.Append(WHERE)
                    ' The first branch requires a matching user row, shown by its GUID not being
                    ' null after the outer join, that has both the Disabled and
                    ' New_Unauthorized_User flags equal to 0. The line break and spaces only lay
                    ' out the SQL text.
                    sb.Append(String.Format(" ({0} IS NOT NULL AND {1} = 0 " & vbCrLf & "                            AND {2} = 0) ", sch.schUserMain.Fn(User.Fields.GUID, True), sch.schUserMain.Fn(User.Fields.Disabled, True), sch.schUserMain.Fn(User.Fields.New_Unauthorized_User, True)))
                    sb.Append([OR])
                    ' The second branch requires a matching certificate whose User_Status equals
                    ' UserStatus.Enabled, converted with CByte so the SQL compares against its
                    ' numeric value. A disabled user who has an enabled certificate still
                    ' qualifies through this branch. Rows that match neither branch are dropped.
                    sb.Append(String.Format(" ({0} IS NOT NULL " & vbCrLf & "                            AND {1} = {2}) ", sch.schUserCert.Fn(UserCertificate.Fields.GUID, True), sch.schUserCert.Fn(UserCertificate.Fields.User_Status, True), CByte(UserCertificate.UserStatus.Enabled)))


                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the alias, optionally qualified, e.g. "ActiveCairsUsers.Email_Address" when
            ''' includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then

                        Return "ActiveCairsUsers." & whichField.ToString

                    Else

                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the six-column collection once and returns the cached object afterwards.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then

                        m_DbFields = GetFields()

                    End If

                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Builds a relationship pointing at this view, with GUID as the key column, shown
            ''' through the SQL from GetDisplayFieldSql. A new instance is passed as the related
            ''' definition, so each call creates one.
            ''' </summary>
            Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
                Dim dummyObject As New ActiveCairsUsers

                Return New DBField.SchemaRelationship(dummyObject, ActiveCairsUsers.Fields.GUID.ToString, New String() {ActiveCairsUsers.GetDisplayFieldSql})

            End Function

            ''' <summary>
            ''' Passes the First_Name, Last_Name and User_Name aliases, in that order, to
            ''' Utility.CreateSqlUserField, with Nothing as the fourth argument. The names are this
            ''' view's column aliases, so the resulting SQL refers to this view's columns.
            ''' </summary>
            Public Shared Function GetDisplayFieldSql() As String
                Return Utility.CreateSqlUserField(CAIRS.Common.Schema.View.ActiveCairsUsers.Fields.First_Name.ToString _
                                                  , CAIRS.Common.Schema.View.ActiveCairsUsers.Fields.Last_Name.ToString, CAIRS.Common.Schema.View.ActiveCairsUsers.Fields.User_Name.ToString, Nothing)
            End Function

            ''' <summary>
            ''' Indexes the cached collection by member name, building it through ViewFields first
            ''' when needed.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get

                    If IsNothing(m_DbFields) = True Then

                        m_DbFields = Me.ViewFields

                    End If

                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared

                End Get
            End Property


            ''' <summary>
            ''' Member names are both the aliases GetFields assigns and the names GetDisplayFieldSql
            ''' and GUIDRelationship refer to.
            ''' </summary>
            Public Enum Fields
                GUID
                User_Name
                First_Name
                Last_Name
                Email_Address
                Phone_Number
            End Enum
        End Class

        Partial Public Class UserProfileSiteMetadataSecurityLimit
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition


            Public Sub New()

            End Sub

            ''' <summary>
            ''' Ties this view to the Users action class only.
            ''' </summary>
            Public Function GetMetaProperties() As DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("Users")
                Return mp
            End Function

            ''' <summary>
            ''' Builds two columns, ProfileGUID from the profile association and SiteGUID from the
            ''' site association. They are added through AddWithoutRelationship, which takes two
            ''' trailing Nothing arguments where Add takes three.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim sch As New QuerySchema
                Dim dbfields As New DBFieldCollection
                dbfields.AddWithoutRelationship(sch.UserProfileAssoc(UserProfileAssociation.Fields.ProfileGUID), Fields.ProfileGUID.ToString, Nothing, Nothing)
                dbfields.AddWithoutRelationship(sch.UserSiteAssoc(UserSiteAssociation.Fields.SiteGUID), Fields.SiteGUID.ToString, Nothing, Nothing)
                Return dbfields
            End Function

            ''' <summary>
            ''' Writes the generated select clause, then FROM, then one inner join into the same
            ''' builder.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim sch As New QuerySchema
                    Dim sb As New System.Text.StringBuilder(1024)
                    sb.Append(CreateSelectClause(Me.ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)
                    Dim join As New DAOSqlJoin(sb)
                    ' Inner join of the profile association and the site association on UserGUID,
                    ' giving one row for each profile-site pair a user holds. A user with two
                    ' profiles and three sites gives six rows, and a user missing either
                    ' association gives none.
                    join.AddInnerJoin(sch.UserProfileAssoc.TableName, sch.UserProfileAssoc.Fn(UserProfileAssociation.Fields.UserGUID, False), sch.UserSiteAssoc.TableName, sch.UserSiteAssoc.Fn(UserSiteAssociation.Fields.UserGUID, False), True, Nothing, False)

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the alias, optionally qualified, e.g.
            ''' "UserProfileSiteMetadataSecurityLimit.SiteGUID" when includeViewName is True.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then

                        Return "UserProfileSiteMetadataSecurityLimit." & whichField.ToString

                    Else

                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Member names are the two column aliases GetFields assigns.
            ''' </summary>
            Public Enum Fields
                ProfileGUID
                SiteGUID
            End Enum
        End Class

    End Class


End Namespace

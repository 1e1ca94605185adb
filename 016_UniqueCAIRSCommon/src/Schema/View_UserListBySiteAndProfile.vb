' Describes a view that lists users with both their profile name and their linked site GUIDs.
' GetFields starts from the User table's columns and appends Profile_Name from Profile and
' SiteGUID from the user-site association. ViewFields caches the result in a shared field, and
' CreateViewSelectQueryText builds SQL with three left joins. ViewFieldItem and
' AdditionalViewFieldItem look columns up by the names of User.Fields or AdditionalFields members,
' filling the cache first when it is empty.
Imports System.ComponentModel
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema


    Partial Public Class View

        ''' <summary>
        ''' Retrieve user Lists by Site GUID and Profile 
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class UserListBySiteAndProfile
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Shared cache of the view's columns, filled on first use.
            ''' </summary>
            Private Shared m_DbFields As DBFieldCollection

            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("Users")
                Return props
            End Function

            ''' <summary>
            ''' Lists, in collection order, only the columns whose view name is not among the User
            ''' table's fields. Each is followed by a comma, then "&lt;user table&gt;.*" closes the
            ''' list. With the two added columns, the query begins "SELECT &lt;profile
            ''' name&gt;,&lt;site GUID&gt;,&lt;user table&gt;.*".
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim userTable As New User
                    Dim userPofileAssocTable As New UserProfileAssociation
                    Dim profileTable As New Profile
                    Dim userSiteAssocTable As New UserSiteAssociation
                    Dim sb As New System.Text.StringBuilder(1500)
                    sb.Append("SELECT ")
                    For Each field As DBField In ViewFields
                        If Not userTable.DBFields.Contains(field.NameInView) Then
                            sb.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            sb.Append(",")
                        End If
                    Next
                    sb.Append(userTable.TableName)
                    sb.Append(".*")
                    ' Placeholder {2}, the user GUID, is used twice: once against the profile
                    ' association's UserGUID and once against the site association's UserGUID.
                    ' Both associations therefore join to the user rather than to each other. Left
                    ' joins keep users with no profile or site, and rows multiply per match, so a
                    ' user with two profiles and three sites yields six rows.
                    Dim join As String = String.Format(" from {0} left join {1} on {2} = {3} left join {4} on {5} = {6} left join {7} on {2} = {8}",
                                                        userTable.TableName, userPofileAssocTable.TableName, userTable.Fn(User.Fields.GUID, True), userPofileAssocTable.Fn(UserProfileAssociation.Fields.UserGUID, True),
                                                        profileTable.TableName, userPofileAssocTable.Fn(UserProfileAssociation.Fields.ProfileGUID, True), profileTable.Fn(Profile.Fields.GUID, True),
                                                        userSiteAssocTable.TableName, userSiteAssocTable.Fn(UserSiteAssociation.Fields.UserGUID, True))
                    sb.Append(join)
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns the User.Fields name, which is also the column name in this view.
            ''' </summary>
            Public ReadOnly Property Fn(whichField As User.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Unlike the other user lists, this enum also names the two added columns, matching
            ''' AdditionalFields.
            ''' </summary>
            Public Enum Fields
                '' First fields must have same name and type as in ClsUser !!
                GUID
                User_Name
                Full_Name
                First_Name
                Last_Name
                CUID



                Last_Transaction
                Active
                Profile_GUID
                Creation_Time
                Password_Change_Time
                Password
                Contact_Phone
                Contact_Email
                Email_Notification_Enabled
                Expiration_Date
                Desktop_Alert_Enabled
                Office_GUID
                Profile_Name
                SiteGUID

            End Enum

            Public Enum AdditionalFields
                Profile_Name
                SiteGUID
            End Enum

            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Writes the User table's collection to the shared field, then adds the profile column
            ''' and after it the site column. That order is the order in which they follow the user
            ''' columns in the collection.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim userTbl As New User

                m_DbFields = userTbl.DBFields

                Dim pt As New Profile
                Dim ut As New UserSiteAssociation

                Dim profName As DBField = pt(Profile.Fields.Profile_Name)
                ' Both added columns are renamed to their AdditionalFields names.
                ' AdditionalViewFieldItem and the Contains check in CreateViewSelectQueryText
                ' compare against these names.
                profName.NameInView = AdditionalFields.Profile_Name.ToString
                m_DbFields.Add(profName)

                Dim SiteGUID As DBField = ut(UserSiteAssociation.Fields.SiteGUID)
                SiteGUID.NameInView = AdditionalFields.SiteGUID.ToString
                ' Gives the column the Site GUID relationship, linking it to the Site table.
                SiteGUID.Relationship = Site.GUIDRelationship(Nothing, False)
                m_DbFields.Add(SiteGUID)



                Return m_DbFields
            End Function

            ''' <summary>
            ''' Specialiing in only Read Only Fields
            ''' </summary>
            ''' <value></value>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property ViewFieldItem(whichField As User.Fields) As DBField
                Get
                    ' if nothing, meaning not populated, go populate
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Uses the same lazy fill as ViewFieldItem but is keyed by AdditionalFields. For
            ''' example, AdditionalFields.Profile_Name finds the column named "Profile_Name" in
            ''' GetFields.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(whichField As View.UserListBySiteAndProfile.AdditionalFields) As DBField
                Get
                    ' if nothing, meaning not populated, go populate
                    If (IsNothing(m_DbFields)) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the extra column's view name, which matches the NameInView set in GetFields.
            ''' </summary>
            Public ReadOnly Property FnAdditional(whichField As View.UserListBySiteAndProfile.AdditionalFields) As String
                Get

                    Return whichField.ToString
                End Get
            End Property
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class
End Namespace

' Describes a view that lists users with the site GUIDs they are linked to. GetFields starts from
' the User table's columns and appends the association table's SiteGUID, which is tied to the Site
' table through a relationship. ViewFields caches the collection in a shared field.
' CreateViewSelectQueryText selects that extra column plus every user column through one left
' join. ViewFieldItem and AdditionalViewFieldItem find columns by the names of User.Fields or
' AdditionalFields members.
Imports System.ComponentModel
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema

    Partial Public Class View

        ''' <summary>
        ''' Retrieve user Lists by Site GUID
        ''' </summary>
        ''' <remarks></remarks>
        Partial Public Class UserListBySite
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
            ''' Only non-user columns are listed individually, each followed by a comma, before
            ''' "&lt;user table&gt;.*". So the query begins "SELECT &lt;site GUID&gt;,&lt;user
            ''' table&gt;.*", and the trailing comma is always followed by the table.* entry.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim userTable As New User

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
                    ' The left join keeps users with no site link, with SiteGUID null. It repeats
                    ' a user once per linked site, so a user at three sites yields three rows.
                    Dim join As String = String.Format(" from {0} left join {1} on {2} = {3}",
                                                        userTable.TableName, userSiteAssocTable.TableName, userTable.Fn(User.Fields.GUID, True), userSiteAssocTable.Fn(UserSiteAssociation.Fields.UserGUID, True))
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


            End Enum

            ''' <summary>
            ''' Columns added on top of the user columns. Each name is set as the field's NameInView
            ''' in GetFields.
            ''' </summary>
            Public Enum AdditionalFields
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
            ''' Starts from the User table's field collection, writes it to the shared field at
            ''' once, and adds the site column to it.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim userTbl As New User

                m_DbFields = userTbl.DBFields

                Dim pt As New Profile

                Dim ut As New UserSiteAssociation

                Dim SiteGUID As DBField = ut(UserSiteAssociation.Fields.SiteGUID)
                SiteGUID.NameInView = AdditionalFields.SiteGUID.ToString
                ' Gives the column the Site GUID relationship, so it carries a link to the Site
                ' table rather than being a bare GUID.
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
            ''' example, AdditionalFields.SiteGUID finds the column named "SiteGUID" in GetFields.
            ''' </summary>
            Public ReadOnly Property AdditionalViewFieldItem(whichField As View.UserListBySite.AdditionalFields) As DBField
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
            Public ReadOnly Property FnAdditional(whichField As View.UserListBySite.AdditionalFields) As String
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

' Describes a view that lists users together with their profile name. GetFields starts from the
' User table's own columns and appends Profile_Name from the Profile table. ViewFields caches the
' result in a shared field. CreateViewSelectQueryText turns it into SQL that selects the extra
' column plus every user column, using two left joins through the user-profile association table.
Imports System.ComponentModel
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema


    Partial Public Class View

        ''' <summary>
        ''' Retrieve user Lists by Profile 
        ''' </summary>
        ''' <remarks></remarks>
        Public Class UserListByProfile
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Shared cache of the view's columns, filled on first use by ViewFields or
            ''' ViewFieldItem.
            ''' </summary>
            Private Shared m_DbFields As DBFieldCollection

            Public Function GetMetaProperties() As MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim props As New MetaSchemaProperties
                props.ActionClass.Add("Users")
                Return props
            End Function

            ''' <summary>
            ''' Columns whose view name is absent from the User table's fields are listed one by
            ''' one, and the user columns arrive through table.* instead. Each listed column is
            ''' followed by a comma, which the table.* that always comes next absorbs. With only
            ''' Profile_Name extra, the query begins "SELECT &lt;profile name&gt;,&lt;user
            ''' table&gt;.*".
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim userTable As New User
                    Dim userPofileAssocTable As New UserProfileAssociation
                    Dim profileTable As New Profile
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
                    ' Left joins keep users with no profile, and their Profile_Name is then null.
                    ' A user linked to two profiles appears in two rows.
                    Dim join As String = String.Format(" from {0} left join {1} on {2} = {3} left join {4} on {5} = {6}",
                                                        userTable.TableName, userPofileAssocTable.TableName, userTable.Fn(User.Fields.GUID, True), userPofileAssocTable.Fn(UserProfileAssociation.Fields.UserGUID, True),
                                                        profileTable.TableName, userPofileAssocTable.Fn(UserProfileAssociation.Fields.ProfileGUID, True), profileTable.Fn(Profile.Fields.GUID, True))
                    sb.Append(join)
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Takes a User.Fields value and returns its enum name, which is also the column name
            ''' in the User table.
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
            ''' Names of the columns this view adds beyond the user columns.
            ''' </summary>
            Public Enum AdditionalFields
                Profile_Name
            End Enum


            Public ReadOnly Property ViewFields As DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If (m_DbFields Is Nothing) Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Assigns the User table's collection directly to the shared field and adds to it,
            ''' rather than building a separate collection.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim userTbl As New User

                m_DbFields = userTbl.DBFields

                Dim pt As New Profile

                Dim profName As DBField = pt(Profile.Fields.Profile_Name)
                ' The Contains check in CreateViewSelectQueryText tests this view name. Lookups by
                ' AdditionalFields.Profile_Name also match it.
                profName.NameInView = AdditionalFields.Profile_Name.ToString
                m_DbFields.Add(profName)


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
                    ' Looks up by the User.Fields member's name. For example, User.Fields.GUID
                    ' finds "GUID".
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

        End Class

    End Class
End Namespace

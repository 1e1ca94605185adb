' Defines a database view of subscribers that are not disabled, each with its site, organization
' and telephone control officer group. GetFields lists the columns, and ViewFields caches that
' list in the shared m_DbFields, so it is built once and then reused by every instance.
' CreateViewSelectQueryText turns the cached columns into a SELECT, appends the joins that bring
' in the other tables, and ends with the Disabled filter. Fn and ViewFieldItem look columns up by
' the names of the Fields enum members.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta.DBSchema

Namespace Schema
  Partial Public Class View

    <DBField_InitializeFieldNames(False)>
    Partial Public Class ComponentSubscriberView
      Implements IClsDatabaseView, IClsDataDefinition

      ''' <summary>
      ''' Each member's name is both the column alias given in GetFields and the key used by Fn and
      ''' ViewFieldItem, so renaming a member renames the view column.
      ''' </summary>
      Public Enum Fields
        GUID
        Last_Name
        First_Name
        Full_Name
        User_Name
        Rank
        SiteGUID
        OrganizationGUID
        Site_Name
        Organization_Name
        Email_Address
        Contact_Phone_Number
        Telephone_Control_Officer_Group
        TCOGuid
      End Enum

      Public Sub New()
      End Sub

      ''' <summary>
      ''' The tables the view reads: subscribers, their site and organization, and their control
      ''' officer groups through TCOSubscribers. The constructor that creates them is in the
      ''' Bravovo part of this class.
      ''' </summary>
      Private Class QuerySchema
        Public Subscriber As SubscriberMain
        Public Site As Site
        Public Org As OrgData
        Public Assoc As TCOSubscribers
        Public TCO As TCOMain
      End Class

      Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
        Dim retVar As New Meta.DBSchema.MetaSchemaProperties
        retVar.ActionClass.Add("Subscribers")

        Return retVar
      End Function

      Private Function GetFields() As DBFieldCollection

        Dim sch As New QuerySchema

        Dim coll As New DBFieldCollection

        coll.Add(sch.Subscriber(SubscriberMain.Fields.GUID), Fields.GUID.ToString())
        coll.Add(sch.Subscriber(SubscriberMain.Fields.Last_Name), Fields.Last_Name.ToString())
        coll.Add(sch.Subscriber(SubscriberMain.Fields.First_Name), Fields.First_Name.ToString())
        ' Full_Name has no source table: it is a DBField with an empty first argument, the SQL
        ' text from FullNameSqlExpr as its expression, and the type String.
        coll.Add(New DBField("", FullNameSqlExpr(sch), Fields.Full_Name.ToString, GetType(String)))
        coll.Add(sch.Subscriber(SubscriberMain.Fields.User_Name), Fields.User_Name.ToString())
        coll.Add(sch.Subscriber(SubscriberMain.Fields.Rank), Fields.Rank.ToString())
        coll.AddWithoutRelationship(sch.Subscriber(SubscriberMain.Fields.SiteGUID), Fields.SiteGUID.ToString())
        coll.AddWithoutRelationship(sch.Subscriber(SubscriberMain.Fields.OrganizationGUID), Fields.OrganizationGUID.ToString())
        coll.Add(sch.Site(Site.Fields.Site), Fields.Site_Name.ToString())
        coll.Add(sch.Org(OrgData.Fields.Organization_Name), Fields.Organization_Name.ToString())
        coll.Add(sch.Subscriber(SubscriberMain.Fields.Email_Address), Fields.Email_Address.ToString())
        coll.Add(sch.Subscriber(SubscriberMain.Fields.Contact_Phone_Number), Fields.Contact_Phone_Number.ToString())

        ' These two columns come from TCOMain, which is reached through the TCOSubscribers
        ' association, so a subscriber linked to several groups appears once per group.
        coll.Add(sch.TCO(TCOMain.Fields.Telephone_Control_Officer_Group), Fields.Telephone_Control_Officer_Group.ToString)
        coll.Add(sch.TCO(TCOMain.Fields.GUID), Fields.TCOGuid.ToString)
        Return coll
      End Function

      ''' <summary>
      ''' Joins the first and last names with a space, and passes each part through
      ''' DAOSqlFunction.ReturnIsNull with '' as the fallback. The " + ' '" is appended inside the
      ''' first argument, so the space is guarded together with the first name. For example,
      ''' First_Name 'Ann' and Last_Name 'Lee' give 'Ann' + ' ' + 'Lee', which is 'Ann Lee'.
      ''' </summary>
      Private Function FullNameSqlExpr(ByVal sch As QuerySchema) As String

        Return DAOSqlFunction.ReturnIsNull(sch.Subscriber.Fn(SubscriberMain.Fields.First_Name) & " + ' '", "''") & " + " & DAOSqlFunction.ReturnIsNull(sch.Subscriber.Fn(SubscriberMain.Fields.Last_Name), "''")

      End Function

      ''' <summary>
      ''' Builds the view text in one buffer in a fixed order: the SELECT clause from ViewFields,
      ''' then FROM, then the joins, then WHERE. Each piece is appended to the end of the buffer, so
      ''' the joins must be added between FROM and WHERE.
      ''' </summary>
      Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
        Get

          Dim sch As New QuerySchema


          Dim CreateViewSelectQueryBuffer As New System.Text.StringBuilder(1024)
          CreateViewSelectQueryBuffer.Append(CreateSelectClause(ViewFields, databaseType))
          CreateViewSelectQueryBuffer.Append(FROM)

          Dim sql As New DAOSqlJoin(CreateViewSelectQueryBuffer)

          ' Site is an inner join, so a subscriber whose SiteGUID matches no site is left out of
          ' the view. The organization and control officer group are left outer joins, so a
          ' missing link keeps the row and leaves those columns empty.
          sql.AddInnerJoin(sch.Subscriber.TableName, sch.Subscriber.Fn(SubscriberMain.Fields.SiteGUID), sch.Site.TableName, sch.Site.Fn(Site.Fields.GUID), True, Nothing, False)

          sql.AddLeftOuterJoin(sch.Subscriber.TableName, sch.Subscriber.Fn(SubscriberMain.Fields.OrganizationGUID), sch.Org.TableName, sch.Org.Fn(OrgData.Fields.GUID), False, Nothing, False)

          sql.AddLeftOuterJoin(sch.Subscriber.TableName, sch.Subscriber.Fn(SubscriberMain.Fields.GUID), sch.Assoc.TableName, sch.Assoc.Fn(TCOSubscribers.Fields.SubscriberGUID), False, Nothing, False)
          sql.AddLeftOuterJoin(sch.Assoc.TableName, sch.Assoc.Fn(TCOSubscribers.Fields.TCOGUID), sch.TCO.TableName, sch.TCO.Fn(TCOMain.Fields.GUID), False, Nothing, False)

          ' Keeps subscribers whose Disabled value is 0 or null, so a subscriber with no Disabled
          ' value counts as active.
          CreateViewSelectQueryBuffer.Append(WHERE)
          CreateViewSelectQueryBuffer.Append(SQLExpr(sch.Subscriber.Fn(SubscriberMain.Fields.Disabled), "=", 0, GetType(Boolean)))
          CreateViewSelectQueryBuffer.Append([OR])
          CreateViewSelectQueryBuffer.Append(SQLExpr(sch.Subscriber.Fn(SubscriberMain.Fields.Disabled), " IS ", DBNull.Value, GetType(Boolean)))


          Return CreateViewSelectQueryBuffer.ToString
        End Get
      End Property

      ''' <summary>
      ''' Returns the column name as the enum member spells it, with the view name in front when
      ''' asked; for example, Fn(Fields.Rank, True) gives "ComponentSubscriberView.Rank".
      ''' </summary>
      Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
        Get
          If includeViewName Then Return ViewNameShared & "." & whichField.ToString
          Return whichField.ToString
        End Get
      End Property

      ''' <summary>
      ''' m_DbFields is Shared, so the first call from any instance builds the collection, and every
      ''' later call from any instance gets that same object.
      ''' </summary>
      Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
        Get
          ' Use existing field definitions if they are already defined for instance of view object (such as from a prior call to this procedure, or by UpdateDbFieldsToReferenceCurrentTable()
          If m_DbFields Is Nothing Then
            m_DbFields = GetFields()
          End If
          Return m_DbFields
        End Get

      End Property
      Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
        Get
          ' Use existing field definitions if they are already defined for instance of view object (such as from a prior call to this procedure, or by UpdateDbFieldsToReferenceCurrentTable()
          If IsNothing(m_DbFields) Then m_DbFields = ViewFields
          Dim retField As DBField = m_DbFields.Item(whichField.ToString)
          Return retField
        End Get
      End Property

      Private Shared WithEvents m_DbFields As DBFieldCollection


      Private Const ViewNameShared As String = "ComponentSubscriberView" ' default view name

      Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
        Get
          Return ViewNameShared
        End Get
      End Property

    End Class

  End Class

End Namespace

' Defines a database view that lists project rows together with their notes, pairing a column list
' with the SQL that reads it. GetFields maps source columns from the project, note, category and
' several lookup tables to the view's own names from the Fields enum. CreateViewSelectQueryText
' writes a SELECT over those fields, then left outer joins out from the project table. The join
' keys chosen in the query decide which table row feeds each mapped column, so the two methods
' must change together. GetMetaProperties attaches the "WorkOrder" action class to the view's
' metadata.
Imports System.Text
Imports Unique.CoreBase.Root
Imports Unique.CoreBase.Utility
Imports Unique.Meta.DBSchema
Imports Unique.Utilities

#Region "InsertReplaceHere"

Namespace Schema

Partial Public Class View

    Partial Public Class WorkProjectNoteList
        Implements IClsDatabaseView
        Implements IClsDataDefinition

#Region "Meta Properties"

        ''' <summary>
        ''' Builds a new MetaSchemaProperties on every call, so a caller that adds to the returned
        ''' object does not change what later calls return.
        ''' </summary>
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("WorkOrder")
            Return props
        End Function

#End Region

#Region "View Fields"


#Region "Fields collection"

        ''' <summary>
        ''' Each source column is renamed to this view's own field name through Fn.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            ' v supplies the source tables through its members (GeneralOrder, Notes, Category,
            ' Site, User and the rest), and each one turns a source field enum into the field item
            ' that Add expects.
            Dim v As New View.WorkProjectNoteList.QuerySchema
            ' Return a collection of Database Fields
            Dim dbfields As New DBFieldCollection

            ' The order of these additions sets the column order of the view's SELECT.
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.GUID), Me.Fn(Fields.GUID))
            ' The project columns here come straight from the base table, so they repeat unchanged
            ' on every note row of the same project.
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Number), Me.Fn(Fields.General_Order_Number))
            ' Only the four note columns and the category column can differ between rows of one
            ' project. They are all NULL for a project with no notes.
            dbfields.Add(v.Notes(Note.Fields.NoteDate), Me.Fn(Fields.Note_Date_and_Time))
            dbfields.Add(v.Notes(Note.Fields.Subject), Me.Fn(Fields.Note_Subject))
            dbfields.Add(v.Notes(Note.Fields.NoteText), Me.Fn(Fields.Note_Text))
            dbfields.Add(v.Notes(Note.Fields.AuthorName), Me.Fn(Fields.Note_Author_Name))
            dbfields.Add(v.Category(NoteCategory.Fields.CategoryName), Me.Fn(Fields.General_Order_Note_Category))
            ' This is the only column added through AddWithoutRelationship rather than Add. Its
            ' source column is also the key the site join uses.
            dbfields.AddWithoutRelationship(v.GeneralOrder(WorkProject.Fields.SiteGUID), Me.Fn(Fields.SiteGUID))

            ' Site comes from the joined site table. It is NULL when the project's SiteGUID
            ' matches no site row, even though the SiteGUID column itself still has a value.
            dbfields.Add(v.Site(Site.Fields.Site), Me.Fn(Fields.Site))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Description), Me.Fn(Fields.Description))
            ' These four user columns describe the user whose GUID is in the project's
            ' CreatedByUserGUID, through the user join in the query.
            dbfields.Add(v.User(UserLookup.Fields.User_Name), Me.Fn(Fields.Created_By_User_Name))
            dbfields.Add(v.User(UserLookup.Fields.First_Name), Me.Fn(Fields.Created_By_First_Name))
            dbfields.Add(v.User(UserLookup.Fields.Last_Name), Me.Fn(Fields.Created_By_Last_Name))
            dbfields.Add(v.User(UserLookup.Fields.Email_Address), Me.Fn(Fields.Created_By_Email_Address))
            dbfields.Add(v.Building(Building.Fields.Building_Name), Me.Fn(Fields.Building_Name))
            dbfields.Add(v.Switch(Switch.Fields.Switch_Name), Me.Fn(Fields.Switch_Name))
            dbfields.Add(v.Org(OrgData.Fields.Organization_Name), Me.Fn(Fields.Organization_Name))
            dbfields.Add(v.Subscriber(SubscriberMain.Fields.First_Name), Me.Fn(Fields.Subscriber_First_Name))
            dbfields.Add(v.Subscriber(SubscriberMain.Fields.Last_Name), Me.Fn(Fields.Subscriber_Last_Name))
            ' The account field is reached through DBFieldItem, while the other sources use the
            ' short call form. It is filled through the project's AccountGUID join.
            dbfields.Add(v.Account.DBFieldItem(BillingAccount.Fields.Account_Number), Me.Fn(Fields.Account_Number))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Alternate_Project_Name), Me.Fn(Fields.Alternate_Project_Name))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Contact_Name), Me.Fn(Fields.Contact_Name))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Contact_Phone), Me.Fn(Fields.Contact_Phone))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Notes), Me.Fn(Fields.Notes))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Project_Open_Date), Me.Fn(Fields.Project_Open_Date))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Project_Close_Date), Me.Fn(Fields.Project_Close_Date))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Package_Name), Me.Fn(Fields.Package_Name))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Package_Type), Me.Fn(Fields.Package_Type))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Package_Action), Me.Fn(Fields.Package_Action))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.Component_Name), Me.Fn(Fields.Component_Name))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_1), Me.Fn(Fields.General_Order_Miscellaneous_1))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_2), Me.Fn(Fields.General_Order_Miscellaneous_2))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_3), Me.Fn(Fields.General_Order_Miscellaneous_3))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_4), Me.Fn(Fields.General_Order_Miscellaneous_4))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_5), Me.Fn(Fields.General_Order_Miscellaneous_5))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_6), Me.Fn(Fields.General_Order_Miscellaneous_6))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_7), Me.Fn(Fields.General_Order_Miscellaneous_7))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_8), Me.Fn(Fields.General_Order_Miscellaneous_8))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_9), Me.Fn(Fields.General_Order_Miscellaneous_9))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Miscellaneous_10), Me.Fn(Fields.General_Order_Miscellaneous_10))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Date_1), Me.Fn(Fields.General_Order_Date_1))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Date_2), Me.Fn(Fields.General_Order_Date_2))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Date_3), Me.Fn(Fields.General_Order_Date_3))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Date_4), Me.Fn(Fields.General_Order_Date_4))
            dbfields.Add(v.GeneralOrder(WorkProject.Fields.General_Order_Date_5), Me.Fn(Fields.General_Order_Date_5))

            Return dbfields
        End Function

#End Region

#End Region

#Region "View Functions"

        ''' <summary>
        ''' Builds the whole statement in a single buffer: select list, FROM, then the join chain.
        ''' databaseType reaches only CreateSelectClause, so the join text does not vary with it
        ''' here.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' This is a separate QuerySchema instance from the one in GetFields. The table
                ' names and key columns used for the joins come from it.
                Dim v As New View.WorkProjectNoteList.QuerySchema
                ' 1024 is only the starting capacity, and the builder grows when the statement
                ' runs longer.
                Dim str As New StringBuilder(1024)
                ' Nothing is excluded, so every field above is emitted as a plain column.
                str.Append(CreateSelectClause(ViewFields, databaseType, Nothing))
                str.Append(FROM)

                ' The joiner writes its JOIN clauses straight into str, after the FROM already
                ' appended.
                Dim sqlJoiner As New DAOCore.DAOSqlJoin(str)

                ' All joins are left outer, so a project is listed even when its site, notes or
                ' lookups are missing.
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.SiteGUID), v.Site.TableName, v.Site.Fn(Site.Fields.GUID), True)
                ' Notes match on RelatedRecordGUID equal to the project GUID. A project with 3
                ' notes gives 3 rows with its project columns repeated. A project with no notes
                ' gives one row with NULL note columns.
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.GUID), v.Notes.TableName, v.Notes.Fn(Note.Fields.RelatedRecordGUID), False)
                ' The category hangs off the note, so it is NULL when the note has no category and
                ' also when the project has no note.
                sqlJoiner.AddLeftOuterJoin(v.Notes.TableName, v.Notes.Fn(Note.Fields.CategoryGUID), v.Category.TableName, v.Category.Fn(NoteCategory.Fields.GUID), False)

                ' The lookups below each depend only on the project row, so adding or removing one
                ' does not change the row count as long as each key matches at most one row.
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.AccountGUID), v.Account.TableName, v.Account.Fn(BillingAccount.Fields.GUID), False)
                ' Example: a project with 2 notes and a BuildingGUID that matches no building
                ' gives 2 rows. Both rows show NULL Building_Name and keep the same Switch, Org
                ' and other lookup values.
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.BuildingGUID), v.Building.TableName, v.Building.Fn(Building.Fields.GUID), False)
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.CreatedByUserGUID), v.User.TableName, v.User.Fn(UserLookup.Fields.GUID), False)
                ' If a lookup key matched two rows in its table, every note row of that project
                ' would be doubled. The row count therefore depends on these keys being unique in
                ' the lookup tables.
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.OrganizationGUID), v.Org.TableName, v.Org.Fn(OrgData.Fields.GUID), False)
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.SubscriberGUID), v.Subscriber.TableName, v.Subscriber.Fn(SubscriberMain.Fields.GUID), False)
                sqlJoiner.AddLeftOuterJoin(v.GeneralOrder.TableName, v.GeneralOrder.Fn(WorkProject.Fields.SwitchGUID), v.Switch.TableName, v.Switch.Fn(Switch.Fields.GUID), False)


                ' No WHERE clause is added, so closed projects are listed too, unlike the
                ' pending-approval view.
                Return str.ToString
            End Get
        End Property


#End Region


        ''' <summary>
        ''' Each member is a view column name passed through Fn in GetFields. The members used there
        ''' appear in the same order as the additions, so a new column needs both a member here and
        ''' an Add line.
        ''' </summary>
        Public Enum Fields
            GUID
            General_Order_Number
            Note_Date_and_Time
            Note_Subject
            Note_Text
            Note_Author_Name
            General_Order_Note_Category
            SiteGUID
            Site
            Description
            Created_By_User_Name
            Created_By_First_Name
            Created_By_Last_Name
            Created_By_Email_Address
            Building_Name
            Switch_Name
            Organization_Name
            Subscriber_First_Name
            Subscriber_Last_Name
            Account_Number
            Alternate_Project_Name
            Contact_Name
            Contact_Phone
            Notes
            ''' <summary>
            ''' The open and close dates are read from the project row, so they are shared by all
            ''' note rows of that project.
            ''' </summary>
            Project_Open_Date
            Project_Close_Date
            Package_Name
            Package_Type
            Package_Action
            Component_Name
            General_Order_Miscellaneous_1
            General_Order_Miscellaneous_2
            General_Order_Miscellaneous_3
            General_Order_Miscellaneous_4
            General_Order_Miscellaneous_5
            General_Order_Miscellaneous_6
            General_Order_Miscellaneous_7
            General_Order_Miscellaneous_8
            General_Order_Miscellaneous_9
            General_Order_Miscellaneous_10
            General_Order_Date_1
            General_Order_Date_2
            General_Order_Date_3
            General_Order_Date_4
            General_Order_Date_5
            CloseDate
        End Enum
    End Class

End Class
End Namespace
#End Region

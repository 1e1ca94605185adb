' Defines a view of general tasks joined to their notes, with note category, site, type, status
' and organization. GetFields pairs columns from the QuerySchema tables with view column names
' taken from the Fields enum. CreateViewSelectQueryText turns those fields into a select list and
' adds left outer joins over the same QuerySchema tables. Because notes are joined to tasks, the
' view yields one row per note, and a task with no notes appears once with null note columns.
' ViewFields builds the field list on first use and caches it, and GetMetaProperties tags the view
' with the "WorkOrder" action class.
Option Explicit On
Option Strict On

Imports System.Text

Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Meta
Imports Unique.Meta.DBSchema
Imports Unique.Utilities
Imports Unique.Utilities.DBField

Namespace Schema
    Partial Public Class View

        Partial Public Class GeneralTaskNoteList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

#Region "Variable and Property Declarations"

            Public Sub New()
            End Sub

            ''' <summary>
            ''' A new MetaSchemaProperties is built on each call, holding the single action class
            ''' "WorkOrder".
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim properties As New MetaSchemaProperties
                properties.ActionClass.Add("WorkOrder")
                Return properties
            End Function

            ''' <summary>
            ''' Every column added here comes from a table joined in CreateViewSelectQueryText:
            ''' Main, Site, NoteMain, NoteCategory, Type, Status or Org. Adding a field from any
            ''' other table also needs a join there. Each view name comes from Fn without the view
            ''' prefix, which is the key ViewFieldItem looks up. GetFields registers every Fields
            ''' member except gtId.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim viewSchema As New QuerySchema
                Dim DBFields As New DBFieldCollection
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.GUID), Fn(Fields.GUID))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Task_Name), Fn(Fields.Task_Name))
                ' SiteGUID is the only field in this list added with AddWithoutRelationship
                ' instead of Add.
                DBFields.AddWithoutRelationship(viewSchema.Main(GeneralTaskMain.Fields.SiteGUID), Fn(Fields.SiteGUID))
                DBFields.Add(viewSchema.Site(Site.Fields.Site), Fn(Fields.Site))
                ' The source column NoteDate is exposed under the view name Note_Date_and_Time.
                ' Other fields are renamed the same way, for example AuthorName becomes Author.
                DBFields.Add(viewSchema.NoteMain(Note.Fields.NoteDate), Fn(Fields.Note_Date_and_Time))
                DBFields.Add(viewSchema.NoteMain(Note.Fields.AuthorName), Fn(Fields.Author))
                DBFields.Add(viewSchema.NoteMain(Note.Fields.NoteText), Fn(Fields.Note_Text))
                DBFields.Add(viewSchema.NoteMain(Note.Fields.Subject), Fn(Fields.Note_Subject))
                ' Fields.Note_Category.ToString gives the same text as Fn(Fields.Note_Category),
                ' because Fn adds no prefix by default.
                DBFields.Add(viewSchema.NoteCategory(NoteCategory.Fields.CategoryName), Fields.Note_Category.ToString)
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Priority_Number), Fn(Fields.Priority_Number))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Task_Subject), Fn(Fields.Task_Subject))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Open_Date), Fn(Fields.Open_Date))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Due_Date), Fn(Fields.Due_Date))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Close_Date), Fn(Fields.Close_Date))
                DBFields.Add(viewSchema.Type(GeneralTaskType.Fields.General_Task_Type), Fn(Fields.General_Task_Type))
                DBFields.Add(viewSchema.Status(GeneralTaskStatus.Fields.General_Task_Status), Fn(Fields.General_Task_Status))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Estimated_Hours_To_Complete), Fn(Fields.Estimated_Hours_To_Complete))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Estimated_Days_To_Complete), Fn(Fields.Estimated_Days_To_Complete))
                DBFields.Add(viewSchema.Org(OrgData.Fields.Organization_Name), Fn(Fields.Organization_Name))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.General_Task_Misc_1), Fn(Fields.General_Task_Misc_1))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.General_Task_Misc_2), Fn(Fields.General_Task_Misc_2))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.General_Task_Misc_3), Fn(Fields.General_Task_Misc_3))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.General_Task_Misc_4), Fn(Fields.General_Task_Misc_4))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.General_Task_Misc_5), Fn(Fields.General_Task_Misc_5))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Task_Description), Fn(Fields.Task_Description))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Vendor_Award_Date), Fn(Fields.Vendor_Award_Date))
                DBFields.Add(viewSchema.Main(GeneralTaskMain.Fields.Delivery_Date), Fn(Fields.Delivery_Date))
                Return DBFields
            End Function

#End Region

#Region "Public Shared Readonly Methods"

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim selectClause As New StringBuilder(1024)
                    selectClause.Append(View.CreateSelectClause(ViewFields, databaseType))
                    selectClause.Append(FROM)
                    ' This is a new QuerySchema, separate from the one in GetFields. Table and
                    ' column names come from the same schema properties, so the joins line up with
                    ' the selected fields.
                    Dim viewSchema As New QuerySchema
                    Dim sqlJoin As New DAOSqlJoin(selectClause)
                    ' The final True is includeFirstTable, so only this join also writes Main as
                    ' the starting table. Every later join hangs off Main or a table already
                    ' joined.
                    sqlJoin.AddLeftOuterJoin(viewSchema.Main.TableName, viewSchema.Main.Fn(GeneralTaskMain.Fields.SiteGUID), viewSchema.Site.TableName, viewSchema.Site.Fn(Site.Fields.GUID), True)
                    sqlJoin.AddLeftOuterJoin(viewSchema.Main.TableName, viewSchema.Main.Fn(GeneralTaskMain.Fields.TaskTypeGUID), viewSchema.Type.TableName, viewSchema.Type.Fn(GeneralTaskType.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(viewSchema.Main.TableName, viewSchema.Main.Fn(GeneralTaskMain.Fields.TaskStatusGUID), viewSchema.Status.TableName, viewSchema.Status.Fn(GeneralTaskStatus.Fields.GUID))
                    sqlJoin.AddLeftOuterJoin(viewSchema.Main.TableName, viewSchema.Main.Fn(GeneralTaskMain.Fields.OrganizationGUID), viewSchema.Org.TableName, viewSchema.Org.Fn(OrgData.Fields.GUID))
                    ' Notes are matched to tasks through RelatedRecordGUID. A task with 3 notes
                    ' gives 3 rows, each repeating the task's columns.
                    sqlJoin.AddLeftOuterJoin(viewSchema.Main.TableName, viewSchema.Main.Fn(GeneralTaskMain.Fields.GUID), viewSchema.NoteMain.TableName, viewSchema.NoteMain.Fn(Note.Fields.RelatedRecordGUID))
                    ' The category is joined from NoteMain, so this line must stay after the note
                    ' join. A note without a category, or a row without a note, gets a null
                    ' Note_Category.
                    sqlJoin.AddLeftOuterJoin(viewSchema.NoteMain.TableName, viewSchema.NoteMain.Fn(Note.Fields.CategoryGUID), viewSchema.NoteCategory.TableName, viewSchema.NoteCategory.Fn(NoteCategory.Fields.GUID))
                    Return selectClause.ToString
                End Get
            End Property

#End Region

#Region "Enumeration to Field Names"

            ''' <summary>
            ''' Returns the member name as the column name. For example, Fn(Fields.Author) gives
            ''' "Author", and Fn(Fields.Author, True) gives "GeneralTaskNoteList.Author".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "GeneralTaskNoteList." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' GetFields runs only on the first call, and later calls reuse m_DbFields. DataFields
            ''' and ViewFields return the same cached collection.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' This goes through ViewFields to make sure the cache is filled, then looks the field
            ''' up by the member's plain name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Reports the shared ViewNameShared value for both the table-or-view name and the view
            ''' name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

#End Region

            ''' <summary>
            ''' Each member's text is the view column name, through Fn and ToString. Renaming or
            ''' adding a member changes the columns GetFields and callers see.
            ''' </summary>
            Public Enum Fields
                GUID
                Task_Name
                SiteGUID
                Site
                Note_Date_and_Time
                Author
                Note_Text
                Note_Subject
                Note_Category
                Priority_Number
                Task_Subject
                Open_Date
                Due_Date
                Close_Date
                General_Task_Type
                General_Task_Status
                Estimated_Hours_To_Complete
                Estimated_Days_To_Complete
                Organization_Name
                General_Task_Misc_1
                General_Task_Misc_2
                General_Task_Misc_3
                General_Task_Misc_4
                General_Task_Misc_5
                Task_Description
                Vendor_Award_Date
                Delivery_Date
                gtId
            End Enum
        End Class

    End Class

End Namespace

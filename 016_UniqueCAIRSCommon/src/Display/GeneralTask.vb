' Defines the display definitions for general tasks, task types, statuses, notes and the task
' order list, each nested in a Keys partial class. Every definition is a DisplayItemBase over one
' schema type and only supplies settings that base code reads: a display key, a fill step, an
' optional parent column for filtering, sort clauses and the SkipFillSchema flag. Definitions over
' View schemas call Fill_SkipGuidDataType and return True from SkipFillSchema, while those over
' tables call Fill_SkipGuidField and return False. Two classes extend another definition, change
' the filter column, and otherwise inherit or restate its settings.
Imports Unique.CAIRS.Common.Schema
Namespace Display

  Partial Public Class Keys

    Partial Public Class GeneralTask
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' Insert and update form for the main general task record, sorted by task name.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.GeneralTaskMain)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' The displayKey argument is passed through as received; Fill does not substitute the
          ' DisplayKey property.
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The form sorts by task name alone, whereas the list below puts open date first.
            Return {m_Schema.fn(GeneralTaskMain.Fields.Task_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Plain task list over the GeneralTaskMain table with no parent filter.
      ''' DisplayListWithAccount repeats its sort against the account-history view.
      ''' </summary>
      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.GeneralTaskMain)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The entries are order clauses rather than bare column names: " DESC" puts the newest
            ' open date first, and Task_Name then breaks ties in ascending order. Code that reads
            ' OrderByFields must accept a direction suffix.
            Return {m_Schema.fn(GeneralTaskMain.Fields.Open_Date) & " DESC", _
                    m_Schema.fn(GeneralTaskMain.Fields.Task_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Task list joined with billing account history, sorted like the plain task list and not
      ''' restricted to any parent.
      ''' </summary>
      Public Class DisplayListWithAccount
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.GeneralTaskAccountHistory)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return Keys.GeneralTask.ListWithAccount
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Uses Fill_SkipGuidDataType, as every view-typed display here does, rather than the
          ' Fill_SkipGuidField used by the table-typed DisplayList above.
          Me.Fill_SkipGuidDataType(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' These are the same two clauses as DisplayList, built from the view's own Open_Date
            ' and Task_Name members, so the view must carry both columns. A task with a later open
            ' date sorts above one with an earlier date, and two tasks with the same open date
            ' fall back to ascending name order.
            Return {m_Schema.fn(View.GeneralTaskAccountHistory.Fields.Open_Date) & " DESC", _
                    m_Schema.fn(View.GeneralTaskAccountHistory.Fields.Task_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            ' True here and in every other view-typed display; the table-typed ones return False.
            Return True
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Reuses the fill, sort and SkipFillSchema settings of DisplayListWithAccount and adds only
      ''' a filter by billing account.
      ''' </summary>
      Public Class DisplayListByAccount
        Inherits Keys.GeneralTask.DisplayListWithAccount

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' This is the same key as the base class, so the two lists are told apart only by
            ' their parent filter.
            Return Keys.GeneralTask.ListWithAccount
          End Get
        End Property

        ''' <summary>
        ''' This is the only setting the subclass changes apart from restating its key. The view's
        ''' BillingAccountGUID column becomes the parent column, so the parent value given with this
        ''' display is matched against billing account GUIDs. Edits to Fill, sort or SkipFillSchema
        ''' in DisplayListWithAccount reach this list too.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return m_Schema.fn(View.GeneralTaskAccountHistory.Fields.BillingAccountGUID)
          End Get
        End Property
      End Class

      ''' <summary>
      ''' Work order selection list over the GeneralTaskSimpleList view, unfiltered and sorted by
      ''' task name only.
      ''' </summary>
      Public Class DisplayWorkOrderSelect
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.GeneralTaskSimpleList)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return WorkOrderSelect
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Follows the view fill pattern but adds no site limit, unlike the notes and order lists
          ' further down.
          Me.Fill_SkipGuidDataType(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The enum member name is taken through ToString instead of m_Schema.fn, and it comes
            ' from GeneralTaskMain rather than the GeneralTaskSimpleList view, so the view must
            ' expose a column with exactly that name.
            Return {Schema.GeneralTaskMain.Fields.Task_Name.ToString}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property

      End Class

    End Class

    Partial Public Class GeneralTaskType
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      ''' <summary>
      ''' Insert and update form for general task types. It and the DisplayList below share the sort
      ''' by type name, differing only in key and in the list's explicit Nothing parent column.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.GeneralTaskType)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.GeneralTaskType.Fields.General_Task_Type)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.GeneralTaskType)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.GeneralTaskType.Fields.General_Task_Type)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class GeneralTaskStatus
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      ''' <summary>
      ''' Insert and update form for general task statuses, built like the GeneralTaskType pair:
      ''' table fill helper, sort by status name, SkipFillSchema False.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.GeneralTaskStatus)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.GeneralTaskStatus.Fields.General_Task_Status)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Status list. Unlike the form, it states Nothing as its parent column, so no parent
      ''' restriction applies.
      ''' </summary>
      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.GeneralTaskStatus)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.GeneralTaskStatus.Fields.General_Task_Status)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class GeneralTaskNotes
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' Menu list of task notes, read from a view and limited by site instead of by parent record.
      ''' </summary>
      Public Class DisplayMenuList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.GeneralTaskNoteList)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return MenuList
          End Get
        End Property

        ''' <summary>
        ''' Runs the base view fill and then adds a site limit to the same displaySchema object.
        ''' Because of this, the notes list is restricted by site, unlike the view-typed lists in
        ''' Keys.GeneralTask.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidDataType(displaySchema, displayKey)
          ' The site limit uses the view's SiteGUID column and is the only row restriction here,
          ' since ParentGUIDFieldName returns Nothing.
          displaySchema.SetLimitBySite(m_schema.viewfielditem(Schema.View.GeneralTaskNoteList.Fields.SiteGUID))
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Newest notes come first.
            Return {m_Schema.fn(View.GeneralTaskNoteList.Fields.Note_Date_and_Time) & " DESC"}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property

      End Class
    End Class

    Partial Public Class GeneralTaskOrderList
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' Order and trouble list for general tasks, limited by site and sorted with the newest open
      ''' date first.
      ''' </summary>
      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.GeneralTaskOrderList)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidDataType(displaySchema, displayKey)
          ' The site column is this view's own SiteGUID member, passed to viewfielditem as the
          ' enum member rather than as a name string.
          displaySchema.SetLimitBySite(m_schema.viewfielditem(Schema.View.GeneralTaskOrderList.Fields.SiteGUID))
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' A single clause with no tiebreaker, so rows sharing an open date get no order
            ' between them from this list.
            Return {m_Schema.fn(View.GeneralTaskOrderList.Fields.Order_Trouble_Open_Date) & " DESC"}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Narrows the order list to rows whose GUID matches the parent key, while keeping the base
      ''' fill and site limit.
      ''' </summary>
      Public Class DisplayListSingleTask
        Inherits Keys.GeneralTaskOrderList.DisplayList

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' Unlike DisplayListByAccount, this subclass has its own key, ListSingleTask, so it is
            ' told apart from the base list by key as well as by filter.
            Return Keys.GeneralTaskOrderList.ListSingleTask
          End Get
        End Property

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return m_Schema.fn(View.GeneralTaskOrderList.Fields.GUID)
          End Get
        End Property

        ''' <summary>
        ''' This override restates the base sort instead of inheriting it, so a change to
        ''' DisplayList.OrderByFields does not reach this class.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Every returned row has the same filter value, so the sort keeps the base list's
            ' newest open date first.
            Return {m_Schema.fn(View.GeneralTaskOrderList.Fields.Order_Trouble_Open_Date) & " DESC"}
          End Get
        End Property
        ''' <summary>
        ''' Repeats the base value True; like the sort, it would have to be changed here as well if
        ''' the base value changes.
        ''' </summary>
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return True
          End Get
        End Property
      End Class

    End Class

  End Class
End Namespace

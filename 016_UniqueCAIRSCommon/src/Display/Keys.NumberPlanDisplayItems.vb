' Declares insert/update and list display definitions for number plan switch associations,
' alternate ranges, alternate range listings, VoIP/TDM directory numbers and assigned directory
' numbers. Each nested class binds DisplayItemBase to one schema or view and overrides DisplayKey
' with InsertUpdate or List, plus the fill routine, the parent link and the sort columns.
' Insert/update variants mostly pass IsReadonly.ForExistingRecords to their fill helper, while
' list variants mostly omit it. DirectoryNumberAssigned's list is the exception: it builds its
' columns one field at a time, with per-field read-only and visibility settings.
Imports Unique.CAIRS.Common.Schema
Namespace Display

  Partial Public Class Keys

    Partial Public Class NumberPlanSwitchAssoc
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      ''' <summary>
      ''' This class and the DisplayList below differ only in DisplayKey; fill helper, parent link
      ''' and sort column are the same in both.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.NumberPlanSwitchAssociation)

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

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' The number plan GUID serves both as the parent link and as the only sort column.
            Return m_Schema.fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Sorting on the parent GUID alone gives no ordering among rows that share the same
            ' plan.
            Return {m_Schema.fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.NumberPlanSwitchAssociation)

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
            Return m_Schema.fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class NumberPlanAlternateRange
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.NumberPlanAlternateRange)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Passes ForExistingRecords to the helper, while the DisplayList variant below calls the
          ' same helper without it.
          Me.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        ''' <summary>
        ''' ParentGUIDFieldName is not overridden here, so this form inherits the base value,
        ''' whereas the list names NumberPlanGUID.
        ''' </summary>
        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.NumberPlanAlternateRange.Fields.Alternate_Number_Range_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.NumberPlanAlternateRange)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Ranges are linked to their number plan through NumberPlanGUID.
            Return m_Schema.fn(Schema.NumberPlanAlternateRange.Fields.NumberPlanGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.NumberPlanAlternateRange.Fields.Alternate_Number_Range_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class NumberPlanAlternateRangeListing
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.NumberPlanAlternateRangeListing)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Uses the DataType helper with the ForExistingRecords mode, while its list counterpart
          ' uses Fill_SkipGuidWithoutRelationship.
          Me.Fill_SkipGuidDataType(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.NumberPlanAlternateRangeListing.Fields.Alternate_Listing_Directory_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.NumberPlanAlternateRangeListing)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidWithoutRelationship(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Listings link to an alternate range rather than directly to a number plan, so the
            ' range's GUID is the parent field.
            Return m_Schema.fn(Schema.NumberPlanAlternateRangeListing.Fields.NumberPlanAlternateRangeGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.NumberPlanAlternateRangeListing.Fields.Alternate_Listing_Directory_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class NumberPlanForVoipAndTdm
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      ''' <summary>
      ''' Reads from a view rather than a table, and is one of only two classes in this file whose
      ''' SkipFillSchema returns True.
      ''' </summary>
      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.DirectoryNumberByGroupForVoipForNumberPlanList)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Unlike most lists here, it passes ForExistingRecords to its fill helper.
          Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Returns the view's own GUID field rather than a separate parent-key column.
            Return m_Schema.fn(Schema.View.DirectoryNumberByGroupForVoipForNumberPlanList.Fields.GUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.View.DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Directory_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            ' True here, while every other item in this file returns False.
            Return True
          End Get
        End Property

      End Class

    End Class

    Partial Public Class DirectoryNumberAssigned
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase


      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.DirectoryNumberAssigned)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey, BaseDisplayCustomization.IsReadonly.ForExistingRecords)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Directory_Number is among the DTO's additional fields, so it is resolved with
            ' fnAdditional instead of fn.
            Return {m_Schema.fnAdditional(Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Directory_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.DirectoryNumberAssigned)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' A fresh view schema is built and set as the source, so the loop and the later fn and
          ' fnAdditional lookups use it rather than m_Schema.
          Dim schemaList As New Schema.View.DirectoryNumberAssigned
          displaySchema.SourceSchema = schemaList
          Dim blnReadOnly As Boolean

          ' Only fields matched by a Case are added; every other field reaches Continue For and is
          ' left out of the display table.
          For Each item As Unique.Utilities.DBField In displaySchema.SourceSchema.DataFields
            Select Case item.PermName
              ' Example: Derived_Admin_Status matches here, so blnReadOnly becomes True, and the
              ' field is added read-only and, through Not blnReadOnly, not visible.
              Case schemaList.fnAdditional(Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Derived_Admin_Status), _
                   schemaList.fnAdditional(Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.DVT_Reservation_Date)
                blnReadOnly = True
              ' These four fields are added editable and visible. The DirectoryLine names are
              ' resolved with fn on the view schema, while Directory_Number uses fnAdditional.
              ' Select Case takes the first matching Case, so a name listed in both groups would
              ' end up read-only.
              Case schemaList.fnAdditional(Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Directory_Number), _
                    schemaList.fn(Schema.DirectoryLine.Fields.Call_Appearance_Number), _
                    schemaList.fn(Schema.DirectoryLine.Fields.Active_Or_Suspended), _
                    schemaList.fn(Schema.DirectoryLine.Fields.Publishing)
                blnReadOnly = False
              Case Else
                Continue For
            End Select

            ' blnReadOnly is assigned in every branch that reaches this call, so no value carries
            ' over from the previous field; visibility is always the inverse of the read-only
            ' flag.
            Keys.Fill__SingleField(displaySchema.DisplayTable, displayKey, item, Keys.FillReadOnlyBooleanToEnum(blnReadOnly),
                              displaySchema.SourceSchema.TableOrViewName, Keys.FillVisibleBooleanToEnum(Not blnReadOnly))
          Next item
          ' Names the display table after the source view once all selected fields have been
          ' added.
          displaySchema.DisplayTable.TableName = displaySchema.SourceSchema.TableOrViewName
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Returns an empty string rather than Nothing as the parent field name.
            Return ""
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Uses the same additional-field sort column as the insert/update form.
            Return {m_Schema.fnAdditional(Unique.DTO.Table.DirectoryNumberAssigned.AdditionalFields.Directory_Number)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

  End Class
End Namespace

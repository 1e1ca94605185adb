' Defines switch feature display items: an insert/update form and a list over the SwitchFeature
' table, and a list over the SwitchFeatureByType view. Each subclass of DisplayItemBase overrides
' DisplayKey, a fill routine, the parent field and the sort columns. The two table-based items
' share the same fill helper and the Feature_Name ordering. They differ in DisplayKey and in the
' list's explicit Nothing parent field.
Imports Unique.CAIRS.Common.Schema
Namespace Display

  Partial Public Class Keys

    Partial Public Class SwitchFeatureManagement
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' ParentGUIDFieldName is not overridden, so the base value applies to this form.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeature)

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
            Return {m_Schema.fn(Schema.SwitchFeature.Fields.Feature_Name)}
          End Get
        End Property
        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.SwitchFeature)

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
            ' Returns Nothing, so this list supplies no parent GUID field name.
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.SwitchFeature.Fields.Feature_Name)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

      Public Class DisplayListBySwitchType
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.SwitchFeatureByType)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            ' Uses its own key, ListBySwitchType, which sets this item apart from the plain List
            ' item of the same class.
            Return ListBySwitchType
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Uses the DataType variant of the skip helper, unlike the two table-based items.
          Me.Fill_SkipGuidDataType(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Sorts by manufacturer feature name, then feature name; GUID comes last to break
            ' ties, so rows with equal names still come in a fixed order.
            Return {m_Schema.fn(View.SwitchFeatureByType.Fields.Manufacturer_Feature_Name), _
                    m_Schema.fn(View.SwitchFeatureByType.Fields.Feature_Name), _
                    m_Schema.fn(View.SwitchFeatureByType.Fields.GUID)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            ' Returns True, unlike the two SwitchFeature items.
            Return True
          End Get
        End Property

      End Class


    End Class

  End Class
End Namespace

' Defines the two display definitions for configuration package categories: an insert and update
' form and a list, both typed on the ConfigurationPackageCategory schema table. Neither class
' queries or renders anything itself. Each supplies only settings (display key, fill step, sort
' fields and the SkipFillSchema flag) that DisplayItemBase code reads. The two differ only in
' their key and in the list stating Nothing as its parent column.
Imports Unique.CAIRS.Common.Schema
Namespace Display
  Partial Public Class Keys
    Partial Public Class ConfigurationPackageCategory
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' Insert and update form for configuration package categories, sorted by category name, with
      ''' no parent field of its own.
      ''' </summary>
      Public Class DisplayInsertUpdate
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConfigurationPackageCategory)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return InsertUpdate
          End Get
        End Property

        ''' <summary>
        ''' Fill_SkipGuidField is the helper every table-typed display in this document calls. The
        ''' view-typed displays call Fill_SkipGuidDataType instead.
        ''' </summary>
        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' The sort uses one column only, so categories with equal names get no order between
            ' them from this setting.
            Return {m_Schema.fn(Schema.ConfigurationPackageCategory.Fields.Configuration_Package_Category)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            ' False matches every table-typed display here; only displays over View schemas return
            ' True.
            Return False
          End Get
        End Property

      End Class

      ''' <summary>
      ''' Lists every configuration package category by name, with no parent filter.
      ''' </summary>
      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConfigurationPackageCategory)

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

        ''' <summary>
        ''' DisplayInsertUpdate does not override this, so it keeps whatever parent column the base
        ''' class supplies.
        ''' </summary>
        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' Nothing means the list is not restricted to any parent record.
            Return Nothing
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            Return {m_Schema.fn(Schema.ConfigurationPackageCategory.Fields.Configuration_Package_Category)}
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

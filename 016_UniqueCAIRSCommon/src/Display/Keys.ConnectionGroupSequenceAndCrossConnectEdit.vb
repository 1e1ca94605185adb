' Supplies display definitions for connection group sequences and for a connectivity view used to
' edit cross-connects. Each nested DisplayList subclasses the generic DisplayItemBase over its
' schema and overrides the same hooks. Fill delegates to a base fill helper, ParentGUIDFieldName
' names the parent link field, and OrderByFields gives the sort columns. Every field name is
' resolved through m_Schema.fn, so it follows the schema's own naming.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View

Namespace Display
  Partial Public Class Keys
    Partial Public Class ConnectionGroupSequence
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      ''' <summary>
      ''' DisplayKey is not overridden here, so the key comes from the base class, whereas
      ''' CrossConnectEdit's list returns List explicitly.
      ''' </summary>
      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.ConnectionGroupSequence)

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          Me.Fill_SkipGuidField(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            Return m_Schema.fn(Schema.ConnectionGroupSequence.Fields.ConnectionGroupTerminalRunGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Run GUID sorts first so the rows of one terminal run stay together, and
            ' Sequence_in_Run then orders them within the run; swapping the two would interleave
            ' runs.
            Return {m_Schema.fn(Schema.ConnectionGroupSequence.Fields.ConnectionGroupTerminalRunGUID), _
                    m_Schema.fn(Schema.ConnectionGroupSequence.Fields.Sequence_in_Run)}
          End Get
        End Property

        Public Overrides ReadOnly Property SkipFillSchema() As Boolean
          Get
            Return False
          End Get
        End Property

      End Class

    End Class

    Partial Public Class CrossConnectEdit
      Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

      Public Class DisplayList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase(Of Unique.CAIRS.Common.Schema.View.Connectivity)

        Public Sub New()
          MyBase.New()
        End Sub

        Public Overrides ReadOnly Property DisplayKey() As String
          Get
            Return List
          End Get
        End Property

        Public Overrides Sub Fill(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
          ' Uses the DataType variant of the skip helper, where the sequence list uses
          ' Fill_SkipGuidField.
          Me.Fill_SkipGuidDataType(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property ParentGUIDFieldName() As String
          Get
            ' The view's BuildingGUID field is reported as the parent link for these rows.
            Return m_Schema.fn(Schema.View.Connectivity.Fields.BuildingGUID)
          End Get
        End Property

        Public Overrides ReadOnly Property OrderByFields() As String()
          Get
            ' Sorts by floor, then room, then jack, so each room's jacks come in order under their
            ' floor.
            Return {m_Schema.fn(Schema.View.Connectivity.Fields.Floor), _
                    m_Schema.fn(Schema.View.Connectivity.Fields.Room), _
                    m_Schema.fn(Schema.View.Connectivity.Fields.Jack)}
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

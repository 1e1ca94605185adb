' Holds per-table field customizations. Each TableProperties keys FieldProperties by string, and
' each field's Nullable settings start as Nothing, so an unset value can be told apart from False
' or zero.
Namespace CAIRSCore
    Public Class TableProperties
        Private m_fields As Dictionary(Of String, FieldProperties)
        Public Sub New()
            m_fields = New Dictionary(Of String, FieldProperties)
        End Sub
        Public ReadOnly Property Fields As Dictionary(Of String, FieldProperties)
            Get
                Return m_fields
            End Get
        End Property

    End Class

    Public Class FieldProperties
        Public Caption As String
        Public Mask As String
        Public MinLength As System.Nullable(Of Integer)
        Public MaxLength As System.Nullable(Of Integer)
        Public IsRequired As System.Nullable(Of Boolean)
        Public IsDropdown As System.Nullable(Of Boolean)
    End Class

End Namespace

Namespace Core

    Partial Public MustInherit Class BasePropertyDetail

        ''' <summary>
        ''' The declared type of the value held.
        ''' </summary>
        Public MustOverride ReadOnly Property ValueType() As Type Implements IPropertyDetail.ValueType

        ''' <summary>
        ''' The value held, untyped.
        ''' </summary>
        Friend MustOverride Property ObjectValue() As Object Implements IPropertyDetail.ObjectValue

        Private ReadOnly Property IPropertyDetail_Edits As Integer Implements IPropertyDetail.Edits
            Get
                Return Edits
            End Get
        End Property

    End Class

End Namespace

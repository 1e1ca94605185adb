' Describes one export field, created either with a reader position or, as a virtual field,
' without one; IsVirtualField is true exactly when Position has no value. The private constructor
' means instances come only from the two factory methods, and a TotalManager may be attached
' afterwards.
Namespace Root.Export.TabText
    Public Class FieldReaderInfo

        Private Sub New()
        End Sub


        Public Shared Function NewReaderField(ByVal p_fieldName As String, ByVal p_position As Integer) As FieldReaderInfo
            Dim instance As FieldReaderInfo = New FieldReaderInfo()
            instance.FieldName = p_fieldName
            instance.Position = New Nullable(Of Integer)(p_position)
            Return instance
        End Function

        Public Shared Function NewVirtualField(ByVal p_fieldName As String) As FieldReaderInfo
            Dim instance As FieldReaderInfo = New FieldReaderInfo()
            instance.FieldName = p_fieldName
            Return instance
        End Function

        Public Property FieldName As String

        Public Property Position As Nullable(Of Integer)

        Public Property TotalManager As ITotalManager

        Public ReadOnly Property IsVirtualField As Boolean
            Get
                Return Not Position.HasValue
            End Get
        End Property
    End Class
End Namespace

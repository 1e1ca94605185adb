' Declares the PassthroughDevice display keys. Its List and InsertUpdate keys each produce a new
' display item, and schema filling goes to the base default.
Imports Unique.CAIRS.Common.Schema

Namespace Display
Partial Public Class Keys

    Partial Public Class PassthroughDevice
        Inherits Interfaces.DisplayClassBase

        ''' <summary>
        ''' Both keys start with this value, and DisplayClassName and FriendlyName report it.
        ''' </summary>
        Friend Const ClassName As String = "PassthroughDevice"

        Public Const List As String = "PassthroughDevice.List"
        Public Const InsertUpdate As String = "PassthroughDevice.InsertUpdate"

        Public Overrides ReadOnly Property Description() As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName() As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(displaySchema As Defaults.DisplaySchemaData, displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        Public Overrides ReadOnly Property FriendlyName() As String
            Get
                Return DisplayClassName
            End Get
        End Property

        ''' <summary>
        ''' Any key other than "PassthroughDevice.List" or "PassthroughDevice.InsertUpdate" is
        ''' resolved by the base GetDisplayItemClass.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey

                Case List
                    Return New DisplayList

                Case InsertUpdate
                    Return New DisplayInsertUpdate

                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)

            End Select
        End Function

    End Class

End Class
End Namespace

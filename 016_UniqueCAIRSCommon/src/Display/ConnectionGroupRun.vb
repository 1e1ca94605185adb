' Defines the display class for connection group runs with two keys, List and InsertUpdate, each
' mapped to a new display item of its own type, while other keys go to the base class. Schema
' filling for every key is delegated to the base's FillDisplaySchemaDefault.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Defaults


Namespace Display
Partial Public Class Keys
    Partial Public Class ConnectionGroupRun
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        Friend Const ClassName As String = "ConnectionGroupRun"

        ''' <summary>
        ''' Key strings are the class name plus a suffix, e.g. "ConnectionGroupRun.InsertUpdate",
        ''' and GetDisplayItemClass matches against these exact values.
        ''' </summary>
        Public Const List As String = ClassName & ".List"
        Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

        Public Overrides ReadOnly Property FriendlyName As String
            Get
                Return DisplayClassName
            End Get
        End Property

        Public Overrides ReadOnly Property DisplayClassName As String
            Get
                Return ClassName
            End Get
        End Property

        Public Overrides ReadOnly Property Description As String
            Get
                Return String.Empty
            End Get
        End Property

        Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
            FillDisplaySchemaDefault(displaySchema, displayKey)
        End Sub

        ''' <summary>
        ''' A new instance is returned on each call, so callers never receive the same display item
        ''' twice, and an unmatched key reaches MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
                Case InsertUpdate
                    Return New DisplayInsertUpdate
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function

    End Class
End Class
End Namespace

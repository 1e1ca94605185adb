' Defines the display class for connection group fill percentages. Its List key resolves to a new
' DisplayList, and any other key is passed to the base class. Schema filling is handed entirely to
' the base's FillDisplaySchemaDefault.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Display.Keys.ConnectionGroupFillPercentageList
Imports Unique.CAIRS.Common.Display.Defaults


Namespace Display
Partial Public Class Keys
    Partial Public Class ConnectionGroupFillPercentageList
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' This name is also returned as DisplayClassName and FriendlyName and prefixes every key,
        ''' so changing it changes all of them.
        ''' </summary>
        Friend Const ClassName As String = "ConnectionGroupFillPercentageList"
        Public Const List As String = ClassName & ".List"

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
        ''' The key List ("ConnectionGroupFillPercentageList.List") maps to a fresh DisplayList on
        ''' each call, and an unmatched key falls through to MyBase.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New DisplayList
            End Select
            Return MyBase.GetDisplayItemClass(displayKey)
        End Function


    End Class
End Class
End Namespace

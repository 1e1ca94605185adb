' Defines the display class for cross-connect editing. Its List key ("CrossConnectEdit.List")
' yields a new DisplayList, and other keys go to the base class. FillDisplaySchema does nothing
' beyond the base's FillDisplaySchemaDefault, so the column layout comes from there.
Imports System.Collections.Generic
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display.Interfaces
Imports Unique.CAIRS.Common.Schema.Choices
Imports Unique.CAIRS.Common.Display.Keys.CrossConnectEdit
Imports Unique.CAIRS.Common.Display.Defaults


Namespace Display
Partial Public Class Keys
    Partial Public Class CrossConnectEdit
        Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

        ''' <summary>
        ''' This name is reused as DisplayClassName and FriendlyName and as the prefix of List, so
        ''' renaming it changes the key callers must pass.
        ''' </summary>
        Friend Const ClassName As String = "CrossConnectEdit"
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
        ''' Each matching call builds a new DisplayList, and keys other than List are left for
        ''' MyBase to resolve.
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

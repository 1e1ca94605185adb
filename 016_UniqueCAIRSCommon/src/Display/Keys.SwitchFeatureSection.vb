' Declares the switch feature section display keys and maps them to display item classes.
' FillDisplaySchema defers to FillDisplaySchemaDefault from the base class. GetDisplayItemClass
' returns a DisplayList for List and a DisplayInsertUpdate for InsertUpdate, and hands any other
' key to the base implementation.
Imports Unique.CAIRS.Common.Schema


Namespace Display
    Partial Public Class Keys
        Partial Public Class SwitchFeatureSection
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "SwitchFeatureSection"
            Public Const List As String = "SwitchFeatureSection.List"
            Public Const InsertUpdate As String = "SwitchFeatureSection.InsertUpdate"

            Public Sub New()
            End Sub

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

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName() As String
                Get
                    Return DisplayClassName
                End Get
            End Property

#Region "GetDisplayItemClass"
            ''' <summary>
            ''' The item class chosen here decides how each key is handled, since this file has no
            ''' Fill routine; a new key without a Case here falls through to
            ''' MyBase.GetDisplayItemClass.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
                Select Case displayKey
                    Case List
                        Return New DisplayList
                    Case InsertUpdate
                        Return New DisplayInsertUpdate
                    Case Else
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function
#End Region
        End Class
    End Class
End Namespace

' Declares the switch feature software association display keys and maps each one to a nested
' display item class: List to DisplayList, InsertUpdate to DisplayInsertUpdate and
' ListByFeatureCode to DisplayListByFeatureCode. FillDisplaySchema defers to
' FillDisplaySchemaDefault, and keys without a Case go to the base GetDisplayItemClass.
Namespace Display
Partial Public Class Keys
    Partial Public Class SwitchFeatureSoftwareAssoc
        Inherits Interfaces.DisplayClassBase

        Friend Const ClassName As String = "SwitchFeatureSoftwareAssoc"
        Public Const List As String = "SwitchFeatureSoftwareAssoc.List"
        ''' <summary>
        ''' A separate key whose text begins with the List key's text; Select Case compares whole
        ''' strings, so the two never collide.
        ''' </summary>
        Public Const ListByFeatureCode As String = "SwitchFeatureSoftwareAssoc.List.ByFeatureCode"
        Public Const InsertUpdate As String = "SwitchFeatureSoftwareAssoc.InsertUpdate"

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
        ''' The item classes are qualified with SwitchFeatureSoftwareAssoc, so they resolve to that
        ''' class's nested types.
        ''' </summary>
        Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase
            Select Case displayKey
                Case List
                    Return New SwitchFeatureSoftwareAssoc.DisplayList
                Case InsertUpdate
                    Return New SwitchFeatureSoftwareAssoc.DisplayInsertUpdate
                Case ListByFeatureCode
                    Return New SwitchFeatureSoftwareAssoc.DisplayListByFeatureCode
                Case Else
                    Return MyBase.GetDisplayItemClass(displayKey)
            End Select
        End Function

#End Region


    End Class
End Class
End Namespace

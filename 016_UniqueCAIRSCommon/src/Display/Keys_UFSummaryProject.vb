' Maps the two UFSummaryProject keys, List and InsertUpdate, to display item objects instead of
' filling fields here. FillDisplaySchema defers to the base FillDisplaySchemaDefault.
' GetDisplayItemClass returns a new DisplayList or DisplayInsertUpdate for the matching key and
' hands every other key to the base implementation.
Namespace Display

    Partial Public Class Keys

        Partial Public Class UFSummaryProject
            Inherits Interfaces.DisplayClassBase

            Friend Const ClassName As String = "UFSummaryProject"

            Public Const List As String = ClassName & ".List"
            Public Const InsertUpdate As String = ClassName & ".InsertUpdate"

            Public Overrides ReadOnly Property Description As String
                Get
                    Return String.Empty
                End Get
            End Property

            Public Overrides ReadOnly Property DisplayClassName As String
                Get
                    Return ClassName
                End Get
            End Property

            Public Overrides Sub FillDisplaySchema(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)
                FillDisplaySchemaDefault(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property


            ''' <summary>
            ''' Each call creates a new instance, so separate calls never share an item object.
            ''' </summary>
            Public Overrides Function GetDisplayItemClass(ByVal displayKey As String) As Interfaces.DisplayItemBase

                Select Case displayKey
                    Case List
                        Return New DisplayList()

                    Case InsertUpdate
                        Return New DisplayInsertUpdate()

                    Case Else
                        ' Keys other than the two constants are left to the base class to resolve
                        ' or reject.
                        Return MyBase.GetDisplayItemClass(displayKey)
                End Select
            End Function

        End Class


    End Class

End Namespace

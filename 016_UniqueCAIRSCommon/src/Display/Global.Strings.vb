' Maps OperatorRegion's List and InsertUpdate display keys to newly built display item objects,
' and passes every other key to the base class lookup.
Namespace Display
Partial Public Class Keys
    Partial Public Class OperatorRegion
        Inherits Interfaces.DisplayClassBase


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

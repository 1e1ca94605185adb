Namespace Schema
    Partial Public NotInheritable Class Constants

        ''' <summary>
        ''' Fixed values the schema classes put into their definitions.
        ''' </summary>
        Public NotInheritable Class DBSchemaValues
            Public NotInheritable Class Common

                ''' <summary>
                ''' Action class names that views add to their meta properties, so the view is
                ''' handled by (and does not create) that action class.
                ''' </summary>
                Public NotInheritable Class ActionClasses
                    Public Const Building As String = "Building"
                    Public Const ConnectionGroup As String = "ConnectionGroup"
                End Class

            End Class
        End Class

    End Class
End Namespace

' Handles one display key, ReassignAccountsRequest.List. FillDisplaySchema passes through
' Fill_ReassignAccountsRequest, which sets SourceSchema to a
' BilledAssignmentAccountsReassignRequest before choosing the list method. Any other key throws
' through ThrowDisplayItemClassNotFoundException.
Namespace Display

    Partial Public Class Keys

        Partial Public Class ReassignAccountsRequest
            Inherits Unique.CAIRS.Common.Display.Interfaces.DisplayClassBase

            Friend Const ClassName As String = "ReassignAccountsRequest"

            Public Const List As String = ClassName & ".List"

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
                Fill_ReassignAccountsRequest(displaySchema, displayKey)
            End Sub

            Public Overrides ReadOnly Property FriendlyName As String
                Get
                    Return Me.DisplayClassName
                End Get
            End Property

            Private Sub Fill_ReassignAccountsRequest(ByVal displaySchema As Defaults.DisplaySchemaData, ByVal displayKey As String)

                ' Set before the key check, so even an unknown key leaves this schema in place
                ' when the exception is thrown.
                displaySchema.SourceSchema = New Schema.BilledAssignmentAccountsReassignRequest

                Select Case displayKey
                    Case Keys.ReassignAccountsRequest.List
                        Fill_ReassignAccountsRequest_List(displaySchema, displayKey)
                        ' VB cases never fall through, so Exit Select only ends this case early,
                        ' as reaching the next Case would.
                        Exit Select

                    Case Else
                        ThrowDisplayItemClassNotFoundException(displayKey)
                End Select
            End Sub

        End Class

    End Class

End Namespace

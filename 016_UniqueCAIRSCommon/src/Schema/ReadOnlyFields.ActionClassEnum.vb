' ReadOnlyFields.ActionClassEnum, the action class names that View.78's views add to their
' metadata's ActionClass list (a set of names, as the other views add "BillingAccount" and
' "Subscribers"), so the members hold the names themselves.
Namespace Schema
    Public Class ReadOnlyFields
        Public NotInheritable Class ActionClassEnum
            Public Const BillingAccount As String = "BillingAccount"
            Public Const Subscribers As String = "Subscribers"
        End Class
    End Class
End Namespace

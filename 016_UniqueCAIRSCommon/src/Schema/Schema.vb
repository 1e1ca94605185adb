Namespace Schema

End Namespace

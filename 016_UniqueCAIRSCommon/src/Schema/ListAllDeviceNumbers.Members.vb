' Members that the class of ListAllDeviceNumbers.vb uses and that none of its parts declares: the
' field collection its GetFields fills, and the name of its view (the one Unique.DTO gives for it).

Namespace Schema
    Partial Class View
        Partial Class ListAllDeviceNumbers
            Public Const SharedViewName As String = "ListAllDeviceNumbers"
            Private m_viewFields As DBFieldCollection
        End Class
    End Class
End Namespace

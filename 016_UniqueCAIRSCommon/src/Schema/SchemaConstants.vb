Namespace Schema

    ''' <summary>
    ''' Column lengths the views need as constants, for example to CAST a NULL placeholder column
    ''' to the type of the column it stands in for in a UNION.
    ''' </summary>
    Public NotInheritable Class SchemaConstants
        ''' <summary>The maximum length of SubscriberMain.First_Name.</summary>
        Public Const LENGTH_OF_FIRSTNAME As Integer = 50
        ''' <summary>The maximum length of Site.Site.</summary>
        Public Const LENGTH_OF_SITE As Integer = 50
    End Class

End Namespace

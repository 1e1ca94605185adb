' Partial List layout for ServiceManagerOffTime that sets the sort order to ServiceGUID,
' Day_Of_Week, then Off_Start_Hour, and leaves SkipFillSchema False.
Namespace Display
Partial Public Class Keys
    Public Class ServiceManagerOffTime
        Inherits Interfaces.DisplayClassBase

        Partial Public Class DisplayList
            Inherits Interfaces.DisplayItemBase(Of Schema.ServiceManagerOffTime)

            Public Overrides ReadOnly Property OrderByFields() As String()
                Get
                    ' Groups off times by service, then day, then start hour. For example, two
                    ' entries for one service on the same day come out with the lower
                    ' Off_Start_Hour first.
                    Return New String() {m_schema.Fn(Schema.ServiceManagerOffTime.Fields.ServiceGUID), _
                                         m_schema.Fn(Schema.ServiceManagerOffTime.Fields.Day_Of_Week), _
                                         m_schema.Fn(Schema.ServiceManagerOffTime.Fields.Off_Start_Hour)}
                End Get
            End Property

            Public Overrides ReadOnly Property SkipFillSchema() As Boolean
                Get
                    Return False
                End Get
            End Property
        End Class
    End Class
End Class
End Namespace

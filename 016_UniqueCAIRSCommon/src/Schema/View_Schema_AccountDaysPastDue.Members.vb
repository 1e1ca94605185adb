' Members that the classes of View_Schema_AccountDaysPastDue.vb use and that none of their parts declares: the
' field collection their GetFields fills, and the name of their table or view (the one Unique.DTO
' gives for the class where it has it, otherwise the class's own name; User's is User_Main, the
' table the other schema classes' foreign keys to User.Fields.GUID name).

Namespace Schema
    Partial Class View
        Partial Class AccountLastCurrentDueDate
            Public Const ViewNameShared As String = "AccountLastCurrentDueDate"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AccountDaysPastDue
            Public Const ViewNameShared As String = "AccountDaysPastDue"
            Private m_DbFields As DBFieldCollection

            ' The query builders ask the schema itself for the apply-result and billed-history
            ' alias names; CustomFieldDefClass (the Fields member) builds them.
            Partial Class ViewSchema
                Default Public ReadOnly Property ApplyResultName(sch As IClsDataDefinition) As String
                    Get
                        Return Fields(sch)
                    End Get
                End Property
                Default Public ReadOnly Property ApplyResultName(tableName As String) As String
                    Get
                        Return Fields(tableName)
                    End Get
                End Property
                Public ReadOnly Property OuterBilledHistoryName As String
                    Get
                        Return Fields.OuterBilledHistoryName
                    End Get
                End Property
                Public ReadOnly Property InnerBilledHistoryName As String
                    Get
                        Return Fields.InnerBilledHistoryName
                    End Get
                End Property
            End Class
        End Class
    End Class
End Namespace

Namespace Schema
    Partial Class View
        Partial Class AccountOverdueBalance
            Public Const ViewNameShared As String = "AccountOverdueBalance"
            Private m_DbFields As DBFieldCollection
        End Class
    End Class
End Namespace

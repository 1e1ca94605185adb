' Two loaders bind the generic child loader to the work-flow work-center and component association
' schemas and turn its table result into typed association objects.
Namespace SystemHelper.WorkFlow


    Public Class WorkCenterAssociationLoader
        Inherits SystemHelper.GenericBase.ChildLoader(Of Common.Schema.WorkFlowWorkCenterAssociation)
        Public Sub New(p_base As DAOBase)
            MyBase.New(p_base)
        End Sub

        ''' <summary>
        ''' Loads the rows for one parent with the inherited LoadTable, then wraps them with the
        ''' same schema instance that built the query.
        ''' </summary>
        Public Function LoadData(parentGuid As Guid) As Common.Helpers.Table.WorkFlow.WorkCenterAssoc
            Dim dt As DataTable = LoadTable(parentGuid)
            Return New Common.Helpers.Table.WorkFlow.WorkCenterAssoc(m_sch, dt)

        End Function
    End Class

    Public Class ComponentAssociationLoader
        Inherits SystemHelper.GenericBase.ChildLoader(Of Common.Schema.WorkFlowComponentAssociation)
        Public Sub New(p_base As DAOBase)
            MyBase.New(p_base)
        End Sub

        Public Function LoadData(parentGuid As Guid) As Common.Helpers.Table.WorkFlow.ComponentAssoc
            Dim dt As DataTable = LoadTable(parentGuid)
            Return New Common.Helpers.Table.WorkFlow.ComponentAssoc(m_sch, dt)

        End Function
    End Class


End Namespace

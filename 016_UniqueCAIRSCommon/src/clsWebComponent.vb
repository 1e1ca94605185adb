''' <summary>
''' Links a work order to one component record by their GUIDs, tagged with a componentType and a
''' Byte action code. Its own GUID is generated once in the constructor and has no setter, so every
''' instance gets a new identity. The other fields hold Guid.Empty, Set_Device (0) and 0 until set.
''' </summary>
<System.Serializable()> Public Class clsWebComponent
    Private m_guid As Guid
    Private m_WorkOrderGUID As Guid
    Private m_ComponentGUID As Guid
    Private m_ComponentType As WorkOrders.woDataComponents.componentType
    Private m_ActionType As Byte

    Public Sub New()
        m_guid = System.Guid.NewGuid

    End Sub
    ReadOnly Property GUID() As Guid
        Get
            Return m_guid
        End Get
    End Property
    Property WorkOrderGUID() As Guid
        Get
            Return m_WorkOrderGUID
        End Get
        Set(ByVal value As Guid)
            m_WorkOrderGUID = value
        End Set
    End Property
    Property ComponentGUID() As Guid
        Get
            Return m_ComponentGUID
        End Get
        Set(ByVal value As Guid)
            m_ComponentGUID = value
        End Set
    End Property
    Property ComponentType() As WorkOrders.woDataComponents.componentType
        Get
            Return m_ComponentType
        End Get
        Set(ByVal value As WorkOrders.woDataComponents.componentType)
            m_ComponentType = value
        End Set
    End Property
    Property ActionType() As Byte
        Get
            Return m_ActionType
        End Get
        Set(ByVal value As Byte)
            m_ActionType = value
        End Set
    End Property

End Class

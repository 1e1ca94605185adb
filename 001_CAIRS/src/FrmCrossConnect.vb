''' <summary>
''' The connectivity sub form of the connection path form (Frm_ConnectionPathDetailsMain): it holds
''' one FacilitiesConnectivityControl filling the form, loads the connectivity of a record through
''' it and saves its changes through it.
''' </summary>
Public Class FrmCrossConnect
    Inherits System.Windows.Forms.Form

    Private WithEvents m_connectivity As FacilitiesConnectivityControl

    Public Sub New()
        m_connectivity = New FacilitiesConnectivityControl()
        m_connectivity.Dock = DockStyle.Fill
        Me.Text = "Connectivity"
        Me.Controls.Add(m_connectivity)
    End Sub

    ''' <summary>The connectivity control the form shows.</summary>
    Public ReadOnly Property ConnectivityControl As FacilitiesConnectivityControl
        Get
            Return m_connectivity
        End Get
    End Property

    ''' <summary>
    ''' Loads the connectivity of the record with the given select action (for example
    ''' "Connectivity.SELECT.ByPath" for a connection path); False when the load fails.
    ''' </summary>
    Public Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal selectAction As String) As Boolean
        Return m_connectivity.LoadDetails(detailRecordGuid, selectAction)
    End Function

    ''' <summary>Saves the connectivity's changes; True when there was nothing to save or the save succeeded.</summary>
    Public Function SaveData() As Boolean
        Return m_connectivity.SaveDetails()
    End Function

End Class

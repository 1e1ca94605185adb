' Lists speed dial groups for a single switch and opens a set management form to edit the chosen
' one. The constructor keeps the switch guid and type. EditRecord_DoEdit passes both to that form,
' along with ReloadConnctionList, which reloads the list for the current search guid. Settings
' builds the action set that goes to the base constructor and that EditRecordActionset returns.
Imports CAIRS.ControlUtilities.Generic

Public Class FrmSpeedDialGroupList

#Region " Class Members "

    Private m_switchType As Integer
    Private m_switchGuid As Guid

#End Region

#Region " Protected Methods "

    Protected Overrides Function EditRecord_DoEdit(ByVal recordGuid As System.Guid) As Boolean
        Dim SetManagement As FrmSetManagementNew

        ' The integer switch type is narrowed with CByte before the enum cast, so a value outside
        ' 0 to 255 throws OverflowException here.
        SetManagement = New FrmSetManagementNew(AddressOf ReloadConnctionList, New Unique.CAIRS.Common.ActionSetBase(New Unique.CAIRS.Common.Actions.SpeedDialGroupManagement()), m_switchGuid, CType(CByte(m_switchType), Unique.DTO.Table.Switch.SwitchType), Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup, False)
        SetManagement.ShowForm(recordGuid)

        Return True
    End Function

    Protected Overrides Function EditRecordActionset() As UniqueActionSet
        Return Settings()
    End Function

#End Region

#Region " Public Methods and Properties "

    Public Sub New(ByVal switchGuid As Guid, ByVal switchType As Integer)
        MyBase.New(Settings(), True, True)
        InitializeComponent()
        m_switchGuid = switchGuid
        m_switchType = switchType
    End Sub

    Private Function DeleteRecDelegate(ByVal recGuid As System.Guid, ByVal ownerForm As System.Windows.Forms.Form, ByVal showWarning As Boolean) As Boolean
        Return True
    End Function

    Public Sub ReloadConnctionList()
        LoadList(SearchGuid, True)
    End Sub

    Public Shared Function Settings() As UniqueActionSet
        Dim used As UniqueActionSet = New UniqueActionSet("SpeedDialGroupManagement.LIST", Nothing, Nothing, Nothing, Nothing, "Speed Dial Groups")
        Return used
    End Function

#End Region

End Class

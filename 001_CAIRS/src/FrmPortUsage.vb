Imports CAIRS.ControlUtilities.Generic
Imports Unique.Utilities

''' <summary>
''' Port usage of a switch: its ports by port type, counted total, used, free and bad
''' (PortDetail.SELECT.PortUsage, which reads the switch from "SwitchGUID").
''' </summary>
Public Class FrmPortUsage
    Inherits FrmGenericListDetails

    Public Sub New()
        MyBase.New(New UniqueActionSet("PortDetail.SELECT.PortUsage", Nothing, Nothing, Nothing, Nothing, "Port Usage"), False, False)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    Public Overrides Function LoadData(ByVal searchGuid As System.Guid) As Boolean
        Dim parameters As New List(Of UniqueModelStateItem)
        parameters.Add(New UniqueModelStateItem("SwitchGUID", searchGuid, DbType.Guid))
        Return LoadList(parameters)
    End Function

End Class

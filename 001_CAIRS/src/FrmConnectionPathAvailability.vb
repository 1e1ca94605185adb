' Shows path availability by connection group in a grid, using the fixed list action key
' Connectivity.LIST.ListByConnectionGroupWithBP and opening records in the same details form as
' the assignment list.
Imports CAIRS.ControlUtilities.Generic
Imports CAIRS.My.Resources
Imports Unique.CAIRS.DAO
Imports System.Xml.Serialization
Imports System.IO
Imports CAIRS.API
Imports Unique.CAIRS.Common
Public Class FrmConnectionPathAvailability
    Inherits FrmGenericListDetails
    Public Sub New()
        MyBase.New(New UniqueActionSet("Connectivity.LIST.ListByConnectionGroupWithBP", Nothing, Nothing, Nothing, Nothing, "Path Availability"), True, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        GridSearchControl1.BannerImage = Images.Connections_information_24
    End Sub

    Protected Overrides Function CreateNewEditForm() As FrmGenericEditMain
        Return New Frm_ConnectionPathDetailsMain(AddressOf Me.CloseCallBack, False)
    End Function
    Protected Overrides Function EditRecordActionset() As UniqueActionSet
        Return m_actionSet
    End Function

    Public Overrides Function GuidFieldNameInGrid() As String
        ' The key column name comes from the BuildingAssignmentList field enum, and ToString
        ' yields the member name, PathGUID.
        Return CType(Schema.View.BuildingAssignmentList.Fields.PathGUID, Schema.View.BuildingAssignmentList.Fields).ToString()
    End Function
End Class

' A list form for feature key templates that is scoped to one switch type. The constructor gives
' the base form its toolbar settings and an action set built on a FeatureKeyMap, then stores the
' switch type. That stored type is later used to create the child list form and is sent as a
' "SwitchType" load parameter for both synchronous and asynchronous showing.
Imports System.Data.SqlClient
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CoreBase.ActionBase
Imports System.ComponentModel
Imports Unique.DTO.Table
Imports Unique.Cairs
Imports Unique.CoreBase

Public Class FrmFeatureKeyMapListMain

#Region "Private d"

    Private m_switchType As Unique.DTO.Table.Switch.SwitchType

#End Region

#Region "Constructors"

    Public Sub New(switchType As Unique.DTO.Table.Switch.SwitchType)
        ' The MyBase.New call has to be first, so GetSettings is Shared and cannot touch instance
        ' state.
        MyBase.New(GetSettings(switchType), New ControlUtilities.Generic.UniqueActionSet(New FeatureKeyMap(), Nothing))
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Must be set before CreateListForm, ShowForm or ShowFormAsync runs, because all of them
        ' read it.
        Me.m_switchType = switchType

    End Sub

    ''' <summary>
    ''' Returns toolbar customized settings for form.
    ''' </summary>
    ''' <param name="switchType"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Private Shared Function GetSettings(switchType As Unique.DTO.Table.Switch.SwitchType) As ControlUtilities.UltraToolbar.ToolHelper

        Dim rVal As New ControlUtilities.UltraToolbar.ToolHelper("Feature Key Templates", 0L)
        Return rVal

    End Function

#End Region

#Region "public Events"


    Protected Overrides Function CreateListForm(p_actionSet As ControlUtilities.Generic.UniqueActionSet) As FrmGenericListDetails
        ' The child list gets the stored switch type and Guid.Empty as its second argument.
        Return New FrmFeatureKeyMapList(Me.m_switchType, Guid.Empty)
    End Function

#End Region

#Region "ModelLoadState Section"

    Public Overrides Function ShowForm() As Boolean
        Dim customParas As List(Of Unique.Utilities.UniqueModelStateItem) = BuildCustomLoadParameters()
        ' ShowForm and ShowFormAsync build the same parameter list, so synchronous and
        ' asynchronous loads receive identical values.
        Return MyBase.ShowForm(customParas)
    End Function

    Public Overrides Sub ShowFormAsync()
        Dim customParas As List(Of Unique.Utilities.UniqueModelStateItem) = BuildCustomLoadParameters()
        MyBase.ShowFormAsync(customParas)
    End Sub

    Private Function BuildCustomLoadParameters() As List(Of Unique.Utilities.UniqueModelStateItem)
        Dim customParas As New List(Of Unique.Utilities.UniqueModelStateItem)

        ' The enum is sent as an Int32 database value under the name "SwitchType".
        customParas.Add(New Unique.Utilities.UniqueModelStateItem("SwitchType", Me.m_switchType, DbType.Int32, False))

        Return customParas
    End Function

#End Region

End Class

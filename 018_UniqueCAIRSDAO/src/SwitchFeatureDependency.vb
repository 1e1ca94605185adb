' Data access for SwitchFeatureDependency records, set up by a shared Settings helper that is
' passed to the DAOBase constructor. ManageCustomActionKey handles the export key here by
' searching for the GUIDs in a supplied DataTable, and hands every other key to the base class.
' Lists filter on CodeGuid when the model state carries a GUID, and updates always run with any
' change allowed.
Option Explicit On

Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.ActionBase
Imports Unique.Utilities
Imports Unique.Utilities.Search

Public Class SwitchFeatureDependency
    Inherits DAOBase

#Region " SWITCH FEATURE DEPENDENCY "

    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Joins the caller's transaction by taking both its connection and the transaction itself, so
    ''' work done through this instance commits or rolls back with it; passing Nothing fails when
    ''' .Connection is read.
    ''' </summary>
    Public Sub New(ByVal myTrans As System.Data.Common.DbTransaction)
        MyBase.New(Settings())
        Me.Connection = myTrans.Connection
        Me.Transaction = myTrans
    End Sub

    ''' <summary>
    ''' Add custom parameters
    ''' </summary>
    Private Overloads Shared Function Settings() As DAOBaseHelper
        ' Shared because it is evaluated as the MyBase.New argument, where instance members cannot
        ' yet be used.
        Dim dh As New DAOBaseHelper(New Common.Actions.SwitchFeatureDependency, "SwitchFeatureDependency")

        dh.Displays.InsertUpdate = "SwitchFeatureDependency.InsertUpdate"
        dh.Displays.List = "SwitchFeatureDependency.List"

        Return dh
    End Function

    Protected Overloads Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)

        Dim key As String = p_modelState.ActionKey

        Select Case key
            Case "SwitchFeatureDependency.LIST.GetDataForExport"
                Do_GetDataForExport(p_modelState)
                Return
        End Select

        MyBase.ManageCustomActionKey(p_modelState)
    End Sub

''' <summary>
''' Forwards True for allowAnyChange whatever value the caller passed.
''' </summary>
Protected Overloads Overrides Sub DoUpdate_UpdateData(ByVal p_modelState As ModelState, ByVal allowAnyChange As Boolean)
MyBase.DoUpdate_UpdateData(p_modelState, True)
End Sub

    Private Sub Do_GetDataForExport(ByVal p_modelState As ModelState)
        Dim dt As DataTable = CType(p_modelState.HashTable.Item("DataTable"), DataTable)
        ' Adds one CodeGuid = GUID item per input row and joins them with OR, so a table with rows
        ' A and B matches records whose CodeGuid is A or B.
        Dim searchGroup As New Group(SearchOperator.[OR])
        Dim ds As DataSet
        For i As Integer = 0 To dt.Rows.Count - 1
            searchGroup.AddItemToSearch(New Item(Schema.SwitchFeatureDependency.Fields.CodeGuid.ToString(), "=", _
                                           dt.Rows(i).Item("GUID"), DbType.Guid))
        Next
        ds = MyBase.DoList_WithSearch(p_modelState, searchGroup)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub


''' <summary>
''' Get display DataSet
''' </summary>
''' <param name="p_modelState">
''' Contains User Priviliges and ModelState ActionKey data
''' </param>
Protected Overloads Overrides Sub DoList(ByVal p_modelState As ModelState)

'If the GUID of SwitchFeature to which this is a child is set, then
'filter on that, otherwise show all records

If p_modelState.HashTable.Contains("GUID") Then
            ' The four-argument overload receives the CodeGuid column name as the field to filter
            ' on.
            DoList(p_modelState, m_settings.Displays.List, Schema.SwitchFeatureDependency.Fields.CodeGuid.ToString, Nothing)
Else
MyBase.DoList(p_modelState)
End If
    End Sub

#End Region

End Class

' Reads the detailed view of switch request parameters for one request. The source schema is the
' view, and rows are ordered by SortOrder and then by Parameter_Name. Selecting puts into the
' model state the rows whose RequestGUID equals the model state's "GUID" entry. The insert/update
' display and the list display use the same display name.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Enumerations
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities
Imports Unique.Utilities.DAO
Imports Unique.Utilities.Connections
Imports Unique.Utilities.Search
Imports Unique.CoreBase.DataObjectBase
Imports Unique.Utilities.Schema
Imports System.DirectoryServices

Imports System.Text.RegularExpressions

Imports System.Security.Cryptography

Public Class SwitchRequestParameterDetailed
    Inherits DAOBase

#Region "    Members    "

#End Region

#Region "    Construction    "

    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBaseHelper
        Dim p As DAOBaseHelper = New DAOBaseHelper(New Common.Actions.SwitchRequestParameterDetailed, "SwitchRequestParameterDetailed")
        p.SourceSchema = New Common.Schema.View.SwitchRequestParameterDetailed
        p.PrimarySortField = Common.Schema.View.SwitchRequestParameterDetailed.Fields.SortOrder.ToString
        p.SecondarySortField = Common.Schema.View.SwitchRequestParameterDetailed.Fields.Parameter_Name.ToString
        p.Displays.InsertUpdate = "SwitchRequestParameterDetailed.InsertUpdate"
        p.Displays.List = "SwitchRequestParameterDetailed.InsertUpdate"
        Return p
    End Function

#End Region

#Region "    Ovverides - DoAction    "


    ''' <summary>
    ''' The filter column name comes from the SwitchRequestParameter table schema, not from the
    ''' view, so the view must expose a column with that same name. "DataSet" is added with
    ''' Hashtable.Add, which throws if the key is already present.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        Dim search As Unique.Utilities.Search.Group = New Unique.Utilities.Search.Group
        search.AddItemToSearch(New Item(Common.Schema.SwitchRequestParameter.Fields.RequestGUID.ToString, "=", p_modelState.HashTable("GUID"), DbType.Guid))
        Dim ds As DataSet = DoList_WithSearch(p_modelState, search)
        p_modelState.HashTable.Add("DataSet", ds)
    End Sub

#End Region

End Class

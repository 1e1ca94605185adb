' Serves data access for switch software loads: Settings ties the SwitchSoftwareLoad schema and
' action key to the base DAO, sets Switch_Type as the primary sort field, and uses one display key
' for list and insert/update. Listing either narrows to a single GUID or falls back to the base
' list, and a search result is stored in the model state's HashTable under "DataSet".
Imports Unique.CAIRS.Common
Imports Unique.CoreBase
Imports Unique.CUtil
Imports Unique.UtilityBase
Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

Public Class SwitchSoftwareLoad
    Inherits DAOBase


    Const ACTION_KEY As String = "SwitchSoftwareLoad"
    Const DISPLAY_KEYS_LIST As String = "SwitchSoftwareLoad.List"


    Public Sub New()
        MyBase.New(Settings)
    End Sub

    Private Shared Function Settings() As DAOBase.DAOBaseHelper
        Dim sett As DAOBase.DAOBaseHelper
        Dim x As New CAIRS.Common.Actions.SwitchSoftwareLoad
        sett = New DAOBaseHelper(x, ACTION_KEY)
        sett.SourceSchema = New Unique.CAIRS.Common.Schema.SwitchSoftwareLoad()

        sett.PrimarySortField = Common.Schema.SwitchSoftwareLoad.Fields.Switch_Type.ToString()

        sett.Displays.InsertUpdate = DISPLAY_KEYS_LIST
        sett.Displays.List = DISPLAY_KEYS_LIST

        Return sett
    End Function

    Protected Overrides Sub DoList(ByVal p_modelState As Utilities.ModelState)
        ' With "GUID" present, only the load with that GUID is listed. Otherwise the base list runs
        ' with no filter.
        If p_modelState.HashTable.Contains("GUID") Then
            Dim srch As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])
            srch.AddItemToSearch(New Unique.Utilities.Search.Item(Common.Schema.SwitchSoftwareLoad.Fields.GUID.ToString(), "=", p_modelState.HashTable.Item("GUID"), System.Data.DbType.Guid, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))

            ' Unlike the script history list, no display key or order clause is passed here, so
            ' this overload's defaults apply.
            Dim ds As System.Data.DataSet = MyBase.DoList_WithSearch(p_modelState, srch)
            p_modelState.HashTable.Add("DataSet", ds)
        Else
            MyBase.DoList(p_modelState)
        End If

    End Sub

    ''' <summary>
    ''' Lists loads whose Switch_Type equals the model state's "SwitchType" value, compared as a
    ''' 32-bit integer; the result goes into the HashTable under "DataSet", the same key DoList
    ''' uses.
    ''' </summary>
    Private Sub Do_ListBySwitchType(ByVal modState As Utilities.ModelState)
        Dim srch As New Unique.Utilities.Search.Group(Unique.Utilities.Search.SearchOperator.[And])

        srch.AddItemToSearch(New Unique.Utilities.Search.Item(Common.Schema.SwitchSoftwareLoad.Fields.Switch_Type.ToString(), "=", modState.HashTable("SwitchType"), System.Data.DbType.Int32, "", Unique.Utilities.Search.SimpleSqlFunctionType.None))
        Dim ds As System.Data.DataSet = MyBase.DoList_WithSearch(modState, srch)
        modState.HashTable.Add("DataSet", ds)
    End Sub
End Class

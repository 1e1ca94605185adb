' Configures Digits to Add records, sorted by switch GUID, and adds a lookup that returns a
' switch's name for a given switch GUID. The custom key reads SwitchGUID from the hash table and
' builds a one-column query against the switch table. It runs the query as a scalar and writes the
' result back under "NewSwitchName".
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CoreBase.Database.Data.DAOBase.DAOBaseHelper
Imports Unique.CoreBase.Database.Data
Imports System.Data.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Database.Objects
Imports Unique.CoreBase.Database.Interfaces
Imports Unique.CoreBase.Database.Data.DAOHelper
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.Root

Public Class UCE_DigitsToAdd
    Inherits DAOBase

#Region " New "

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim l_sbHelper = New DAOBaseHelper(New Common.Actions.UCE_DigitsToAdd, "Digits to Add") With {
                .SourceSchema = New Common.Schema.UCE_DigitsToAdd,
                .PrimarySortField = Common.Schema.UCE_DigitsToAdd.Fields.SwitchGUID.ToString
        }

        l_sbHelper.Displays.InsertUpdate = "UCE_DigitsToAdd.InsertUpdate"
        l_sbHelper.Displays.List = "UCE_DigitsToAdd.List"
        Return l_sbHelper
    End Function

#End Region

#Region " Custom Action Key "

    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As Utilities.ModelState)
        Select Case p_modelState.ActionKey
            Case "UCE_DigitsToAdd.LIST.SwitchName" : Do_SwitchName(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select

    End Sub

    Private Sub Do_SwitchName(ByVal p_modelState As Utilities.ModelState)
        Dim l_SwitchGUID As Guid = Utilities.GuidHelper.ObjectToGuid(p_modelState.HashTable("SwitchGUID"))
        Dim l_SwitchName As Object
        Dim l_DAO = New DAOHelper
        Using l_cmd = GetSwitchNameCommand(l_DAO, l_SwitchGUID)
            ' ExecuteScalar returns the first column of the first row, or Nothing when no switch
            ' matches; the Using block disposes the command once the value is read.
            l_SwitchName = l_DAO.DB.ExecuteScalar(l_cmd)

        End Using
        ' CStr passes Nothing through as Nothing but throws InvalidCastException on DBNull.Value.
        p_modelState.HashTable("NewSwitchName") = CStr(l_SwitchName)
    End Sub

    Private Function GetSwitchNameCommand(dao As DAOHelper, switchGUID As Guid) As DbCommand
        Dim l_switchFn = New Unique.CAIRS.Common.Schema.Switch
        Dim l_cmdBuilder = New DAOHelper.DAOCommandBuilder(dao)
        With l_cmdBuilder
            Dim l_sql As String = "SELECT " & l_switchFn.Fn(Common.Schema.Switch.Fields.Switch_Name, True) & " FROM " & Common.Schema.Switch.TblName

            .AddRawSQLText(l_sql)
            .AddRawSQLText(" WHERE ")
            ' The GUID goes in as a typed value with DbType.Guid rather than being concatenated
            ' into the SQL text, unlike the column and table names above.
            .AddSQLExpression(l_switchFn.Fn(Common.Schema.Switch.Fields.GUID, False), "=", switchGUID, DbType.Guid)
        End With

        Return l_cmdBuilder.BuildDbCommand(True)
    End Function

#End Region

End Class

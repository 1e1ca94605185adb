' Loads switch-sync reference data as DataTables and finds or creates class-of-service and
' class-of-restriction records keyed by a line class code. Almost every loader follows one path:
' it makes a new DAOHelper, gets a DbCommand from a companion builder of matching name, runs it
' through DAOHelper.DB.ExecuteDataSet and returns the first table of the result. Each call builds
' its own helper and dataset, so the loaders share no state and can be called in any order. The
' two OrCreate methods look up a GUID with ExecuteScalar. When none is found, they add one row to
' a table from the matching _Blank loader and save it through a command-builder adapter, so the
' blank command doubles as the adapter's SelectCommand.
#Region "imports"
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Unique.Cairs
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.Utilities

#End Region

#Region "Switch Sync"
Partial Public Class SwitchSync

#Region "CallPickUpGroup"
    ''' <summary>
    ''' Runs the command that filters call pickup groups by their GUID and hands back the first
    ''' table of the result; the caller reads rows from it.
    ''' </summary>
    Private Function GetCallPickUpGroup_CallPickUpGroupGUID(ByVal callPickUpGroupGUID As Guid) As DataTable
        ' this table only has one record
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetCallPickUpGroup_CallPickUpGroupGUIDCommand(daoHelper, callPickUpGroupGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Same pattern as the GUID lookup, but the filter is the pair of switch GUID and group name
    ''' instead of the group's own key.
    ''' </summary>
    Private Function GetCallPickUpGroup_SwitchGUID_GroupName(ByVal switchGUID As Guid, ByVal groupName As String) As DataTable
        ' this table only has one record
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetCallPickUpGroup_SwitchGUID_GroupNameCommand(daoHelper, switchGUID, groupName)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Gives the member table with its column layout, so callers can build a new member row with
    ''' NewRow before saving it.
    ''' </summary>
    Private Function GetCallPickUpGroupMember_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetCallPickUpGroupMember_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetCallPickUpGroupMember_CallPickUpGroupGUID(ByVal callPickUpGroupGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetCallPickUpGroupMember_CallPickUpGroupGUIDCommand(daoHelper, callPickUpGroupGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Behaves like the other member loaders; the extra dt variable only holds the first table
    ''' before it is returned.
    ''' </summary>
    Private Function GetCallPickUpGroupMember_SetButtonGUID(ByVal setButtonGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand
        Dim dt As DataTable

        cmd = GetCallPickUpGroupMember_SetButtonGUIDCommand(daoHelper, setButtonGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)
        dt = ds.Tables(0)

        Return dt
    End Function
#End Region
#Region "Switch Class of Service"
    ''' <summary>
    ''' Returns the GUID of the class-of-service row for this switch whose name is derived from the
    ''' LCC, inserting a new row first if none exists. Example: LCC "LXM" maps to "Local"; if that
    ''' switch has no "Local" row, a new GUID is generated, saved and returned.
    ''' </summary>
    Private Function GetSwitchClassOfServiceOrCreate(ByVal switchGUID As Guid, ByVal LCC As String) As Guid
        Dim strLCC As String = LCC
        Try
            'Area Range
            Dim daoHelper As New DAOHelper
            Dim retObj As Object
            ' True makes the lookup read the two characters at position 1 of the LCC, the
            ' class-of-service part of the code.
            Dim value As String = LookUpLCCAreaRange(LCC, True)

            ' From here on, the error message reports the mapped name rather than the raw LCC,
            ' because strLCC now holds the lookup result.
            strLCC = value
            Dim cmd1 As DAOHelper.DAOCommandBuilder
            cmd1 = New DAOHelper.DAOCommandBuilder(daoHelper)
            ' The switch GUID and the mapped name go in as typed parameters through
            ' AddSQLExpression, while the column and table names are joined in as raw text.
            cmd1.AddRawSQLText("SELECT " & Common.Schema.SwitchClassOfService.Fields.GUID.ToString & " FROM SwitchClassOfService WHERE ")
            cmd1.AddSQLExpression(Schema.SwitchClassOfService.Fields.SwitchGUID.ToString, "=", switchGUID, DbType.Guid)
            cmd1.AddRawSQLText(" AND ")
            cmd1.AddSQLExpression(Common.Schema.SwitchClassOfService.Fields.Class_Of_Service.ToString, "=", value, DbType.String)

            ' ExecuteScalar returns the first column of the first row, or Nothing when no row
            ' matches; the Using block disposes the command straight after.
            Using cmd As DbCommand = cmd1.BuildDbCommand()
                retObj = daoHelper.DB.ExecuteScalar(cmd)
            End Using


            ' No match, so the GUID is generated here, and the same value is both stored in the
            ' new row and returned to the caller.
            If retObj Is Nothing Then
                retObj = Guid.NewGuid
                'must add
                Dim sw As New Schema.SwitchClassOfService
                ' The blank table supplies the column layout for the new row; only the GUID,
                ' switch GUID and class name columns are filled in.
                Dim dt As DataTable = GetSwitchClassOfService_Blank()
                Dim dr As DataRow

                dr = dt.NewRow
                dr(sw.Fn(Schema.SwitchClassOfService.Fields.GUID)) = retObj
                dr(sw.Fn(Schema.SwitchClassOfService.Fields.SwitchGUID)) = switchGUID
                dr(sw.Fn(Schema.SwitchClassOfService.Fields.Class_Of_Service)) = value
                dt.Rows.Add(dr)
                ' The new row is in the Added state, so the adapter update turns it into an
                ' insert.
                UpdateSwitchClassOfServiceTable(dt)
            End If

            ' On the lookup path this unboxes the scalar result; on the insert path it unboxes the
            ' new GUID set above.
            Return CType(retObj, Guid)
        Catch
            Throw New Exception("Could not find or add Class of Service to databse: " & strLCC)
        End Try
    End Function
    ''' <summary>
    ''' Loads the class-of-service table through the blank command; the OrCreate method uses it only
    ''' for its columns.
    ''' </summary>
    Private Function GetSwitchClassOfService_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSwitchClassOfService_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The caller passes in its helper, so the command is built against that helper; the update
    ''' method reuses this command as its adapter SelectCommand.
    ''' </summary>
    Private Function GetSwitchClassOfService_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim sw As New Schema.SwitchClassOfService
        Dim cmd As DAOHelper.DAOCommandBuilder

        cmd = New DAOHelper.DAOCommandBuilder(doHelper)

        cmd.AddRawSQLText("SELECT * From " & sw.TableName)
        cmd.AddRawSQLText(" WHERE ")

        ' The only filter is the GUID column compared with Guid.Empty, passed as a typed Guid
        ' parameter.
        cmd.AddSQLExpression(sw.Fn(Schema.SwitchClassOfService.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return cmd.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Saves the pending row changes in the given table through a data adapter whose SelectCommand
    ''' is the blank command. It returns True when the update goes through; every failure comes out
    ''' as an exception.
    ''' </summary>
    Private Function UpdateSwitchClassOfServiceTable(ByVal dtSwitchClassOfService As DataTable) As Boolean
        Dim daoHelper As New DAOHelper
        Dim da As DbDataAdapter
        Dim cn As DbConnection
        Dim cmd As DbCommand
        Dim intUpdateCount As Integer


        ' The connection is created but not opened; DbDataAdapter.Update opens a closed connection
        ' for the call and closes it again afterwards.
        cn = daoHelper.DB.CreateConnection
        cmd = GetSwitchClassOfService_BlankCommand(daoHelper)

        ' The command builder derives insert, update and delete statements from the SelectCommand,
        ' so that command must select from the same table the rows belong to.
        da = daoHelper.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = cn

        ' Update returns the number of rows it changed; for one added row from OrCreate this is
        ' normally 1.
        intUpdateCount = da.Update(dtSwitchClassOfService)

        ' A negative count is turned into a UniqueException that names the table.
        If intUpdateCount < 0 Then
            Throw New UniqueException("Update failed to table: " & dtSwitchClassOfService.TableName & ". Do not update any similar records, Contact Fabrikam!")
        End If

        Return True
    End Function
#End Region
#Region "Switch Class of Restriction"
    ''' <summary>
    ''' Works like GetSwitchClassOfServiceOrCreate, but for the restriction table, and it reads the
    ''' area range from position 4 of the LCC. Example: LCC "LXMCX" gives Mid(LCC, 4, 2) = "CX",
    ''' which maps to "Country".
    ''' </summary>
    Private Function GetSwitchClassOfRestrictionOrCreate(ByVal SwitchGUID As Guid, ByVal LCC As String) As Guid
        Dim strLCC As String = LCC
        Try
            'Area Range
            Dim daoHelper As New DAOHelper
            Dim retObj As Object
            ' False selects start position 4, the restriction part of the code.
            Dim value As String = LookUpLCCAreaRange(LCC, False)

            strLCC = value
            Dim cmd1 As DAOHelper.DAOCommandBuilder
            cmd1 = New DAOHelper.DAOCommandBuilder(daoHelper)
            ' The lookup uses the table name given as a literal here, while the insert path uses
            ' sw.TableName from the schema class.
            cmd1.AddRawSQLText("SELECT " & Common.Schema.SwitchClassOfRestriction.Fields.GUID.ToString & " FROM Switch_Class_Of_Restriction WHERE ")
            cmd1.AddSQLExpression(Schema.SwitchClassOfRestriction.Fields.SwitchGUID.ToString, "=", SwitchGUID, DbType.Guid)
            cmd1.AddRawSQLText(" AND ")
            cmd1.AddSQLExpression(Common.Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction.ToString, "=", value, DbType.String)

            Using cmd As DbCommand = cmd1.BuildDbCommand()
                retObj = daoHelper.DB.ExecuteScalar(cmd)
            End Using


            ' Same insert path as for class of service: the GUID is generated here, then stored in
            ' the row and returned.
            If retObj Is Nothing Then
                retObj = Guid.NewGuid
                'must add
                Dim sw As New Schema.SwitchClassOfRestriction
                Dim dt As DataTable = GetSwitchClassOfRestriction_Blank()
                Dim dr As DataRow

                dr = dt.NewRow
                dr(sw.Fn(Schema.SwitchClassOfRestriction.Fields.GUID)) = retObj
                dr(sw.Fn(Schema.SwitchClassOfRestriction.Fields.SwitchGUID)) = SwitchGUID
                dr(sw.Fn(Schema.SwitchClassOfRestriction.Fields.Class_Of_Restriction)) = value
                dt.Rows.Add(dr)

                ' The boolean result is ignored; a failed update shows up only as an exception,
                ' which the Catch below wraps.
                UpdateSwitchClassOfRestrictionTable(dt)
            End If

            Return CType(retObj, Guid)
        Catch
            Throw New Exception("Could not find or add Class of Restriction to databse: " & strLCC)
        End Try
    End Function
    ''' <summary>
    ''' Used by GetSwitchClassOfRestrictionOrCreate only for its column layout when a new
    ''' restriction row is added.
    ''' </summary>
    Private Function GetSwitchClassOfRestriction_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSwitchClassOfRestriction_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Shared by the blank loader and the restriction update, which uses it as the adapter's
    ''' SelectCommand for command-builder generation.
    ''' </summary>
    Private Function GetSwitchClassOfRestriction_BlankCommand(ByVal doHelper As DAOHelper) As DbCommand
        Dim sw As New Schema.SwitchClassOfRestriction
        Dim cmd As DAOHelper.DAOCommandBuilder

        cmd = New DAOHelper.DAOCommandBuilder(doHelper)

        cmd.AddRawSQLText("SELECT * From " & sw.TableName)
        cmd.AddRawSQLText(" WHERE ")

        cmd.AddSQLExpression(sw.Fn(Schema.SwitchClassOfRestriction.Fields.GUID), "=", Guid.Empty, DbType.Guid)

        Return cmd.BuildDbCommand()
    End Function

    ''' <summary>
    ''' Mirrors UpdateSwitchClassOfServiceTable for the restriction table: a fresh helper and
    ''' connection, the blank command as SelectCommand, and a builder-generated insert.
    ''' </summary>
    Private Function UpdateSwitchClassOfRestrictionTable(ByVal dtSwitchClassOfRestriction As DataTable) As Boolean
        Dim daoHelper As New DAOHelper
        Dim da As DbDataAdapter
        Dim cn As DbConnection
        Dim cmd As DbCommand
        Dim intUpdateCount As Integer


        cn = daoHelper.DB.CreateConnection
        cmd = GetSwitchClassOfRestriction_BlankCommand(daoHelper)

        da = daoHelper.GetAdapterWithCommandBuilder
        da.SelectCommand = cmd
        da.SelectCommand.Connection = cn

        ' Only rows whose state is Added, Modified or Deleted are sent; unchanged rows are
        ' skipped.
        intUpdateCount = da.Update(dtSwitchClassOfRestriction)

        If intUpdateCount < 0 Then
            Throw New UniqueException("Update failed to table: " & dtSwitchClassOfRestriction.TableName & ". Do not update any similar records, Contact Fabrikam!")
        End If

        Return True
    End Function
#End Region
#Region "dMulti Functions"
    ''' <summary>
    ''' Maps a two-character area code inside the LCC to a category name. Class of service reads
    ''' characters 1–2; restriction reads characters 4–5. Example: "MXVEX" gives "Metro" for service
    ''' (Mid 1,2 = "MX") and "Europe" for restriction (Mid 4,2 = "EX").
    ''' </summary>
    Private Function LookUpLCCAreaRange(ByVal LCC As String, ByVal IsClassOfService As Boolean) As String
        Dim strRtn As String
        Dim intStartPosn As Byte

        ' Byte is wide enough because the start position can only be 1 or 4.
        If IsClassOfService = True Then
            intStartPosn = 1
        Else
            intStartPosn = 4
        End If

        ' Mid is 1-based and returns fewer characters when the string ends early, and an empty
        ' string when it starts past the end. That is why the single-letter "N" can match: for
        ' restriction, "LXMN" gives Mid(LCC, 4, 2) = "N", which maps to "Unrestricted".
        Select Case Mid(LCC, intStartPosn, 2)
            Case "RX"
                strRtn = "Restricted"
            Case "LX"
                strRtn = "Local"
            Case "MX"
                strRtn = "Metro"
            Case "CX"
                strRtn = "Country"
            Case "EX"
                strRtn = "Europe"
            Case "UX"
                strRtn = "CONUS"
            Case "WX"
                strRtn = "World"
            Case "N"
                strRtn = "Unrestricted"
            ' Any code not listed, including short or empty results from Mid, becomes "UNKNOWN";
            ' the OrCreate callers then look up or create a class under that name.
            Case Else
                strRtn = "UNKNOWN" 'probably not in correct dMulti.lcs for current CM release.
        End Select

        Return strRtn
    End Function
    ''' <summary>
    ''' Maps the single station-type character at position 3 of the LCC to a station type name.
    ''' Example: "LXMCX" has "M" at position 3, so the result is "MS".
    ''' </summary>
    Private Function LookUpLCCStationType(ByVal LCC As String) As String
        Dim strRtn As String
        Dim strStationType As String = Mid(LCC, 3, 1)

        Select Case strStationType
            Case "M"
                strRtn = "MS"
            ' Two letters share each result: "V" and "B" both give "IBA", and "E" and "K" both
            ' give "EKTS".
            Case "V", "B"
                strRtn = "IBA"
            Case "E", "K"
                strRtn = "EKTS"
            Case Else
                strRtn = "UNKNOWN" 'probably not in correct dMulti.lcs for current CM release.
        End Select

        Return strRtn
    End Function
#End Region

#Region "DirectoryLine"
    ''' <summary>
    ''' The directory line loaders differ only in which key their companion command filters on: its
    ''' own GUID, number plan listing, set button, primary listing or properties GUID.
    ''' </summary>
    Private Function GetDirectoryLine_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

    Private Function GetDirectoryLine_GUID(ByVal directoryLineGuid As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_GUIDCommand(daoHelper, directoryLineGuid)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

    Private Function GetDirectoryLine_NumberPlanListingGUID(ByVal numberPlanListingGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_NumberPlanListingGUIDCommand(daoHelper, numberPlanListingGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Despite its name, this overload returns a DataTable; the call inside resolves to the
    ''' companion builder of the same name because that one takes a DAOHelper first.
    ''' </summary>
    Private Function GetDirectoryLine_NumberPlanListingGUID_PrimaryListedCommand(ByVal numberPlanListingGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper

        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_NumberPlanListingGUID_PrimaryListedCommand(daoHelper, numberPlanListingGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetDirectoryLine_SetButtonGUID(ByVal setButtonGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_SetButtonGUIDCommand(daoHelper, setButtonGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Filters directory lines by the GUID of a primary directory line listing.
    ''' </summary>
    Private Function GetDirectoryLine_PrimaryDirectoryLineListing(ByVal primaryDirectoryLineListingGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_PrimaryDirectoryLineListingCommand(daoHelper, primaryDirectoryLineListingGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Finds the directory lines that point at one directory line properties record.
    ''' </summary>
    Private Function GetDirectoryLine_DirLinePropsGUID(ByVal dirLinePropsGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLine_DirLinePropsGUIDCommand(daoHelper, dirLinePropsGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "Directory Line Properties"

    ''' <summary>
    ''' Directory line properties loaders: blank layout, by own GUID, or by port GUID.
    ''' </summary>
    Private Function GetDirectoryLineProperties_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLineProperties_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

    Private Function GetDirectoryLineProperties_GUID(ByVal GUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLineProperties_GUIDCommand(daoHelper, GUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

    ''' <summary>
    ''' Loads the directory line properties that belong to one port.
    ''' </summary>
    Private Function GetDirectoryLineProperties_PortGUID(ByVal PortGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetDirectoryLineProperties_PortGUIDCommand(daoHelper, PortGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "FeatureKeyMap"
    ''' <summary>
    ''' Feature key maps can be found by their own GUID, or by the switch GUID paired with a name.
    ''' </summary>
    Private Function GetFeatureKeyMap_FKMGUID(ByVal fkmGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetFeatureKeyMap_FKMGUIDCommand(daoHelper, fkmGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The name string is passed unchanged to the command builder together with the switch GUID.
    ''' </summary>
    Private Function GetFeatureKeyMap_switchGUIDandFKMName(ByVal switchGUID As Guid, ByVal cairsKeyFeatureListFKMName As String) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetFeatureKeyMap_switchGUIDandFKMNameCommand(daoHelper, switchGUID, cairsKeyFeatureListFKMName)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "FeatureKeyMapFeatIndex"
    ''' <summary>
    ''' Feature index rows are found by their own GUID, by their parent feature key map, or by the
    ''' map, button number and feature together.
    ''' </summary>
    Private Function GetFeatureKeyMapFeatIndex_GUID(ByVal fkmFeatGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetFeatureKeyMapFeatIndex_GUIDCommand(daoHelper, fkmFeatGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetFeatureKeyMapFeatIndex_FKMGUID(ByVal fkmGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetFeatureKeyMapFeatIndex_FKMGUIDCommand(daoHelper, fkmGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The button number arrives as a Short, while GetSetButton_SetGUID_ButtonNumber takes a Byte.
    ''' </summary>
    Private Function GetFeatureKeyMapFeatIndex_FKMGUID_ButtonNum_FeatureGUID(ByVal featureKeyMapGUID As Guid, ByVal switchSyncDataKeyFeatureButtonNumber As Short, ByVal featureGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetFeatureKeyMapFeatIndex_FKMGUID_ButtonNum_FeatureGUIDCommand(daoHelper, featureKeyMapGUID, switchSyncDataKeyFeatureButtonNumber, featureGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "Intercom Group Pickup Group"
    ''' <summary>
    ''' Intercom group loaders follow the same set of lookups as the call pickup group region:
    ''' blank, by GUID, by switch and name, and members.
    ''' </summary>
    Private Function GetIntercomGroup_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetIntercomGroup_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetIntercomGroup_IntercomGroupGUID(ByVal intercomGroupGUID As Guid) As DataTable
        ' this table only has one record
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetIntercomGroup_IntercomGroupGUIDCommand(daoHelper, intercomGroupGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetIntercomGroup_SwitchGUID_GroupName(ByVal switchGUID As Guid, ByVal groupName As String) As DataTable
        ' this table only has one record
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetIntercomGroup_SwitchGUID_GroupNameCommand(daoHelper, switchGUID, groupName)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Gives the intercom member column layout for building new member rows.
    ''' </summary>
    Private Function GetIntercomGroupMember_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetIntercomGroupMember_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetIntercomGroupMember_IntercomGroupGUID(ByVal intercomGroupGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetIntercomGroupMember_IntercomGroupGUIDCommand(daoHelper, intercomGroupGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetIntercomGroupMember_SetButtonGUID(ByVal setButtonGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetIntercomGroupMember_SetButtonGUIDCommand(daoHelper, setButtonGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "NumberPlanListing"
    ''' <summary>
    ''' Number plan listings are loaded for a whole switch, for one directory number, for a number
    ''' range, or by their own GUID.
    ''' </summary>
    Private Function GetNumberPlanListing_SwitchGUID(ByVal switchGUID As Guid) As DataTable

        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetNumberPlanListing_SwitchGUIDCommand(daoHelper, switchGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetNumberPlanListing_SwitchGUID_DirectoryNumber(ByVal switchGUID As Guid, ByVal directoryNumber As String) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetNumberPlanListing_SwitchGUID_DirectoryNumberCommand(daoHelper, switchGUID, directoryNumber)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Both range bounds are strings and go to the command builder as they are; how they compare is
    ''' up to that command.
    ''' </summary>
    Private Function GetNumberPlanListing_SwitchGUID_DirectoryNumberBeg_DirectoryNumberEnd(ByVal switchGUID As Guid, ByVal beginRange As String, ByVal endRange As String) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetNumberPlanListing_SwitchGUID_DirectoryNumberBeg_DirectoryNumberEndCommand(daoHelper, switchGUID, beginRange, endRange)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetNumberPlanListing_GUID(ByVal numberPlanListingGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetNumberPlanListing_GUIDCommand(daoHelper, numberPlanListingGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

#End Region
#Region "NumberPlanMain"

    ''' <summary>
    ''' Loads one number plan main record by its GUID.
    ''' </summary>
    Private Function GetNumberPlanMain_GUID(ByVal numberPlanMainGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetNumberPlanMain_GUIDCommand(daoHelper, numberPlanMainGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

#End Region
#Region "NumberPlanSiteAssociation"
    ''' <summary>
    ''' Returns the site associations for one number plan.
    ''' </summary>
    Private Function GetNumberPlanSiteAssociation_NumberPlanGUID(ByVal numberPlanGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetNumberPlanSiteAssociation_NumberPlanGUIDCommand(daoHelper, numberPlanGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "Profile Association"
    ''' <summary>
    ''' Unlike the other loaders, the name starts with Check, but it still only returns the first
    ''' table of the association query for the profile.
    ''' </summary>
    Private Function CheckProfileSwitchAssociations(profileGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand
        cmd = CheckProfileSwitchAssociationsCommand_ProfileGUID(daoHelper, profileGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)

    End Function
#End Region
#Region "Port Detail"
    ''' <summary>
    ''' Port detail loaders: by port GUID, by port group and port name, by a table of port groups,
    ''' or all the ports in one group.
    ''' </summary>
    Private Function GetPortDetail_PortGUID(ByVal portGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetPortDetail_PortGUIDCommand(daoHelper, portGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetPortDetails_PortGroupGUID_PortName(ByVal portGroup_PortGroupGUID As Guid, ByVal portName As String) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetPortDetails_PortGroupGUID_PortNameCommand(daoHelper, portGroup_PortGroupGUID, portName)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The filter comes from a whole DataTable of port groups rather than a key, so what the query
    ''' matches depends on the rows passed in.
    ''' </summary>
    Private Function GetPortDetailsCairsData(ByVal dtcairsPortGroup As DataTable) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetPortDetailsCairsDataCommand(daoHelper, dtcairsPortGroup)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The companion command used here is named GetMultipleRecords_GetPortDetail_PortGroupCommand,
    ''' without the GetPort prefix of this method.
    ''' </summary>
    Private Function GetPortMultipleRecords_GetPortDetail_PortGroup(ByVal portGroupGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetMultipleRecords_GetPortDetail_PortGroupCommand(daoHelper, portGroupGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

#End Region
#Region "Port Group"
    ''' <summary>
    ''' Loads the port groups for one switch.
    ''' </summary>
    Private Function GetPortGroup_SwitchGUID(ByVal switchguid As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetPortGroup_SwitchGUIDCommand(daoHelper, switchguid)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "SetButton"
    ''' <summary>
    ''' Set button loaders: blank layout, by button GUID, all buttons of a set, or one button by set
    ''' and number.
    ''' </summary>
    Private Function GetSetButton_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSetButton_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetSetButton_GUID(ByVal dirExtension_SetButtonGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSetButton_GUIDCommand(daoHelper, dirExtension_SetButtonGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    Private Function GetSetButton_SetGUID(ByVal setGUID As Guid) As DataTable

        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSetButton_SetGUIDCommand(daoHelper, setGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' The button number is a Byte, so it can only be 0–255.
    ''' </summary>
    Private Function GetSetButton_SetGUID_ButtonNumber(ByVal setGUID As Guid, ByVal buttonNumber As Byte) As DataTable

        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSetButton_SetGUID_ButtonNumberCommand(daoHelper, setGUID, buttonNumber)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
#End Region
#Region "SetButtonFeatures"
    ''' <summary>
    ''' Gives the set button feature column layout for building new feature rows.
    ''' </summary>
    Private Function GetSetButtonFeatures_Blank() As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSetButtonFeatures_BlankCommand(daoHelper)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function
    ''' <summary>
    ''' Loads the features attached to one set button.
    ''' </summary>
    Private Function GetSetButtonFeatures_SetButtonGUID(ByVal setButtonGUID As Guid) As DataTable
        Dim daoHelper As New DAOHelper
        Dim ds As New DataSet
        Dim cmd As DbCommand

        cmd = GetSetButtonFeatures_SetButtonGUIDCommand(daoHelper, setButtonGUID)
        ds = daoHelper.DB.ExecuteDataSet(cmd)

        Return ds.Tables(0)
    End Function

#End Region

End Class
#End Region

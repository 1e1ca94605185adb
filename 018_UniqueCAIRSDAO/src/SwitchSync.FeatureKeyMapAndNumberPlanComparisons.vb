' Three comparison classes for a switch sync each plug into ComparisonBase by overriding its
' hooks; they turn report values into GUIDs and decide whether a switch row matches stored data.
' The feature key map comparison resolves text to GUIDs through two caller-supplied hashtables.
' When a name is unknown it inserts the needed records through ModelState "INSERT" requests and
' caches the new GUID, so later rows with the same text reuse it. The number plan comparison loads
' the switch's plan names once in its constructor and only looks them up, never inserting. The
' configured set comparison layers a set type check, primary number button handling and an option
' list comparison around the base row comparison, and copies primary keys onto rows that are out
' of sync.
Imports System
Imports Unique.CUtil.Logging.EventLog
Imports System.Data
Imports System.Collections.Specialized
Imports Unique.Utilities
Imports System.Text.RegularExpressions
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Core.Business
Imports Unique.CAIRS.Common.Schema.Helpers.SwitchSync
Imports Unique.CUtil
Imports Unique.CUtil.Logging
Imports Unique.CAIRS.Common.Types
Imports Unique.CAIRS.Common.Schema.Helpers
Imports Unique.CAIRS.Common.Helpers
Imports Unique.CAIRS.Common.Helpers.DAOCore
Imports Unique.CAIRS.Common.Helpers.DAOCore.ConfigSetSync

Partial Public Class SwitchSync
    Implements IDAOHandler

    '****NOTE: This code is auto-generated. Compare against this and REGENERATE when modifying or adding comparisons. All existing code can be 
    'moved over with some new code added back in before compiling. Use Include code tool.

    Partial Class ComparisonFeatureKeyMapFeatureIndex

        Inherits SwitchSync.ComparisonBase

        ''' <summary>
        ''' Two target columns get special handling and every other column falls through to the
        ''' base. Each special column reads its source text in a fixed order: the report column
        ''' named externalName, then an expression, then the association's DefaultValue. A default
        ''' is written as is and the sub exits, skipping lookup and insert. If none of the three
        ''' applies, the text stays "" and is looked up like any other key.
        ''' </summary>
        Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As DataRow, ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As DataRow, ByVal prefetchData As Object)
            If internalName = Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.FeatureIndexGroupGUID.ToString() Then
                ' Registers the column for comparison; the Contains check keeps the list free of
                ' duplicates, since this runs once per report row.
                If Not syncData.InternalColumnsToCompare.Contains(internalName) Then
                    syncData.InternalColumnsToCompare.Add(internalName)
                End If

                Dim sFeatureIndex As String = ""

                If reportRow.Table.Columns.Contains(externalName) Then
                    sFeatureIndex = reportRow(externalName).ToString().Trim()
                ElseIf ContainsExpression(externalName) Then
                    sFeatureIndex = GetValueFromExpression(reportRow, externalName)
                ElseIf Not association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString()) Is DBNull.Value Then
                    Dim value As Object = association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString())
                    reportResultsRow(internalName) = value
                    Exit Sub
                End If

                ' FKMGroups maps feature index text to a group GUID. Keys match exactly and
                ' case-sensitively, so "12" and "12 " are different keys for expression values,
                ' which are not trimmed here. The table must be assigned before comparison starts,
                ' because this class never creates it.
                If FKMGroups.Contains(sFeatureIndex) Then
                    reportResultsRow(internalName) = FKMGroups(sFeatureIndex)
                Else

                    'Not found, need to add a record.
                    Dim newFeatureIndexGroupGUID As System.Guid = System.Guid.NewGuid
                    ' Builds a one-row FeatureKeyMap table from the schema and sends it as a
                    ' "FeatureKeyMap.INSERT" request. The GUID is generated here rather than read
                    ' back, so it can be cached at once.
                    Dim dt As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.FeatureKeyMap(), False, False)
                    Dim row As DataRow = dt.NewRow
                    row("GUID") = newFeatureIndexGroupGUID
                    row("SwitchGUID") = SyncArgs.SwitchGuid
                    row(Schema.FeatureKeyMap.Fields.Feature_Key_Map.ToString()) = sFeatureIndex
                    row(Schema.FeatureKeyMap.Fields.Switch_Type.ToString()) = CByte(Me.SwitchType)
                    dt.Rows.Add(row)
                    Dim ds As New DataSet
                    ds.Tables.Add(dt)
                    Dim ms As New ModelState("FeatureKeyMap.INSERT")
                    ms.HashTable.Add("DataSet", ds)
                    Dim fKMObj As New FeatureKeyMap
                    fKMObj.ProcessRequest(ms, SyncArgs.UserPrivileges)

                    ' Caching right after the insert stops a second report row with the same index
                    ' from inserting a duplicate record. Hashtable.Add cannot hit an existing key
                    ' here because of the Contains check above.
                    FKMGroups.Add(sFeatureIndex, newFeatureIndexGroupGUID)
                    reportResultsRow(internalName) = FKMGroups(sFeatureIndex)
                End If
            ElseIf internalName = Unique.CAIRS.Common.Schema.FeatureKeyMapFeatIndex.Fields.SwitchSoftwareFeatureGUID.ToString() Then
                If Not syncData.InternalColumnsToCompare.Contains(internalName) Then
                    syncData.InternalColumnsToCompare.Add(internalName)
                End If

                Dim manufacturer_Feature_Name As String = ""

                If reportRow.Table.Columns.Contains(externalName) Then
                    manufacturer_Feature_Name = reportRow(externalName).ToString().Trim()
                ElseIf ContainsExpression(externalName) Then
                    manufacturer_Feature_Name = GetValueFromExpression(reportRow, externalName)
                ElseIf Not association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString()) Is DBNull.Value Then
                    Dim value As Object = association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString())
                    reportResultsRow(internalName) = value
                    Exit Sub
                End If

                ' Maps manufacturer feature name to the new SwitchFeature GUID. Note that the
                ' cached value is the feature GUID, not the feature code GUID.
                If Manufacturer_Feature_Name_List.Contains(manufacturer_Feature_Name) Then
                    reportResultsRow(internalName) = Manufacturer_Feature_Name_List(manufacturer_Feature_Name)
                Else
                    'DON'T sync "VACANT" features
                    If Trim(UCase(manufacturer_Feature_Name)) = "VACANT" Then Exit Sub

                    'Not found, need to add a record.
                    'Insert Feature Key Map Record 
                    Dim newSWLFeatureGUID As System.Guid = System.Guid.NewGuid
                    ' Three inserts run in a fixed order because each later row refers to the GUID
                    ' of the one before it: first SwitchFeature, then a SwitchFeatureCode pointing
                    ' at the feature, then a software association pointing at the code.
                    Dim dtSWLF As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.SwitchFeature, False, False)
                    Dim rowSWLF As DataRow = dtSWLF.NewRow
                    rowSWLF("GUID") = newSWLFeatureGUID
                    ' The feature name is the name of a fixed SwitchType enum member, an
                    ' underscore, then the manufacturer name. For a manufacturer name "ABC" it
                    ' becomes "<member>_ABC".
                    rowSWLF(Schema.SwitchFeature.Fields.Feature_Name.ToString()) = String.Concat(Unique.DTO.Table.Switch.SwitchType.DMS100.ToString(), "_", manufacturer_Feature_Name)
                    dtSWLF.Rows.Add(rowSWLF)
                    Dim dsSWLF As New DataSet
                    dsSWLF.Tables.Add(dtSWLF)
                    Dim msSWLF As New ModelState("SwitchFeature.INSERT")
                    msSWLF.HashTable.Add("DataSet", dsSWLF)
                    Dim SWLFObj As New SwitchFeature
                    SWLFObj.ProcessRequest(msSWLF, SyncArgs.UserPrivileges)

                    'Switch Feature Code
                    Dim maintGuid As Guid = System.Guid.NewGuid()
                    Dim dtFC As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.SwitchFeatureCode, False, False)
                    Dim rowFC As DataRow = dtFC.NewRow
                    rowFC("GUID") = maintGuid
                    rowFC(Schema.SwitchFeatureCode.Fields.Feature_GUID.ToString()) = newSWLFeatureGUID
                    rowFC(Schema.SwitchFeatureCode.Fields.Switch_Type.ToString()) = CByte(Me.SwitchType)
                    rowFC(Schema.SwitchFeatureCode.Fields.Manufacturer_Feature_Name.ToString()) = manufacturer_Feature_Name
                    ' Marks the code as coming from the manufacturer and as not controlled.
                    rowFC(Schema.SwitchFeatureCode.Fields.FeatureCodeSourceID.ToString()) = CType(Schema.SwitchFeatureCode.FeatureCodeSource.Manufac, Byte)
                    rowFC(Schema.SwitchFeatureCode.Fields.IsControlledFeature.ToString()) = CType(Schema.SwitchFeatureCode.IsControlled.NotControlled, Boolean)
                    dtFC.Rows.Add(rowFC)
                    Dim dsFC As New DataSet
                    dsFC.Tables.Add(dtFC)
                    Dim msFC As New ModelState("SwitchFeatureCode.INSERT")
                    msFC.HashTable.Add("DataSet", dsFC)
                    Dim FCObj As New SwitchFeatureCode
                    FCObj.ProcessRequest(msFC, SyncArgs.UserPrivileges)

                    'Switchware Link 
                    Dim dtSWLA As DataTable = Common.Schema.Helpers.Utility.GetDataTableFromSchema(New Schema.SwitchFeatureSoftwareAssociation, False, False)
                    ' Reuses the rowSWLF variable for the association row. No GUID column is set
                    ' on this row.
                    rowSWLF = dtSWLA.NewRow
                    rowSWLF(Schema.SwitchFeatureSoftwareAssociation.Fields.Code_GUID.ToString()) = maintGuid
                    ' Links the new code to this instance's m_switchSoftwareLoad, so the feature
                    ' only becomes available on that software load.
                    rowSWLF(Schema.SwitchFeatureSoftwareAssociation.Fields.Software_Load_GUID.ToString()) = Me.m_switchSoftwareLoad
                    dtSWLA.Rows.Add(rowSWLF)
                    Dim dsSWLA As New DataSet
                    dsSWLA.Tables.Add(dtSWLA)
                    Dim msSWLA As New ModelState("SwitchFeatureSoftwareAssoc.INSERT")
                    msSWLA.HashTable.Add("DataSet", dsSWLA)
                    Dim SWLAObj As New SwitchFeatureSoftwareAssoc
                    SWLAObj.ProcessRequest(msSWLA, SyncArgs.UserPrivileges)

                    ' Cached only after all three inserts have been sent, so a failing request
                    ' leaves the name uncached and a later row will try again.
                    Manufacturer_Feature_Name_List.Add(manufacturer_Feature_Name, newSWLFeatureGUID)
                    reportResultsRow(internalName) = Manufacturer_Feature_Name_List(manufacturer_Feature_Name)
                End If
            Else
                MyBase.InsertValueIntoRow(reportRow, reportResultsRow, syncData, internalName, externalName, association, prefetchData)
            End If
        End Sub

        ''' <summary>
        ''' Each flag is True when its column is DBNull, whatever the names suggest: CAIRS_Found
        ''' tests the report value and Actual_Found tests the "_CAIRS" value. The row is left out of
        ''' the report only when both sides have no feature GUID.
        ''' </summary>
        Protected Overrides Function BeforeAddRow(ByVal ReportResultsRow As DataRow, ByVal reportResultView As DataView, ByVal reportDataRow As DataRow) As Boolean
            Dim CAIRS_Found As Boolean
            Dim Actual_Found As Boolean
            CAIRS_Found = (ReportResultsRow(Schema.FeatureKeyMapFeatIndex.Fields.SwitchSoftwareFeatureGUID.ToString()) Is DBNull.Value)
            Actual_Found = (ReportResultsRow((Schema.FeatureKeyMapFeatIndex.Fields.SwitchSoftwareFeatureGUID.ToString() & "_CAIRS")) Is DBNull.Value)
            If CAIRS_Found And Actual_Found Then
                'Skip
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' Shared lookup that persists across rows. The caller supplies it, and InsertValueIntoRow
        ''' adds to it.
        ''' </summary>
        Public Property FKMGroups() As Hashtable
            Get
                Return m_FKMGroups
            End Get
            Set(ByVal value As Hashtable)
                m_FKMGroups = value
            End Set
        End Property

        Public Property Manufacturer_Feature_Name_List() As Hashtable
            Get
                Return m_Manufacturer_Feature_Name_List
            End Get
            Set(ByVal value As Hashtable)
                m_Manufacturer_Feature_Name_List = value
            End Set
        End Property

        Private Function GetSwitch_GUID_SwitchTypeOnly(ByVal GUID As System.Guid) As Byte
            Dim dHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim cb As New DAOHelper.DAOCommandBuilder(dHelper)
            cb.AddRawSQLText("SELECT " & Schema.Switch.Fields.Switch_Type.ToString() & " From " & Schema.Switch.TblName)
            cb.AddRawSQLText(" WHERE ")
            cb.AddSQLExpression(Schema.Switch.Fields.GUID.ToString, "=", GUID, DbType.Guid)
            Dim r As Object
            ' The Using block disposes the command once the scalar has been read.
            Using comm As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                r = dHelper.DB.ExecuteScalar(comm)
            End Using
            GetSwitch_GUID_SwitchTypeOnly = CType(r, Byte)

        End Function

        ''' <summary>
        ''' Same query pattern for the switch's SoftwareLoadGUID. If no row matches, r is Nothing
        ''' and the function returns the default Guid. A DBNull column value throws in CType.
        ''' </summary>
        Private Function GetSwitch_GUID_SoftwareLoadOnly(ByVal GUID As System.Guid) As System.Guid
            Dim dHelper As New DAOHelper(Nothing, Nothing, Nothing)
            Dim cb As New DAOHelper.DAOCommandBuilder(dHelper)
            cb.AddRawSQLText("SELECT " & Schema.Switch.Fields.SoftwareLoadGUID.ToString() & " From " & Schema.Switch.TblName)
            cb.AddRawSQLText(" WHERE ")
            cb.AddSQLExpression(Schema.Switch.Fields.GUID.ToString, "=", GUID, DbType.Guid)
            Dim r As Object
            Using comm As System.Data.Common.DbCommand = cb.BuildDbCommand(True)
                r = dHelper.DB.ExecuteScalar(comm)
            End Using
            Dim x = r
            Return If(r Is Nothing, Nothing, CType(x, Guid))
        End Function

    End Class


    ''' <summary>
    ''' Compares NumberPlanListing rows for a switch, resolving number plan names from the report
    ''' into GUIDs of plans associated with that switch.
    ''' </summary>
    Class ComparisonNumberPlanListing

        Inherits SwitchSync.ComparisonBase

        Public Sub New(ByVal schemaObj As IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
            ' The lookup is filled once per instance. Plans associated with the switch after
            ' construction are not seen during this comparison.
            NumberPlans = GetNumberPlanList(args.SwitchGuid)
        End Sub

        ''' <summary>
        ''' Selects every NumberPlanMain column for the plans joined through
        ''' NumberPlanSwitchAssociation to the given switch. The switch GUID is passed as a typed
        ''' parameter.
        ''' </summary>
        Private Function GetExistingNumberPlans(ByVal switchGuid As Guid) As DataTable
            Dim cb As New DAOHelper.DAOCommandBuilder(Me.BaseDaoHelper)
            cb.AddRawSQLText("SELECT NumberPlanMain.* FROM NumberPlanMain INNER JOIN ")
            cb.AddRawSQLText("NumberPlanSwitchAssociation ON " & Schema.NumberPlanMain.Fields.GUID.ToString() & " = ")
            cb.AddRawSQLText("" & Schema.NumberPlanSwitchAssociation.Fields.NumberPlanGUID.ToString() & " WHERE ")
            cb.AddSQLExpression("SwitchGUID", "=", switchGuid, DbType.Guid)
            Dim dt As DataTable = Nothing
            DataTableLoader.FillTable(dt, Me.BaseDaoHelper, cb.BuildDbCommand(True))
            dt.Columns("GUID").ColumnName = dt.TableName & "GUID"
            Return dt
        End Function

        Private Function GetNumberPlanList(ByVal switchGuid As Guid) As Hashtable
            Dim numberPlans As DataTable = GetExistingNumberPlans(switchGuid)
            Dim rtnVal As Hashtable = New Hashtable
            For i As Integer = 0 To numberPlans.Rows.Count - 1
                ' Hashtable.Add throws ArgumentException if two plans on the switch share the same
                ' name. Names are matched exactly, including case.
                rtnVal.Add(numberPlans.Rows(i)(Schema.NumberPlanMain.Fields.Name.ToString()).ToString(), CType(numberPlans.Rows(i)("GUID"), Guid))
            Next
            Return rtnVal
        End Function

        ''' <summary>
        ''' Starts from the standard ignore list and adds the listing's own key, so differing
        ''' primary keys never count as a mismatch.
        ''' </summary>
        Protected Overrides Function GetColumnsToIgnore() As StringCollection
            Dim c As StringCollection = Me.GetStandardColumnsToIgnore()
            c.AddRange(New String() {"NumberPlanListingGUID"})
            Return c
        End Function

        ''' <summary>
        ''' Gets the stored listings for the switch by joining each listing to the
        ''' DirectoryNumberBySwitch view on GUID and filtering on the view's SwitchGUID. DISTINCT
        ''' collapses duplicate listing rows the join may yield.
        ''' </summary>
        Protected Overrides Function GetCurrentResults(ByVal switchGuid As Guid) As System.Data.DataTable
            Dim numberPlanDN As New Schema.NumberPlanListing
            Dim dnBySwitch As New Schema.View.DirectoryNumberBySwitch
            Dim cb As New DAOHelper.DAOCommandBuilder(Me.BaseDaoHelper)
            cb.AddRawSQLText("SELECT DISTINCT " & numberPlanDN.TableName & ".* FROM " & numberPlanDN.TableName)
            cb.AddRawSQLText(" INNER JOIN " & dnBySwitch.ViewName & " ON " & numberPlanDN.Fn(Schema.NumberPlanListing.Fields.GUID, True))
            cb.AddRawSQLText("=" & dnBySwitch.Fn(Schema.View.DirectoryNumberBySwitch.Fields.GUID, True) & " WHERE ")
            cb.AddRawSQLText(dnBySwitch.Fn(Schema.View.DirectoryNumberBySwitch.Fields.SwitchGUID, True) & " = ")
            cb.AddSQLParameter("SwitchGUID", switchGuid, DbType.Guid)
            Dim dt As DataTable = Nothing
            DataTableLoader.FillTable(dt, Me.BaseDaoHelper, cb.BuildDbCommand(True))
            Return dt
        End Function


        ''' <summary>
        ''' Limits the comparison to the NumberPlanGUID field.
        ''' </summary>
        Protected Overrides Function GetFilterFields() As FilterFields
            Return FilterFields.NewFilter(New String() {Schema.NumberPlanListing.Fields.NumberPlanGUID.ToString()})
        End Function

        ''' <summary>
        ''' Only NumberPlanAssignGUID is handled specially. Unlike the feature comparison, an
        ''' unknown or empty plan name inserts nothing: the column is left unset and the status
        ''' field records the missing value. This column is also not added to
        ''' InternalColumnsToCompare.
        ''' </summary>
        Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As DataRow, ByVal reportResultsRow As DataRow, ByVal syncData As SyncComparisonData, ByVal internalName As String, ByVal externalName As String, ByVal association As DataRow, ByVal prefetchData As Object)
            If internalName = Unique.CAIRS.Common.Schema.NumberPlanListing.Fields.NumberPlanAssignGUID.ToString() Then
                Dim strNumberPlanName As String = ""

                If reportRow.Table.Columns.Contains(externalName) Then
                    strNumberPlanName = reportRow(externalName).ToString().Trim()
                ElseIf ContainsExpression(externalName) Then
                    strNumberPlanName = GetValueFromExpression(reportRow, externalName)
                ElseIf Not association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString()) Is DBNull.Value Then
                    Dim value As Object = association(Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString())
                    reportResultsRow(internalName) = value
                    Exit Sub
                End If

                If strNumberPlanName <> "" Then
                    If Me.NumberPlans.Contains(strNumberPlanName) Then
                        reportResultsRow(internalName) = Me.NumberPlans(strNumberPlanName)
                    Else
                        Me.PopulateStatusFieldWithMissingFieldInfo(reportResultsRow, strNumberPlanName, internalName)
                    End If
                Else
                    Me.PopulateStatusFieldWithMissingFieldInfo(reportResultsRow, "", internalName)
                End If
            Else
                MyBase.InsertValueIntoRow(reportRow, reportResultsRow, syncData, internalName, externalName, association, prefetchData)
            End If
        End Sub

        ''' <summary>
        ''' The setter is private, so only the constructor fills this lookup.
        ''' </summary>
        Public Property NumberPlans() As Hashtable
            Get
                Return m_numberPlans
            End Get
            Private Set(ByVal value As Hashtable)
                m_numberPlans = value
            End Set
        End Property


        Private m_numberPlans As Hashtable

    End Class

    Partial Class ComparisonConfiguredSet
        Inherits SwitchSync.ComparisonBase

#Region " Fields "

        Private setBtnsSchVw As View.ConfiguredSetButtonDetails = New View.ConfiguredSetButtonDetails()

        Private featureList As SwitchFeaturesDetailed.FeatureLookup = New SwitchFeaturesDetailed.FeatureLookup()
        ''' <summary>
        ''' Reset to a fresh collection at the start of each comparison run by BeforeBeginCompare.
        ''' </summary>
        Private m_ISDNPorts As Collection
        Private m_newSet As Boolean
        ' a variable for the most recent port configured
        Private m_LastPortGUID As Guid


        ''' <summary>
        ''' Created in InitCommands after the base commands have been set up. Each call replaces the
        ''' previous manager.
        ''' </summary>
        Private m_ConfigSetCommands As ConfigSetSync.DAOConfiguredSetCommandManager


#End Region

#Region " Constructor "

        Public Sub New(ByVal schemaObj As IClsDataDefinition, ByVal args As SwitchSyncArgs, ByVal msSyncAction As String)
            MyBase.New(schemaObj, args, msSyncAction)
        End Sub

#End Region

#Region " Properties "

#End Region

        Protected Overrides Sub InitCommands()
            MyBase.InitCommands()
            m_ConfigSetCommands = New ConfigSetSync.DAOConfiguredSetCommandManager()
        End Sub


        Protected Overrides Sub BeforeBeginCompare()
            m_ISDNPorts = New Collection
        End Sub

        ''' <summary>
        ''' Returns True when exactly one row has a SetTypeGUID, or when both have one and they
        ''' differ. For example, report null with stored G gives True, both G gives False, and both
        ''' null gives False.
        ''' </summary>
        Private Function CompareRows_HasSetTypeMismatch(ByVal currentRow As DataRowView, ByVal mergedRow As DataRow) As Boolean
            Dim colName_SetMain_SetTypeGUID As String = Schema.SetMain.Fields.SetTypeGUID.ToString()
            Dim isMismatch As Boolean = False

            If mergedRow(colName_SetMain_SetTypeGUID) Is DBNull.Value AndAlso Not currentRow(colName_SetMain_SetTypeGUID) Is DBNull.Value Then
                isMismatch = True
            ElseIf mergedRow(colName_SetMain_SetTypeGUID) IsNot DBNull.Value AndAlso currentRow(colName_SetMain_SetTypeGUID) Is DBNull.Value Then
                isMismatch = True
            Else

                If mergedRow(colName_SetMain_SetTypeGUID) Is DBNull.Value AndAlso currentRow(colName_SetMain_SetTypeGUID) Is DBNull.Value Then
                    '--- Both rows have no set type, so no reason to check set type is equivalent.
                Else
                    Dim mergedSetTypeGUID As Guid = CType(currentRow(colName_SetMain_SetTypeGUID), Guid)
                    Dim currentSetTypeGUID As Guid = CType(mergedRow(colName_SetMain_SetTypeGUID), Guid)

                    If mergedSetTypeGUID <> currentSetTypeGUID Then
                        isMismatch = True
                    End If
                End If

            End If
            Return isMismatch
        End Function

        ''' <summary>
        ''' Always writes the stored set type into the report's "_CAIRS" column for display. If the
        ''' report has no set type, the mismatch is accepted. Otherwise it queries the set types for
        ''' the report's type as a base set type on this switch and asks SetType.SetIsEquivalent
        ''' whether the stored type is among them.
        ''' </summary>
        Private Function CompareRows_ResolveSetTypeMismatch(ByVal currentRow As DataRowView, ByVal mergedRow As DataRow) As Boolean
            Dim colName_SetMain_SetTypeGUID As String = Schema.SetMain.Fields.SetTypeGUID.ToString()

            Dim mergedSetTypeGUID As Guid = GuidHelper.ObjectToGuid(currentRow(colName_SetMain_SetTypeGUID))
            mergedRow(colName_SetMain_SetTypeGUID & "_CAIRS") = mergedSetTypeGUID

            Dim currentSetTypeGUID As Guid
            Dim isEquiv As Boolean

            If mergedRow(colName_SetMain_SetTypeGUID) Is DBNull.Value Then
                Return True
            Else
                currentSetTypeGUID = CType(mergedRow(colName_SetMain_SetTypeGUID), Guid)
                ' The Using block disposes the command set after the single query.
                Using setTypeFromSwitchCommands As New ConfiguredSetButtonDetails.CompareAndSyncCommands()
                    setTypeFromSwitchCommands.SwitchTypeFromSwitch.BaseSetTypeGUID = currentSetTypeGUID
                    setTypeFromSwitchCommands.SwitchTypeFromSwitch.SwitchGUID = Me.SyncArgs.SwitchGuid
                    Dim setTypeFromSwitchResults As DataTable = setTypeFromSwitchCommands.SwitchTypeFromSwitch.ExecuteDataTable()
                    isEquiv = SetType.SetIsEquivalent(setTypeFromSwitchResults, mergedSetTypeGUID)
                End Using
            End If

            If Not isEquiv Then
                Dim setMismatchAutoSyncStatus As String = "WARNING: The Set Type Name DOES NOT match for this record based on the associations. Verify the displayed Set Type Name is correct and check the Base Set Type field if this phone is a different version of a specific phone. Notify Contoso Telecom. Check to see if there are multiple sets assigned to single port. BaseSetGUID: " & currentSetTypeGUID.ToString() & " SetTypeGUID: " & mergedSetTypeGUID.ToString()

                ' Messages in Status are separated by ";". An empty status takes the warning
                ' alone.
                If mergedRow("Status") Is DBNull.Value Then
                    mergedRow("Status") = setMismatchAutoSyncStatus
                Else
                    'TFS BUG 20814 - dirty (touched) data found in DB with duplicate comment messages in the status field only seems
                    ' to happened with set sync, possibly due to "not adding" records here when they ARE in the database to begin with.
                    'the status field will grow to excessive size.
                    If InStr(mergedRow("Status").ToString(), setMismatchAutoSyncStatus) = 0 Then
                        mergedRow("Status") = mergedRow("Status").ToString() + ";" + setMismatchAutoSyncStatus
                    End If
                End If

                ' A False return makes CompareRows mark the row out of sync straight away,
                ' skipping the button, base and option checks and the primary key copy.
                Return False
            End If

            Return True
        End Function

        ''' <summary>
        ''' When the report row has no primary number button, the stored value is cleared on every
        ''' button row except the one whose Button_Number equals it. For example, stored primary 1
        ''' is cleared to DBNull on button 3, so both sides match as null. On button 1 the value
        ''' stays, so a null report value there still shows a difference. This changes currentRow
        ''' before the base comparison sees it.
        ''' </summary>
        Private Sub CompareRows_ManagePrimaryNumberButton(ByVal currentRow As DataRowView, ByVal mergedRow As DataRow)
            Dim colName_SetMain_PrimaryNumberButton As String = Schema.SetMain.Fields.PrimaryNumberButton.ToString()

            If mergedRow(colName_SetMain_PrimaryNumberButton) Is DBNull.Value Then
                If Not Object.Equals(currentRow(colName_SetMain_PrimaryNumberButton), currentRow(Schema.SetButton.Fields.Button_Number.ToString)) Then
                    currentRow(colName_SetMain_PrimaryNumberButton) = DBNull.Value
                End If
            End If
        End Sub

        ''' <summary>
        ''' The order matters. The set type is checked and possibly resolved first, then the primary
        ''' button is adjusted, then the base comparison runs, and options are compared only if the
        ''' base comparison passes. Any failure after the set type step copies the stored keys onto
        ''' the report row.
        ''' </summary>
        Protected Overrides Function CompareRows(ByVal currentRow As System.Data.DataRowView, ByVal mergedRow As System.Data.DataRow, ByVal colsToIgnore As System.Collections.Specialized.StringCollection, ByVal internalColumnsBeingCompared As System.Collections.Specialized.StringCollection) As Boolean
            Dim hasSetTypeMismatch As Boolean = CompareRows_HasSetTypeMismatch(currentRow, mergedRow)

            If hasSetTypeMismatch Then
                If Not CompareRows_ResolveSetTypeMismatch(currentRow, mergedRow) Then
                    Return False
                End If
            End If

            CompareRows_ManagePrimaryNumberButton(currentRow, mergedRow)

            If MyBase.CompareRows(currentRow, mergedRow, colsToIgnore, internalColumnsBeingCompared) Then
                If CompareOptions(currentRow, mergedRow) Then
                    Return True
                End If
            End If

            ' Gives the out-of-sync report row the stored record's keys, so a later sync can
            ' update those records instead of adding new ones.
            LoadPrimaryKeysOfOutOfSync(mergedRow, currentRow.Row)
            Return False
        End Function

        ''' <summary>
        ''' SetMain and SetButton keys are always copied. Directory line keys and the calculated
        ''' set, group and switch numbers are copied only when the stored DirectoryLineGUID is
        ''' neither DBNull nor an empty string.
        ''' </summary>
        Private Sub LoadPrimaryKeysOfOutOfSync(ByVal reportRow As DataRow, ByVal existingRow As DataRow)
            reportRow("SetMain" & "GUID") = existingRow("SetMain" & "GUID")
            reportRow("SetButton" & "GUID") = existingRow("SetButton" & "GUID")
            If Not existingRow("DirectoryLine" & "GUID") Is DBNull.Value AndAlso Not Convert.ToString(existingRow("DirectoryLine" & "GUID")) = "" Then
                reportRow("DirectoryLine" & "GUID") = existingRow("DirectoryLine" & "GUID")
                reportRow(Schema.DirectoryLine.Fields.SetNumberCalculated.ToString) = existingRow(Schema.DirectoryLine.Fields.SetNumberCalculated.ToString)
                reportRow(Schema.DirectoryLine.Fields.GroupNumberCalculated.ToString) = existingRow(Schema.DirectoryLine.Fields.GroupNumberCalculated.ToString)
                reportRow(Schema.DirectoryLine.Fields.SwitchNumber.ToString) = existingRow(Schema.DirectoryLine.Fields.SwitchNumber.ToString)
                reportRow("DirectoryLineProperties" & "GUID") = existingRow("DirectoryLineProperties" & "GUID")
            End If
        End Sub

        ''' <summary>
        ''' Compares comma-separated option lists in uppercase, ignoring order and repeats. If one
        ''' side is empty and the other is not, it returns False. If both are empty, each splits to
        ''' a single "" that the loops skip, so it returns True. Tokens are not trimmed for
        ''' matching, so "A, B" and "A,B" differ on " B".
        ''' </summary>
        Private Function CompareOptions(ByVal currentRow As System.Data.DataRowView, ByVal mergedRow As System.Data.DataRow) As Boolean
            Dim c_options As String = Convert.ToString(currentRow(View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString())).ToUpper()
            Dim m_options As String = Convert.ToString(mergedRow(View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString()).ToString()).ToUpper()

            If String.IsNullOrEmpty(c_options) AndAlso (Not String.IsNullOrEmpty(m_options)) Then
                Return False
            ElseIf (Not String.IsNullOrEmpty(c_options)) AndAlso String.IsNullOrEmpty(m_options) Then
                Return False
            End If

            Dim c_opt As String() = c_options.Split(","c)
            Dim m_opt As String() = m_options.Split(","c)
            ' The "Sync Options On Features" setting, default True, chooses exact token matching
            ' in both directions. For example, "A|1,B" against "A|2,B" fails because "A|1" is
            ' missing from the report.
            Dim flag As Boolean = Unique.Framework.SystemSetting.LoadStandard.GetBoolean("Sync Options On Features", True)
            If flag Then 'check all options
                '--- Make sure all options in current row are represented in the report row
                For i = 0 To c_opt.Count - 1
                    If String.IsNullOrEmpty(c_opt(i).Trim()) Then
                        'This should be an invalid situation but just in case, do not allow empty options.
                        Continue For
                    End If
                    If Not m_opt.Contains(c_opt(i)) Then
                        Return False
                    End If
                Next

                '--- Make sure all options in report row are represented in the current row
                For i = 0 To m_opt.Count - 1
                    If String.IsNullOrEmpty(m_opt(i).Trim()) Then
                        'This should be an invalid situation but just in case, do not allow empty options.
                        Continue For
                    End If
                    If Not c_opt.Contains(m_opt(i)) Then
                        Return False
                    End If
                Next
            Else 'check only options supported by both CAIRS and Actual Switch
                ' Only the text before "|" is kept, so in the same example both sides reduce to
                ' "A" and "B" and the rows match.
                Dim c_opt_list As New StringCollection
                For i = 0 To c_opt.Length - 1
                    If c_opt(i).Contains("|") Then
                        c_opt_list.Add(c_opt(i).Split("|"c)(0))
                    Else
                        c_opt_list.Add(c_opt(i))
                    End If
                Next

                Dim m_opt_list As New StringCollection
                For i = 0 To m_opt.Length - 1
                    If m_opt(i).Contains("|") Then
                        m_opt_list.Add(m_opt(i).Split("|"c)(0))
                    Else
                        m_opt_list.Add(m_opt(i))
                    End If
                Next

                '--- Make sure all options in current row are represented in the report row
                For i = 0 To c_opt_list.Count - 1
                    If String.IsNullOrEmpty(c_opt_list(i).Trim()) Then
                        'This should be an invalid situation but just in case, do not allow empty options.
                        Continue For
                    End If
                    If Not m_opt_list.Contains(c_opt_list(i)) Then
                        Return False
                    End If
                Next

                '--- Make sure all options in report row are represented in the current row
                For i = 0 To m_opt_list.Count - 1
                    If String.IsNullOrEmpty(m_opt_list(i).Trim()) Then
                        'This should be an invalid situation but just in case, do not allow empty options.
                        Continue For
                    End If
                    If Not c_opt_list.Contains(m_opt_list(i)) Then
                        Return False
                    End If
                Next
            End If

            Return True
        End Function

        ''' <summary>
        ''' Adds a MADN column. Position defaults to 0, so rows that never set a position still hold
        ''' a number.
        ''' </summary>
        Protected Overrides Function GetReportResultsTable() As System.Data.DataTable
            Dim dt As DataTable = MyBase.GetReportResultsTable()
            dt.Columns.Add("MADN")
            dt.Columns(Schema.SetButton.Fields.Position.ToString()).DefaultValue = 0
            Return dt
        End Function

        ''' <summary>
        ''' Ignores the record keys, label and calculated numbers, along with options and set type,
        ''' because CompareRows checks options and set type itself through CompareOptions and the
        ''' set type methods. The base set GUIDs are ignored as well.
        ''' </summary>
        Protected Overrides Function GetColumnsToIgnore() As System.Collections.Specialized.StringCollection
            Dim c As StringCollection = Me.GetStandardColumnsToIgnore()
            c.AddRange(New String() {"SetMain" & "GUID", "SetButton" & "GUID", "SetMain" & "GUID",
                                     "DirectoryLine" & "GUID", "DirectoryLineProperties" & "GUID", Schema.SetButton.Fields.ButtonLabel.ToString(),
                                     View.ConfiguredSetButtonDetails.SpecialFields.Options.ToString(), Schema.DirectoryLine.Fields.SetNumberCalculated.ToString(), Schema.DirectoryLine.Fields.GroupNumberCalculated.ToString(),
                                     Schema.CallPickUpGroupMember.TblName & "GUID", "IntercomGroupMember" & "GUID", Schema.SetMain.Fields.SetTypeGUID.ToString, View.ConfiguredSetButtonDetails.SpecialFields.BaseSetGUID.ToString, View.ConfiguredSetButtonDetails.SpecialFields.ActualBaseSetGUID.ToString})
            Return c
        End Function

#Region " AutoGenerated "

#End Region

    End Class

End Class

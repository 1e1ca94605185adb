' Compares configured-set button rows from a switch report against the rows already stored for
' that switch, and prepares a result table of differences. GetCurrentResults loads the stored
' rows. GetFilterFields, GetFilter and FindMatchingRows decide which columns pair a report row
' with a stored row: port GUID, directory number or label, followed by button line, position and
' type. For each source row, InsertValueIntoRow_PrefetchCommonData first computes the site GUID,
' DN column and feature category once. InsertValueIntoRow then reuses those values for every field
' association, and BeforeAddRow stamps new identity GUIDs on rows being added. After the
' comparison, AfterComparison reconciles rows that share a directory number, so that only one
' directory line is claimed per number.
Option Infer On

Imports System.Collections.Concurrent
Imports System.Data
Imports System.Data.Common
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.DAOCore.ConfigSetSync
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Common.Strings
Imports Unique.CAIRS.Core.Business.ServerSettingManager
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.DTO.User
Imports Unique.Utilities
Imports Unique.Utilities.ADOMod

Imports Unique.CAIRS.Common.Helpers
Partial Public Class SwitchSync
	Implements IDAOHandler

	Partial Public Class ComparisonConfiguredSet
		Inherits ComparisonBase

		''' <summary>
		''' External (switch report) name an association row carries when its design element is only
		''' registered for comparison and adds no options. No caller shows the text; the constant's own name
		''' is used.
		''' </summary>
		Private Const IGNORE_DESIGN_ELEMENT As String = "IGNORE_DESIGN_ELEMENT"

		''' <summary>
		''' Reads every column of the ConfiguredSetButtonDetails view for this switch only, so the
		''' returned table's shape follows the view. The switch GUID goes in as a typed Guid
		''' expression rather than as spliced text. The command uses DisplayBuilder's timeout, and
		''' FillTable creates the table from Nothing.
		''' </summary>
		Protected Overrides Function GetCurrentResults(ByVal switchGuid As Guid) As DataTable
			Dim cbx As New DAOHelper.DAOCommandBuilder(BaseDaoHelper)

			'use a dataview so that we don't need to know the column names
			cbx.AddRawSQLText("SELECT * FROM ")
			cbx.AddRawSQLText("ConfiguredSetButtonDetails")
			cbx.AddRawSQLText(" WHERE ")
			cbx.AddSQLExpression(Common.Schema.SetMain.Fields.SetMainSwitchGUID.ToString, "=", switchGuid, DbType.Guid)
			Dim tblResults As DataTable = Nothing
			Dim cmd As DbCommand = cbx.BuildDbCommand(True)
			cmd.CommandTimeout = DisplayBuilder.CommandTimeout
			DataTableLoader.FillTable(tblResults, BaseDaoHelper, cmd)
			Return tblResults
		End Function

		''' <summary>
		''' Key used to pair report rows with stored rows; passing False lets sync settings and
		''' switch type choose the first key column.
		''' </summary>
		Protected Overrides Function GetFilterFields() As FilterFields
			Return GetFilterFields(False)
		End Function

		''' <summary>
		''' Builds the four key columns: a first column, then button line, position and type. The
		''' first column is chosen in this order: forced port GUID, else DirectoryLineDN when
		''' matching by number, else Label on sv9100 switches, else port GUID. For example, when
		''' ShouldMatchByNumber is set and nothing forces the port GUID, the list is
		''' DirectoryLineDN, SetButtonLineNo, SetButtonPosition, SetButtonTypeID. FnPortGuid is set
		''' to the port GUID column in every case.
		''' </summary>
		Private Overloads Function GetFilterFields(ByVal alwaysMatchPortGuid As Boolean) As FilterFields
			Dim portGuidField As String = Common.Schema.SetMain.Fields.PortGUID.ToString
			Dim btnLine As String = Common.Schema.SetButton.Fields.SetButtonLineNo.ToString
			Dim btnPos As String = Common.Schema.SetButton.Fields.SetButtonPosition.ToString
			Dim btnType As String = Common.Schema.SetButton.Fields.SetButtonTypeID.ToString
			Dim btnLabel As String = Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Label.ToString
			Dim dnFieldName As String = Common.Schema.DirectoryLine.Fields.DirectoryLineDN.ToString

			Dim fF As New FilterFields
			fF.FnPortGuid = portGuidField

			Dim fFieldName As String
			If alwaysMatchPortGuid Then
				fFieldName = portGuidField
			Else
				If SyncArgs.ShouldMatchByNumber Then
					fFieldName = dnFieldName
				Else
					If SwitchType = Unique.DTO.Table.Switch.SwitchType.caltetix_univerge_sv9100 Then
						fFieldName = btnLabel
					Else
						'if this part of the if statement chnages, then the ELSE part needs to change also
						fFieldName = portGuidField
					End If
				End If
			End If

			fF.FilterFieldList = New String() {fFieldName, btnLine, btnPos, btnType}

			Return fF
		End Function

		''' <summary>
		''' On Avaya CM 3- and 4-digit switches, a non-empty port GUID that equals the match row's
		''' PortGUID routes matching through the row-filter path. On that path GetFilter matches on
		''' Label rather than on port. All other cases use the base matching.
		''' </summary>
		Protected Overrides Function FindMatchingRows(ByVal dataViewToFilter As DataView, ByVal MatchRow As DataRowView, ByVal xxPortGUID As Guid) As DataRowView()
			Dim PortGUIDField As String = Common.Schema.SetMain.Fields.PortGUID.ToString

			Dim id As Object = MatchRow(PortGUIDField)

			If (SwitchType = Unique.DTO.Table.Switch.SwitchType.avaya_cm_3Digit OrElse SwitchType = Unique.DTO.Table.Switch.SwitchType.avaya_cm_4Digit) AndAlso Not xxPortGUID = Guid.Empty AndAlso xxPortGUID = GuidHelper.TryCastGuid(id) Then
				Return FindMatchingRowsUsingRowFilter(dataViewToFilter, MatchRow, xxPortGUID)
			Else
				Return MyBase.FindMatchingRows(dataViewToFilter, MatchRow, xxPortGUID)
			End If
		End Function

		''' <summary>
		''' Builds a DataView RowFilter string: one leading condition, then AND with button line,
		''' position and type compared as integers. The leading condition is checked in this order:
		''' sv9100 uses Label; Avaya CM with the same port GUID uses Label; matching by number uses
		''' DirectoryLineDN; otherwise PortGUID. The order of these branches decides which key wins
		''' when several apply.
		''' </summary>
		Protected Overrides Function GetFilter(ByVal dataViewRow As DataRowView, ByVal xxPortGUID As Guid) As String
			'use the data view row to see what I have
			Dim portGuid As String = Common.Schema.SetMain.Fields.PortGUID.ToString
			Dim btnLine As String = Common.Schema.SetButton.Fields.SetButtonLineNo.ToString
			Dim btnPos As String = Common.Schema.SetButton.Fields.SetButtonPosition.ToString
			Dim btnType As String = Common.Schema.SetButton.Fields.SetButtonTypeID.ToString
			Dim btnLabel As String = Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Label.ToString

			Dim labelValue As Object = dataViewRow(btnLabel)
			Dim portGuidValue As Object = dataViewRow(portGuid)

			Dim shouldMatchOnNumber As Boolean = SyncArgs.ShouldMatchByNumber

			Dim srFilter As New System.Text.StringBuilder()
			If SwitchType = Unique.DTO.Table.Switch.SwitchType.caltetix_univerge_sv9100 Then
				srFilter.Append(SQLExpr(btnLabel, "=", labelValue, GetType(String)))

			ElseIf (SwitchType = Unique.DTO.Table.Switch.SwitchType.avaya_cm_4Digit OrElse SwitchType = Unique.DTO.Table.Switch.SwitchType.avaya_cm_3Digit) AndAlso Not xxPortGUID = Guid.Empty AndAlso xxPortGUID = GuidHelper.TryCastGuid(portGuidValue) Then
				srFilter.Append(SQLExpr(btnLabel, "=", labelValue, GetType(String)))
			ElseIf shouldMatchOnNumber Then
				Dim dirNum As String = Common.Schema.DirectoryLine.Fields.DirectoryLineDN.ToString
				Dim dirNumValue As Object = dataViewRow(dirNum)

				srFilter.Append(SQLExpr(dirNum, "=", dirNumValue, GetType(String)))
			Else
				'if this changes, then the corresponding ELSE part needs to change also
				srFilter.Append(portGuid)
				' A null port is written as IS NULL, because an equality test never matches a
				' DBNull cell in a RowFilter. A row with no port therefore yields "PortGUID IS
				' NULL AND ...".
				If portGuidValue Is DBNull.Value Then
					srFilter.Append(" IS NULL")
				Else
					srFilter.Append(" = '")
					srFilter.Append(portGuidValue.ToString)
					srFilter.Append("'")
				End If
			End If

			srFilter.Append(" AND ")
			' Each button value is turned into text and typed as Integer, so the expression
			' compares numbers rather than strings.
			srFilter.Append(SQLExpr(btnLine, "=", dataViewRow(btnLine).ToString, GetType(Integer)))
			srFilter.Append(" AND ")
			srFilter.Append(SQLExpr(btnPos, "=", dataViewRow(btnPos).ToString, GetType(Integer)))
			srFilter.Append(" AND ")
			srFilter.Append(SQLExpr(btnType, "=", dataViewRow(btnType).ToString, GetType(Integer)))

			Return srFilter.ToString
		End Function

		''' <summary>
		''' Loads the number plan listing by GUID and prints its directory number, or a not-found
		''' note, to debug output. It returns True whatever the lookup finds.
		''' </summary>
		Private Function TestLoadNumber(listingGuid As Guid) As Boolean
			Using listing As New StandardLoadSingle(Of DTO.Table.NumberPlanListing.DTOBasic)()
				Dim theListing = listing.TryLoadDataByGuid(GuidHelper.ObjectToGuid(listingGuid))
				If theListing IsNot Nothing Then
					Debug.Print(theListing.DirectoryNumber)
				Else
					Debug.Print("(Number not found)")
				End If
			End Using
			Return True
		End Function

		''' <summary>
		''' Runs once per source row, before InsertValueIntoRow is called for each association of
		''' that row, so these lookups are not repeated per field. The DN field is fetched before
		''' the feature category because the category needs it.
		''' </summary>
		Protected Overrides Function InsertValueIntoRow_PrefetchCommonData(sourceDataRow As DataRow,
														   reportResultsRow As DataRow,
														   syncData As SyncComparisonData) As Object

			Dim tempData As New PrefetchSetData()
            tempData.SiteGuid = InsertValueIntoRow_GetSiteGuid(Associations, sourceDataRow)
			tempData.DNField = InsertValueIntoRow_GetDnField(Associations)
            tempData.FeatureCategory = InsertValueIntoRow_GetFeatureCategory(Associations, sourceDataRow, tempData.DNField)

			Return tempData
		End Function

        ''' <summary>
        ''' Routes a single association value. SetMainLastDownloadDate, textID and Type are
        ''' device-level and go to AddDeviceInformation. Every other field except Features goes to
        ''' AddValueToRow. Features is registered for comparison, then either writes a warning
        ''' status or adds option values. The timer is stopped in Finally, so an exception does not
        ''' leave it running.
        ''' </summary>
        Protected Overrides Sub InsertValueIntoRow(ByVal reportRow As DataRow,
           ByVal reportResultsRow As DataRow,
           ByVal syncData As SyncComparisonData,
           ByVal internalName As String,
           ByVal externalName As String,
           ByVal association As DataRow,
           prefetchData As Object)

			SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Insert Value")
			Try
				Dim tempData As PrefetchSetData = CType(prefetchData, PrefetchSetData)

				' The design element is the association's InternalTableName, and stays empty when
				' that cell is null.
				Dim designElement As String = String.Empty
				If Not association(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalTableName.ToString) Is DBNull.Value Then
					designElement = association(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalTableName.ToString).ToString
				End If

				Dim bFieldIsPartOfDevice As Boolean
				If internalName = Common.Schema.SetMain.Fields.SetMainLastDownloadDate.ToString OrElse internalName = Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.textID.ToString Then
					bFieldIsPartOfDevice = True
				Else
					bFieldIsPartOfDevice = (internalName = Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Type.ToString)
				End If

				If bFieldIsPartOfDevice Then
					AddDeviceInformation(reportResultsRow, externalName, internalName, designElement, reportRow.Table, SyncArgs.SwitchGuid, Fields, reportRow, association.Table, tempData.SiteGuid, syncData, SwitchType)
				ElseIf internalName <> Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Features.ToString Then
					AddValueToRow(reportResultsRow, externalName, internalName, designElement, reportRow.Table, SyncArgs.SwitchGuid, Fields, reportRow, association, tempData.SiteGuid, syncData, tempData.DNField)
				Else
					' InsertValueIntoRow runs for every row, so the Features column is added to
					' the compare list only the first time.
					If Not syncData.InternalColumnsToCompare.Contains(Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Features.ToString) Then syncData.InternalColumnsToCompare.Add(Common.Schema.View.ConfiguredSetButtonDetails.SpecialFields.Features.ToString)

					' -2 comes from InsertValueIntoRow_GetFeatureCategory when the port lookup
					' reports type 4; no options are added for such rows.
					If tempData.FeatureCategory = -2 Then
						reportResultsRow("Status") = "WARNING: The port associated to this set is assigned an unknown card type. Cannot add features for unknown card types. Please contact Northwind Support Group for assistance."
					Else
						' Rows whose external name is IGNORE_DESIGN_ELEMENT still register
						' Features for comparison, but they contribute no options.
						If Not externalName = IGNORE_DESIGN_ELEMENT Then
							AddOptionsToRow(reportResultsRow, reportRow, SyncArgs.SwitchGuid, SwitchType, tempData.FeatureCategory, featureList)
						End If
					End If
				End If
			Finally
				SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Insert Value")
			End Try
		End Sub

		''' <summary>
		''' Rows already in the results are always paired by port GUID plus line, position and type,
		''' whatever ShouldMatchByNumber says.
		''' </summary>
		Protected Overrides Function GetReportResultsFilter() As FilterFields
			Return GetFilterFields(True)
		End Function

		''' <summary>
		''' Each added row gets fresh GUIDs for its set, button, directory line and line-properties
		''' identities. The method always returns True, so no row is rejected here.
		''' </summary>
		Protected Overrides Function BeforeAddRow(ByVal reportResultsRow As DataRow, ByVal reportResultView As DataView, ByVal reportDataRow As DataRow) As Boolean
			Try
				SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Configured Set - BeforeAddRow")

				reportResultsRow("SetMainGUID") = Guid.NewGuid
				reportResultsRow("SetButtonGUID") = Guid.NewGuid
				reportResultsRow("DirectoryLineGUID") = Guid.NewGuid
				reportResultsRow("DirectoryLinePropertiesGUID") = Guid.NewGuid

				' On Avaya CM switches, a LEN other than "XX" triggers a search for results rows
				' with the same key. Finding more than one such row switches this row's button
				' type to 1.
				If (SwitchType = Unique.DTO.Table.Switch.SwitchType.avaya_cm_4Digit AndAlso reportDataRow("LEN").ToString() <> "XX") _
					  OrElse (SwitchType = Unique.DTO.Table.Switch.SwitchType.avaya_cm_3Digit AndAlso reportDataRow("LEN").ToString() <> "XX") Then
					Dim dup As DataRowView() = reportResultView.FindRows(m_filterResults.BuildSearch(reportResultsRow))
					If dup.Length > 1 Then
						reportResultsRow(Common.Schema.SetButton.Fields.SetButtonTypeID.ToString) = 1 'FEATURE ID
					End If
				End If

				' MADN is copied only when the report has that column; AfterComparison later
				' splits rows on whether MADN is 'Y'.
				If reportDataRow.Table.Columns.Contains("MADN") Then
					reportResultsRow("MADN") = reportDataRow("MADN")
				End If

			Finally
				SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Configured Set - BeforeAddRow")
			End Try

			Return True
		End Function

		''' <summary>
		''' Finds the association mapped to CABLING_ID. If it names an external column, that
		''' expression is evaluated against the report row and the resulting address is looked up
		''' for a site GUID. Otherwise the association's DefaultValue is parsed as the GUID, and
		''' text that is not a GUID throws. With no such association, the result stays Guid.Empty.
		''' </summary>
		Private Function InsertValueIntoRow_GetSiteGuid(associations As DataTable, reportRow As DataRow) As Guid

			SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Get Site Guid")
			Dim actualSiteGuid As Guid
			Try
				Dim rowSet As DataRow() = associations.Select(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & Common.Schema.SetMain.Fields.CABLING_ID.ToString & "'")
				If rowSet.Length > 0 Then
					Dim objectRow As DataRow = rowSet(0)
					If Not objectRow(Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString) Is DBNull.Value AndAlso Not String.IsNullOrEmpty(objectRow(Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString) Then
						Dim actualAddressToFind = GetValueFromExpression(reportRow, objectRow(Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString)
						actualSiteGuid = m_ConfigSetCommands.CmdSelectSiteGUID.LoadGuid(actualAddressToFind)
					Else
						'   the site guid is the address administration guid
						actualSiteGuid = New Guid(rowSet(0)(Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString).ToString)
					End If
				End If

				Return actualSiteGuid
			Finally
				SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Get Site Guid")
			End Try
		End Function

		''' <summary>
		''' Returns the report column mapped to DirectoryLineDN, or an empty string when no
		''' association maps it. An empty result makes the feature category 4.
		''' </summary>
		Private Function InsertValueIntoRow_GetDnField(associations As DataTable) As String
			SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Get DN field")
			Try
				Dim dnField As String = ""
				Dim rowSet As DataRow() = associations.Select(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & Common.Schema.DirectoryLine.Fields.DirectoryLineDN.ToString & "'")
				If rowSet.Length > 0 Then
					dnField = rowSet(0)(Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString
				End If
				Return dnField
			Finally
				SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Get DN field")
			End Try
		End Function

        ''' <summary>
        ''' Works out the port type used as the feature category. An empty DN column, or a row that
        ''' RowIsNumber rejects, gives 4. Otherwise the port type is read from the report's port
        ''' column through GetPortType. When that cell is null, the DN association's DefaultValue is
        ''' used as an existing port GUID instead.
        ''' </summary>
        Private Function InsertValueIntoRow_GetFeatureCategory(associations As DataTable, reportRow As DataRow, dnField As String) As Integer
            SyncArgs.Performance.StartTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Get feature category")
            Try
                ' -1 stays when the fallback association has a null DefaultValue.
                Dim portType As Integer = -1

                If Not String.IsNullOrEmpty(dnField) Then
                    If RowIsNumber(reportRow, dnField) Then
                        Dim porttypeField As String = ""

                        Dim rowSet As DataRow() = associations.Select(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & Common.Schema.SetMain.Fields.PortGUID.ToString & "'")
                        If rowSet.Length > 0 Then
                            porttypeField = rowSet(0)(Common.Schema.SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString).ToString
                        End If

                        If Not reportRow(porttypeField) Is DBNull.Value Then
                            portType = PortDetail.GetPortType(GetValueFromExpression(reportRow, reportRow(porttypeField).ToString), SyncArgs.SwitchGuid, SwitchType, BaseDaoHelper)
                            ' A looked-up type of 4 becomes -2, which keeps it apart from the 4
                            ' given to non-number rows. Only -2 produces the unknown-card warning
                            ' in InsertValueIntoRow.
                            If portType = 4 Then portType = -2
                        Else
                            Dim nrowSet As DataRow() = associations.Select(Common.Schema.SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & Common.Schema.DirectoryLine.Fields.DirectoryLineDN.ToString & "'")
                            Dim fieldValue As Object = nrowSet(0)(Common.Schema.SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
                            If Not fieldValue Is DBNull.Value Then
                                Dim existingPort As Guid = New Guid(fieldValue.ToString)

                                portType = PortDetail.GetPortType(existingPort, SyncArgs.SwitchGuid, SwitchType, BaseDaoHelper)
                            End If
                        End If
                    Else
                        portType = 4
                    End If
                Else
                    portType = 4
                End If

                Return portType
            Finally
                SyncArgs.Performance.StopTimer("Build Switch Comparison Table - Update Associated Values - Configured Set - Get feature category")
            End Try
        End Function

		''' <summary>
		''' Field collection of the set-buttons schema view, passed to both AddDeviceInformation and
		''' AddValueToRow.
		''' </summary>
		Public ReadOnly Property Fields() As DBFieldCollection
			Get
				Return Me.setBtnsSchVw.ViewFields
			End Get
		End Property

		''' <summary>
		''' A DirectoryLineDN that cannot be found gets its own EXCEPTION text naming the number.
		''' That text is appended after a semicolon when Status already holds a message; all other
		''' columns use the base handling.
		''' </summary>
		Protected Overrides Sub PopulateStatusFieldWithMissingFieldInfo(ByVal row As DataRow, ByVal originalValue As Object, ByVal columnName As String)
			If Not columnName = Common.Schema.DirectoryLine.Fields.DirectoryLineDN.ToString Then
				Call MyBase.PopulateStatusFieldWithMissingFieldInfo(row, originalValue, columnName)
			Else
				If row("Status") Is DBNull.Value Then
					row("Status") = String.Format("EXCEPTION: {0} {1} does not exist for this site and switch", columnName, originalValue)
				Else
					row("Status") = row("Status").ToString & ";" & String.Format("EXCEPTION: {0} {1} does not exist for this site and switch", columnName, originalValue)
				End If
			End If
		End Sub

		''' <summary>
		''' Clears m_ISDNPorts, reports progress, then runs two passes over ReportResults. The first
		''' pass covers rows with MADN 'Y'. The second covers rows whose MADN is not 'Y' or is null
		''' and that have a NumberPlanListingGUID. The second pass depends on the first having
		''' already cleared conflicting directory-line GUIDs.
		''' </summary>
		Protected Overrides Sub AfterComparison(isFullSync As Boolean)
			m_ISDNPorts = Nothing

			CESSwitchSyncHelper.UpdateMajorProgress(SyncArgs.SyncLogGuid, 5, "Checking multiple appearances", SyncArgs.Performance)

			'only want to check multi-appearance keys if there are at least 2 of the same directorynumber
			Dim DirectoryListingKey As String = Common.Schema.DirectoryLine.Fields.DirectoryLineDN.ToString
			Dim DirectoryLineGuid As String = "DirectoryLineGUID"
			Dim DirectoryLineGuidCAIRS As String = Common.Schema.DirectoryLine.Fields.GUID.ToString
			Dim recordstate As String = SwitchSyncCommonFields.Record_State.ToString
			Dim processingstate As String = SwitchSyncCommonFields.Processing_State.ToString

			'capture all records that we're examining
			Dim isFullSyncView As DataView = New DataView(Me.ReportResults)
			Dim fullSyncRowFilter As String = "MADN = 'Y'"
			isFullSyncView.RowFilter = fullSyncRowFilter 'these are inserts and full syncs (and any out-of-sync records that were left out of the report for some reason)
			Dim isPartialSyncView As DataView = New DataView(Me.ReportResults)
			Dim partialSyncRowFilter As String = "(MADN <> 'Y' OR Isnull(MADN, 'Null') = 'Null') AND Isnull(NumberPlanListingGUID, 'Null') <> 'Null'"
			isPartialSyncView.RowFilter = partialSyncRowFilter 'these are updates and partial syncs

			' The counts are last indices, so the loops run from 0 to Count-1, and an empty view
			' (-1) skips its loop. totalCount is used only for progress reporting.
			Dim fullSyncCount As Integer = isFullSyncView.Count - 1
			Dim partialSyncCount As Integer = isPartialSyncView.Count - 1
			Dim totalCount As Integer = fullSyncCount + partialSyncCount

			For i As Integer = 0 To fullSyncCount
				CESSwitchSyncHelper.IncrementMajorProcess(SyncArgs.SyncLogGuid, i, totalCount)

				Dim rowView As DataRowView = isFullSyncView.Item(i)
				Dim dln As Guid = CType(rowView(DirectoryLineGuid), Guid)
				Dim bClearDL As Boolean = False

                ' An in-sync row that still holds a stored DirectoryLine GUID first copies its
                ' values into the _CAIRS columns. It is then marked NoChange and Out_Of_Sync, and
                ' its stored GUID is cleared.
                If CByte(rowView(recordstate)) = CType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState.In_Sync, Byte) Then
                    If Not rowView(DirectoryLineGuidCAIRS) Is DBNull.Value Then
                        bClearDL = True
                        'set the _CAIRS copy
                        For iField As Integer = 5 To (Me.ReportResults.Columns.Count - 1) - 1 Step 2
                            Dim sCairs As String = Me.ReportResults.Columns(iField).ColumnName
                            rowView(sCairs & "_CAIRS") = rowView(sCairs) 'for offline database, I don't want to show the copied from fields
                        Next
                    End If
                Else
                    ' Rows that are not in sync are checked through the _CAIRS copy of the
                    ' DirectoryLine GUID instead.
                    If Not rowView(DirectoryLineGuidCAIRS & "_CAIRS") Is DBNull.Value Then
                        bClearDL = True
                    End If
                End If
				If bClearDL Then
                    rowView(processingstate) = 0 'NoChange
                    rowView(recordstate) = CInt(DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync) 'can't use this key - it's not going to sync so don't change
					rowView(DirectoryLineGuidCAIRS) = DBNull.Value
				End If
			Next

			For i As Integer = 0 To partialSyncCount
				CESSwitchSyncHelper.IncrementMajorProcess(SyncArgs.SyncLogGuid, i + fullSyncCount, totalCount)

				Dim rowView As DataRowView = isPartialSyncView.Item(i)
				' The DirectoryLineDN column is read as a Guid here and then used in the text
				' filter below.
				Dim dln As Guid = CType(rowView(DirectoryListingKey), Guid)

				' Narrows the MADN 'Y' view to rows with this same DirectoryLineDN. Resetting the
				' filter on each iteration is harmless, because the first pass has already
				' finished.
				isFullSyncView.RowFilter = fullSyncRowFilter & " AND " & DirectoryListingKey & " = '" & Convert.ToString(dln) & "'"

                Dim currentRecordState As DTO.Table.SwitchSyncProject.SwitchSyncRecordState = CType(rowView(recordstate), DTO.Table.SwitchSyncProject.SwitchSyncRecordState)

				If isFullSyncView.Count > 0 Then
					' Only the first matching MADN 'Y' row's DirectoryLineGUID is used.
					Dim fullDirectoryListingGuid As Guid = CType(isFullSyncView.Item(0).Item(DirectoryLineGuid), Guid)
					Dim bUseFullSyncData As Boolean = False
					If rowView(DirectoryLineGuidCAIRS) Is DBNull.Value Then
						bUseFullSyncData = True
					Else
						Dim cairsDirectoryListingGuid As Guid = CType(rowView(DirectoryLineGuidCAIRS), Guid)
						If Not cairsDirectoryListingGuid = fullDirectoryListingGuid Then
							bUseFullSyncData = True
						End If
					End If

					' When the stored GUID is null or differs from that row's GUID, an in-sync row
					' is first made out of sync, and then the row is pointed at the MADN row's
					' directory line.
					If bUseFullSyncData Then
						If currentRecordState = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.In_Sync Then
                            ChangeRowFromInSyncToOutOfSync(rowView, recordstate, processingstate)
						End If
						rowView(DirectoryLineGuidCAIRS) = CType(fullDirectoryListingGuid, Guid)
					End If
				Else
					If Not rowView(DirectoryLineGuidCAIRS) Is DBNull.Value Then
						' A row with no MADN 'Y' counterpart loses its stored DirectoryLine GUID
						' only during a full sync; otherwise it is left unchanged.
						If isFullSync Then
							If currentRecordState = DTO.Table.SwitchSyncProject.SwitchSyncRecordState.In_Sync Then
								ChangeRowFromInSyncToOutOfSync(rowView, recordstate, processingstate)
							End If
							rowView(DirectoryLineGuidCAIRS) = DBNull.Value
						End If
					End If
				End If
			Next
		End Sub

		''' <summary>
		''' Copies each value column into its "_CAIRS" partner, starting at SetMainGUID's ordinal
		''' and stepping by 2, so the stored values keep the current data. It then marks the row
		''' Out_Of_Sync with processing state 0. The caller changes the row's GUID after this copy.
		''' </summary>
		Private Sub ChangeRowFromInSyncToOutOfSync(rowToSetOutOfSync As DataRowView,
											 recordStateName As String,
											 processingStateName As String)
			For iField As Integer = Me.ReportResults.Columns(String.Concat("SetMain", "GUID")).Ordinal To (Me.ReportResults.Columns.Count - 1) - 1 Step 2
				Dim sCairs As String = Me.ReportResults.Columns(iField).ColumnName
				rowToSetOutOfSync(sCairs & "_CAIRS") = rowToSetOutOfSync(sCairs) 'for offline database, I don't want to show the copied from fields
			Next
			rowToSetOutOfSync(recordStateName) = CInt(DTO.Table.SwitchSyncProject.SwitchSyncRecordState.Out_Of_Sync)
			rowToSetOutOfSync(processingStateName) = 0 'NoChange
		End Sub
	End Class

End Class

' Describes two set-management views. ConfiguredSetDevice pairs each set with one chosen button
' and that button's directory line, line properties, pickup-group membership and billed
' assignment. GetFields lists the columns: first the named key columns, then every remaining
' column of the line properties, set and line tables. CreateViewSelectQueryText writes the
' matching SQL, and ViewFields caches the column list for ViewFieldItem. FnPrimaryRecordField
' names NumberPlanListingGUID as the primary record column. Both classes report SetManagement as
' their action class.
Option Strict On
Option Explicit On
option Infer Off

Imports Unique.CoreBase.Root
Imports Unique.Utilities
Imports System.Text
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Schema
Namespace Schema
	Partial Class View
		Partial Public Class ConfiguredSetDevice
			Implements IClsDatabaseView
			Implements IClsDataDefinition
            Implements IClsPrimaryRecord
#Region "Meta Properties"
			''' <summary>
			''' Tags the view with a single SetManagement action class; ConfiguredSetButton below
			''' returns the same single entry.
			''' </summary>
			Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
				Dim props As New MetaSchemaProperties

				props.ActionClass.Add("SetManagement")

				Return props
			End Function
#End Region

#Region "DB Fields with sort order"
            ''' <summary>
            ''' Collects the columns in a fixed order: explicit key columns first, then the two
            ''' renamed GUIDs, then three sweeps over whole tables. Each sweep only adds a field
            ''' whose PermName is not yet present, so the first field to claim a name keeps it.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim sch_SetMain As New SetMain
                Dim sch_DirectoryLine As New DirectoryLine
                Dim sch_DirectoryLineProperties As New DirectoryLineProperties
                Dim sch_CallPickUpGroupMember As New CallPickUpGroupMember
                Dim DBFields As New DBFieldCollection
                With sch_SetMain
                    'Primary key fields
                    DBFields.Add(.Fld(SetMain.Fields.GUID))
                    DBFields.Add(.Fld(SetMain.Fields.SiteGUID))
                    DBFields.Add(.Fld(SetMain.Fields.SwitchGUID))
                    DBFields.Add(.Fld(SetMain.Fields.OrganizationGUID))
                    DBFields.Add(.Fld(SetMain.Fields.SubscriberGUID))
                    DBFields.Add(.Fld(SetMain.Fields.SetTemplateGUID))
                    DBFields.Add(.Fld(SetMain.Fields.SetTypeGUID))
                    DBFields.Add(.Fld(SetMain.Fields.Set_Name_In_Switch))
                    DBFields.Add(.Fld(SetMain.Fields.Primary_Number_Button))
                End With
                ' The NumberPlanListingGUID added here is the column that FnPrimaryRecordField
                ' names.
                With sch_DirectoryLine
                    DBFields.Add(.Fld(DirectoryLine.Fields.NumberPlanListingGUID))
                End With
                With sch_SetMain
                    DBFields.Add(.Fld(SetMain.Fields.PortGUID))
                    DBFields.Add(.Fld(SetMain.Fields.EmergencyResponseLocationGUID))
                End With
                With sch_DirectoryLine
                    DBFields.Add(.Fld(DirectoryLine.Fields.Active_Or_Suspended))
                End With
                With sch_SetMain
                    DBFields.Add(.Fld(SetMain.Fields.FeatureKeyMapGUID))
                End With
                With sch_CallPickUpGroupMember
                    DBFields.Add(.Fld(CallPickUpGroupMember.Fields.CallPickUpGroupGUID))
                End With
                With sch_DirectoryLineProperties
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.ClassOfServiceGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.COSNameGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.ClassOfRestrictionGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.CORNameGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.LineClassCodeGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.ClassOfServiceDataGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.ClassOfRestrictionDataGUID))
                    DBFields.Add(.Fld(DirectoryLineProperties.Fields.DataLineClassCodeGUID))
                End With
                ' The directory line's own GUID, under the name the client reads (Fields.DirectoryLineGUID);
                ' the loop below skips the line's GUID because SetMain's GUID already holds that name.
                DBFields.AddWithoutRelationship(sch_DirectoryLine.Fld(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString)
                ' The set's billed assignment (a set has at most one: SetMainGUID is unique there).
                Dim sch_BilledAssignmentSetMainAssoc As New BilledAssignmentSetMainAssoc
                DBFields.AddWithoutRelationship(sch_BilledAssignmentSetMainAssoc.DBFieldItem(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID), Fields.BilledAssgn_GUID.ToString)
                ' The sweeps run line properties, then set, then line. A name found in more than
                ' one of these tables and not listed above is therefore taken from the line
                ' properties table, and the line table only contributes names that neither earlier
                ' table has.
                For Each fld As DBField In sch_DirectoryLineProperties.DBFields
                    If DBFields.Contains(fld.PermName) Then
                        'primary key fields already added
                    Else
                        DBFields.Add(fld)
                    End If
                Next

                For Each fld As DBField In sch_SetMain.DBFields
                    If DBFields.Contains(fld.PermName) Then
                        'primary key fields already added
                    Else
                        DBFields.Add(fld)
                    End If
                Next
                For Each fld As DBField In sch_DirectoryLine.DBFields
                    If DBFields.Contains(fld.PermName) Then
                        'primary key fields already added
                    Else
                        DBFields.Add(fld)
                    End If
                Next

                Return DBFields

            End Function
#End Region

#Region "CreateViewSelectQueryText"
            ''' <summary>
            ''' Writes the view's SQL. For each set, OUTER APPLY picks one button of type 0: the
            ''' set's Primary_Number_Button if it is not null, otherwise the lowest button number
            ''' among its type-0 buttons. For example, type-0 buttons 3 and 5 with no primary button
            ''' give 3, and with primary button 5 they give 5. Joining back to the button table on
            ''' set, type 0 and that number fetches the button row, whose GUID then leads to its
            ''' directory line, line properties and pickup-group member.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim tblV As New View.ConfiguredSetDevice.ViewSchema

                    Dim sql As New System.Text.StringBuilder(1024)
                    sql.Append(CreateSelectClause(ViewFields, databaseType))
                    ' The placeholders are filled in order: {0} is the set table, {1} to {11} form
                    ' the subquery, {12} to {18} the join back to the button table, and {19} to
                    ' {27} the three later joins; the two literal 0 values fill {10} and {16}. The
                    ' subquery names its chosen number with the bare button-number column name,
                    ' which is what pb.{17} reads. A set with no type-0 buttons still appears with
                    ' null button columns, because OUTER APPLY keeps it when the grouped subquery
                    ' returns no row.
                    sql.Append(String.Format(vbNewLine & "       FROM {0}" & _
                    vbNewLine & "       OUTER APPLY " & _
                    vbNewLine & "              (" & _
                    vbNewLine & "              SELECT {1}, CASE WHEN {2} IS NULL THEN MIN({3}) " & _
                    vbNewLine & "                    ELSE {4} END AS {5} " & _
                    vbNewLine & "                    FROM {6} " & _
                    vbNewLine & "              WHERE {7} = {8} AND {9} = {10} " & _
                    vbNewLine & "              GROUP BY {11}" & _
                    vbNewLine & "              ) pb " & _
                    vbNewLine & "       LEFT OUTER JOIN {12} " & _
                    vbNewLine & "            ON pb.{13} = {14} " & _
                    vbNewLine & "                AND {15} = {16} " & _
                    vbNewLine & "                AND pb.{17} = {18} " & _
                    vbNewLine & "       LEFT OUTER JOIN {19} ON {20} = {21} " & _
                    vbNewLine & "       LEFT OUTER JOIN {22} ON {23} = {24} " & _
                    vbNewLine & "       LEFT OUTER JOIN {25} ON {26} = {27}" & _
                    vbNewLine, tblV.SetMain.TableOrViewName, _
                                      tblV.SetButton.FnSetGUID(True), tblV.SetMain.FnPrimaryNumberButton(True), _
                                      tblV.SetButton.FnButtonNumber(True), tblV.SetMain.FnPrimaryNumberButton(True), _
                                      tblV.SetButton.FnButtonNumber(False), tblV.SetButton.TableOrViewName, _
                                      tblV.SetButton.FnSetGUID(True), tblV.SetMain.FnGUID(True), _
                                      tblV.SetButton.FnButtonType(True), 0, tblV.SetButton.FnSetGUID(True), _
                                      tblV.SetButton.TableOrViewName, tblV.SetButton.FnSetGUID(False), _
                                      tblV.SetButton.FnSetGUID(True), tblV.SetButton.FnButtonType(True), _
                                      0, tblV.SetButton.FnButtonNumber(False), tblV.SetButton.FnButtonNumber(True), _
                                      tblV.DirectoryLine.TableOrViewName, tblV.SetButton.FnGUID(True), _
                                      tblV.DirectoryLine.FnSetButtonGUID(True), tblV.DirectoryLineProperties.TableOrViewName, _
                                      tblV.DirectoryLine.FnDirLinePropsGUID(True), tblV.DirectoryLineProperties.FnGUID(True), _
                                      tblV.CallPickUpGroupMember.TableOrViewName, tblV.SetButton.FnGUID(True), _
                                      tblV.CallPickUpGroupMember.FnSetButtonGUID(True)))
                    ' The billed assignment is joined on the set's GUID alone and appended after
                    ' the fixed text, so it follows the other joins. It is requested as a left
                    ' outer join, so a set without one keeps its row.
                    Dim billedAssoc As New BilledAssignmentSetMainAssoc
                    sql.Append(Utilities.ADOMod.SQLLeftOuterJoin(tblV.SetMain.TableOrViewName, tblV.SetMain.FnGUID(False), billedAssoc.TableName, billedAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID)))
                    Return sql.ToString
                End Get
            End Property
#End Region

#Region "Fn"
            ''' <summary>
            ''' Gives a view column's name: the enum member's text, or with includeViewName that
            ''' text after a fixed prefix. For example, Fn(Fields.NumberPlanListingGUID, True) gives
            ''' ConfiguredSetDevice.NumberPlanListingGUID.
            ''' </summary>
            Public Overloads ReadOnly Property Fn(ByVal whichField As View.ConfiguredSetDevice.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "ConfiguredSetDevice." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Builds the column list on the first call and keeps it in m_DbFields, so later calls
            ''' under either interface return that same collection.
            ''' </summary>
            Public Overridable Overloads ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Finds one column by the enum member's name, filling the cache through ViewFields
            ''' first if it is still empty.
            ''' </summary>
            Public Overridable Overloads ReadOnly Property ViewFieldItem(ByVal whichField As View.ConfiguredSetDevice.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Returns the bare NumberPlanListingGUID name, without the view prefix, as the column
            ''' that identifies the primary record.
            ''' </summary>
            Public Overloads ReadOnly Property FnPrimaryRecordField As String Implements IClsPrimaryRecord.FnPrimaryRecordField
                Get
                    Return Fn(ConfiguredSetDevice.Fields.NumberPlanListingGUID, False)
                End Get
            End Property
#End Region
		End Class
		Partial Public Class ConfiguredSetButton
			Implements IClsDatabaseView
			Implements IClsDataDefinition
#Region "Meta Properties"
			Public Function GetMetaProperties() As MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
				Dim props As New MetaSchemaProperties

				props.ActionClass.Add("SetManagement")

				Return props
			End Function
#End Region
		End Class
	End Class
End Namespace

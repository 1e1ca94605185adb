' Builds the column list for a sync table that mirrors a configured set button view twice, once
' under the view's own names and once with "_CAIRS" appended, after five sync bookkeeping columns.
' DBFields builds the collection on first use through GetFields and caches it in m_DbFields, and
' DBFieldItem, Fn, SQLJoin and CreateIndexes all read through that cache. GetFields also ties the
' relationship filters of several key columns to the SiteGUID and SwitchGUID columns. GetChanges
' reports renamed and dropped columns for both copies and pulls the user field renames from
' SetMain. The constraint builders key the DataSet table by TableName, add one unique constraint
' on GUID and one non-unique index.
Imports System.Data.SqlClient
Imports Unique.Utilities

Imports System.ComponentModel

Namespace Schema

    Partial Public Class ConfiguredSetDataSync
        Implements IClsDatabaseSchema
        Implements Unique.Utilities.IClsDataDefinition
        Implements IClsChangedSchema

#Region "MetaProperties"

        ''' <summary>
        ''' Tags the table with the SetManagement action class only. Unlike FeaturePackageFeatures,
        ''' it lists nothing in FieldsNeededBySync.
        ''' </summary>
        Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oRet As New Unique.Meta.DBSchema.MetaSchemaProperties
            oRet.ActionClass.Add("SetManagement")

            Return oRet
        End Function
#End Region

#Region "Changed Fields"
        ''' <summary>
        ''' Returns the schema change list for this table. Entries come in plain and _CAIRS pairs
        ''' because GetFields creates every view column twice, so a rename or drop has to be
        ''' reported for both copies. Entries built with two names pair an old column name with a
        ''' new one, and entries built with one name carry only the column.
        ''' </summary>
        Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim oChanges As New System.Collections.Generic.List(Of Utility.ChangeSchemaItem)
            With oChanges
                .Add(New Utility.ChangeSchemaItem("Organization_GUID", #9/3/2009#))
                .Add(New Utility.ChangeSchemaItem("Organization_GUID_CAIRS", #9/3/2009#))

                .Add(New Utility.ChangeSchemaItem("Display_Name", "Public_Display_Name", #12/17/2009#))
                .Add(New Utility.ChangeSchemaItem("Display_Name_CAIRS", "Public_Display_Name_CAIRS", #12/17/2009#))

                .Add(New Utility.ChangeSchemaItem("PendingScripts", #2/24/2010#))
                .Add(New Utility.ChangeSchemaItem("PendingScripts_CAIRS", #2/24/2010#))

                .Add(New Utility.ChangeSchemaItem("Set_Status", #3/30/2010#))
                .Add(New Utility.ChangeSchemaItem("Set_Status_CAIRS", #3/30/2010#))

                .Add(New Utility.ChangeSchemaItem("Official", #4/29/2010#))
                .Add(New Utility.ChangeSchemaItem("Official_CAIRS", #4/29/2010#))

                .Add(New Utility.ChangeSchemaItem("PrimaryDirectoryLineListing", "PrimaryDirectoryLineListingGUID", #6/21/2010#))

                .Add(New Utility.ChangeSchemaItem("PrimaryDirectoryLineListing_CAIRS", "PrimaryDirectoryLineListingGUID_CAIRS", #6/21/2010#))

                .Add(New Utility.ChangeSchemaItem("LTID", #1/18/2011#))
                .Add(New Utility.ChangeSchemaItem("LTID_CAIRS", #1/18/2011#))

                .Add(New Utility.ChangeSchemaItem("User_Misc_1", "Set_Misc_1", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_1_CAIRS", "Set_Misc_1_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_2", "Set_Misc_2", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_2_CAIRS", "Set_Misc_2_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_3", "Set_Misc_3", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_3_CAIRS", "Set_Misc_3_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_4", "Set_Misc_4", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_4_CAIRS", "Set_Misc_4_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_5", "Set_Misc_5", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_5_CAIRS", "Set_Misc_5_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_6", "Set_Misc_6", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_6_CAIRS", "Set_Misc_6_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_7", "Set_Misc_7", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_7_CAIRS", "Set_Misc_7_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_8", "Set_Misc_8", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_8_CAIRS", "Set_Misc_8_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_9", "Set_Misc_9", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_9_CAIRS", "Set_Misc_9_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_10", "Set_Misc_10", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_10_CAIRS", "Set_Misc_10_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_11", "Set_Misc_11", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_11_CAIRS", "Set_Misc_11_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_12", "Set_Misc_12", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_12_CAIRS", "Set_Misc_12_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_13", "Set_Misc_13", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_13_CAIRS", "Set_Misc_13_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_14", "Set_Misc_14", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_14_CAIRS", "Set_Misc_14_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_15", "Set_Misc_15", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_15_CAIRS", "Set_Misc_15_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_16", "Set_Misc_16", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_16_CAIRS", "Set_Misc_16_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_17", "Set_Misc_17", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_17_CAIRS", "Set_Misc_17_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_18", "Set_Misc_18", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_18_CAIRS", "Set_Misc_18_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_19", "Set_Misc_19", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_19_CAIRS", "Set_Misc_19_CAIRS", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_20", "Set_Misc_20", #2/25/2011#))
                .Add(New Utility.ChangeSchemaItem("User_Misc_20_CAIRS", "Set_Misc_20_CAIRS", #2/25/2011#))

            End With


            'also need to add the user misc fields from setmain...they were renamed ...so I need to add to changed fields here...
            Dim oSet As New SetMain
            ' Copies only the SetMain changes whose old name starts with "User_". Each one is
            ' added unchanged, then added again as a RenamedField with _CAIRS appended to both
            ' names. For example, an entry renaming User_A to B also yields User_A_CAIRS renamed
            ' to B_CAIRS. All other SetMain changes are ignored.
            For Each cset In oSet.GetChanges
                If cset.OldFieldName.StartsWith("User_") Then
                    oChanges.Add(cset)
                    oChanges.Add(Utility.ChangeSchemaItem.RenamedField(cset.OldFieldName & "_CAIRS", cset.NewFieldName & "_CAIRS", #2/24/2011#))
                End If
            Next
            ' Reports both copies of BillingAccountGUID as deleted fields, keeping the
            ' plain/_CAIRS pairing.
            oChanges.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID", New Date(2011, 11, 8)))
            oChanges.Add(Utility.ChangeSchemaItem.DeletedField("BillingAccountGUID_CAIRS", New Date(2011, 11, 8)))
            Return oChanges
        End Function
#End Region

#Region "Fields - Overridable To Customize"

        ''' <summary>
        ''' This name is the key for the DataSet table in the constraint and index builders and the
        ''' prefix Fn adds when asked to qualify a column.
        ''' </summary>
        ReadOnly Property TableName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property
        ''' <summary>
        ''' Rebuilds the whole collection and stores it in m_DbFields before returning it. The six
        ''' schema instances exist only so their Fn can be called, which lets the override steps
        ''' below find columns by the names those schemas give.
        ''' </summary>
        Private Function GetFields() As Unique.Utilities.DBFieldCollection
            m_DbFields = New Unique.Utilities.DBFieldCollection

            Dim cOMMONS As New SetMain
            Dim cOMMONBTN As New SetButton
            Dim cOMMONL As New DirectoryLine
            Dim cOMMONLP As New DirectoryLineProperties
            Dim cpug As New CallPickUpGroupMember
            Dim icmg As New IntercomGroupMember

            With m_DbFields
                ' Adds the five sync bookkeeping columns first. Only GUID gets a NewGuid default,
                ' and the two state columns are bytes whose dropdowns come from SwitchSyncProject
                ' enums.
                .Add(New DBField(Me.TableName, SwitchSyncCommonFields.GUID.ToString, True, GetType(Guid), 0, DbFieldDefault.NewGuid))
                .Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.SyncProjectGUID.ToString, True, GetType(System.Guid)))
                .Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.Processing_State.ToString, True, GetType(Byte), 0, DbFieldDefault.CurrentState_Or_Default, , , , , , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SyncRecordProcessingState))))
                .Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.Record_State.ToString, True, GetType(Byte), 0, , , , , , , New DBField.DropdownManagerClass(GetType(DTO.Table.SwitchSyncProject.SwitchSyncRecordState))))
                .Add(New Unique.Utilities.DBField(Me.TableName, SwitchSyncCommonFields.Status.ToString, False, GetType(String)))

                ' Turns every view column except PendingScripts into two columns with the same
                ' type, relationship, description, dropdown and relation filter. One keeps the
                ' view's name and the other has _CAIRS appended.
                Dim oV As New View.ConfiguredSetButtonDetails
                For Each [oF] As DBField In oV.ViewFields
                    If [oF].PermName = SetMain.Fields.PendingScripts.ToString Then
                        'not utilized, it is a dynamic join.
                        Continue For
                    End If
                    ' Non-string columns keep 0, and so do string columns with no positive
                    ' MaxLength. Any string with a positive length is widened to 255, so a view
                    ' column of length 40 becomes 255 here.
                    Dim iMaxLen = 0
                    If [oF].DataType Is GetType(String) Then
                        If [oF].MaxLength > 0 Then
                            iMaxLen = 255           'single value from, have to still allow multi-values
                        End If
                    End If
                    .Add(New DBField(Me.TableName, [oF].NameInView, False, [oF].DataType, iMaxLen, , [oF].Relationship, , , [oF].FieldDescription, , [oF].DropdownManager, [oF].CustomDropDown, [oF].SchemaRelateFilter))
                    ' The _CAIRS copy repeats every setting of the plain column and differs only
                    ' in its name.
                    .Add(New DBField(Me.TableName, [oF].NameInView & "_CAIRS", False, [oF].DataType, iMaxLen, , [oF].Relationship, , , [oF].FieldDescription, , [oF].DropdownManager, [oF].CustomDropDown, [oF].SchemaRelateFilter))
                Next

                'iterate over fields and override the schemarelatefilter to refine the filter - site only related to where the record was configured...
                Dim ftypes As New Unique.Utilities.DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.InFields, cOMMONS.Fn(SetMain.Fields.SiteGUID))
                ' Filters the choices for SwitchGUID by the SiteGUID column. These lookups find
                ' the view-derived columns by the names SetMain and the other schemas report, so
                ' they depend on the view exposing columns under those same names. Only the plain
                ' copies are changed, and the _CAIRS copies keep the filter copied from the view.
                .Item(cOMMONS.Fn(SetMain.Fields.SwitchGUID)).SchemaRelateFilter = ftypes

                ' Shares one filter object on SwitchGUID among the set template, set type, feature
                ' key map, class of service, class of restriction, pickup group and intercom group
                ' columns, so each of them is filtered by the switch.
                Dim fSetVals As New Unique.Utilities.DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.InFields, cOMMONS.Fn(SetMain.Fields.SwitchGUID))
                .Item(cOMMONS.Fn(SetMain.Fields.SetTemplateGUID)).SchemaRelateFilter = fSetVals
                .Item(cOMMONS.Fn(SetMain.Fields.SetTypeGUID)).SchemaRelateFilter = fSetVals
                .Item(cOMMONS.Fn(SetMain.Fields.FeatureKeyMapGUID)).SchemaRelateFilter = fSetVals


                .Item(cOMMONLP.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID)).SchemaRelateFilter = fSetVals
                .Item(cOMMONLP.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID)).SchemaRelateFilter = fSetVals

                .Item(cpug.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID)).SchemaRelateFilter = fSetVals
                .Item(icmg.Fn(IntercomGroupMember.Fields.IntercomGroupGUID)).SchemaRelateFilter = fSetVals

                ' Reassigning ftypes leaves SwitchGUID holding the filter object set earlier. The
                ' number plan listing column gets a new relationship to the switch-and-site
                ' condensed number view and a filter on both SiteGUID and SwitchGUID.
                ftypes = New Unique.Utilities.DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.InFields, cOMMONS.Fn(SetMain.Fields.SiteGUID), cOMMONS.Fn(SetMain.Fields.SwitchGUID))
                .Item(cOMMONL.Fn(DirectoryLine.Fields.NumberPlanListingGUID)).Relationship = Schema.View.DirectoryNumberBySwitchAndSiteCondensed.GUIDRelationship
                .Item(cOMMONL.Fn(DirectoryLine.Fields.NumberPlanListingGUID)).SchemaRelateFilter = ftypes

            End With

            Return m_DbFields
        End Function
        ''' <summary>
        ''' Builds the collection once per instance and returns the cached m_DbFields on later
        ''' calls, so changes made to it last for the life of the object.
        ''' </summary>
        Public ReadOnly Property DBFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        'create table constraints
        Public Sub CreateTableConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateTableConstraints


            ' Makes GUID the only unique column. CreateForeignKeyConstraints adds no relations for
            ' this table.
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), _
                                                          New String() {SwitchSyncCommonFields.GUID.ToString})


        End Sub

        'create foreign key constraints
        Public Sub CreateForeignKeyConstraints(dsNew As DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints

        End Sub

        'create indexes
        Public Sub CreateIndexes(dsNew As DataSet) Implements IClsDatabaseSchema.CreateIndexes
            ' The index is non-unique because many rows share one sync project.
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(SwitchSyncCommonFields.SyncProjectGUID)})
        End Sub


#End Region

#Region "Fields - Generated"
        'Default Item is field index
        Default Public ReadOnly Property DBFieldItem(ByVal WhichField As SwitchSyncCommonFields) As DBField
            Get
                ' Looks up the column by the enum member's name, so each SwitchSyncCommonFields
                ' member has to match a column name added in GetFields. The five bookkeeping
                ' columns are added under exactly those names.
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Returns the column's PermName. With IncludeTableInName it returns the table name, a dot
        ''' and the PermName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal WhichField As SwitchSyncCommonFields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                'used to return only the field name with or wo table qualifier.
                Fn = DBFieldItem(WhichField).PermName
                If IncludeTableInName Then Fn = Me.TableName & "." & Fn
            End Get
        End Property

        ''' <summary>
        ''' Value is placed after the operator exactly as passed, so the caller has to supply it already
        ''' formatted for SQL.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As SwitchSyncCommonFields, ByVal [Operator] As String, ByVal Value As String) As String
            'always include table name with a value
            Return Fn(WhichField, True) & [Operator] & Value
        End Function

#End Region

#Region "Description"
        ''' <summary>
        ''' Returns placeholder text rather than a real description.
        ''' </summary>
        ReadOnly Property Description() As String
            Get
                Return "Enter table description"
            End Get
        End Property

#End Region

#Region "VisibleToUser"

        ''' <summary>
        ''' Reports this table as not visible to users.
        ''' </summary>
        ReadOnly Property VisibleToUser() As Boolean
            Get
                Return False
            End Get
        End Property

#End Region

    End Class

End Namespace

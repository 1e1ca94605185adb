' Defines the main number plan table: its 17 columns, required flags, lengths, descriptions and
' dropdowns. DBFields builds the column list once and caches it. Fn and SQLJoin turn Fields
' members into plain or table-qualified names for the constraint, key and index hooks.
' GetMetaProperties attaches four range commands under the NumberPlan.INSERT, UPDATE and DELETE
' keys. GetChanges records a field rename and a removed column. Other tables can link to this
' table through the shared RelateToDialPlanGuid and GUIDRelationship helpers. NumberPlanDataSync
' reads this field list to build its mirrored columns.
Imports Unique.Utilities
Imports Unique.Meta.DBSchema

Namespace Schema

    Partial Public Class NumberPlanMain
        Implements IClsDatabaseSchema, IClsDataDefinition, IClsChangedSchema

        Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim props As New MetaSchemaProperties
            props.ActionClass.Add("Switch")

            ' String.Format gives keys such as "NumberPlan.INSERT.CreateNumberPlanRange". Both
            ' create commands share the INSERT prefix.
            props.CustomCommands.Add(Meta.Custom.CreateNumberPlanRange.GetMetadata(String.Format("{0}.CreateNumberPlanRange", "NumberPlan.INSERT")))
            props.CustomCommands.Add(Meta.Custom.UpdateNumberPlanRange.GetMetadata(String.Format("{0}.UpdateNumberPlanRange", "NumberPlan.UPDATE")))
            props.CustomCommands.Add(Meta.Custom.DeleteNumberPlanRange.GetMetadata(String.Format("{0}.DeleteNumberPlanRange", "NumberPlan.DELETE")))
            props.CustomCommands.Add(Meta.Custom.CreateAlternateNumberPlanRange.GetMetadata(String.Format("{0}.CreateAlternateNumberPlanRange", "NumberPlan.INSERT")))

            Return props
        End Function

        Public Function GetChanges() As List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
            Dim changes As New List(Of Utility.ChangeSchemaItem)
            ' NameOf yields the literal member names, so the rename goes from
            ' "Standard_Directory_Sync_Option" to "Standard_Directory_Link_Option".
            changes.Add(Utility.ChangeSchemaItem.RenamedField(NameOf(OLDNumberPlanMainFields.Standard_Directory_Sync_Option),
                                                              NameOf(NumberPlanMain.Fields.Standard_Directory_Link_Option),
                                                              New DateTime(2020, 2, 12)))

            changes.Add(Utility.ChangeSchemaItem.DeletedField("ConvertRecordNumber",
                                            New Date(2022, 6, 30)))
            Return changes
        End Function
        ''' <summary>
        ''' Keeps the old field name as a symbol so GetChanges can refer to it through NameOf.
        ''' </summary>
        Enum OLDNumberPlanMainFields
            Standard_Directory_Sync_Option
        End Enum

        Public ReadOnly Property TableName() As String Implements IClsDataDefinition.TableOrViewName
            Get
                Return TblName
            End Get
        End Property

        ''' <summary>
        ''' Resolves a field by the enum member's name. Only the first 17 members have a field added
        ''' in GetFields, so DN_Main and the members after it have no matching entry.
        ''' </summary>
        Default ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As DBField
            Get
                Return DBFields(WhichField.ToString)
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property DBFields As DBFieldCollection Implements IClsDataDefinition.DataFields
            Get
                ' Builds the field list on first access and returns the cached collection after
                ' that.
                If m_DbFields Is Nothing Then Me.m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Returns the field's PermName, prefixed with "TableName." when IncludeTableInName is
        ''' True.
        ''' </summary>
        ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim str As String = Me.DBFieldItem(WhichField).PermName

                If IncludeTableInName Then
                    str = Me.TableName & "." & str
                End If
                Return str
            End Get
        End Property

        ''' <summary>
        ''' Concatenates the qualified name, the operator and the value exactly as passed, with no
        ''' spaces or quoting added.
        ''' </summary>
        Public Function SQLJoin(ByVal WhichField As Fields, ByVal [Operator] As String, ByVal Value As String) As String
            Return Me.Fn(WhichField, True) & [Operator] & Value
        End Function

        Private Function GetFields() As DBFieldCollection
            Me.m_DbFields = New DBFieldCollection
            'Is part of the System_Setup_tbl GUID
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.GUID.ToString, True, GetType(System.Guid), , DbFieldDefault.NewGuid))

            ' Required string of at most 80 characters. CreateTableConstraints also makes it
            ' unique.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Number_Plan_Name.ToString, True, GetType(System.String), 80, DbFieldDefault.None, Nothing, Nothing, 0, "Provides the name  of the selected Dialing Plan.", , , , ,))

            'needs dropdown
            Dim dmvDialPlanType = New DBField(Me.TableName, Fields.Number_Plan_Type.ToString, True, GetType(System.Byte), p_fieldDescription:="Provides the Dial Plan Type for the selected Dial Plan.")
            ' The dropdown is set after construction, using a new manager built from the
            ' DialPlanType enum.
            dmvDialPlanType.DropdownManager = NumberPlanMain.DropdownManagerForDialPlanType
            Me.m_DbFields.Add(dmvDialPlanType)

            ' Optional link to a Site row, labelled "Primary Billing Site".
            ' CreateForeignKeyConstraints adds the matching key.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.PrimaryBillingSiteGUID.ToString, False, GetType(System.Guid), p_schemaRelationship:=Site.GUIDRelationship("Primary Billing Site", False), p_fieldDescription:="The site that relates to this number plan for billing purposes."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Dial_Length.ToString, True, GetType(System.Byte), p_fieldDescription:="Field ported over from Cairs-32. Provides the length of recorded numbers identified in call information for the selected Dial Plan."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Country_Code.ToString, True, GetType(System.String), 4, p_fieldDescription:="Provides the telephone Country Codes for each country available."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Area_Code.ToString, False, GetType(System.String), 3, p_fieldDescription:=""))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Directory_Number_Mask.ToString, True, GetType(System.String), 40, p_fieldDescription:="Provides the Directory Number Mask for the selected Dial Plan Number."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.DSN_Exchange.ToString, False, GetType(System.String), 6, p_fieldDescription:="Provides the DSN exchange number for the location selected."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Months_Before_Reuse.ToString, True, GetType(System.Int32), p_fieldDescription:="Provides the Months Before Reuse for Telephone Numbers available for reassignment."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Official.ToString, True, GetType(System.Boolean), p_fieldDescription:="Defines whether the Dial Plan selected  is for Official or for Unofficial use."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Cairs_Prefix.ToString, False, GetType(System.String), 5, p_fieldDescription:="Prefix that needs to be added to the BaseDigits coming back from switch."))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Switch_Prefix.ToString, False, GetType(System.String), 5, p_fieldDescription:="Prefix that needs to be added to the BaseDigits going to switch."))

            ' Passes its description by position in the same argument slot that the
            ' Number_Plan_Name field uses.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Base_Digits.ToString, False, GetType(System.Byte), , , , , , "Number of digits simlar in both Cairs and Switch"))
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Interface_911_Prefix.ToString, False, GetType(System.String), 5, p_fieldDescription:="Prefix that needs to be added to 911 Interface, for sites where the number length in Cairs is shorter than their 911 system."))

            ' Required Byte with no default, whose dropdown comes from the
            ' StandardDirectorySyncOption enum. That enum still carries the pre-rename wording.
            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Link_Option.ToString, True, GetType(System.Byte),, DbFieldDefault.NoDefault,,,,
                                          "Determines if this number plan will sync with Standard Directory.",
                                          p_dropdownClass:=DropdownManagerForStandardDirectorySyncOption))

            Me.m_DbFields.Add(New DBField(Me.TableName, Fields.Standard_Directory_Prefix.ToString, False, GetType(System.String), 10, DbFieldDefault.None, Nothing, Nothing, 0,
               "Prefix that needs to be added to beginning of Standard Directory records that are generated for number plan listings.  The prefix is necessary when there are duplicate numbers from other number plans.  Standard Directory records must be fully qualified because duplicates are not allowed."))

            Return Me.m_DbFields
        End Function

        ''' <summary>
        ''' Uses Rule.None for both rules, so changes to a Site row are not carried through to
        ''' number plans here.
        ''' </summary>
        Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
            'relate primary billing site to Site GUID
            Site.RelateToSiteGuid(dsNew, Me.TableName, Me.Fn(Fields.PrimaryBillingSiteGUID, False), System.Data.Rule.None, System.Data.Rule.None)
        End Sub

        ''' <summary>
        ''' Both unique constraints go on the DataSet table, so a duplicate GUID or a duplicate plan
        ''' name is rejected there.
        ''' </summary>
        Public Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
            'add contraint for unique id
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.GUID, False))
            'unique number plan name
            ADOMod.CreateUNIQUEConstraint(dsNew.Tables(Me.TableName), Me.Fn(Fields.Number_Plan_Name, False))

        End Sub

        ''' <summary>
        ''' Non-unique indexes on the type and billing-site columns, which many plans may share.
        ''' </summary>
        Public Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
            'create new indexes
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.Number_Plan_Type, False))
            ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), Me.Fn(Fields.PrimaryBillingSiteGUID, False))

        End Sub

        ''' <summary>
        ''' Adds a foreign key from the caller's field to this table's GUID. deleteRule defaults to
        ''' None, and Rule.Cascade is passed as the final argument.
        ''' </summary>
        Friend Shared Sub RelateToDialPlanGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_DialPlanGuidFieldToRelate As String, Optional ByVal deleteRule As System.Data.Rule = System.Data.Rule.None)
            ' The instance is created only to read TableName and the GUID field name.
            Dim psmwTable = New NumberPlanMain
            'do not make this 'parent' because of circular reference issues where SwitchSetup and NumberPlanMain are both trying to cascade at same time

            ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, psmwTable.TableName, p_DialPlanGuidFieldToRelate, psmwTable.Fn(Fields.GUID, False), deleteRule, "", System.Data.Rule.Cascade)
        End Sub
        ''' <summary>
        ''' Builds the relationship on the GUID key and carries Number_Plan_Name as the column to
        ''' show.
        ''' </summary>
        Friend Shared Function GUIDRelationship() As DBField.SchemaRelationship
            Dim psmwTable = New NumberPlanMain
            Return New DBField.SchemaRelationship(psmwTable, Fields.GUID.ToString, {Fields.Number_Plan_Name.ToString}) 'Primary key we need the name so we rename it (AS) "Number_Plan_Name" in the view
        End Function


        ''' <summary>
        ''' Marks this table as visible to users, unlike the sync table.
        ''' </summary>
        Public ReadOnly Property VisibleToUser() As Boolean
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property Description() As String
            Get
                Return "Provides detailed information regarding the Number Plan incl. - identification, conversion data from cairs32, country codes, DSN exchange, reuse interim times, and other identifying information."
            End Get
        End Property


        ''' <summary>
        ''' Returns a new manager on each call rather than a shared instance.
        ''' </summary>
        Public Shared Function DropdownManagerForDialPlanType() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.NumberPlanMain.DialPlanType))
        End Function


        Public Shared Function DropdownManagerForStandardDirectorySyncOption() As DBField.DropdownManagerClass
            Return New DBField.DropdownManagerClass(GetType(DTO.Table.NumberPlanMain.StandardDirectorySyncOption))
        End Function

        ''' <summary>
        ''' Members from GUID to Standard_Directory_Prefix match the columns GetFields adds, in the
        ''' same order. DN_Main and the members after it have no column there.
        ''' </summary>
        Public Enum Fields
            GUID
            Number_Plan_Name
            Number_Plan_Type
            PrimaryBillingSiteGUID
            Dial_Length
            Country_Code
            Area_Code
            Directory_Number_Mask
            DSN_Exchange
            Months_Before_Reuse
            Official
            Cairs_Prefix
            Switch_Prefix
            Base_Digits
            Interface_911_Prefix
            Standard_Directory_Link_Option
            Standard_Directory_Prefix
            DN_Main
            NumberPlanName
            TypeGUID
            Name
            NumberLabel
            NumberPlanTypeID
        End Enum
    End Class

End Namespace

' Describes the call-record table to the schema framework. It supplies the columns with their
' computed SQL formulas, a clustered index and unique key, foreign keys, secondary indexes, a
' change log of columns and report metadata. GetFields builds the column list once, m_DbFields
' caches it and DBFields serves it to GetMetaProperties and DBFieldItem. Fn turns each Fields enum
' member into its column name, so member name and column name are the same string.
' CreateTableConstraints, CreateForeignKeyConstraints and CreateIndexes each look up the table in
' the passed DataSet by TableName, so that table must already be present when they run.
Imports Unique.Utilities

Namespace Schema
Partial Public Class CallRecord
    Implements IClsDatabaseSchema
    Implements Unique.Utilities.IClsDataDefinition
    Implements IClsChangedSchema
    ''' <summary>
    ''' Builds the report metadata. It registers "ActiveCalls" as an action class, forbids adding or
    ''' deleting records from a report, allows raw collections and fills CanEditFields with one
    ''' entry per column. AddCannotEditFields reads DBFields, so calling this method can be what
    ''' first builds the column list.
    ''' </summary>
    Public Overridable Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
        Dim clsTmp As New Unique.Meta.DBSchema.MetaSchemaProperties
        With clsTmp.ActionClass
            .Add("ActiveCalls")
        End With
        clsTmp.AllowNewFromReport = False
        clsTmp.AllowDeleteFromReport = False
        clsTmp.AllowRawCollection = True

        AddCannotEditFields(clsTmp.CanEditFields)
        Return clsTmp
    End Function

    ''' <summary>
    ''' Maps every column's PermName to False in the given dictionary, so no call-record column is
    ''' marked editable. Dictionary.Add throws if the key already exists. Calling this twice on the
    ''' same dictionary raises an exception, and so do two columns that share a PermName.
    ''' </summary>
    Private Sub AddCannotEditFields(cannotEditFields As Dictionary(Of String, Boolean))
        Dim clsTmp As New CallRecord
        For Each field In DBFields
            cannotEditFields.Add(field.PermName, False)
        Next
    End Sub


    ''' <summary>
    ''' Returns the schema change entries for this table. There is one entry naming
    ''' Import_Project_GUID with only a date, one entry pairing the old name "Number" with the
    ''' Extension column, and three entries built by DeletedField. Each entry carries its own
    ''' effective date.
    ''' </summary>
    Public Function GetChanges() As System.Collections.Generic.List(Of Utility.ChangeSchemaItem) Implements IClsChangedSchema.GetChanges
        Dim changes As New List(Of Utility.ChangeSchemaItem)
        changes.Add(New Utility.ChangeSchemaItem("Import_Project_GUID", #7/19/2010#))
        ' The old name is written as a literal, but the new name comes from Fields.Extension.
        ' Renaming the Extension enum member therefore also changes the target name of this entry.
        changes.Add(New Utility.ChangeSchemaItem("Number", Fields.Extension.ToString, #5/4/2011#))
        changes.Add(Utility.ChangeSchemaItem.DeletedField("AuthCode_Updated", #8/1/2011#))
        changes.Add(Utility.ChangeSchemaItem.DeletedField("Archive_Group_GUID", #8/1/2011#))
        changes.Add(Utility.ChangeSchemaItem.DeletedField("BillingPeriodGUID", #11/2/2016#))
        Return changes
    End Function


    ''' <summary>
    ''' Returns TblName, the name used for every DataSet lookup, qualified column name and foreign
    ''' key in this class.
    ''' </summary>
    Public Overridable ReadOnly Property TableName As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName
        Get
            Return TblName
        End Get
    End Property

    ''' <summary>
    ''' Cache for the column list. It stays Nothing until DBFields first reads it and then holds the
    ''' collection that GetFields built.
    ''' </summary>
    Private m_DbFields As Unique.Utilities.DBFieldCollection
    ''' <summary>
    ''' Creates a new collection on each call, stores it in m_DbFields and returns it. DBFields
    ''' calls it only while the cache is empty, so an existing instance keeps its first list. The
    ''' third constructor argument is True only for GUID, Call_Date, Extension, Call_Type, Cost and
    ''' Duration, and the last argument is the column's description text.
    ''' </summary>
    Private Function GetFields() As Unique.Utilities.DBFieldCollection
        'Note:  we should never use an auto-incrementing field as a key to any table
        '       since there are times when the record may be deleted and re-entered
        '       which could potentially cause the ID numbers to change, making the
        '       keys invalid or inaccurate
        m_DbFields = New Unique.Utilities.DBFieldCollection

        'Normally we need to create new records locally and have them sync with the 
        'server.  This is done with the GUID special key
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.GUID.ToString, True,
            GetType(System.Guid), , DbFieldDefault.NewID, , , , Nothing))

        ' BACGUID, BASGUID, OrgGUID, SiteGUID and SwitchGUID, together with BilledHistoryGUID,
        ' SubscriberGUID and BillingRunGUID further down, are the columns that
        ' CreateForeignKeyConstraints links to parent tables. Several of them also key the cost
        ' indexes.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.BACGUID.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the Billing Account Code."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.BASGUID.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the BilledAssignment with the current Call charge."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.OrgGUID.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the Organization associated with the Billing Account Code."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SiteGUID.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the Site associated with the Billing Account Code."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SwitchGUID.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the Switch associated with the Billing Account Code."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Call_Date.ToString, True,
            GetType(System.DateTime),,,,,, "Provides the Date and Time of the Call Record selected."))

        ' The numbers after the type are column sizes. Extension and Auth_Code take 16 characters,
        ' Called_Number 24, and Country, State and City 25 each, so longer imported values will
        ' not fit these columns.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Extension.ToString, True,
            GetType(System.String), 16,,,,, "Provides the Extension associated with the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Commercial_Number.ToString, False,
            GetType(System.String), 40,,,,, "If imported from a commercial number in Vendor Invoice Import, then this is the original commercial number."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Call_Type.ToString, True,
            GetType(System.String), 255,,,,, "Provides the Call Type for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Auth_Code.ToString, False,
            GetType(System.String), 16,,,,, "Provides the Auth Code for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Country.ToString, False,
            GetType(System.String), 25,,,,, "Provides the Country for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.State.ToString, False,
            GetType(System.String), 25,,,,, "Provides the State for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.City.ToString, False,
            GetType(System.String), 25,,,,, "Provides the City for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Called_Number.ToString, False,
            GetType(System.String), 24,,,,, "Provides the Called Number for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Trunk.ToString, False,
            GetType(System.String), 255,,,,, "Provides the Trunk used for the Call Record selected."))

        ' Cost is Decimal and Duration is Double. Duration is the only input to the Call_Duration
        ' and Minutes formulas, which multiply it by 60 to get the seconds those columns describe.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Cost.ToString, True,
            GetType(System.Decimal),,,,,, "Provides the Cost for the Call Record selected."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Duration.ToString, True,
            GetType(System.Double),,,,,, "Provides the Duration for the Call Record selected."))

        ' A non-null BilledHistoryGUID is what the IsBilled formula below reports as billed.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.BilledHistoryGUID.ToString, False,
            GetType(System.Guid)))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Extension_Updated.ToString, False,
            GetType(System.Boolean)))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Foreign_Currency.ToString, False,
            GetType(System.Decimal)))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Cell_Phone_Imported.ToString, False,
                                                    GetType(System.Boolean),,,,,,
                                                    "Identifies whether this record obtained from vendor media import for cell phone."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.VendorMediaImportProjectGUID.ToString, False,
                    GetType(System.Guid),,,,,, "Identifies the Vendor Media Import Project."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.VendorMediaImportPrjFileGUID.ToString, False,
                    GetType(System.Guid),,,,,, "Identifies the Vendor Media Import Project File."))

        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.VendorMediaImportPrjGroupGUID.ToString, False,
                    GetType(System.Guid),,,,,, "Identifies the Vendor Media Import Project Group."))

        Dim calculatedField As New Unique.Utilities.DBField(Me.TableName,
            Fields.Call_Duration.ToString, False, GetType(Integer),,,,,, "Provides the Duration for the Call Record selected in Seconds.")
        ' Computed as Duration times 60, rounded to a whole number and converted to int. A
        ' Duration of 2.5 gives 150, and 2.508 gives round(150.48) = 150.
        calculatedField.Formula = String.Format("(CONVERT([int],round([{0}]*(60),(0)),(0)))", Fn(Fields.Duration))
        m_DbFields.Add(calculatedField)

        ' Shows the same rounded seconds as whole minutes, a colon and two-digit seconds.
        Dim CalculatedMinutes As New Unique.Utilities.DBField(Me.TableName,
            Fields.Minutes.ToString, False, GetType(String), 1,,,,, "Provides the Duration for the Call Record selected as text showing in a time format.")
        ' For 150 seconds, 150/60 is 2 by integer division, and STR pads that to ten characters
        ' with leading spaces. 150%60 = 30 gives "30", so the value is "         2:30". For 61
        ' seconds the minutes part is 1, and right('0'+'1',2) gives "01" for the seconds.
        CalculatedMinutes.Formula = String.Format("((str(CONVERT([int],round([{0}]*(60),(0)),0)/(60))+':')+right('0'+CONVERT([nvarchar](2),CONVERT([int],round([{1}]*(60),(0)),0)%(60),0),(2)))", Fn(Fields.Duration), Fn(Fields.Duration))
        m_DbFields.Add(CalculatedMinutes)

        Dim yearMonth As New Unique.Utilities.DBField(Me.TableName,
                       Fields.Year_Month.ToString, False, GetType(String), 1,,,,, "Provides the YYYY-MM format for the Call Date of the record.")
        ' Formats Call_Date as a four-digit year, a hyphen and a zero-padded month. Month 3
        ' becomes right('03',2) = "03", and month 11 becomes right('011',2) = "11".
        yearMonth.Formula = String.Format("((CONVERT([char](4),datepart(year,[{0}]),0)+'-')+right('0'+rtrim(datepart(month,[{1}])),(2)))", Fn(Fields.Call_Date), Fn(Fields.Call_Date))
        m_DbFields.Add(yearMonth)

        Dim IsBilledField As New Unique.Utilities.DBField(TableName, Fields.IsBilled.ToString, False, GetType(Boolean),,,,,, "Identifies whether this record has been billed.")
        ' Converts BilledHistoryGUID to text and measures its length. A GUID string is 36
        ' characters, so 36 - 35 = 1 converts to bit true. A null GUID makes LEN null, ISNULL
        ' substitutes 35, and 35 - 35 = 0 gives false.
        IsBilledField.Formula = String.Format("(CONVERT([bit],isnull(len(CONVERT([varchar](36),[{0}],0)),(35))-(35),0)) ", Fn(Fields.BilledHistoryGUID))
        m_DbFields.Add(IsBilledField)

        Dim DateCalled As New Unique.Utilities.DBField(TableName, Fields.Date_Called.ToString, False, GetType(Date),,,,,, "Ripped time part from Call Date.")
        ' DATEDIFF counts whole days from day 0 to Call_Date, and DATEADD adds that count back to
        ' day 0. The result is midnight of the call's day, with the time removed.
        DateCalled.Formula = String.Format("(dateadd(day,(0),datediff(day,(0),[{0}])))", Fn(Fields.Call_Date))
        m_DbFields.Add(DateCalled)

        ' Is_Priced is a stored Boolean with no formula, unlike IsBilled. It is the leading key of
        ' the PriceSync_Include index.
        m_DbFields.Add(New Unique.Utilities.DBField(TableName, Fields.Is_Priced.ToString, False, GetType(Boolean),,,,,, "Determines whether or not a call has been priced."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.SubscriberGUID.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the SubscriberD associated with the Call Record"))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.BillingRunGUID.ToString, False,
            GetType(System.Guid),,,,,, "Relates to the billing run that this call record is billed in when using Dynamic Billing."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.CustomerCodeGUID.ToString, False,
            GetType(System.Guid),,,,,, "Relates to the customer code that is associated with the Number in the Billed Assignment record."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.CallReasonGuid.ToString, False,
            GetType(System.Guid),,,,,, "Identifies the reason of the call, by which calls are archived."))
        ' Attempts, CallSeq, ModeName and DurationGeneratesAction are plain stored columns.
        ' DurationGeneratesAction is described in seconds, whereas Duration is scaled by 60 in the
        ' formulas above.
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.Attempts.ToString, False, GetType(Integer),,,,,, "The number of attempts of the call."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.CallSeq.ToString, False, GetType(Integer),,,,,, "The sequence number of the call among calls of the same time."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.ModeName.ToString, False, GetType(String), 50,,,,, "The name of the mode of the call."))
        m_DbFields.Add(New Unique.Utilities.DBField(Me.TableName, Fields.DurationGeneratesAction.ToString, False, GetType(Integer),,,,,, "The duration of the call, in seconds, that generates an action."))

        Return m_DbFields
    End Function

    ''' <summary>
    ''' Builds the column list on first access and returns the same cached collection after that.
    ''' DBFieldItem, AddCannotEditFields and the interface's DataFields member all read the columns
    ''' through this property.
    ''' </summary>
    Public ReadOnly Property DBFields As Unique.Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields
        Get
            If m_DbFields Is Nothing Then m_DbFields = GetFields()
            Return m_DbFields
        End Get
    End Property

    ''' <summary>
    ''' Names the file group that CreateTableConstraints gives to the clustered Call_Date index. A
    ''' derived class can override it to place that index elsewhere.
    ''' </summary>
    Public Overridable ReadOnly Property FileGroup() As String
        Get
            Return "Calls"
        End Get
    End Property

    ''' <summary>
    ''' Sets the physical ordering and key of the table. A clustered, non-unique index on Call_Date
    ''' stores rows in call-date order, so date-range reads are contiguous. Because that index
    ''' allows duplicate dates, the unique constraint on GUID is what keeps each record's sync key
    ''' unique.
    ''' </summary>
    Sub CreateTableConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateTableConstraints
        Dim bais As New ADOMod.BuildIndexArgs
        bais.Table = dsNew.Tables(Me.TableName)

        bais.SetFieldsToIndex(New String() {Fn(Fields.Call_Date)})
        bais.ClusterOption = ADOMod.ClusterType.Clustered
        bais.FileGroup = FileGroup

        ADOMod.CreateIndexNonUnique(bais)

        Dim constraintInfo = New ADOMod.BuildConstraintArgs
        constraintInfo.Table = dsNew.Tables(Me.TableName)
        constraintInfo.SetFieldsToIndex(New String() {Fn(Fields.GUID)})
        ' GUID has to be non-clustered because Call_Date already holds the table's single
        ' clustered index.
        constraintInfo.ClusteringOption = ADOMod.ClusterType.NonClustered

        ADOMod.CreateUNIQUEConstraint(constraintInfo)
    End Sub

    ''' <summary>
    ''' Links each reference column to its parent table through that parent's helper. Every call
    ''' passes Rule.SetNull followed by Rule.None, except the Site link, which passes None for both.
    ''' Changing these rules changes what happens to call records when a parent row changes.
    ''' </summary>
    Public Sub CreateForeignKeyConstraints(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateForeignKeyConstraints
        BillingAccount.RelateToBillingAccount(dsNew, TableName, Fn(Fields.BACGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
        BilledAssignment.RelateToBilledAssignmentGUID(dsNew, TableName, Fn(Fields.BASGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
        OrgData.RelateToOrganizationGUID(dsNew, Me.TableName, Fn(Fields.OrgGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
        Site.RelateToSiteGuid(dsNew, Me.TableName, Fn(Fields.SiteGUID), System.Data.Rule.None, System.Data.Rule.None)
        [Switch].RelateToGroupGUID(dsNew, Me.TableName, Fn(Fields.SwitchGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
        BilledHistory.RelateToBilledHistoryGUID(dsNew, Me.TableName, Fn(Fields.BilledHistoryGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
        SubscriberMain.RelateToSubscriberMainGuid(dsNew, TableName, Fn(Fields.SubscriberGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
        BillingPeriodRun.RelateToGUID(dsNew, Me.TableName, Fn(Fields.BillingRunGUID), System.Data.Rule.SetNull, System.Data.Rule.None)
    End Sub

    ''' <summary>
    ''' Adds the secondary indexes. Nine of them key on a single grouping column and INCLUDE Cost
    ''' and Duration: extension, site, organization, account code, assignment, switch, subscriber,
    ''' called number and call day. Totals of cost and duration per group can then be read from the
    ''' index without touching table rows.
    ''' </summary>
    Sub CreateIndexes(ByVal dsNew As System.Data.DataSet) Implements IClsDatabaseSchema.CreateIndexes
        Dim BillHistoryIndex As New ADOMod.BuildIndexArgs
        BillHistoryIndex.Table = dsNew.Tables(Me.TableName)

        ' Lookups by BilledHistoryGUID, including tests for null, can return the included listing
        ' columns from this index alone. Those columns include the computed Minutes column.
        BillHistoryIndex.SetFieldsToIndex(New String() {Fn(Fields.BilledHistoryGUID)})
        BillHistoryIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.OrgGUID), Fn(Fields.SiteGUID), Fn(Fields.Call_Type),
                                                                         Fn(Fields.Cost), Fn(Fields.Extension),
                                                                         Fn(Fields.Duration), Fn(Fields.Call_Date),
                                                                         Fn(Fields.State), Fn(Fields.City), Fn(Fields.Minutes), Fn(Fields.Called_Number)})
        ADOMod.CreateIndexNonUnique(BillHistoryIndex)

        'Call Pattern Setup - Cost by Extension
        Dim silverCostExtIndex As New ADOMod.BuildIndexArgs
        silverCostExtIndex.Table = dsNew.Tables(Me.TableName)
        silverCostExtIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostExtIndex.SetFieldsToIndex(New String() {Fn(Fields.Extension)})
        silverCostExtIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(CallRecord.Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostExtIndex)

        'Call Pattern Setup - Cost by Site
        Dim silverCostSiteIndex As New ADOMod.BuildIndexArgs
        silverCostSiteIndex.Table = dsNew.Tables(Me.TableName)
        silverCostSiteIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostSiteIndex.SetFieldsToIndex(New String() {Fn(Fields.SiteGUID)})
        silverCostSiteIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostSiteIndex)

        'Call Pattern Setup - Cost by OrgGUID
        Dim silverCostOrgGUIDIndex As New ADOMod.BuildIndexArgs
        silverCostOrgGUIDIndex.Table = dsNew.Tables(Me.TableName)
        silverCostOrgGUIDIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostOrgGUIDIndex.SetFieldsToIndex(New String() {Fn(Fields.OrgGUID)})
        silverCostOrgGUIDIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostOrgGUIDIndex)

        'Call Pattern Setup - Cost By BACGUID
        Dim silverCostBACGUIDIndex As New ADOMod.BuildIndexArgs
        silverCostBACGUIDIndex.Table = dsNew.Tables(Me.TableName)
        silverCostBACGUIDIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostBACGUIDIndex.SetFieldsToIndex(New String() {Fn(Fields.BACGUID)})
        silverCostBACGUIDIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostBACGUIDIndex)

        'Call Pattern Setup - Cost By BASGUID
        Dim silverCostBASGUIDIndex As New ADOMod.BuildIndexArgs
        silverCostBASGUIDIndex.Table = dsNew.Tables(Me.TableName)
        silverCostBASGUIDIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostBASGUIDIndex.SetFieldsToIndex(New String() {Fn(Fields.BASGUID)})
        silverCostBASGUIDIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostBASGUIDIndex)

        'Call Pattern Setup - Cost by Switch
        Dim silverCostSwitchIndex As New ADOMod.BuildIndexArgs
        silverCostSwitchIndex.Table = dsNew.Tables(Me.TableName)
        silverCostSwitchIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostSwitchIndex.SetFieldsToIndex(New String() {Fn(Fields.SwitchGUID)})
        silverCostSwitchIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostSwitchIndex)

        'Call Pattern Setup - Cost By Subscriber
        Dim silverCostSubscriberIndex As New ADOMod.BuildIndexArgs
        silverCostSubscriberIndex.Table = dsNew.Tables(Me.TableName)
        silverCostSubscriberIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        silverCostSubscriberIndex.SetFieldsToIndex(New String() {Fn(Fields.SubscriberGUID)})
        silverCostSubscriberIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(silverCostSubscriberIndex)

        Dim calledNumberIndex As New ADOMod.BuildIndexArgs
        calledNumberIndex.Table = dsNew.Tables(Me.TableName)
        calledNumberIndex.ClusterOption = ADOMod.ClusterType.Non_Clustered

        calledNumberIndex.SetFieldsToIndex(New String() {Fn(Fields.Called_Number)})
        calledNumberIndex.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Cost), Fn(Fields.Duration)})
        ADOMod.CreateIndexNonUnique(calledNumberIndex)

        ' The three vendor-media-import references each get a single-column index through the
        ' short overload, which takes a table and a column array.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.VendorMediaImportProjectGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.VendorMediaImportPrjFileGUID)})
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.VendorMediaImportPrjGroupGUID)})

        ' Index for cell sync summary operation
        Dim syncSummaryIndexArg As New ADOMod.BuildIndexArgs
        ' This index and PriceSync_Include set CustomIndexName, so their names are the fixed
        ' strings given here.
        syncSummaryIndexArg.CustomIndexName = "SyncSummary_Include"
        syncSummaryIndexArg.Table = dsNew.Tables(Me.TableName)
        ' Key order matters here. A seek can match Extension_Updated alone or together with
        ' Auth_Code, but it can use Cell_Phone_Imported only after both leading columns are
        ' matched.
        syncSummaryIndexArg.SetFieldsToIndex(New String() {Fn(Fields.Extension_Updated), Fn(Fields.Auth_Code), Fn(Fields.Cell_Phone_Imported)})
        syncSummaryIndexArg.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.Extension), Fn(Fields.Date_Called), Fn(Fields.BACGUID), Fn(Fields.OrgGUID)})
        ADOMod.CreateIndexNonUnique(syncSummaryIndexArg)

        ' Index for cell price synchronization
        Dim priceSyncIndexArg As New ADOMod.BuildIndexArgs
        priceSyncIndexArg.CustomIndexName = "PriceSync_Include"
        priceSyncIndexArg.Table = dsNew.Tables(Me.TableName)
        ' Is_Priced leads the key, so rows can be found by their priced flag first.
        ' BilledHistoryGUID and Cost then narrow the match, and the included GUID identifies each
        ' row.
        priceSyncIndexArg.SetFieldsToIndex(New String() {Fn(Fields.Is_Priced), Fn(Fields.BilledHistoryGUID), Fn(Fields.Cost)})
        priceSyncIndexArg.SetAdditionalIncludeFieldsInIndex(New String() {Fn(Fields.GUID)})
        ADOMod.CreateIndexNonUnique(priceSyncIndexArg)

        ' Year_Month gets its own index, so filters and groupings on the computed month string can
        ' seek instead of evaluating the formula for every row.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(CallRecord.Fields.Year_Month)})

        Dim indexArgs As New ADOMod.BuildIndexArgs
        indexArgs.Table = dsNew.Tables(Me.TableName)
        indexArgs.ClusterOption = ADOMod.ClusterType.Non_Clustered

        ' Date_Called is the time-stripped day, so per-day totals of Cost and Duration come from
        ' this index in day order.
        indexArgs.SetFieldsToIndex(New String() {Fn(CallRecord.Fields.Date_Called)})
        indexArgs.SetAdditionalIncludeFieldsInIndex(New String() {Fn(CallRecord.Fields.Cost), Fn(CallRecord.Fields.Duration)})
        ADOMod.CreateIndexNonUnique(indexArgs)

        ' The widest index has nine key columns ending with GUID and eight included columns. It
        ' sets FieldsToIndex directly instead of calling SetFieldsToIndex. GUID is unique, so
        ' every key value is distinct even though the index is created non-unique.
        ADOMod.CreateIndexNonUnique(New ADOMod.BuildIndexArgs() With {
                                .Table = dsNew.Tables(TableName),
                                .ClusterOption = ADOMod.ClusterType.Non_Clustered,
                                .FieldsToIndex = {Fn(Fields.BilledHistoryGUID), Fn(Fields.OrgGUID), Fn(Fields.SiteGUID), Fn(Fields.Call_Type),
                                             Fn(Fields.Call_Date), Fn(Fields.Extension), Fn(Fields.BACGUID), Fn(Fields.SubscriberGUID), Fn(Fields.GUID)},
                                    .AdditionalIncludeFieldsInIndex = {Fn(Fields.Auth_Code), Fn(Fields.Country), Fn(Fields.State), Fn(Fields.City),
                            Fn(Fields.Called_Number), Fn(Fields.Cost), Fn(Fields.Duration), Fn(Fields.Foreign_Currency)}
                        })
        ' Single-column index on BillingRunGUID, the column that CreateForeignKeyConstraints links
        ' to BillingPeriodRun.
        ADOMod.CreateIndexNonUnique(dsNew.Tables(Me.TableName), New String() {Fn(Fields.BillingRunGUID)})
    End Sub

    ''' <summary>
    ''' Default property: record(Fields.Cost) returns the DBField named "Cost" from DBFields. Only
    ''' members added in GetFields have a definition here.
    ''' </summary>
    Default Public ReadOnly Property DBFieldItem(ByVal WhichField As Fields) As Unique.Utilities.DBField
        Get
            Return Me.DBFields(WhichField.ToString)
        End Get
    End Property

    ''' <summary>
    ''' Converts a Fields member to its column name, optionally prefixed with the table name and a
    ''' dot. Fn(Fields.Cost) is "Cost", and Fn(Fields.Cost, True) is TableName &amp; ".Cost". No
    ''' brackets or quoting are added.
    ''' </summary>
    Public Overloads ReadOnly Property Fn(ByVal WhichField As Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
        Get
            Dim strTmpName As String = WhichField.ToString
            If IncludeTableInName Then strTmpName = Me.TableName & "." & strTmpName
            Return strTmpName
        End Get
    End Property

    ''' <summary>
    ''' Lets another table declare a foreign key to CallRecord.GUID. A new CallRecord instance
    ''' supplies the table and key column names, and the caller's column becomes the child side. The
    ''' delete rule must be given, the update rule defaults to Cascade, and the empty string is
    ''' passed to CreateForeignKey as is.
    ''' </summary>
    Friend Shared Sub RelateToCallRecordGuid(ByVal p_dsNew As System.Data.DataSet, ByVal p_TableToRelate As String, ByVal p_MediaImpTmepColMapToRelate As String,
                                             ByVal DeleteRule As System.Data.Rule,
                                             Optional ByVal UpdateRule As System.Data.Rule = System.Data.Rule.Cascade)

        Dim tablePayment As New CallRecord()

        ADOMod.CreateForeignKey(p_dsNew, p_TableToRelate, tablePayment.TableName, p_MediaImpTmepColMapToRelate, tablePayment.Fn(CallRecord.Fields.GUID), DeleteRule, "", UpdateRule)

    End Sub

    ''' <summary>
    ''' Builds a condition by plain concatenation. SQLJoin(Fields.Extension, "=", "'100'") gives
    ''' TableName &amp; ".Extension='100'". No spaces, quoting or escaping are added, so Value must
    ''' already be a valid SQL literal or column reference.
    ''' </summary>
    Public Function SQLJoin(ByVal WhichField As Fields, [Operator] As String, Value As String) As String
        Return Me.Fn(WhichField, True) & [Operator] & Value
    End Function

    Public ReadOnly Property VisibleToUser() As Boolean
        Get
            Return True
        End Get
    End Property

    Public Overridable ReadOnly Property Description() As String
        Get
            Return "Identifies the Billing Account Code and provides detail information regarding the Call Record - Date and Time, Extension, Call Type, Auth Code, State or Country, City , Called Number, Trunk, Cost, Duration, and Billed Information."
        End Get
    End Property
    ''' <summary>
    ''' Member names serve as column names: Fn, DBFieldItem and GetFields all call ToString on a
    ''' member. Renaming one therefore renames the column in every definition, index and key built
    ''' here. Existing databases learn of renames only through entries like those in GetChanges.
    ''' </summary>
    Public Enum Fields
        Extension
        GUID
        BACGUID
        BASGUID
        OrgGUID
        SiteGUID
        SwitchGUID
        Call_Date
        Commercial_Number
        Call_Type
        Auth_Code
        Country
        State
        City
        Called_Number
        Trunk
        Cost
        Duration
        BilledHistoryGUID
        Extension_Updated
        Foreign_Currency
        Cell_Phone_Imported
        VendorMediaImportProjectGUID
        VendorMediaImportPrjFileGUID
        VendorMediaImportPrjGroupGUID
        Call_Duration
        Minutes
        Year_Month
        IsBilled
        Date_Called
        Is_Priced
        SubscriberGUID
        BillingRunGUID
        CustomerCodeGUID
        TIME_DISPATCHED
        PHONE
        TYPE
        BillingAccountGUID
        OrganizationGUID
        TelephoneExtension
        CallType
        Foreign_Currency_Cost
        Reimbursable
        ChargeSummaryGUID
        TotalCallCharge
        ChargeType
        BillingResource
        CallChargeOrigin
        BilledDialledNumber
        UTCDateTime
        ConvertedUsing
        Bill
        OriginalVendorMediaImportFileGUID
        CallTypeRef
        UseDateTime
        EndTime
        ChargeableDuration
        DialedDigits
        OperatingStationTollTicketNumberGUID
        DirectoryCallRecordGUID
        EmergencyEventGUID
        RecordType
        CallTypeRecord_Object_GUID
        CallRecordSubData_Object_GUID
        BillingHistGuid
        RecordId
        CallDuration
        CallCostWithTax
        StartDate
        CallingNumberCBC
        CalledNumberCBC
        CallDurationFormatted
        ''' <summary>Names the CallRecordList column (the bill's Billed_Date) the 018 call export sorts on.</summary>
        CallBilledDate
        ''' <summary>The reason of the call, by which 018 CallRecordArchive counts, archives and deletes calls (its CallTypeArray).</summary>
        CallReasonGuid
        ''' <summary>The attempts, sequence, mode and action-generating duration of a call, which 018 ArchivedCalls lists and sums.</summary>
        Attempts
        CallSeq
        ModeName
        DurationGeneratesAction
    End Enum
End Class
End Namespace

' Defines several database views inside the partial View schema class. Each view describes its
' output columns as a DBFieldCollection that is built on first use and cached in m_DbFields, and
' each produces the SELECT text that creates the view. ViewFields fills that cache, and
' ViewFieldItem and the view-qualified Fn overloads read through it by the enum member's name, so
' field lookups and the generated select list share one collection per instance.
' CreateViewSelectQueryText puts that select list ahead of a FROM clause whose joins use other
' schema classes' table, view and column names. Some views also report the views they draw on
' through DependentViews, and they tag themselves with action class names through
' GetMetaProperties.
Imports System.Text

Imports Unique.Cairs.APIBase
Imports Unique.Utilities
Imports Unique.CoreBase.Root.DAOCore

Namespace Schema

Partial Public Class View

#Region "CAIRS 4 Specific"

#Region "Subscriber and Related Views"

#Region "SubscriberUnofficialDetail"

    Partial Public Class SubscriberUnofficialDetail
        Implements IClsDatabaseView, Utilities.IClsDataDefinition, IClsDependentViews

        ''' <summary>
        ''' Fields within the view.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Fills the per-instance cache through ViewFields on first use, so a field lookup
                ' made before any query text is built still works; later calls reuse the same
                ' collection.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                ' The lookup key is the enum member's name as text, so each Fields member asked
                ' for must match a key stored in the collection.
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Both the data-definition and the database-view contracts get their name from
        ''' ViewNameShared, so the two never report different names for one view.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared()
            End Get
        End Property

        ''' <summary>
        ''' Builds a new list of fresh view instances on every call, so a caller can change the
        ''' returned list without affecting later calls.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim tmpList As New List(Of IClsDatabaseView)
            tmpList.Add(New BillingAccountCurrentStatus)
            tmpList.Add(New AccountBalanceUnofficialComplete)
            tmpList.Add(New AccountByBuildingAndRoom)
            tmpList.Add(New BillingAccountUnofficialByNumber)
            Return tmpList
        End Function

    End Class
#End Region

#Region "SubscriberAccountCurrentView"
    ''' <summary>
    ''' Usefor Billed Assignment Sets view which shows accounts linked to the billed assignment and the current status of the account.
    ''' </summary>
    Partial Public Class SubscriberAccountCurrentView
        Implements IClsDatabaseView, Utilities.IClsDataDefinition, IClsDependentViews

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Returns a new properties object on each call, tagged with the two action class names
        ''' Subscribers and BillingAccount.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim tmpOut As New Meta.DBSchema.MetaSchemaProperties()
            tmpOut.ActionClass.Add("Subscribers")
            tmpOut.ActionClass.Add("BillingAccount")
            Return tmpOut
        End Function

        ''' <summary>
        ''' Builds the column list from other schema classes' field definitions plus two computed
        ''' columns. ViewFields calls this once per instance and caches the result, so everything
        ''' here, including the dropdown copy below, runs only on the first field access.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim tmpAddressType As New AddressType
            Dim tmpAddress As New Address
            Dim tmpBillingAccount As New BillingAccount
            Dim tmpNumberPlanListing As New NumberPlanListing
            Dim tmpSubscriberMain As New SubscriberMain
            Dim tmpSwitchClassOfService As New SwitchClassOfService
            Dim tmpBillingAccountStatusByMostRecentDateApplied As New BillingAccountStatusByMostRecentDateApplied()
            ' Applied to the status view instance before that instance's Status field is read
            ' below for its dropdown setup.
            Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {tmpBillingAccountStatusByMostRecentDateApplied})

            Dim tmpDBFieldCollection As New DBFieldCollection()
            With tmpDBFieldCollection
                ' These source fields are added without an alias. Only the three entries given a
                ' Fn alias carry names from this view's Fields enum, and those are the only names
                ' ViewFieldItem can ask for.
                .Add(tmpSubscriberMain(SubscriberMain.Fields.GUID))
                .Add(tmpSubscriberMain(SubscriberMain.Fields.First_Name))
                .Add(tmpSubscriberMain(SubscriberMain.Fields.Last_Name))
                .Add(tmpSubscriberMain(SubscriberMain.Fields.Middle_Name))
                .Add(tmpBillingAccount.DBFieldItem(BillingAccount.Fields.Account_Number))
                .Add(tmpAddress(Address.Fields.Street))
                .Add(tmpAddress(Address.Fields.City))
                .Add(tmpAddress(Address.Fields.State_Province))
                .Add(tmpAddress(Address.Fields.Zip_Postal))
                .Add(tmpAddress(Address.Fields.Country_Region))
                .Add(tmpAddressType(AddressType.Fields.Address_Type))
                .Add(tmpBillingAccount.DBFieldItem(BillingAccount.Fields.Allow_Call_Charges))
                .Add(tmpNumberPlanListing(NumberPlanListing.Fields.Directory_Number))
                ' The account's creation date is exposed under the alias Open_Date.
                .Add(tmpBillingAccount.DBFieldItem(BillingAccount.Fields.Created_Date), Fn(Fields.Open_Date))
                ' Close_Date has no source table (empty table name) and is the CASE expression
                ' from GetCloseDateExpression. It is typed as DateTime so consumers treat the
                ' computed value as a date.
                .Add(New DBField(System.String.Empty, GetCloseDateExpression(), Fn(Fields.Close_Date), GetType(DateTime)))
                .Add(tmpSwitchClassOfService(SwitchClassOfService.Fields.Class_Of_Service))
                ' The status view is left-outer-joined in the query, so an account with no status
                ' row would give NULL here; ISNULL turns that into 0. For example, an account with
                ' no status history reports Current_Status 0, while one whose most recent status
                ' is 2 reports 2. The column is typed as Byte.
                Dim tmpStatusIfLeaveNullWithoutZero As New DBField(System.String.Empty, $"ISNULL({tmpBillingAccountStatusByMostRecentDateApplied.Fn(BillingAccountStatusByMostRecentDateApplied.Fields.Status, True)},0)", Fn(Fields.Current_Status), GetType(Byte))
                ' Copies the dropdown setup from the source Status field, so the computed column
                ' offers the same value choices as the column it wraps.
                tmpStatusIfLeaveNullWithoutZero.DropdownManager = tmpBillingAccountStatusByMostRecentDateApplied.ViewFieldItem(BillingAccountStatusByMostRecentDateApplied.Fields.Status).DropdownManager
                .Add(tmpStatusIfLeaveNullWithoutZero)
            End With
            Return tmpDBFieldCollection
        End Function

        ''' <summary>
        ''' Produces a SQL expression over the left-joined status view: when the most recent status
        ''' equals 2 it returns that status's Date_Applied, and for any other value it returns NULL.
        ''' An account with no status row also yields NULL, because comparing NULL with 2 is not
        ''' true in SQL. CByte(2) concatenates as the text 2.
        ''' </summary>
        Private Function GetCloseDateExpression() As String
            Dim tmpStatusView As New BillingAccountStatusByMostRecentDateApplied()
            ' CASE WHEN BillingAccountStatusByMostRecentDateApplied.[Status] = 2 THEN BillingAccountStatusByMostRecentDateApplied.Date_Applied ELSE NULL END
            Return "CASE WHEN (" & tmpStatusView.Fn(BillingAccountStatusByMostRecentDateApplied.Fields.Status, True) & "=" & CByte(2) & ") THEN " & tmpStatusView.Fn(BillingAccountStatusByMostRecentDateApplied.Fields.Date_Applied, True) & " ELSE NULL END"
        End Function

        'This will return a select statement that will work regardless of the database type
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' These schema objects only supply table, view and column names for the join
                ' clauses below.
                Dim tmpAddressType As New AddressType
                Dim tmpAddress As New Address
                Dim tmpBilledAssignmentAccountByMostRecentBilling As New BilledAssignmentAccountByMostRecentBilling()
                Dim tmpBilledAssignmentSetMainAssoc As New BilledAssignmentSetMainAssoc
                Dim tmpBillingAccount As New BillingAccount
                Dim tmpBillingAccountSubscriberAssoc As New BillingAccountSubscriberAssoc
                Dim tmpDirectoryLine As New DirectoryLine
                Dim tmpDirectoryLineProperties As New DirectoryLineProperties
                Dim tmpNumberPlanListing As New NumberPlanListing
                Dim tmpSetButton As New SetButton
                Dim tmpSetMain As New SetMain
                Dim tmpSubscriberMain As New SubscriberMain()
                Dim tmpSwitchClassOfService As New SwitchClassOfService
                Dim tmpBillingAccountStatusByMostRecentDateApplied As New BillingAccountStatusByMostRecentDateApplied()

                Dim tmpStringBuilder As New System.Text.StringBuilder(1024)

                ' The select list is generated from the cached ViewFields, so the columns and
                ' computed expressions defined in GetFields are exactly what the view selects.
                tmpStringBuilder.Append(CreateSelectClause(ViewFields, databaseType))
                tmpStringBuilder.Append(FROM)
                ' The first four joins run from subscriber to its account link, to the account, to
                ' its billing address and to the address type. Because they are inner joins, a
                ' subscriber appears only when every link exists, and once per matching account.
                ' Only this first call passes True in the fifth argument, as does the first join
                ' in SubscriberNotesView.
                tmpStringBuilder.Append(SQLInnerJoin(tmpSubscriberMain.TableName, tmpSubscriberMain.Fn(SubscriberMain.Fields.GUID), tmpBillingAccountSubscriberAssoc.TableName, tmpBillingAccountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.SubscriberGUID), True, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpBillingAccountSubscriberAssoc.TableName, tmpBillingAccountSubscriberAssoc.Fn(BillingAccountSubscriberAssoc.Fields.BillingAccountGUID), tmpBillingAccount.TableName, tmpBillingAccount.Fn(BillingAccount.Fields.GUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpBillingAccount.TableName, tmpBillingAccount.Fn(BillingAccount.Fields.BillingAddressGUID), tmpAddress.TableName, tmpAddress.Fn(Address.Fields.GUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpAddress.TableName, tmpAddress.Fn(Address.Fields.Address_Type), tmpAddressType.TableName, tmpAddressType.Fn(AddressType.Fields.GUID), False, Nothing, False))

                ' Each join's ON side names a table brought in by an earlier join, so the order
                ' matters: moving a join above the one that introduces its left-hand table would
                ' reference a table not yet in the FROM clause. From the account, the chain
                ' continues through the billed-assignment view to the set, its buttons and its
                ' directory lines.
                tmpStringBuilder.Append(SQLInnerJoin(tmpBillingAccount.TableName, tmpBillingAccount.Fn(BillingAccount.Fields.GUID), tmpBilledAssignmentAccountByMostRecentBilling.ViewName, tmpBilledAssignmentAccountByMostRecentBilling.Fn(BilledAssignmentAccountByMostRecentBilling.Fields.BillingAccountGUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpBilledAssignmentAccountByMostRecentBilling.ViewName, tmpBilledAssignmentAccountByMostRecentBilling.Fn(BilledAssignmentAccountByMostRecentBilling.Fields.BilledAssignmentGUID), tmpBilledAssignmentSetMainAssoc.TableName, tmpBilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.BilledAssignmentGUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpBilledAssignmentSetMainAssoc.TableName, tmpBilledAssignmentSetMainAssoc.Fn(BilledAssignmentSetMainAssoc.Fields.SetMainGUID), tmpSetMain.TableName, tmpSetMain.Fn(SetMain.Fields.GUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpSetMain.TableName, tmpSetMain.Fn(SetMain.Fields.GUID), tmpSetButton.TableName, tmpSetButton.Fn(SetButton.Fields.SetGUID), False, Nothing, False))
                ' Joining set buttons and then directory lines can multiply rows: an account gets
                ' one row per directory line under any button of its set, each carrying that
                ' line's Directory_Number.
                tmpStringBuilder.Append(SQLInnerJoin(tmpSetButton.TableName, tmpSetButton.Fn(SetButton.Fields.GUID), tmpDirectoryLine.TableName, tmpDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpDirectoryLine.TableName, tmpDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), tmpNumberPlanListing.TableName, tmpNumberPlanListing.Fn(NumberPlanListing.Fields.GUID), False, Nothing, False))
                tmpStringBuilder.Append(SQLInnerJoin(tmpDirectoryLine.TableName, tmpDirectoryLine.Fn(DirectoryLine.Fields.DirLinePropsGUID), tmpDirectoryLineProperties.TableName, tmpDirectoryLineProperties.Fn(DirectoryLineProperties.Fields.GUID), False, Nothing, False))
                ' These two left outer joins keep rows that have no class of service or no status
                ' row; those columns then come back NULL, which is why Current_Status is wrapped
                ' in ISNULL and why Close_Date falls to NULL.
                tmpStringBuilder.Append(SQLLeftOuterJoin(tmpDirectoryLineProperties.TableName, tmpDirectoryLineProperties.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID), tmpSwitchClassOfService.TableName, tmpSwitchClassOfService.Fn(SwitchClassOfService.Fields.GUID), False, Nothing))
                tmpStringBuilder.Append(SQLLeftOuterJoin(tmpBillingAccount.TableName, tmpBillingAccount.Fn(BillingAccount.Fields.GUID), tmpBillingAccountStatusByMostRecentDateApplied.ViewName, tmpBillingAccountStatusByMostRecentDateApplied.Fn(BillingAccountStatusByMostRecentDateApplied.Fields.GUID), False, Nothing))

                Return tmpStringBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare enum name, or, with includeViewName, the name behind a fixed prefix;
        ''' for example, Fn(Fields.Close_Date, True) gives SubscriberAccountCurrentView.Close_Date.
        ''' The prefix is literal text and is not read from ViewName.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "SubscriberAccountCurrentView." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the field collection on first use and caches it in m_DbFields; every later call
        ''' on this instance, including those from ViewFieldItem and CreateViewSelectQueryText,
        ''' returns that same collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fields within the view.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared()
            End Get
        End Property

        ''' <summary>
        ''' Lists the two views this view's query joins by ViewName, as new instances in a new list
        ''' on each call.
        ''' </summary>
        Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
            Dim tmpList As New List(Of IClsDatabaseView)
            tmpList.Add(New BillingAccountStatusByMostRecentDateApplied())
            tmpList.Add(New BilledAssignmentAccountByMostRecentBilling())
            Return tmpList
        End Function

        ''' <summary>
        ''' Only the aliased Open_Date and the two computed columns are named here; every other
        ''' column is added without an alias from this enum.
        ''' </summary>
        Public Enum Fields
            Open_Date
            Close_Date
            Current_Status
        End Enum
    End Class
#End Region

#Region "SubscriberNotesView"
    Partial Public Class SubscriberNotesView
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Tagged with the single action class Subscribers, in a new object on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim tmpOut As New Meta.DBSchema.MetaSchemaProperties()
            tmpOut.ActionClass.Add("Subscribers")
            Return tmpOut
        End Function

        ''' <summary>
        ''' Every column is taken from a ViewSchema instance and given an alias from this view's
        ''' Fields enum, so each Fields member has a matching entry for ViewFieldItem.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim tmpViewSchema As New ViewSchema()
            Dim tmpDBFieldCollection As New DBFieldCollection()
            With tmpDBFieldCollection
                .Add(tmpViewSchema.SubscriberMain(SubscriberMain.Fields.GUID), Fn(Fields.GUID))
                .Add(tmpViewSchema.SubscriberMain(SubscriberMain.Fields.First_Name), Fn(Fields.First_Name))
                .Add(tmpViewSchema.SubscriberMain(SubscriberMain.Fields.Last_Name), Fn(Fields.Last_Name))
                ' Note text, subject, author and date come from the subscriber notes table. The
                ' category name comes from the left-joined category table and can therefore be
                ' NULL.
                .Add(tmpViewSchema.SubscriberNotes(Note.Fields.NoteText), Fn(Fields.Note_Text))
                .Add(tmpViewSchema.SubscriberNotes(Note.Fields.Subject), Fn(Fields.Note_Subject))
                .Add(tmpViewSchema.SubscriberNoteCategory(NoteCategory.Fields.CategoryName), Fn(Fields.Note_Category))
                .Add(tmpViewSchema.SubscriberNotes(Note.Fields.AuthorName), Fn(Fields.Note_Created_By))
                .Add(tmpViewSchema.SubscriberNotes(Note.Fields.NoteDate), Fn(Fields.Note_Creation_Date))
                ' Site comes from the left-joined site table, so a subscriber without a matching
                ' site still appears, with Site NULL.
                .Add(tmpViewSchema.Site(Site.Fields.Site), Fn(Fields.Site))
                .Add(tmpViewSchema.SubscriberMain(SubscriberMain.Fields.SiteGUID), Fn(Fields.SiteGUID))
                .Add(tmpViewSchema.SubscriberMain(SubscriberMain.Fields.Disabled), Fn(Fields.Disabled))
            End With
            Return tmpDBFieldCollection
        End Function

        'This will return a select statement that will work regardless of the database type
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim tmpStringBuilder As New System.Text.StringBuilder(1024)
                tmpStringBuilder.Append(CreateSelectClause(ViewFields, databaseType))
                tmpStringBuilder.Append(FROM)
                Dim tmpViewSchema As New ViewSchema
                ' DAOSqlJoin is given the same StringBuilder, and its joins appear in the text
                ' returned at the end, so the join calls must come after the FROM append.
                Dim joinBuilder As New DAOSqlJoin(tmpStringBuilder)
                ' This is an inner join on the note's RelatedRecordGUID. A subscriber with no
                ' notes is left out, and one with three notes yields three rows, each repeating
                ' the subscriber columns.
                joinBuilder.AddInnerJoin(tmpViewSchema.SubscriberMain.TableName, tmpViewSchema.SubscriberMain.Fn(SubscriberMain.Fields.GUID),
                                         tmpViewSchema.SubscriberNotes.TableName, tmpViewSchema.SubscriberNotes.Fn(Note.Fields.RelatedRecordGUID), True, Nothing, False)
                ' This left outer join keeps notes that have no category, with Note_Category NULL.
                joinBuilder.AddLeftOuterJoin(tmpViewSchema.SubscriberNotes.TableName, tmpViewSchema.SubscriberNotes.Fn(Note.Fields.CategoryGUID),
                                         tmpViewSchema.SubscriberNoteCategory.TableName, tmpViewSchema.SubscriberNoteCategory.Fn(NoteCategory.Fields.GUID), False, Nothing, False)
                joinBuilder.AddLeftOuterJoin(tmpViewSchema.SubscriberMain.TableName, tmpViewSchema.SubscriberMain.Fn(SubscriberMain.Fields.SiteGUID),
                                         tmpViewSchema.Site.TableName, tmpViewSchema.Site.Fn(Site.Fields.GUID), False, Nothing, False)

                Return tmpStringBuilder.ToString
            End Get
        End Property

        ''' <summary>
        ''' Returns the bare enum name, or the name behind the fixed text SubscriberNotesView. when
        ''' includeViewName is True; for example, Note_Text or SubscriberNotesView.Note_Text.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return "SubscriberNotesView." & whichField.ToString()
                Else
                    Return whichField.ToString()
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the collection on first access and returns the cached instance afterwards, so
        ''' GetFields runs once per view object.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Fields within the view.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                ' Reads through the same cache as ViewFields, building it first if needed.
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' The view name for both interfaces comes from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared()
            End Get
        End Property

        Public Enum Fields
            GUID
            First_Name
            Last_Name
            Note_Text
            Note_Subject
            Note_Category
            Note_Created_By
            Note_Creation_Date
            Site
            SiteGUID
            Disabled
        End Enum
    End Class
#End Region

#End Region

#Region "Feature Package Features Detailed"
    ''' <summary>
    ''' Actually SwitchFeaturesDetailed limited by the features assigned to a feature package.
    ''' </summary>
    Partial Public Class SwitchFeaturesByPackageDetailed
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Tagged with the single action class Switch, in a new object on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim tmpOut As New Meta.DBSchema.MetaSchemaProperties()
            tmpOut.ActionClass.Add("Switch")
            Return tmpOut
        End Function
        ''' <summary>
        ''' As the Default property, this lets an instance be indexed directly by a field, and it
        ''' returns the bare enum name.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' With includeViewName, the prefix comes from ViewName and the column from the cached
        ''' DBField's NameInView, so this overload forces the field collection to be built. Without
        ''' it, the result falls back to the bare enum name.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, ByVal includeViewName As Boolean) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & ViewFieldItem(whichField).NameInView
                Else
                    Return Fn(whichField)
                End If
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        'This will return a select statement that will work regardless of the database type
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                ' Builds its own select list instead of calling CreateSelectClause. Each field is
                ' rendered by BuildFieldAsNameInViewFieldForSqlQuery for the given database type,
                ' and hasAdded puts a comma before every field but the first, so three fields give
                ' SELECT a,b,c with no trailing comma.
                Dim tmpViewSwitchFeaturesDetailed As New SwitchFeaturesDetailed()
                Dim tmpFeaturePackageFeatures As New FeaturePackageFeatures()
                Dim tmpSelectStringBuilder As New StringBuilder(1500)
                tmpSelectStringBuilder.Append("SELECT ")
                Dim fldField As DBField
                Dim hasAdded As Boolean
                For Each fldField In ViewFields
                    If hasAdded Then tmpSelectStringBuilder.Append(",")
                    tmpSelectStringBuilder.Append(fldField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    hasAdded = True
                Next

                ' The inner join to FeaturePackageFeatures keeps only features that are linked to
                ' a package, with one row per link; a feature in two packages appears twice,
                ' differing in FeaturePkgGUID.
                tmpSelectStringBuilder.Append(FROM & tmpViewSwitchFeaturesDetailed.ViewName & INNERJOIN & tmpFeaturePackageFeatures.TableName & [ON])
                tmpSelectStringBuilder.Append(tmpViewSwitchFeaturesDetailed.Fn(SwitchFeaturesDetailed.Fields.GUID, True) & EQUAL & tmpFeaturePackageFeatures.Fn(FeaturePackageFeatures.Fields.FeatureCodeGuid))
                Return tmpSelectStringBuilder.ToString()
            End Get
        End Property

        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Each DBField is built from a source table or view name, the source column name, this
        ''' view's alias from the Fields enum, and a .NET type. For SwitchFeaturesDetailed columns
        ''' the source name comes from that class's default Fn; only FeaturePkgGUID comes from the
        ''' link table.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim tmpViewSwitchFeaturesDetailed As New SwitchFeaturesDetailed()
            Dim tmpFeaturePackageFeatures As New FeaturePackageFeatures()
            ' Writes straight to m_DbFields and returns it; ViewFields then stores the same
            ' reference again.
            m_DbFields = New DBFieldCollection()
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.GUID), Fields.GUID.ToString(),
                                       GetType(System.Guid)))
            m_DbFields.Add(New DBField(tmpFeaturePackageFeatures.TableName, tmpFeaturePackageFeatures.Fn(FeaturePackageFeatures.Fields.FeaturePkgGuid), Fields.FeaturePkgGUID.ToString(),
                                       GetType(System.Guid)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.Feature_Name), Fields.Feature_Name.ToString(),
                                       GetType(System.String)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.FeatureGuid), Fields.FeatureGuid.ToString(),
                                       GetType(System.Guid)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.Manufacturer_Feature_Name), Fields.Manufacturer_Feature_Name.ToString(),
                                       GetType(System.String)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.Switch_Type), Fields.Switch_Type.ToString(),
                                       GetType(System.Int16)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.Category), Fields.Category.ToString(),
                                       GetType(System.Byte)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.Add_Feature_Code), Fields.Add_Feature_Code.ToString(),
                                       GetType(System.String)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.Delete_Feature_Code), Fields.Delete_Feature_Code.ToString(),
                                       GetType(System.String)))
            m_DbFields.Add(New DBField(tmpViewSwitchFeaturesDetailed.ViewName, tmpViewSwitchFeaturesDetailed(SwitchFeaturesDetailed.Fields.SwitchGuid), Fields.SwitchGuid.ToString(),
                                       GetType(System.Guid)))
            Return m_DbFields
        End Function

        ''' <summary>
        ''' The view name for both interfaces comes from ViewNameShared.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared()
            End Get
        End Property

        Public Enum Fields
            GUID
            FeaturePkgGUID
            Feature_Name
            FeatureGuid
            Manufacturer_Feature_Name
            Switch_Type
            Category
            Add_Feature_Code
            Delete_Feature_Code
            SwitchGuid
            SwitchFeatureGuid
            SwitchFeaturesPackageGUID
        End Enum
    End Class
#End Region

#Region "Switch Features Detailed"
    ''' <summary>
    ''' SwithFeaturesDetialed list all the features available on that switch type with service feature codes appended
    ''' </summary>
    Partial Public Class SwitchFeaturesDetailed
        Implements IClsDatabaseView, Utilities.IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Tagged with the single action class Switch, in a new object on each call.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
            Dim tmpOut As New Meta.DBSchema.MetaSchemaProperties()
            tmpOut.ActionClass.Add("Switch")
            Return tmpOut
        End Function
        ''' <summary>
        ''' The Default property, so an instance can be indexed by a field, as
        ''' SwitchFeaturesByPackageDetailed does when it reads source column names; it returns the
        ''' bare enum name.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString()
            End Get
        End Property

        ''' <summary>
        ''' Qualifies the name with ViewName and the field's NameInView.
        ''' SwitchFeaturesByPackageDetailed uses this form for the left side of its ON condition.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields, ByVal includeViewName As Boolean) As String
            Get
                If includeViewName Then
                    Return Me.ViewName & "." & ViewFieldItem(whichField).NameInView
                Else
                    Return Fn(whichField)
                End If
            End Get
        End Property

        ''' <summary>
        ''' On first use this fills m_DbFields through ViewFields, then finds the entry by the enum
        ''' member's name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

    End Class
#End Region

#End Region

End Class
End Namespace

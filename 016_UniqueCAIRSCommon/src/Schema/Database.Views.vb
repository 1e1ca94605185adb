' Describes several database views over sets, buttons, directory lines and directory numbers, each
' as a class nested under View. Most pair a column list with the SQL select text used to create
' the view. Columns come from a private GetFields that maps base-table or base-view columns to
' aliases named after an enum. ViewFields builds that list on first use and caches it in
' m_DbFields, and ViewFieldItem finds one column by an enum member's name, so enum names and
' aliases must stay in step. Three query builders loop over ViewFields themselves, so their column
' order is GetFields' add order, then append joins using table names and qualified column names
' read from short-lived instances of other schema classes. Every GetMetaProperties shown tags its
' view with the SetManagement action dependency, and PrimaryNumberOnSet lists through
' DependentViews the PrimaryBtnNumberOnConfSet view it joins.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Meta
Imports Unique.Utilities
Imports Unique.Meta.DBSchema
Imports Unique.CAIRS.Common.Classes
Namespace Schema
    Partial Public Class View
        Partial Public Class PrimaryNumberOnSet
            Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews
            #Region "Constructor"
            ''' <summary>
            ''' Runs on every construction, including the short-lived instances that other views
            ''' create only to read this view's name and qualified column names.
            ''' </summary>
            Public Sub New()
                ' set shared info (will be used when creating the table)
                SetSharedVariables()
            End Sub
            #End Region
            #Region "Methods"
            ''' <summary>
            ''' Holds the cached column definitions and stays Nothing until ViewFields or
            ''' ViewFieldItem is first read; GetFields also assigns it directly while building.
            ''' </summary>
            Protected m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Returns a new one-item list holding a fresh PrimaryBtnNumberOnConfSet, the same view
            ''' that CreateViewSelectQueryText joins by its ViewName.
            ''' </summary>
            Public Function DependentViews() As List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim TablesAfterView As New List(Of IClsDatabaseView)
                Dim sdSet As New PrimaryBtnNumberOnConfSet
                TablesAfterView.Add(CType(sdSet, IClsDatabaseView))
                Return TablesAfterView
            End Function
            ''' <summary>
            ''' Builds a new MetaSchemaProperties on each call and adds the SetManagement member's
            ''' enum name as a string, so callers get no shared instance to mutate.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ReturnValue As New MetaSchemaProperties()
                ReturnValue.ActionClass.Add(Enums.FacilitiesToolkitActionDependency.SetManagement.ToString)
                Return ReturnValue
            End Function
            ''' <summary>
            ''' Produces only the SELECT statement, never a CREATE VIEW wrapper: SetMain
            ''' inner-joined to PrimaryBtnNumberOnConfSet on the set GUID, to SetButton on set GUID
            ''' plus button number and channel, to DirectoryLine on the button GUID and to
            ''' NumberPlanListing on the listing GUID, then left-joined to PortDetail on the port
            ''' GUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' These instances are created only to read TableName, ViewName and qualified
                    ' column names; none is kept after the getter returns.
                    Dim setMainView As New SetMain
                    Dim setBtnView As New SetButton
                    Dim directoryLineView As New DirectoryLine
                    Dim confListingView As New NumberPlanListing
                    Dim primaryBtnView As New PrimaryBtnNumberOnConfSet
                    Dim portDetailView As New PortDetail

                    Dim EachField As DBField

                    ' Works as a first-item flag: it is False for the first field so no comma
                    ' precedes it, so fields A, B and C give "SELECT A,B,C".
                    Dim IsMultiRowField As Boolean = False
                    ' The 1500 is an initial capacity only; the builder grows if the field list
                    ' and joins run longer.
                    Dim SelectColumns As New Text.StringBuilder(1500)
                    SelectColumns.Append("SELECT ")

                    ' Columns appear in the order GetFields added them, not in the order of the
                    ' Fields enum.
                    For Each EachField In ViewFields
                        If IsMultiRowField Then SelectColumns.Append(",")
                        ' Each DBField renders its own select expression for the given
                        ' databaseType, which is why the database type is passed down instead of
                        ' used here.
                        SelectColumns.Append(EachField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        IsMultiRowField = True
                    Next

                    'Ensure setmain has a directory number. Begin building FROM clause
                    SelectColumns.Append(FROM &
                                          setMainView.TableName & INNERJOIN &
                                          primaryBtnView.ViewName & [ON] &
                                          setMainView.Fn(SetMain.Fields.GUID, True))

                    ' Now ensure there's a primary button set on the set (this essentially
                    ' puts the same restriction on this set# that the PrimaryBtnNumberOnConfSet
                    ' view places on directories)
                    SelectColumns.Append(EQUAL &
                                         primaryBtnView.Fn(PrimaryBtnNumberOnConfSet.Fields.SetGUID, True) &
                                         INNERJOIN &
                                         setBtnView.TableName & [ON] &
                                         setMainView.Fn(SetMain.Fields.GUID, True) &
                                         EQUAL &
                                         setBtnView.Fn(SetButton.Fields.SetGUID, True) &
                                         [AND]
                                         )

                    ' Matching both Button_Number and Button_Channel narrows SetButton to the
                    ' primary button itself; comparing the number alone would also join that
                    ' button's other channels and multiply rows.
                    SelectColumns.Append(
                        primaryBtnView.Fn(PrimaryBtnNumberOnConfSet.Fields.Button_Number, True) &
                        EQUAL &
                        setBtnView.Fn(SetButton.Fields.Button_Number, True) &
                        [AND] &
                        primaryBtnView.Fn(PrimaryBtnNumberOnConfSet.Fields.Button_Channel, True) &
                        EQUAL &
                        setBtnView.Fn(SetButton.Fields.Button_Channel, True)
                        )

                    ' An inner join, so a set whose primary button has no directory line drops
                    ' out, and a button with two directory lines gives two rows for the same set.
                    SelectColumns.Append(INNERJOIN &
                                          directoryLineView.TableName & [ON] &
                                          setBtnView.Fn(SetButton.Fields.GUID, True) &
                                          EQUAL)


                    ' End by including dir line listings so we can get dir numbers
                    SelectColumns.Append(directoryLineView.Fn(DirectoryLine.Fields.SetButtonGUID, True) &
                                        INNERJOIN &
                                         confListingView.TableName & [ON]
                                        )

                    ' Completes the ON condition whose keyword ends the previous append, so these
                    ' two appends must stay adjacent and in this order; Directory_Number is read
                    ' from this joined table.
                    SelectColumns.Append(directoryLineView.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) &
                                         EQUAL &
                                         confListingView.Fn(NumberPlanListing.Fields.GUID, True)
                                        )
                    ' A left outer join so sets with no PortGUID, or one matching no PortDetail
                    ' row, still appear, with Port_Name NULL.
                    SelectColumns.Append(" LEFT OUTER JOIN " &
                                        portDetailView.TableName &
                                        [ON] &
                                        setMainView.Fn(SetMain.Fields.PortGUID, True) &
                                        EQUAL &
                                        portDetailView.Fn(PortDetail.Fields.GUID, True))

                    Return SelectColumns.ToString
                End Get
            End Property
            ''' <summary>
            ''' Member names double as view column aliases in GetFields and as lookup keys in
            ''' ViewFieldItem, so renaming a member renames the view column.
            ''' </summary>
            Public Enum Fields
                GUID
                Directory_Number
                Button_Number
                Port_Name
                SwitchGuid
                LongLabel
                SiteGUID
            End Enum
            ''' <summary>
            ''' Returns the bare member name, for example "Directory_Number", with no view
            ''' qualifier.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Gets the View field name based on FieldName and if IncludeViewname is true returns viewname.fieldname (used
            ''' to reference a unique viewfield).
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As Fields, ByVal includeViewName As Boolean) As String
                Get
                    If includeViewName Then
                        ' Qualifies with this view's name, so for a view named X, Fields.GUID
                        ' gives "X.GUID", which keeps the column distinct from same-named columns
                        ' of joined tables.
                        Return ViewName & "." & Fn(whichField)
                    Else
                        Return Fn(whichField)
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Serves both interface members from one cache; after the first call the same
            ''' collection object is returned, so changes a caller makes to it are seen by later
            ''' callers and by the query builder.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Each DBField takes the source table, the unqualified source column, the alias taken
            ''' from the Fields enum, and the .NET type, and the add order fixes the SELECT column
            ''' order.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' Build field definitions.
                Dim oSetMainView As New SetMain
                Dim oNumPlanView As New NumberPlanListing
                Dim oSetButtonView As New SetButton
                Dim oPortDetail As New PortDetail
                m_DbFields = New DBFieldCollection
                ' The row key is the set's own GUID, not a directory line's, so sets with several
                ' directory lines on the primary button repeat this key.
                m_DbFields.Add(New DBField(oSetMainView.TableName,
                                           oSetMainView.Fn(SetMain.Fields.GUID, False),
                                           Fields.GUID.ToString,
                                           GetType(Guid)))
                ' Taken from the NumberPlanListing row reached through DirectoryLine, so the
                ' number is the one on the set's primary button.
                m_DbFields.Add(New DBField(oNumPlanView.TableName,
                                           oNumPlanView.Fn(NumberPlanListing.Fields.Directory_Number, False),
                                           Fields.Directory_Number.ToString,
                                           GetType(String)
                                           ))
                ' Given the join on number and channel, this is the primary button's number,
                ' stored as a string.
                m_DbFields.Add(New DBField(oSetButtonView.TableName,
                                           oSetButtonView.Fn(SetButton.Fields.Button_Number, False),
                                           Fields.Button_Number.ToString,
                                           GetType(String)))
                ' NULL for rows where the left join to PortDetail found no port.
                m_DbFields.Add(New DBField(oPortDetail.TableName,
                                           oPortDetail.Fn(PortDetail.Fields.Port_Name, False),
                                           Fields.Port_Name.ToString,
                                           GetType(String)))

                ' The alias is spelled "SwitchGuid" because it comes from Fields.SwitchGuid, so
                ' lookups and consumers must use that exact casing where names are compared
                ' case-sensitively.
                m_DbFields.Add(New DBField(oSetMainView.TableName,
                                           oSetMainView.Fn(SetMain.Fields.SwitchGUID, False),
                                           Fields.SwitchGuid.ToString,
                                           GetType(Guid)))
                ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
                m_DbFields.Add(New DBField(String.Empty, "NULL", Fields.LongLabel.ToString, GetType(String)))
                ' The set's site, which the billing repair (018 BillExecution) copies onto the set's billed assignment.
                m_DbFields.Add(New DBField(oSetMainView.TableName,
                                           oSetMainView.Fn(SetMain.Fields.SiteGUID, False),
                                           Fields.SiteGUID.ToString,
                                           GetType(Guid)))
                ' Returns the same collection just stored in m_DbFields, so the assignment in
                ' ViewFields stores it again without change.
                Return m_DbFields
            End Function
            ''' <summary>
            ''' When the cache is empty, reading ViewFields fills it first; the lookup key is the
            ''' member name, so Fields.Port_Name looks for "Port_Name".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the shared value, so every instance of this class reports the same name, and
            ''' the qualified Fn form uses it as the prefix.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            #End Region
        End Class
        Partial Public Class PrimaryDirectoryLineListing
            Implements IClsDatabaseView, IClsDataDefinition
            #Region "Constructor"
            ''' <summary>
            ''' Runs on every construction, including instances made only to read names.
            ''' </summary>
            Public Sub New()
                ' set shared info (will be used when creating the table)
                SetSharedVariables()
            End Sub
            #End Region
            #Region "Methods"
            Protected m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Each call returns a new object tagged with SetManagement, as in the other views
            ''' here.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ReturnValue As New MetaSchemaProperties()
                ReturnValue.ActionClass.Add(Enums.FacilitiesToolkitActionDependency.SetManagement.ToString)
                Return ReturnValue
            End Function
            ''' <summary>
            ''' Builds SELECT over SetMain inner-joined to SetButton, DirectoryLine and
            ''' NumberPlanListing, filtered to directory lines whose PrimaryDirectoryLineListingGUID
            ''' is NULL; a set with two such lines yields two rows.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim SetMain As New SetMain
                    Dim SetButton As New SetButton
                    Dim DirectoryLine As New DirectoryLine
                    Dim ConfListing As New NumberPlanListing

                    Dim EachField As DBField

                    Dim IsMultiRowField As Boolean = False
                    Dim SelectColumns As New Text.StringBuilder(1500)
                    SelectColumns.Append("SELECT ")

                    For Each EachField In ViewFields
                        If IsMultiRowField Then SelectColumns.Append(",")
                        SelectColumns.Append(EachField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        IsMultiRowField = True
                    Next

                    ' Starts the FROM clause; the ON condition is finished by the next append, so
                    ' the two must stay together and in order.
                    SelectColumns.Append(FROM &
                                          SetMain.TableName &
                                          INNERJOIN &
                                          SetButton.TableName &
                                          [ON] &
                                          SetMain.Fn(SetMain.Fields.GUID, True)
                                         )

                    SelectColumns.Append(EQUAL &
                                          SetButton.Fn(SetButton.Fields.SetGUID, True))

                    ' Inner join, so buttons with no directory line contribute no rows.
                    SelectColumns.Append(INNERJOIN &
                                          DirectoryLine.TableName &
                                          [ON] &
                                          SetButton.Fn(SetButton.Fields.GUID, True) &
                                          EQUAL &
                                          DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))

                    ' Inner join, so a directory line whose NumberPlanListingGUID matches no
                    ' listing is dropped, and no row has a NULL Directory_Number from a missing
                    ' listing.
                    SelectColumns.Append(INNERJOIN &
                                          ConfListing.TableName &
                                          [ON] &
                                          DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) &
                                          EQUAL &
                                          ConfListing.Fn(NumberPlanListing.Fields.GUID, True)
                                        )

                    ' Only capture first primary dir's a button is assigned to.. ignore prior selections
                    SelectColumns.Append(WHERE &
                                         DirectoryLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True) & " IS NULL"
                                          )

                    Return SelectColumns.ToString
                End Get
            End Property
            ''' <summary>
            ''' GetFields fills GUID from SetMain's GUID column and Directory_Number from
            ''' NumberPlanListing's Directory_Number column; these names are the view's aliases.
            ''' </summary>
            Public Enum Fields
                GUID ' Maps to DirectoryLine.PrimaryBtnConfListingGUID
                Directory_Number ' Directory number... looked up via concat of area code + phone number from confListing
            End Enum
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Gets the View field name based on FieldName and if IncludeViewname is true returns viewname.fieldname (used
            ''' to reference a unique viewfield).
            ''' </summary>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Public ReadOnly Property Fn(ByVal whichField As Fields, ByVal includeViewName As Boolean) As String
                Get
                    If includeViewName Then
                        Return ViewName & "." & Fn(whichField)
                    Else
                        Return Fn(whichField)
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Builds on first read and returns the cached collection afterwards.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Produces two columns in this order: the set GUID, then the listing's directory
            ''' number.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' Build field definitions.
                Dim setMainTable As New SetMain
                Dim confListing As New NumberPlanListing
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(setMainTable.TableName,
                                           setMainTable.Fn(SetMain.Fields.GUID, False),
                                           Fields.GUID.ToString,
                                           GetType(System.Guid)))
                m_DbFields.Add(New DBField(confListing.TableName,
                                           confListing.Fn(NumberPlanListing.Fields.Directory_Number, False),
                                           Fields.Directory_Number.ToString,
                                           GetType(String)
                                           ))
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Fills the cache through ViewFields if needed, then looks the field up by the
            ''' member's name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Shared across instances, and used by the qualified Fn form.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            #End Region
        End Class
        Partial Public Class PrimaryDirectoryLineNumber
            Implements IClsDatabaseView, IClsDataDefinition
            #Region "Constructor"
            ''' <summary>
            ''' Runs on every construction, including the instance GUIDRelationship creates.
            ''' </summary>
            Public Sub New()
                ' set shared info (will be used when creating the table)
                SetSharedVariables()
            End Sub
            #End Region
            #Region "Methods"

            ''' <summary>
            ''' Returns a new object tagged with SetManagement on each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ReturnValue As New MetaSchemaProperties()
                ReturnValue.ActionClass.Add(Enums.FacilitiesToolkitActionDependency.SetManagement.ToString)
                Return ReturnValue
            End Function
            ''' <summary>
            ''' Only ViewFields and ViewFieldItem write this cache, because GetFields here builds
            ''' and returns a separate collection.
            ''' </summary>
            Protected m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Builds a fresh local collection on every call and leaves m_DbFields alone; caching
            ''' is left to ViewFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' Build field definitions.
                Dim DirectoryLine As New DirectoryLine
                Dim ConfListing As New NumberPlanListing
                Dim dt As New DBFieldCollection
                'There is NO AMBIGUITY HERE - GUID MUST BE ASSIGNED TO EITHER PrimaryDirectoryLineNumber or DirectoryLine - it MUST specify
                'which table!
                dt.Add(New DBField(DirectoryLine.TableName,
                                           DirectoryLine.Fn(DirectoryLine.Fields.GUID, False),
                                           Fields.GUID.ToString,
                                           GetType(System.Guid)))
                ' Directory_Number comes from NumberPlanListing, reached through the join on
                ' NumberPlanListingGUID in the query text.
                dt.Add(New DBField(ConfListing.TableName,
                                           ConfListing.Fn(NumberPlanListing.Fields.Directory_Number, False),
                                           Fields.Directory_Number.ToString,
                                           GetType(String)
                                           ))
                Return dt
            End Function
            ''' <summary>
            ''' Selects from DirectoryLine inner-joined to NumberPlanListing with no WHERE, so every
            ''' directory line that points at an existing listing gives one row keyed by the
            ''' directory line's GUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim DirectoryLine As New DirectoryLine
                    Dim confListing As New NumberPlanListing
                    Dim sb As New Text.StringBuilder(1024)
                    ' The select list is generated by CreateSelectClause from ViewFields for the
                    ' given database type, with the remaining options passed as Nothing or False.
                    sb.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    sb.Append(FROM)
                    sb.Append(DirectoryLine.TableName & INNERJOIN & confListing.TableName & [ON])
                    ' Both sides are table-qualified because DirectoryLine and NumberPlanListing
                    ' each have a GUID-type column that could otherwise clash.
                    sb.Append(DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL & confListing.Fn(NumberPlanListing.Fields.GUID, True))
                    Return sb.ToString
                End Get
            End Property
            ''' <summary>
            ''' GUID is filled from DirectoryLine's GUID column in GetFields; the names are the
            ''' view's aliases and the keys for ViewFieldItem.
            ''' </summary>
            Public Enum Fields
                GUID ' Maps to DirectoryLine.PrimaryBtnConfListingGUID
                Directory_Number ' Directory number... looked up via concat of area code + phone number from confListing
            End Enum
            ''' <summary>
            ''' The qualifier is the literal "PrimaryDirectoryLineNumber", not read from ViewName,
            ''' so Fn(Fields.GUID, True) gives "PrimaryDirectoryLineNumber.GUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PrimaryDirectoryLineNumber." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property
            ''' <summary>
            ''' Fills the cache from GetFields on first read and returns the same collection after
            ''' that.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Fills the cache through ViewFields when it is empty, then looks up by the member's
            ''' name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the shared name used for this view by both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            #End Region
            #Region "Shared Methods"
            ''' <summary>
            ''' Returns a DBField.SchemaRelationship for the GUID linking to this table. If a custom value fieldname is passed in,
            ''' this becomes the ValueFieldName object that is returned. OTHERWISE, the valueFieldName returned defaults to 
            ''' Directory_Number - because the GUID on this table links to Directory_Number in NumberPlanListing OBJECT and
            ''' NOT TO CONFLISTING VALUE.
            ''' </summary>
            ''' <param name="customFieldName"></param>
            ''' <returns></returns>
            ''' <remarks></remarks>
            Friend Shared Function GUIDRelationship(Optional ByVal customFieldName As String = "") As DBField.SchemaRelationship
                ' Constructing the view here runs its constructor, so each call to this function
                ' also runs SetSharedVariables.
                Dim oThisView As New PrimaryDirectoryLineNumber
                ' Keys the relationship on this view's GUID and names Directory_Number as the
                ' single display field, so a related GUID resolves to its number.
                Dim oReturnValue As New DBField.SchemaRelationship(oThisView,
                                                                   PrimaryDirectoryLineNumber.Fields.GUID.ToString,
                                                                   New String() {PrimaryDirectoryLineNumber.Fields.Directory_Number.ToString})
                ' Null or empty leaves CustomTranslatedFieldName as constructed; passing
                ' "PrimaryNumber" sets it to "PrimaryNumber".
                If Not String.IsNullOrEmpty(customFieldName) Then
                    oReturnValue.CustomTranslatedFieldName = customFieldName
                End If
                Return oReturnValue
            End Function
            #End Region
        End Class
        Partial Public Class DirNumAvailableBySwitchAndSite
            #Region "Properties"
            ''' <summary>
            ''' Fills m_DbFields through ViewFields when it is empty, then returns the field whose
            ''' name equals the member's name.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            #End Region
        End Class
        Partial Public Class DirectoryNumberAssignedBySwitch
            #Region "Constructor"
            ''' <summary>
            ''' Runs on every construction.
            ''' </summary>
            Public Sub New()
                ' set shared info (will be used when creating the table)
                SetSharedVariables()
            End Sub
            #End Region
            #Region "Methods"
            ''' <summary>
            ''' Cache of column definitions, filled on first read of ViewFields.
            ''' </summary>
            Protected m_DbFields As DBFieldCollection
            ''' <summary>
            ''' Returns a new object tagged with SetManagement on each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ReturnValue As New MetaSchemaProperties()
                ReturnValue.ActionClass.Add(Enums.FacilitiesToolkitActionDependency.SetManagement.ToString)
                Return ReturnValue
            End Function
            ''' <summary>
            ''' Reads only from the DirectoryNumberBySwitch view and keeps rows whose
            ''' DirectoryLineGUID is not NULL, so each row is a switch directory number already tied
            ''' to a directory line.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    ' Created only to supply the source view's name for the FROM clause.
                    Dim oTableView As New DirectoryNumberBySwitch
                    Dim oField As DBField
                    Dim IsMultiRowField As Boolean = False
                    Dim SelectColumns As New Text.StringBuilder(1500)
                    SelectColumns.Append("SELECT ")
                    For Each oField In ViewFields
                        If IsMultiRowField Then SelectColumns.Append(",")
                        SelectColumns.Append(oField.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        IsMultiRowField = True
                    Next
                    'Only include directory numbers that are assigned to a directory line
                    SelectColumns.Append(FROM &
                                         oTableView.ViewName &
                                         WHERE &
                                         DirectoryNumberBySwitch.Fields.DirectoryLineGUID.ToString & " IS NOT NULL"
                                         )
                    Return SelectColumns.ToString
                End Get
            End Property
            ''' <summary>
            ''' The members match the aliases GetFields adds, but GetFields adds them in a different
            ''' order, and that order fixes the SELECT columns.
            ''' </summary>
            Public Enum Fields
                SwitchGUID
                NumberPlanGUID
                GUID
                Directory_Number
                Number_Type
                Port_Number
                DirectoryLineGUID
            End Enum
            ''' <summary>
            ''' Takes NumberPlanListing.Fields rather than this class's enum and returns that
            ''' member's name unchanged.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As NumberPlanListing.Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property
            ''' <summary>
            ''' Fills m_DbFields from GetFields on first read and returns the same collection
            ''' afterwards.
            ''' </summary>
            Public ReadOnly Property ViewFields As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property
            ''' <summary>
            ''' Every column passes through from DirectoryNumberBySwitch under the same name,
            ''' qualified by that view's name rather than a base table.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim oThisTable As New DirectoryNumberBySwitch
                m_DbFields = New DBFieldCollection
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                           Fields.GUID.ToString,
                                           Fields.GUID.ToString,
                                           GetType(System.Guid)))
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                          Fields.NumberPlanGUID.ToString,
                                          Fields.NumberPlanGUID.ToString,
                                          GetType(System.Guid)))
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                           Fields.Directory_Number.ToString,
                                           Fields.Directory_Number.ToString,
                                           GetType(String)))
                ' Number_Type is typed as Byte here.
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                           Fields.Number_Type.ToString,
                                           Fields.Number_Type.ToString,
                                           GetType(Byte)))
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                           Fields.Port_Number.ToString,
                                           Fields.Port_Number.ToString,
                                           GetType(String)))
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                           Fields.SwitchGUID.ToString,
                                          Fields.SwitchGUID.ToString,
                                           GetType(Guid)))
                ' Kept in the output even though the WHERE clause rules out NULL in this column.
                m_DbFields.Add(New DBField(oThisTable.ViewName,
                                           Fields.DirectoryLineGUID.ToString,
                                           Fields.DirectoryLineGUID.ToString,
                                           GetType(Guid)))
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Looks up by a NumberPlanListing.Fields member's name, so it finds a field only when
            ''' that name matches an alias added in GetFields, such as GUID or Directory_Number.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As NumberPlanListing.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then
                        m_DbFields = ViewFields
                    End If
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property
            ''' <summary>
            ''' Returns the shared view name for both interface members.
            ''' </summary>
            Public ReadOnly Property ViewName As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            #End Region
        End Class
        Partial Public Class DirectoryNumberBySwitchAndSiteCondensed
            #Region "Constructor"
            ''' <summary>
            ''' Runs on every construction.
            ''' </summary>
            Public Sub New()
                ' set shared info (will be used when creating the table)
                SetSharedVariables()
            End Sub
            #End Region
            #Region "Methods"

            ''' <summary>
            ''' Returns a new object tagged with SetManagement on each call.
            ''' </summary>
            Public Function GetMetaProperties() As MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim ReturnValue As New MetaSchemaProperties()
                ReturnValue.ActionClass.Add(Enums.FacilitiesToolkitActionDependency.SetManagement.ToString)
                Return ReturnValue
            End Function
            ''' <summary>
            ''' Builds and returns a new local collection on every call; it does not store into
            ''' m_DbFields.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                ' Build field definitions.

                ' CONDENSED AS IN NO MULTIROW VERSION - not dealing with row status at this point - port status is on the port, not ON THE DIRN
                'Conditions:
                'The dir is being edited/added and
                ' 1. is not on any set in switch
                ' 2. Is only on a disconnect
                ' Do not list.
                '
                'On the dir numbers list screen do not display all directory rows (facilities numbers). Only include those numbers that are
                'unique by number and numbertype and is still viable on the switch/site.
                '
                'This means: do not display rows that have
                '1. ONLY a disconnected port
                '2. A pending assignment and the same number/type is displayed on the list of directory numbers. The pending assignment row should not be displayed.
                'When it comes time to Transfer an available number (any directory whether pending or active), we can pull the relevant information and present it. Then when moved to the dirline, save like any other dirline using the associated port currently on the pending number row.
                'The list of DirNumbers is not multirow.
                ' so ONLY put on numbers that DON'T LIVE ON A PORT OR HAVE A DISCONNECTED PORT...
                ' NO RESTRICTION ON LEFT JOIN - i.e. entries with PORTs ATTACHED DO not show up (i.e. inner join)
                Dim dt As New DBFieldCollection
                ' Fully qualified so the reference names NumberPlanListing in this schema
                ' namespace; this and the next instance are used only for table names and column
                ' names.
                Dim oConfListing As New Unique.CAIRS.Common.Schema.NumberPlanListing
                Dim oNumPlan As New NumberPlanSiteAssociation
                'Fieldnames for joins i.e. GUID Must ALSO specify table prefix as in: oConfListing.Fn(ConfListing.Fields.GUID, False - to use fully qualified tablename or true (no qualifier)
                'Critical anytime tables share same column name.
                dt.Add(New DBField(oConfListing.TableName,
                                            oConfListing.Fn(NumberPlanListing.Fields.GUID, False),
                                            Fields.GUID.ToString,
                                            GetType(Guid)))
                dt.Add(New DBField(oConfListing.TableName,
                                          oConfListing.Fn(NumberPlanListing.Fields.NumberPlanGUID, False),
                                          Fields.NumberPlanGUID.ToString,
                                          GetType(Guid)))
                ' Number_Type is typed as Integer here.
                dt.Add(New DBField(oConfListing.TableName,
                                           oConfListing.Fn(NumberPlanListing.Fields.Number_Type, False),
                                           Fields.Number_Type.ToString,
                                           GetType(Integer)))
                dt.Add(New DBField(oConfListing.TableName,
                                            oConfListing.Fn(NumberPlanListing.Fields.Directory_Number, False),
                                            Fields.Directory_Number.ToString,
                                            GetType(String)))
                ' Qualified by this view's own name rather than a base table, and the source and
                ' alias names are both SwitchGUID.
                dt.Add(New DBField(ViewName,
                                       Fields.SwitchGUID.ToString,
                                       Fields.SwitchGUID.ToString,
                                       GetType(Guid)))
                ' SiteGUID is read from NumberPlanSiteAssociation, not from the listing table.
                dt.Add(New DBField(oNumPlan.TableName,
                                       oNumPlan.Fn(NumberPlanSiteAssociation.Fields.SiteGUID, False),
                                       Fields.SiteGUID.ToString,
                                       GetType(Guid)))
                ' Returns six columns in add order: GUID, NumberPlanGUID, Number_Type,
                ' Directory_Number, SwitchGUID, SiteGUID.
                Return dt
            End Function
            ''' <summary>
            ''' Member names serve as the aliases GetFields gives its columns, so renaming a member
            ''' changes the column name.
            ''' </summary>
            Public Enum Fields
                GUID
                Directory_Number
                NumberPlanGUID
                Number_Type
                SwitchGUID
                SiteGUID
                Site
                Comments
            End Enum
            #End Region
        End Class
    End Class
End Namespace

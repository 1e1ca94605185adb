' Builds the SQL that a Solr DataImportHandler (DIH) configuration uses to fill the global search
' index, with one SolrConfigEntity per SolrConstants.Entity value, held in DictEntity. The
' constructor calls AddImportQueries, which registers entities through the two private Add
' overloads: the longer one turns XML-literal SQL into plain strings, and the shorter one inserts
' into the dictionary. The SQL embeds the DIH placeholders from Constants, which Solr fills in at
' import time. As a result, one query serves both a full rebuild and an incremental run: if the
' clean request parameter is not 'false', every row is returned; otherwise only rows touched in
' GlobalSearchDeltaImportLog since the last index time are returned. Deletions go through a
' separate entity that emits DIH's delete-by-id command column.
Imports Unique.Utilities
Imports Unique.Utilities.Solr

Namespace GlobalSearch
    Public Class SolrImportQuery

        ''' <summary>
        ''' Holds the placeholder text written into the SQL through embedded expressions. Because
        ''' .Value yields plain text, the placeholders reach Solr unchanged, and DIH resolves them
        ''' per import request, not when this class builds the strings.
        ''' </summary>
        Public Class Constants
            ''' <summary>
            ''' Resolves to the clean parameter of the import request. Every entity query compares
            ''' it as a quoted string against 'false' to choose between returning all rows and
            ''' returning only logged changes.
            ''' </summary>
            Public Const DIH_REQUEST_CLEAN As String = "${dih.request.clean}"
            ''' <summary>
            ''' The dataimporter-prefixed counterpart of the clean placeholder. Only the
            ''' SubscriberMain query uses it, paired with DATAIMPORTER_LAST_INDEX_TIME; any edit
            ''' should keep that pair consistent within the query.
            ''' </summary>
            Public Const DATAIMPORTER_REQUEST_CLEAN As String = "${dataimporter.request.clean}"
            ''' <summary>
            ''' Resolves to the time of the previous import. Queries compare Log_Date against it as
            ''' a quoted string literal, so the log lookup depends on SQL Server converting that
            ''' text to a date.
            ''' </summary>
            Public Const DIH_LAST_INDEX_TIME As String = "${dih.last_index_time}"
            Public Const DATAIMPORTER_LAST_INDEX_TIME As String = "${dataimporter.last_index_time}"
            ''' <summary>
            ''' DIH treats a result column with this name as a command: it deletes the index
            ''' document whose unique key equals the value. The queries wrap it in square brackets
            ''' because "$" cannot start an unquoted SQL identifier.
            ''' </summary>
            Public Const DELETE_DOC_BY_ID As String = "$deleteDocById"
        End Class
        ''' <summary>
        ''' All queries are built here, so each new instance rebuilds the full dictionary from
        ''' scratch. Nothing is loaded lazily.
        ''' </summary>
        Public Sub New()
            AddImportQueries()
        End Sub
        ''' <summary>
        ''' VB runs field initializers before the constructor body, so this dictionary already
        ''' exists when the constructor calls AddImportQueries. It is a public mutable field, and
        ''' callers read the registered entities from it by entity key.
        ''' </summary>
        Public DictEntity As New Dictionary(Of SolrConstants.Entity, SolrConfigEntity)
        ''' <summary>
        ''' Keys the entity by its Name. Dictionary.Add throws an ArgumentException on a repeated
        ''' key, so registering the same SolrConstants.Entity twice fails construction.
        ''' </summary>
        Private Sub Add(ByVal e As SolrConfigEntity)
            DictEntity.Add(e.Name, e)
        End Sub

        ''' <summary>
        ''' Wraps the given SQL in a new SolrConfigEntity, registers it, and returns it so the
        ''' caller can attach more to it, as the Switch entity does. Omitted optional arguments
        ''' arrive as Nothing and leave the matching properties at whatever SolrConfigEntity sets by
        ''' default.
        ''' </summary>
        Private Function Add(ByVal entity As SolrConstants.Entity, ByVal Query As XElement,
                            Optional ByVal DeltaImportQuery As XElement = Nothing,
                            Optional ByVal DeltaGuidQuery As XElement = Nothing, Optional ByVal Comment As String = Nothing) As SolrConfigEntity
            ' The entity key passed to the constructor is what the shorter Add later reads back as
            ' e.Name for the dictionary key.
            Dim e As New SolrConfigEntity(entity)
            e.Comment = Comment

            ' .Value of an XML literal returns only its text, with embedded expressions already
            ' substituted. A literal "<" or "&" in the SQL must be written as &lt; or &amp;, or
            ' the literal will not compile.
            e.Query = Query.Value
            ' The delta queries are set only when an element is supplied. Most entities pass none,
            ' so their incremental behaviour rests entirely on the filter inside the main Query.
            If DeltaImportQuery IsNot Nothing Then
                e.DeltaImportQuery = DeltaImportQuery.Value
            End If
            If DeltaGuidQuery IsNot Nothing Then
                e.DeltaGuidQuery = DeltaGuidQuery.Value
            End If
            ' Registration happens before the return, so even callers that ignore the returned
            ' entity still get it in DictEntity.
            Add(e)
            Return e
        End Function

        ''' <summary>
        ''' Registers the entities in a fixed order, starting with the delete entity. Each query
        ''' selects from a GlobalSearch view or joined tables, and most share one WHERE pattern that
        ''' the Site entry below explains.
        ''' </summary>
        Private Sub AddImportQueries()
            ' Built directly with an object initializer rather than through the helper, then
            ' stored with the shorter Add. Its main Query works as the inverse of the other
            ' entities. It returns rows only when clean is 'false', selecting log entries marked
            ' deleted since the last index time, and each row's RecordGUID in the command column
            ' makes DIH remove that document. With clean = 'true', the first condition fails and
            ' nothing is deleted.
            Add(New SolrConfigEntity(SolrConstants.Entity.DeleteEntity) With
                {
                    .Comment = "This will take care of deletes throughout the system. It will not be executed during full import.",
                    .Query = <Query>
                                                      SELECT RecordGUID AS [<%= Constants.DELETE_DOC_BY_ID %>] FROM GlobalSearchDeltaImportLog
                                                          WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' = 'false'                                         
                                                            AND Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>' 
                                                            AND Is_Deleted_Record = 1
                                                  </Query>.Value(),
                    .DeltaImportQuery = <Query>
                                                                SELECT RecordGUID AS [<%= Constants.DELETE_DOC_BY_ID %>] FROM GlobalSearchDeltaImportLog WHERE Is_Deleted_Record = 1
                                                            </Query>.Value(),
                    .DeltaGuidQuery = <Query>
                                                              SELECT RecordGUID AS GUID FROM GlobalSearchDeltaImportLog WHERE Is_Deleted_Record = 1
                                                          </Query>.Value()
                })
            ' Shared pattern: for a full import with clean = 'true', the test becomes 'true' !=
            ' 'false', which selects every row. With clean = 'false', a row is kept only if the
            ' log holds a non-deleted entry dated at or after the last index time whose RecordGUID
            ' equals the row's GUID. Deleted records are excluded here because the delete entity
            ' handles them.
            Add(SolrConstants.Entity.Site, <Query>
                    SELECT * FROM GlobalSearchSite
                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                    OR Exists (
                    SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                    WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                        AND Is_Deleted_Record = 0
                        AND RecordGUID=GUID
                    )
                </Query>)

            ' Besides its own GUID, a building is re-selected when the logged record is its site
            ' or building type. For example, a logged change to a site re-indexes every building
            ' whose SiteGUID points at that site.
            Add(SolrConstants.Entity.Building, <Query>
                    SELECT * FROM GlobalSearchBuilding
                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                    OR Exists (
                    SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                    WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                        AND Is_Deleted_Record = 0
                        AND (
                            RecordGUID=GUID OR
                            RecordGUID=SiteGUID OR
                            RecordGUID=BuildingTypeGUID                                
                            )
                    )
                </Query>)

            ' An organization is refreshed when it, its TCO, its commanding officer or its
            ' resource manager appears in the log since the last import.
            Add(SolrConstants.Entity.OrgData, <Query>
                    SELECT * FROM GlobalSearchOrganization
                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                    OR Exists (
                    SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                    WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                        AND Is_Deleted_Record = 0
                        AND (
                            RecordGUID=GUID OR
                            RecordGUID=TCOGuid OR
                            RecordGUID=CommandingOfficerGUID OR
                            RecordGUID=ResourceManagerGUID
                            )
                    )
                </Query>)

            ' A connection is re-selected when the log names it, its site or its connection type.
            Add(SolrConstants.Entity.ConnectionGroup, <Query>
                    SELECT * FROM GlobalSearchConnection
                        WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=SiteGUID OR
                                RecordGUID=ConnectionTypeGUID                            
                                )
                        )
                </Query>)
            ' Passes all four optional arguments by position: Query, DeltaImportQuery,
            ' DeltaGuidQuery, then Comment. The delta queries have no filter, returning every row
            ' and every GUID of the view, so running them refreshes the whole Set entity. The main
            ' Query's change check spans eight referenced keys besides the set's own GUID.
            Add(SolrConstants.Entity.Set, <Query>
                        SELECT * FROM GlobalSearchSet
                            WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                            OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                AND Is_Deleted_Record = 0
                                AND (
                                    RecordGUID=GUID OR                                
                                    RecordGUID=SiteGUID OR
                                    RecordGUID=SwitchGUID OR
                                    RecordGUID=OrganizationGUID OR
                                    RecordGUID=SubscriberGUID OR
                                    RecordGUID=TCOGuid OR
                                    RecordGUID=SetTemplateGUID OR
                                    RecordGUID=SetTypeGUID OR
                                    RecordGUID=FeatureKeyMapGUID
                                    )
                            ) 
            </Query>, <DeltaImportQuery>
                    SELECT * FROM GlobalSearchSet
                </DeltaImportQuery>, <DeltaGuidQuery>
                    SELECT GUID FROM GlobalSearchSet
                </DeltaGuidQuery>, "reindex after sync")
            ' Vendor and Service_Provider are compared to RecordGUID in the same way as the
            ' GUID-suffixed columns, so a logged change to the referenced vendor or provider
            ' record re-selects the cell phone.
            Add(SolrConstants.Entity.CellPhoneMain, <Query>
                        SELECT * FROM GlobalSearchCellPhone
                        WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=SiteGUID OR
                                RecordGUID=CellPhoneTypeGUID OR
                                RecordGUID=OrganizationGUID OR
                                RecordGUID=SubscriberGUID OR
                                RecordGUID=Vendor OR
                                RecordGUID=Service_Provider
                                )
                            )   
                </Query>)

            ' A circuit is refreshed when it or its circuit type, site, organization, subscriber
            ' or TCO is logged.
            Add(SolrConstants.Entity.Circuit, <Query>
                        SELECT * FROM GlobalSearchCircuit
                        WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=CircuitTypeGUID OR
                                RecordGUID=SiteGUID OR
                                RecordGUID=OrganizationGUID OR
                                RecordGUID=SubscriberGUID OR
                                RecordGUID=TCOGuid                        
                                )
                        )                                                               
                </Query>)
            ' This is the only query built from the dataimporter-prefixed placeholders. The filter
            ' logic is otherwise the same as the others: all rows unless clean is 'false', and
            ' then only rows linked to logged non-deleted changes.
            Add(SolrConstants.Entity.SubscriberMain, <Query>
                        SELECT * FROM GlobalSearchSubscriber
                          WHERE '<%= Constants.DATAIMPORTER_REQUEST_CLEAN %>' != 'false'
                          OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                            WHERE Log_Date >= '<%= Constants.DATAIMPORTER_LAST_INDEX_TIME %>' 
                              AND Is_Deleted_Record = 0
                              AND (
                                    RecordGUID=GUID OR                                
                                    RecordGUID=SiteGUID OR
                                    RecordGUID=OrganizationGUID OR
                                    RecordGUID=CommandingOfficerGUID         
                                  )
                          )                                                               
                </Query>)
            ' Passes Nothing for both delta queries, which leaves them unset as if they had been
            ' omitted, and supplies only the comment. The change check covers eleven referenced
            ' keys, the widest of any entity here.
            Dim e = Add(SolrConstants.Entity.WorkOrderMain, <Query>
                                        SELECT * FROM GlobalSearchWorkOrder
                                            WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                                            OR Exists (
                                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                                AND Is_Deleted_Record = 0
                                                AND (
                                                    RecordGUID=GUID OR                                
                                                    RecordGUID=SiteGUID OR
                                                    RecordGUID=WorkFlowGUID OR
                                                    RecordGUID=Created_By_User_GUID OR
                                                    RecordGUID=BuildingGUID OR
                                                    RecordGUID=SwitchGUID OR
                                                    RecordGUID=OrganizationGUID OR
                                                    RecordGUID=SubscriberGUID OR
                                                    RecordGUID=AccountGUID OR
                                                    RecordGUID=WorkOrderCategoryGUID OR
                                                    RecordGUID=TCOGuid                          
                                                    )
                                            ) 
                                </Query>, Nothing, Nothing, "This entity handles both work orders and trouble tickets.")
            ' A billable cost is re-selected when it or any of its six referenced lookup records
            ' is logged.
            Add(SolrConstants.Entity.BillableCost, <Query>
                    SELECT * FROM GlobalSearchBillableCost
                        WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=EquipmentServiceTypeGUID OR
                                RecordGUID=VendorGUID OR
                                RecordGUID=ServiceProviderGUID OR
                                RecordGUID=ManufacturerGUID OR
                                RecordGUID=TypeOfServiceGUID OR
                                RecordGUID=ReportCategoryGUID                                
                                )
                        )                                                              
                </Query>)
            ' A billing account is refreshed when it, its billing address or its category is
            ' logged.
            Add(SolrConstants.Entity.BillingAccount, <Query>
                    SELECT * FROM GlobalSearchBillingAccount
                        WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=BillingAddressGUID OR
                                RecordGUID=CategoryGUID                  
                                )
                        )                                                             
                </Query>)
            ' Covers the switch, billing account, organization, subscriber and both
            ' class-of-service and class-of-restriction keys, including the switch-specific COS
            ' and COR references.
            Add(SolrConstants.Entity.AuthorizationCode, <Query>
                            SELECT * FROM GlobalSearchAuthorizationCode
                                WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                                OR Exists (
                                SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                                WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                    AND Is_Deleted_Record = 0
                                    AND (
                                        RecordGUID=GUID OR                                
                                        RecordGUID=SwitchGUID OR
                                        RecordGUID=BillingAccountGUID OR
                                        RecordGUID=OrganizationGUID OR
                                        RecordGUID=SubscriberGUID OR
                                        RecordGUID=ClassOfServiceGUID OR
                                        RecordGUID=ClassOfRestrictionGUID OR
                                        RecordGUID=SwitchCOSGuid OR
                                        RecordGUID=SwitchCORGuid                               
                                        )
                                )
                </Query>)

            ' Only a log entry for the profile's own GUID triggers re-selection; no related record
            ' affects it.
            Add(SolrConstants.Entity.Profile, <Query>
                          SELECT * FROM GlobalSearchProfile
                          WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                          OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                              AND Is_Deleted_Record = 0
                              AND (
                                    RecordGUID=GUID                            
                                  )
                          )
                </Query>)

            ' A user is refreshed when it, its parent user, its subscriber manager or its resource
            ' manager is logged.
            Add(SolrConstants.Entity.User, <Query>
                        SELECT * FROM GlobalSearchUser
                            WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                            OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                AND Is_Deleted_Record = 0
                                AND (
                                    RecordGUID=GUID OR                                
                                    RecordGUID=ParentUserGUID OR
                                    RecordGUID=SubscriberManagerGUID OR
                                    RecordGUID=ResourceManagerGUID                          
                                    )
                            )
                </Query>)

            ' A phone book entry is re-selected when it, its site, its section, its organization
            ' or its building is logged.
            Add(SolrConstants.Entity.PhoneBook, <Query>
                    SELECT * FROM GlobalSearchPhoneBook
                        WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=SiteGUID OR
                                RecordGUID=PhoneBookSectionGUID OR
                                RecordGUID=OrganizationGUID OR
                                RecordGUID=BuildingGUID
                                )
                        )
                </Query>)

            ' Group membership lives in TCOSubscribers rather than in a column of the view. The
            ' inner EXISTS re-selects the group when any logged subscriber is a member, with the
            ' membership row matched on TCOGUID = this group's GUID.
            Add(SolrConstants.Entity.Telephone_Control_Officer_Group, <Query>
                        SELECT * FROM GlobalSearchTCOGroup
                            WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                            OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                AND Is_Deleted_Record = 0
                                AND (
                                    RecordGUID=GUID OR
                                    EXISTS (SELECT SubscriberGUID FROM TCOSubscribers WHERE TCOGUID=GlobalSearchTCOGroup.GUID AND
                                                RecordGUID=SubscriberGUID)
                                    )
                            )
                </Query>)

            ' Works the same way as the TCO group, but membership comes from RMSubscribers,
            ' matched on RMGUID = this group's GUID.
            Add(SolrConstants.Entity.Resource_Manager_Group, <Query>
                        SELECT * FROM GlobalSearchRMGroup
                            WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                            OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog 
                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                AND Is_Deleted_Record = 0
                                AND (
                                    RecordGUID=GUID OR                                
                                    EXISTS (SELECT SubscriberGUID FROM RMSubscribers WHERE RMGUID=GlobalSearchRMGroup.GUID AND
                                                RecordGUID=SubscriberGUID)
                                    )
                            )
                </Query>)


            ' A supervising manager is refreshed when it, its site or its subscriber is logged.
            Add(SolrConstants.Entity.Supervising_Manager, <Query>
                        SELECT * FROM GlobalSearchSupervisingManager
                            WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                            OR Exists (
                            SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                            WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                                AND Is_Deleted_Record = 0
                                AND (
                                    RecordGUID=GUID OR                                
                                    RecordGUID=SiteGUID OR
                                    RecordGUID=SubscriberGUID
                                    )
                            )
                </Query>)
            ' Same shape as Set: the unfiltered delta queries return the whole view, so the delta
            ' run re-indexes every Cisco row. The main Query still applies the usual change
            ' filter.
            Add(SolrConstants.Entity.Cisco, <Query>
                    SELECT * FROM GlobalSearchCisco
                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=SwitchGUID
                                )
                        )
                </Query>, <DeltaImportQuery>
                    SELECT * FROM GlobalSearchCisco
                </DeltaImportQuery>, <DeltaGuidQuery>
                    SELECT GUID FROM GlobalSearchCisco
                </DeltaGuidQuery>, "Note that delta import query is kind of full import query. It will be fired from CES after sync so that only the individual pieces can be refreshed without dropping and recreating all the other entities")
            ' Same shape as Cisco. The unfiltered delta queries cover all AS5300 rows, and the
            ' main Query is filtered on the row's own GUID and its switch.
            Add(SolrConstants.Entity.AS5300, <Query>
                    SELECT * FROM GlobalSearchAS5300
                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=GUID OR                                
                                RecordGUID=SwitchGUID
                                )
                        )
                </Query>, <DeltaImportQuery>
                    SELECT * FROM GlobalSearchAS5300
                </DeltaImportQuery>, <DeltaGuidQuery>
                    SELECT GUID FROM GlobalSearchAS5300
                </DeltaGuidQuery>, "Note that delta import query is kind of full import query. It will be fired from CES after sync so that only the individual pieces can be refreshed without dropping and recreating all the other entities")

            ' Queries the base tables directly instead of a GlobalSearch view. It aliases columns
            ' with the PrimarySearchField_ and SecondarySearchField_ prefixes and emits 'Switch'
            ' as SolrCategory. The INNER JOIN drops switches with no matching software load, while
            ' the LEFT OUTER JOIN keeps switches without a resource manager. GUID is qualified as
            ' Switch.GUID because the joined tables also have GUID columns, which would make an
            ' unqualified name ambiguous.
            Dim s = Add(SolrConstants.Entity.Switch, <Query>
                    SELECT Switch.GUID, 'Switch' AS SolrCategory, Switch.Switch_Name AS PrimarySearchField_Switch_Name,
	                    Switch.Manufacturer AS SecondarySearchField_Manufacturer, Switch.Switch_Type AS SecondarySearchField_Switch_Type,
	                    Switch.Use_Routing AS SecondarySearchField_Use_Routing, Switch.DSN_Trunk_Route AS SecondarySearchField_DSN_Trunk_Route,
	                    Switch.Commercial_Trunk_Route AS SecondarySearchField_Commercial_Trunk_Route, Switch.Message_Trunk_Route AS SecondarySearchField_Message_Trunk_Route,
	                    Switch.Allow_Duplicate_Directory_Line AS SecondarySearchField_Alloc_Duplicate_Directory_Line, Switch.Description AS SecondarySearchField_Description,
	                    Switch.Install_Date AS SecondarySearchField_Install_Date, Switch.Port_HASU_Summary_Prefix_Length AS SecondarySearchField_Port_HASU_Summary_Prefix_Length,
	                    Switch.Port_HASU_Summary_Detail_Prefix_Length AS SecondarySearchField_Port_HASE_Summary_Detail_Prefix_Length, Switch.SoftwareLoadGUID, Switch.ResourceManagerGUID

                    FROM Switch INNER JOIN
	                    SwitchSoftwareLoad ON Switch.SoftwareLoadGUID = SwitchSoftwareLoad.GUID LEFT OUTER JOIN
	                    ResourceManagerMain ON Switch.ResourceManagerGUID = ResourceManagerMain.GUID

                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=Switch.GUID OR                                
                                RecordGUID=SoftwareLoadGUID
                                )
                        )
                </Query>)


            ' Added through the returned Switch entity's own Add, not this class's, so no separate
            ' DictEntity key is created here. '${Switch.GUID}' is literal text rather than an
            ' embedded expression; DIH replaces it with the GUID column of the current row of the
            ' entity named Switch. The query therefore returns the sites linked to one switch at a
            ' time.
            s.Add(SolrConstants.Entity.SwitchSite, <Query>
                                SELECT SwitchSiteAssociation.SiteGUID, Site.Site as SecondarySearchField_Site
                                FROM SwitchSiteAssociation INNER JOIN
                                Site ON SwitchSiteAssociation.SiteGUID = Site.GUID
                                WHERE SwitchSiteAssociation.SwitchGUID = '${Switch.GUID}'
                             </Query>, Nothing, Nothing, Nothing)
            ' Every join is a LEFT OUTER JOIN, so each OperatorDSN row is kept even when its
            ' country, state or region is missing. The state join also requires the state's
            ' CountryGUID to match the joined country; a state filed under a different country
            ' comes back as NULL. A logged change to the listing, or to its state, country or
            ' region, re-selects the listing.
            Dim de = Add(SolrConstants.Entity.DSN_Directory, <Query>
                   SELECT OperatorDSN.GUID, 'DSN_Directory' AS SolrCategory, OperatorDSN.DSN_Listing AS PrimarySearchField_DSN_Listing,
	                    OperatorDSN.Keyword AS SecondarySearchField_Keyword, OperatorDSN.City AS SecondarySearchField_City, OperatorDSN.Commercial_Exchange AS SecondarySearchField_Commercial_Exchange,
	                    OperatorDSN.DSN_Telephone AS SecondarySearchField_DSN_Telephone, OperatorDSN.DSN_Operator_Number AS SecondarySearchField_DSN_Operator_Number, 
	                    OperatorDSN.Is_4_Wire AS SecondarySearchField_Is_4_Wire, OperatorDSN.Publish_Listing AS SecondarySearchField_Publish_Listing, OperatorDSN.Protected_Record,
	                    OperatorDSN.Per_Minute_Rate AS SecondarySearchField_Per_Minute_Rate, OperatorDSN.Notes AS SecondarySearchField_Notes, OperatorCountry.Country AS SecondarySearchField_Country,
	                    OperatorState.State AS SecondarySearchField_State, OperatorRegion.Region AS SecondarySearchField_Region, 
                        OperatorDSN.StateGUID, OperatorDSN.CountryGUID, OperatorDSN.RegionGUID

                    FROM OperatorDSN LEFT OUTER JOIN
	                    OperatorCountry ON OperatorDSN.CountryGUID = OperatorCountry.GUID LEFT OUTER JOIN
                        OperatorState ON OperatorDSN.StateGUID = OperatorState.GUID AND OperatorCountry.GUID = OperatorState.CountryGUID LEFT OUTER JOIN
                        OperatorRegion ON OperatorDSN.RegionGUID = OperatorRegion.GUID

                    WHERE '<%= Constants.DIH_REQUEST_CLEAN %>' != 'false'
                        OR Exists (
                        SELECT RecordGUID FROM GlobalSearchDeltaImportLog
                        WHERE Log_Date >= '<%= Constants.DIH_LAST_INDEX_TIME %>'  
                            AND Is_Deleted_Record = 0
                            AND (
                                RecordGUID=OperatorDSN.GUID OR                                
                                RecordGUID=OperatorDSN.StateGUID OR
                                RecordGUID=OperatorDSN.CountryGUID OR
                                RecordGUID=OperatorDSN.RegionGUID
                                )
                        )
                </Query>)

        End Sub
    End Class
End Namespace

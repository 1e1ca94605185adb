' Builds and holds the settings that decide how a display's rows are limited by site,
' organization, account, dialing plan or ownership, and which field carries each limit. Fill
' creates a DisplaySchemaData around a display table and hands it to the display class found for
' the key, so that class can set SourceSchema and the limits. The SetLimit methods switch a limit
' on with a chosen field. The CheckForAndSetup functions search SourceSchema for a suitable field
' when none was set. Most lookups read SourceSchema.DataFields, so SourceSchema must be set before
' they are called.
Imports Unique.CAIRS.Common.Schema

Namespace Display
    Partial Public Class Defaults

#Region " Display Schema Data "

        ''' <summary>
        ''' Carries one display's table and limit settings from the display class that fills it to
        ''' the code that reads them; the constructor does nothing beyond the field defaults.
        ''' </summary>
        Public Class DisplaySchemaData

            Public DisplayTable As DataTable
            ''' <summary>
            ''' Schema whose DataFields are searched for site, organization and Enum-named fields;
            ''' Fill throws if the display class leaves it Nothing.
            ''' </summary>
            Public SourceSchema As Unique.Utilities.IClsDataDefinition

            Public LimitBySite As Boolean
            Public IncludeNullSiteInLimit As Boolean
            Public SiteField As Unique.Utilities.DBField

            Public SkipLoadSiteDropdown As Boolean 'siteField.Relationship.Relatedtable is not Site driectly

            Public LimitByAccount As Boolean
            Public AccountField As Unique.Utilities.DBField
            Public OverrideProfileLimitByFilters As Boolean

            Public LimitByOrganization As Boolean
            Public OrgField As Unique.Utilities.DBField

            Public LimitByDialingPlan As Boolean

            ''' <summary>
            ''' The ownership fields are written only by SetLimitByOwnership and exposed through the
            ''' read-only properties below, so the flag and both fields are set together.
            ''' </summary>
            Private m_LimitByOwnership As Boolean
            Private m_subscriberGuidField As Unique.Utilities.DBField
            Private m_TCOGuidField As Unique.Utilities.DBField
            Public ReadOnly Property LimitByOwnership As Boolean
                Get
                    Return m_LimitByOwnership
                End Get
            End Property

            Public LimitBySiteThroughAssociation As Boolean = False

            ''' <summary>Set with the site limit by callers that ask for it; read by nothing yet.</summary>
            Public Property ReloadAfterRefreshCache As Boolean
            Public Property IsPhoneBookSubquery As Boolean

            ''' <summary>
            ''' Each call overwrites all five settings, so a later call with defaults resets
            ''' IncludeNullSiteInLimit to False. The dropdown flag is stored inverted: passing
            ''' p_shouldLoadSiteDropdown as False sets SkipLoadSiteDropdown to True.
            ''' </summary>
            Public Sub SetLimitBySite(p_siteGUIDField As Unique.Utilities.DBField, Optional p_IncludeNullSiteInLimit As Boolean = False, Optional p_shouldLoadSiteDropdown As Boolean = True, Optional localReloadAfterRefreshCache As Boolean = False, Optional bolIsPhoneBookSubquery As Boolean = False)
                SiteField = p_siteGUIDField
                ReloadAfterRefreshCache = localReloadAfterRefreshCache
                IsPhoneBookSubquery = bolIsPhoneBookSubquery
                LimitBySite = True
                IncludeNullSiteInLimit = p_IncludeNullSiteInLimit
                SkipLoadSiteDropdown = Not p_shouldLoadSiteDropdown
            End Sub
            Public Sub SetLimitByOrg(p_orgGUIDField As Unique.Utilities.DBField)
                OrgField = p_orgGUIDField
                LimitByOrganization = True
            End Sub
            ''' <summary>
            ''' As SetLimitBySite and SetLimitByOrg, with the field named by its member of the source
            ''' schema's Fields enum; SourceSchema must be set first.
            ''' </summary>
            Public Sub SetLimitBySite(p_siteGUIDField As [Enum], Optional p_IncludeNullSiteInLimit As Boolean = False, Optional p_shouldLoadSiteDropdown As Boolean = True, Optional localReloadAfterRefreshCache As Boolean = False, Optional bolIsPhoneBookSubquery As Boolean = False)
                ' The enum member's name is used as the key into DataFields, so it has to match
                ' the field's key exactly.
                SetLimitBySite(SourceSchema.DataFields.Item(p_siteGUIDField.ToString()), p_IncludeNullSiteInLimit, p_shouldLoadSiteDropdown, localReloadAfterRefreshCache, bolIsPhoneBookSubquery)
            End Sub
            Public Sub SetLimitByOrg(p_orgGUIDField As [Enum])
                SetLimitByOrg(SourceSchema.DataFields.Item(p_orgGUIDField.ToString()))
            End Sub
            ''' <summary>
            ''' Unlike site and organization, the account limit has no search for a matching field;
            ''' it is on only after this call or a direct write to LimitByAccount.
            ''' </summary>
            Public Sub SetLimitByAccount(p_accountGUIDField As Unique.Utilities.DBField)
                AccountField = p_accountGUIDField
                LimitByAccount = True
            End Sub

            Public Sub SetLimitByOwnership(p_subscriberGuidField As Unique.Utilities.DBField, p_TCOGuidField As Unique.Utilities.DBField)
                m_subscriberGuidField = p_subscriberGuidField
                m_TCOGuidField = p_TCOGuidField
                m_LimitByOwnership = True
            End Sub
            Public ReadOnly Property SubscriberGuidField As Unique.Utilities.DBField
                Get
                    Return m_subscriberGuidField
                End Get
            End Property

            Public ReadOnly Property TCOGuidField As Unique.Utilities.DBField
                Get
                    Return m_TCOGuidField
                End Get
            End Property

            Public UseDistinctKeyword As Boolean

            Public SkipFillSchema As Boolean 'Allows display objects that get the display schema from another place than the standard mechanism 

            Public SearchWithHavingClause As Boolean

            ''' <summary>
            ''' TypeOf gives False when SourceSchema is Nothing, so a missing schema counts as not a
            ''' view here.
            ''' </summary>
            Public ReadOnly Property IsSourceSchemaADatabaseView As Boolean
                Get
                    Return TypeOf SourceSchema Is IClsDatabaseView
                End Get
            End Property

            Private m_primaryTblName As String = Nothing
            ''' <summary>
            ''' For a view, the table of a field named like the Site GUID member wins, then a name
            ''' given through the setter, then an empty string. For anything else, the setter's
            ''' value is ignored and TableOrViewName is returned. For example, a view with that GUID
            ''' field reports the field's table even after another name was set.
            ''' </summary>
            Public Property PrimaryTableName As String
                Get

                    If IsSourceSchemaADatabaseView Then

                        With SourceSchema.DataFields

                            If .Contains(Schema.Site.Fields.GUID.ToString) Then
                                Return .Item(Schema.Site.Fields.GUID.ToString).TableName
                            Else
                                If m_primaryTblName Is Nothing Then
                                    Return String.Empty
                                Else
                                    Return m_primaryTblName
                                End If
                            End If

                        End With

                    Else
                        Return SourceSchema.TableOrViewName
                    End If

                End Get
                Set(value As String)
                    m_primaryTblName = value
                End Set
            End Property
            ''' <summary>
            ''' This checks, in order: an explicitly set site limit, a Site GUID field on the
            ''' source (SiteGUID), the site's own key on a source of sites (the Site table's GUID),
            ''' then the first field whose relationship points at the Site table. Field
            ''' order decides which related field is chosen. A match overwrites SiteField and turns
            ''' on LimitBySite.
            ''' </summary>
            Public Function CheckForAndSetupSiteLimit() As Boolean

                Dim SiteGUIDName = SiteItemDefinitions.SiteGuidFieldName

                ' An earlier setting counts only when both the flag and the field are set; a flag
                ' with no field falls through to the search below.
                If LimitBySite AndAlso SiteField IsNot Nothing Then
                    Return True
                ElseIf SourceSchema.DataFields.Contains(SiteGUIDName) Then
                    SiteField = SourceSchema.DataFields(SiteGUIDName)
                    LimitBySite = True

                    Return True
                ElseIf SourceSchema.DataFields.Contains(Schema.Site.Fields.GUID.ToString) AndAlso SourceSchema.DataFields(Schema.Site.Fields.GUID.ToString).TableName = Schema.Site.TblName Then
                    SiteField = SourceSchema.DataFields(Schema.Site.Fields.GUID.ToString)
                    LimitBySite = True

                    Return True
                Else

                    ' Returns on the first related field. If no field relates to Site, SiteField
                    ' and LimitBySite keep their values and the result is False.
                    For Each field In SourceSchema.DataFields
                        If field.Relationship IsNot Nothing Then

                            If field.Relationship.RelatedTable = Schema.Site.TblName Then
                                SiteField = field
                                LimitBySite = True

                                Return True
                            Else

                            End If

                        Else
                        End If

                    Next

                End If
                Return False
            End Function

            ''' <summary>
            ''' Looks for the organization field in this order: an explicit limit with a field, a
            ''' field named after the GUID member, one named after the Org_GUID member, then the
            ''' first field related to the organization table. A True result means OrgField holds a
            ''' field.
            ''' </summary>
            Public Function CheckForAndSetupOrgLimit() As Boolean
                Dim orgGUIDName = Schema.OrgData.Fields.GUID.ToString
                Dim orgGUIDNameUS = Schema.OrgData.Fields.Org_GUID.ToString

                If LimitByOrganization AndAlso OrgField IsNot Nothing Then
                    Return True
                ElseIf SourceSchema.DataFields.Contains(orgGUIDName) Then
                    OrgField = SourceSchema.DataFields(orgGUIDName)

                    Return True
                ElseIf SourceSchema.DataFields.Contains(orgGUIDNameUS) Then
                    OrgField = SourceSchema.DataFields(orgGUIDNameUS)
                    LimitByOrganization = True

                    Return True
                Else

                    ' When the source is the organization table itself, related fields are not
                    ' searched and the result is False.
                    If SourceSchema.TableOrViewName <> Schema.OrgData.TblName Then

                        For Each field In SourceSchema.DataFields
                            If field.Relationship IsNot Nothing Then

                                If field.Relationship.RelatedTable = Schema.OrgData.TblName Then
                                    OrgField = field
                                    LimitByOrganization = True

                                    Return True
                                Else

                                End If

                            Else
                            End If

                        Next

                    End If


                End If
                Return False
            End Function

            ''' <summary>
            ''' True only when the site field's relationship asks for it; with no site field or no
            ''' relationship, the site limit is not ignored.
            ''' </summary>
            Public ReadOnly Property IgnoreSiteLimit As Boolean
                Get
                    If SiteField Is Nothing Then
                        Return False
                    Else
                        If SiteField.Relationship Is Nothing Then
                            Return False
                        Else
                            Return SiteField.Relationship.IgnoreSiteLimit
                        End If
                    End If
                End Get
            End Property

            Public Sub New()
            End Sub


        End Class

#End Region

#Region " Fill Displays "

        ''' <summary>
        ''' The display class chosen by the key decides what goes into the schema. This method only
        ''' supplies the table and checks that SourceSchema came back set, throwing with the key in
        ''' the message otherwise.
        ''' </summary>
        Public Function Fill(displayTable As DataTable, displayKey As String) As DisplaySchemaData

            Dim displaySchema As New DisplaySchemaData

            displaySchema.DisplayTable = displayTable

            Dim dc As Interfaces.IDisplayClass = Utilities.GetDisplayClass(displayKey)
            dc.FillDisplaySchema(displaySchema, displayKey)

            If displaySchema.SourceSchema Is Nothing Then
                Throw New Exception("Source schema is not defined for display key:  Key name = " & displayKey)
            End If

            Return displaySchema

        End Function

        ''' <summary>
        ''' Starts from an empty table shaped by the DisplayCustomization schema when the caller has
        ''' none.
        ''' </summary>
        Public Function Fill(displayKey As String) As DisplaySchemaData
            Dim displayCustomizationSchema As New Schema.DisplayCustomization
            Dim displayTable As DataTable = Schema.Helpers.Utility.GetDataTableFromSchema(displayCustomizationSchema)

            Return Fill(displayTable, displayKey)
        End Function

        ''' <summary>
        ''' Appends one customization row with the field's view name as Field_Name. Position is one
        ''' past the current row count, so fields added in turn get 1, 2, 3; a table already holding
        ''' 4 rows gives the new row position 5.
        ''' </summary>
        Private Sub Fill__SingleField(displaySchema As DataTable, displayKey As String, fld As Unique.Utilities.DBField, isReadOnly As Schema.BaseDisplayCustomization.IsReadonly, tableName As String, Optional isVisible As BaseDisplayCustomization.Visibility = BaseDisplayCustomization.Visibility.TrueValue)
            Dim displayCustomization As New Schema.DisplayCustomization
            Dim displayRow As DataRow

            displayRow = displaySchema.NewRow
            displayRow(displayCustomization(BaseDisplayCustomization.Fields.DisplayKey)) = displayKey
            displayRow(displayCustomization(BaseDisplayCustomization.Fields.Field_Name)) = fld.NameInView
            displayRow(displayCustomization.FnReadOnly) = isReadOnly

            displayRow(displayCustomization(BaseDisplayCustomization.Fields.Visible)) = isVisible
            displayRow(displayCustomization(BaseDisplayCustomization.Fields.Position)) = displaySchema.Rows.Count + 1

            displayRow(displayCustomization(BaseDisplayCustomization.Fields.Table_Name)) = tableName

            displaySchema.Rows.Add(displayRow)

        End Sub

#End Region

    End Class
End Namespace

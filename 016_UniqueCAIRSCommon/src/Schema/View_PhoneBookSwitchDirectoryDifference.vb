' Defines a view that lists, per phone book listing, the fields whose stored value may differ from
' the value held on the switch side: the directory line, set, cross connect and related lookups.
' GetFields declares seven columns. ViewFields caches them in m_DbFields, and ViewFieldItem reads
' from that cache. CreateViewSelectQueryText writes a SELECT over those columns, joins the listing
' to its directory line, site, set button, set, number plan listing, assignment and cross connect,
' and then appends a CROSS APPLY. The CROSS APPLY wraps one UNION ALL branch per entry from
' GetApplyFields, so that list fixes which listing fields are compared and in what order.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.Utilities
Imports Unique.Meta
Namespace Schema
    Partial Public Class View
        Partial Public Class PhoneBookSwitchDirectoryDifference
            Implements IClsDatabaseView, Unique.Utilities.IClsDataDefinition

            ''' <summary>
            ''' Member names double as column names in GetFields, Fn and ViewFieldItem, so a rename
            ''' changes all three at once.
            ''' </summary>
            Public Enum Fields
                GUID
                SiteGUID
                Site
                Telephone_Number
                Field_Name
                Phone_Book_Field_Value
                Switch_Directory_Field_Value
            End Enum

            ''' <summary>
            ''' Per-instance cache shared by ViewFields and ViewFieldItem; it stays Nothing until
            ''' one of them is first read, and is then filled once.
            ''' </summary>
            Dim m_DbFields As DBFieldCollection
            ''' <summary>
            ''' The first four columns are looked up through a new QuerySchema from PhoneBookListing
            ''' and Site. The last three are built directly as String-typed DBFields with an empty
            ''' first argument, named only by their enum member.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection
                Dim Schema As New QuerySchema
                Dim fieldList As New DBFieldCollection

                fieldList.Add(Schema.PhoneBookListing(PhoneBookListing.Fields.GUID), Fields.GUID.ToString)
                fieldList.AddWithoutRelationship(Schema.PhoneBookListing(PhoneBookListing.Fields.SiteGUID), Fields.SiteGUID.ToString)
                fieldList.Add(Schema.Site(Site.Fields.Site), Fields.Site.ToString)
                fieldList.Add(Schema.PhoneBookListing(PhoneBookListing.Fields.Telephone_Number), Fields.Telephone_Number.ToString)
                ' Field_Name, Phone_Book_Field_Value and Switch_Directory_Field_Value do not
                ' belong to any table schema listed in the joins. They are the only columns not
                ' taken from a table schema, and they sit alongside the derived table
                ' CROSSFIELDRESULTS added at the end of the query.
                fieldList.Add(New DBField(String.Empty, Fields.Field_Name.ToString, Fields.Field_Name.ToString, GetType(String)))
                fieldList.Add(New DBField(String.Empty, Fields.Phone_Book_Field_Value.ToString, Fields.Phone_Book_Field_Value.ToString, GetType(String)))
                fieldList.Add(New DBField(String.Empty, Fields.Switch_Directory_Field_Value.ToString, Fields.Switch_Directory_Field_Value.ToString, GetType(String)))

                Return fieldList
            End Function

            ''' <summary>
            ''' databaseType reaches only CreateSelectClause; the FROM, join and CROSS APPLY text is
            ''' built the same way for every value. The builder starts at 1024 characters, but it
            ''' grows as needed for the dozens of apply branches.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim Schema As New QuerySchema
                    Dim QueryText As New System.Text.StringBuilder(1024)
                    ' The select list comes from ViewFields, so it holds the seven declared
                    ' columns and fills m_DbFields if nothing has read it yet.
                    QueryText.Append(CreateSelectClause(ViewFields, databaseType, Nothing, Nothing, False, False, Nothing))
                    QueryText.Append(FROM)

                    ' The join helper is handed this same builder, and its text is not appended
                    ' anywhere else, so the joins it adds land in QueryText between FROM and CROSS
                    ' APPLY.
                    Dim joinClause As New DAOSqlJoin(QueryText)
                    ' The join order matters because each join refers to a table introduced before
                    ' it: SetButton needs DirectoryLine, SetMain needs SetButton, and CrossConnect
                    ' needs Assignment. The inner joins drop listings that lack a directory line,
                    ' set button, set or number plan listing. The left joins keep listings that
                    ' have no site, assignment or cross connect.
                    joinClause.AddInnerJoin(Schema.PhoneBookListing.TableName, Schema.PhoneBookListing.Fn(PhoneBookListing.Fields.DirectoryLineGUID, False), Schema.DirectoryLine.TableName, Schema.DirectoryLine.Fn(DirectoryLine.Fields.GUID, False), True, Nothing, False)
                    joinClause.AddLeftOuterJoin(Schema.PhoneBookListing.TableName, Schema.PhoneBookListing.Fn(PhoneBookListing.Fields.SiteGUID, False), Schema.Site.TableName, Schema.Site.Fn(Site.Fields.GUID, False), False, Nothing, False)
                    joinClause.AddInnerJoin(Schema.DirectoryLine.TableName, Schema.DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, False), Schema.SetButton.TableName, Schema.SetButton.Fn(SetButton.Fields.GUID, False), False, Nothing, False)
                    joinClause.AddInnerJoin(Schema.SetButton.TableName, Schema.SetButton.Fn(SetButton.Fields.SetGUID, False), Schema.SetMain.TableName, Schema.SetMain.Fn(SetMain.Fields.GUID, False), False, Nothing, False)
                    joinClause.AddInnerJoin(Schema.DirectoryLine.TableName, Schema.DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, False), Schema.NumberPlanListing.TableName, Schema.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, False), False, Nothing, False)

                    ' Get the Assignment from the Set
                    joinClause.AddLeftOuterJoin(Schema.SetMain.TableName, Schema.SetMain.Fn(SetMain.Fields.GUID, False), Schema.Assignment.TableName, Schema.Assignment.Fn(Assignment.Fields.SetGUID, False), False, Nothing, False)
                    ' Get the Cross Connect from the Assignment
                    joinClause.AddLeftOuterJoin(Schema.Assignment.TableName, Schema.Assignment.Fn(Assignment.Fields.GUID, False), Schema.CrossConnect.TableName, Schema.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, False), False, Nothing, False)

                    ' The apply list is built after the joins, because its entries refer to the
                    ' joined tables, such as SetMain, DirectoryLine, CrossConnect and Building
                    ' lookups.
                    Dim applyFields = GetApplyFields()

                    QueryText.Append(CROSSAPPLY)
                    QueryText.Append(OPENPAR)
                    Dim GotOne As Boolean = False
                    ' GotOne puts UNIONALL only between branches, never before the first. With
                    ' three entries the text reads: branch1, UNIONALL, branch2, UNIONALL, branch3.
                    ' GetApplyFields always returns 41 entries, so the parentheses always hold at
                    ' least one branch.
                    For Each applyField As StandardApplyField In applyFields
                        If GotOne Then
                            QueryText.Append(UNIONALL)
                        End If
                        ' Each branch is rendered against this property's QuerySchema instance,
                        ' not the one GetApplyFields created when it built the entries.
                        QueryText.Append(applyField.QueryText(Schema))
                        GotOne = True
                    Next
                    ' The alias CROSSFIELDRESULTS names the applied result set, so it must stay in
                    ' step with anything that refers to that alias.
                    QueryText.Append(") AS CROSSFIELDRESULTS")

                    Return QueryText.ToString
                End Get
            End Property

            ''' <summary>
            ''' Returns a new list of 41 entries on each call, and the list order is the order of
            ''' the UNION ALL branches. Each entry pairs a PhoneBookListing field with the
            ''' switch-side column it is compared against, and Fn(..., True) supplies a name
            ''' qualified with its owner. ReferenceApplyField, TelephoneNumberApplyField and
            ''' SubscriberApplyField all fit in a List(Of StandardApplyField), so they derive from
            ''' StandardApplyField.
            ''' </summary>
            Private Function GetApplyFields() As List(Of StandardApplyField)
                Dim Schema As New QuerySchema
                Dim applyFields As New List(Of StandardApplyField)

                ' Reference entries take the listing's GUID field, the switch-side GUID column,
                ' and a lookup source with its display column. SiteGUID resolves through the
                ' SitePath view (ViewName), and the organization and building entries resolve
                ' through tables (TableName).
                applyFields.Add(New ReferenceApplyField(PhoneBookListing.Fields.SiteGUID, Schema.SetMain.Fn(SetMain.Fields.SiteGUID, True), Schema.SitePath.ViewName, Schema.SitePath.Fn(View.SitePath.Fields.Site_Path, True)))
                applyFields.Add(New ReferenceApplyField(PhoneBookListing.Fields.OrganizationGUID, Schema.SetMain.Fn(SetMain.Fields.OrganizationGUID, True), Schema.OrganizationPath.TableName, Schema.OrganizationPath.Fn(OrgData.Fields.Organization_Path, True)))
                ' The telephone number and subscriber entries are built from the schema alone, so
                ' their columns are chosen inside those classes rather than here.
                applyFields.Add(New TelephoneNumberApplyField(Schema))
                ' Standard entries compare a listing field with one column directly; here
                ' Job_Title is matched against DirectoryLine's Job_Description, and Keyword is
                ' matched against Key_Word.
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Job_Title, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Job_Description, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Personnel, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Personnel, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Office_Symbol, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Office_Symbol, True)))
                applyFields.Add(New ReferenceApplyField(PhoneBookListing.Fields.BuildingGUID, Schema.CrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True), Schema.Building.TableName, Schema.Building.Fn(Building.Fields.Building_Name, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Room, Schema.CrossConnect.Fn(CrossConnect.Fields.Room, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Keyword, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Key_Word, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Contact_Phone_Number, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Contact_Phone_Number, True)))
                applyFields.Add(New SubscriberApplyField(Schema))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_1, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_1, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_2, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_2, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_3, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_3, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_4, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_4, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_5, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_5, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_6, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_6, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_7, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_7, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_8, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_8, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_9, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_9, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Directory_Misc_10, Schema.DirectoryLine.Fn(DirectoryLine.Fields.Directory_Misc_10, True)))
                ' Set_Misc_1 to Set_Misc_20 compare against SetMain, while Directory_Misc_1 to
                ' Directory_Misc_10 above compare against DirectoryLine.
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_1, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_1, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_2, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_2, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_3, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_3, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_4, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_4, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_5, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_5, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_6, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_6, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_7, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_7, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_8, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_8, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_9, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_9, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_10, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_10, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_11, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_11, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_12, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_12, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_13, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_13, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_14, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_14, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_15, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_15, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_16, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_16, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_17, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_17, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_18, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_18, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_19, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_19, True)))
                applyFields.Add(New StandardApplyField(PhoneBookListing.Fields.Set_Misc_20, Schema.SetMain.Fn(SetMain.Fields.Set_Misc_20, True)))

                Return applyFields
            End Function


            ''' <summary>
            ''' Returns the bare enum text, or that text prefixed by the fixed literal
            ''' "PhoneBookSwitchDirectoryDifference.". For example, Fn(Fields.Site, True) gives
            ''' "PhoneBookSwitchDirectoryDifference.Site", and Fn(Fields.Site) gives "Site". The
            ''' prefix does not come from ViewName.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, _
                Optional ByVal includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PhoneBookSwitchDirectoryDifference." & whichField.ToString

                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            ''' <summary>
            ''' Builds the field collection on first read and then returns the same cached instance
            ''' on every later read, so changes callers make to it persist for this object.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If

                    Return m_DbFields

                End Get
            End Property

            ''' <summary>
            ''' The lookup succeeds for every Fields member, because GetFields registers each column
            ''' under its enum text. For example, Fields.Telephone_Number is found under the key
            ''' "Telephone_Number".
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Serves both interfaces' name properties from ViewNameShared, so the table-or-view
            ''' name and the view name are always the same value.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

    End Class
End Namespace

' Describes the ConfiguredSets view as two things: an ordered collection of field definitions
' drawn from the set, organization, port and primary-number sources, and the SELECT text that
' joins those sources. GetFields builds the collection and caches it in m_DbFields. ViewFields,
' ViewFieldItem and Fn all read through that cache, and CreateViewSelectQueryText walks it to emit
' the select list. The view's column order therefore follows the order of the Add calls.
' GetMetaProperties tags both ConfiguredSets and ConfiguredSetsLocation with the SetManagement
' action class.
Imports Unique.Utilities
Imports Unique.Utilities.DBField
Imports Unique.Utilities.DBFieldCollection
Imports Unique.Meta

Namespace Schema
    Partial Public Class View

        Partial Public Class ConfiguredSets
            Implements IClsDatabaseView
            Implements IClsDataDefinition


            ''' <summary>
            ''' Builds a new properties object on each call, with SetManagement as the single
            ''' ActionClass entry, so a caller that changes the result does not affect later calls.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("SetManagement")
                Return mp
            End Function

            ''' <summary>
            ''' Default indexer that turns a field enum into the column name the view exposes, read
            ''' from the cached field definition rather than from the enum text. With
            ''' IncludeTableInName set, the view name is prefixed, so Port_Name yields the view
            ''' name, a dot and Port_Name, ready for a qualified SQL reference.
            ''' </summary>
            Default Public ReadOnly Property Fn(ByVal WhichField As ConfiguredSets.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim tempString As String
                    tempString = ViewFieldItem(WhichField).NameInView
                    If IncludeTableInName Then tempString = ViewName & "." & tempString
                    Return tempString
                End Get
            End Property


            ''' <summary>
            ''' Looks a definition up by the enum member's name, which works because GetFields gives
            ''' every entry that same string as its name in the view. Going through ViewFields fills
            ''' the cache first, so this can be called before any other member has run.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(whichField As Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Builds the SELECT statement behind the view for the given database type. The FROM
            ''' clause starts at the set table and inner-joins the primary number view on the set
            ''' GUID, so a set with no primary number row is dropped. It left-joins organization and
            ''' port data, so a set lacking either still appears, with NULL in those columns.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim ThisTable As SetMain = New SetMain
                    Dim PrimaryNumber As PrimaryNumberOnSet = New PrimaryNumberOnSet
                    Dim OrgData As OrgData = New OrgData
                    Dim PortData As PortDetail = New PortDetail
                    Dim BillingAccount As BillingAccount = New BillingAccount
                    Dim BilledAssignmentSetMainData As BilledAssignmentSetMainAssoc = New BilledAssignmentSetMainAssoc
                    Dim BilledAssignmentData As BilledAssignment = New BilledAssignment
                    Dim BilledAssignmentAccounts As BilledAssignmentAccounts = New BilledAssignmentAccounts


                    ' build the query that's going to become the view
                    Dim bFirstField As Boolean
                    Dim sB As System.Text.StringBuilder = New System.Text.StringBuilder(1500)
                    sB.Append("SELECT ")

                    ' bFirstField starts False and becomes True after the first field, so a comma
                    ' goes before every field but the first. Each field renders its own source
                    ' expression and alias for databaseType, in collection order.
                    For Each fldSpec In ViewFields
                        If bFirstField Then sB.Append(",")
                        sB.Append(fldSpec.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        bFirstField = True
                    Next

                    ' Fn with True gives table-qualified names in the join conditions, needed
                    ' because GUID exists in several of the joined sources.
                    sB.Append(FROM & ThisTable.TableName & INNERJOIN & PrimaryNumber.ViewName & [ON])
                    sB.Append(ThisTable.Fn(SetMain.Fields.GUID, True) & EQUAL & PrimaryNumber.Fn(View.PrimaryNumberOnSet.Fields.GUID, True))
                    sB.Append(" LEFT OUTER JOIN " & OrgData.TableName & [ON] & ThisTable.Fn(SetMain.Fields.OrganizationGUID, True))
                    sB.Append(EQUAL & OrgData.Fn(OrgData.Fields.GUID, True) & " LEFT OUTER JOIN " & PortData.TableName & [ON])
                    sB.Append(ThisTable.Fn(SetMain.Fields.PortGUID, True) & EQUAL & PortData.Fn(PortDetail.Fields.GUID, True))


                    Return sB.ToString
                End Get
            End Property


            ''' <summary>
            ''' Creates a new collection on every call and stores it in m_DbFields as well as
            ''' returning it, so a second call discards earlier definitions; ViewFields calls it
            ''' only while the cache is empty. Each DBField pairs a source table and column with the
            ''' name the view exposes and a .NET type, and some add a relationship object for a
            ''' referenced entity.
            ''' </summary>
            Private Function GetFields() As DBFieldCollection

                Dim ThisTable As SetMain = New SetMain
                Dim PrimaryNumber As PrimaryNumberOnSet = New PrimaryNumberOnSet
                Dim OrgData As OrgData = New OrgData
                Dim PortData As PortDetail = New PortDetail
                Dim BillingAccount As BillingAccount = New BillingAccount


                '  The fields do not have to map to the actual SQL query that will be sent to the db

                ' build the collection the first time this property is called
                m_DbFields = New DBFieldCollection
                'setMain fields
                m_DbFields.Add(New DBField(ThisTable.TableName, ThisTable.Fn(SetMain.Fields.GUID, False), ConfiguredSets.Fields.GUID.ToString, GetType(Guid)))
                ' SiteGUID and SwitchGUID carry the relationship objects from the Site and Switch
                ' definitions, tying these columns to those entities.
                m_DbFields.Add(New DBField(ThisTable.TableName, ThisTable.Fn(SetMain.Fields.SiteGUID, False), ConfiguredSets.Fields.SiteGUID.ToString, GetType(Guid), Site.GUIDRelationship))
                m_DbFields.Add(New DBField(ThisTable.TableName, ThisTable.Fn(SetMain.Fields.SwitchGUID, False), ConfiguredSets.Fields.SwitchGUID.ToString, GetType(Guid), Switch.GUIDRelationship))
                m_DbFields.Add(New DBField(OrgData.TableName, OrgData.Fn(OrgData.Fields.Organization_Name, False), ConfiguredSets.Fields.Organization.ToString, GetType(String)))
                m_DbFields.Add(New DBField(OrgData.TableName, OrgData.Fn(OrgData.Fields.Organization_Path, False), ConfiguredSets.Fields.Organization_Path.ToString, GetType(String)))

                ' The primary number comes from the PrimaryNumberOnSet view, so that view's name
                ' serves as the source name here.
                m_DbFields.Add(New DBField(PrimaryNumber.ViewName, PrimaryNumber.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number), ConfiguredSets.Fields.Primary_Number.ToString, GetType(String)))

                m_DbFields.Add(New DBField(PortData.TableName, PortData.Fn(PortDetail.Fields.Port_Name, False), ConfiguredSets.Fields.Port_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ThisTable.Fn(SetMain.Fields.SetTemplateGUID, False), ConfiguredSets.Fields.SetTemplateGUID.ToString, GetType(Guid), SetTemplate.GUIDRelationShip))
                ' The SetTypeGUID relationship is built by passing Set_Type_Name to
                ' SetType.GUIDRelationship.
                m_DbFields.Add(New DBField(ThisTable.TableName, ThisTable.Fn(SetMain.Fields.SetTypeGUID, False), ConfiguredSets.Fields.SetTypeGUID.ToString, GetType(Guid), SetType.GUIDRelationship("Set_Type_Name")))


                'add the set misc fields
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_1.ToString(), ConfiguredSets.Fields.Set_Misc_1.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_2.ToString(), ConfiguredSets.Fields.Set_Misc_2.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_3.ToString(), ConfiguredSets.Fields.Set_Misc_3.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_4.ToString(), ConfiguredSets.Fields.Set_Misc_4.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_5.ToString(), ConfiguredSets.Fields.Set_Misc_5.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_6.ToString(), ConfiguredSets.Fields.Set_Misc_6.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_7.ToString(), ConfiguredSets.Fields.Set_Misc_7.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_8.ToString(), ConfiguredSets.Fields.Set_Misc_8.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_9.ToString(), ConfiguredSets.Fields.Set_Misc_9.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_10.ToString(), ConfiguredSets.Fields.Set_Misc_10.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_11.ToString(), ConfiguredSets.Fields.Set_Misc_11.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_12.ToString(), ConfiguredSets.Fields.Set_Misc_12.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_13.ToString(), ConfiguredSets.Fields.Set_Misc_13.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_14.ToString(), ConfiguredSets.Fields.Set_Misc_14.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_15.ToString(), ConfiguredSets.Fields.Set_Misc_15.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_16.ToString(), ConfiguredSets.Fields.Set_Misc_16.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_17.ToString(), ConfiguredSets.Fields.Set_Misc_17.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_18.ToString(), ConfiguredSets.Fields.Set_Misc_18.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_19.ToString(), ConfiguredSets.Fields.Set_Misc_19.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(ThisTable.TableName, ConfiguredSets.Fields.Set_Misc_20.ToString(), ConfiguredSets.Fields.Set_Misc_20.ToString(), GetType(String)))
                ' SubscriberGUID comes straight from the set table, with no relationship object.
                m_DbFields.Add(New DBField(ThisTable.TableName, ThisTable.Fn(SetMain.Fields.SubscriberGUID, False), ConfiguredSets.Fields.SubscriberGUID.ToString, GetType(Guid)))
                ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
                m_DbFields.Add(New DBField(String.Empty, "NULL", ConfiguredSets.Fields.TerminalGUID.ToString, GetType(Guid)))

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Builds the field collection on first access and returns the same instance
            ''' afterwards. It serves both the data-definition and the database-view interface, so
            ''' both see identical definitions in identical order.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Returns the shared view name, the same for every instance; Fn uses it when
            ''' qualifying column names.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property


        End Class


        '------------------------------------------------------------------------------------------------------------------------------------
        ' used in restoring a configured set or part of a set
        Partial Public Class ConfiguredSetsLocation
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Gives ConfiguredSetsLocation the same single SetManagement action class as
            ''' ConfiguredSets, again as a new object on each call.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties

                Dim mp As New DBSchema.MetaSchemaProperties
                mp.ActionClass.Add("SetManagement")

                Return mp

            End Function

        End Class


    End Class
End Namespace

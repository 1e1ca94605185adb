' Defines the column lists and SELECT text for several port-related database views, each a nested
' class of View exposed through IClsDataDefinition and, for most, IClsDatabaseView. Each class
' fills m_DbFields in GetFields; ViewFields and the indexers reuse that collection once it is set,
' and the query builders read it to emit the SELECT list before adding their FROM and JOIN
' clauses. PortBySiteAndSwitch joins PortDetail to the PortGroupBySiteAndSwitch view, so that view
' has to exist in the database before PortBySiteAndSwitch can be created.
' PortAvailBySwitchAndSite_Unrsrv re-exposes columns of the PortAvailableBySwitchAndSite view
' under its own Fields names.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase

Namespace Schema

    Partial Public Class View

        Partial Public Class PortAvailBySwitchAndSite_Unrsrv
            Implements Utilities.IClsDataDefinition


            ''' <summary>
            ''' Builds this view's columns as aliases over the PortAvailableBySwitchAndSite view.
            ''' Each DBField takes that view's name and its column name as the source, and a member
            ''' name of this class's own Fields enum as the alias. The two enums are separate, so
            ''' renaming a member on either side changes only that side of the mapping. Each call
            ''' starts a new collection in m_DbFields and returns it.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim pdef As New PortAvailableBySwitchAndSite
                ' Runs on pdef before any of its column names or fields are read, so every pdef.Fn
                ' and pdef.ViewFieldItem call below sees pdef as this update leaves it.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New Utilities.IClsDataDefinition() {pdef})

                m_DbFields = New Utilities.DBFieldCollection()


                ' The source column name comes from pdef and the alias from this class's Fields,
                ' so the view exposes pdef's GUID column under this class's GUID name.
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.GUID),
                                                     Fields.GUID.ToString,
                                                     GetType(System.Guid)))


                ' Attaches PortGroup.GUIDRelationship, tying this column to PortGroup rows by
                ' GUID.
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName, pdef.Fn(PortAvailableBySwitchAndSite.Fields.PortGroupGUID),
                                                     Fields.PortGroupGUID.ToString, GetType(System.Guid), PortGroup.GUIDRelationship))


                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.Port_Name),
                                                     Fields.Port_Name.ToString, GetType(System.String)))


                ' The two Nothing arguments fill the optional slots between the type and the
                ' dropdown manager. The byte value is paired with PortDetail's card-type dropdown
                ' manager.
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.Card_Type),
                                                     Fields.Card_Type.ToString, GetType(System.Byte), Nothing, Nothing, PortDetail.DropdownManagerForCardType))


                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.Card_Name),
                                                     Fields.Card_Name.ToString, GetType(System.String)))

                ' Attaches Switch.GUIDRelationship to the switch column, as the port group column
                ' does with PortGroup.
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.SwitchGUID),
                                                     Fields.SwitchGUID.ToString, GetType(System.Guid), Switch.GUIDRelationship))

                ' Same pattern as Card_Type: a byte column paired with PortDetail's start-option
                ' dropdown manager.
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.Start_Option),
                                                     Fields.Start_Option.ToString, GetType(System.Byte), Nothing, Nothing, PortDetail.DropdownManagerForStartOptionType))
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.Bad),
                                                     Fields.Bad.ToString, GetType(System.Byte)))

                ' Unlike the switch and port group columns, the site column gets no relationship
                ' argument.
                m_DbFields.Add(New Utilities.DBField(pdef.ViewName,
                                                     pdef.Fn(PortAvailableBySwitchAndSite.Fields.SiteGUID),
                                                     Fields.SiteGUID.ToString, GetType(System.Guid)))
                ' Column the switch sync DAOs (018) name; no table behind this view holds it, so it is NULL.
                m_DbFields.Add(New Utilities.DBField(String.Empty, "NULL", Fields.Reserved.ToString, GetType(Boolean)))

                ' The last four columns reuse the DBField objects that pdef itself returns and
                ' pass only the alias separately. Their type and other settings therefore come
                ' from PortAvailableBySwitchAndSite, not from a constructor call here.
                m_DbFields.Add(pdef.ViewFieldItem(PortAvailableBySwitchAndSite.Fields.Multi_Mode_Service_Type), Fields.Multi_Mode_Service_Type.ToString)

                m_DbFields.Add(pdef.ViewFieldItem(PortAvailableBySwitchAndSite.Fields.Reusable), Fields.Reusable.ToString)
                m_DbFields.Add(pdef.ViewFieldItem(PortAvailableBySwitchAndSite.Fields.Channel), Fields.Channel.ToString)
                m_DbFields.Add(pdef.ViewFieldItem(PortAvailableBySwitchAndSite.Fields.Notes), Fields.Notes.ToString)


                Return m_DbFields
            End Function

            ''' <summary>
            ''' One property serves both TableOrViewName and IClsDatabaseView.ViewName by returning
            ''' ViewNameShared, so both interfaces report the same name.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class


        Partial Public Class PortsBySwitch
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' Tags the view with the "Switch" action class; each of the other port views here adds
            ''' the same single entry.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProps As New Meta.DBSchema.MetaSchemaProperties
                mProps.ActionClass.Add("Switch")
                Return mProps

            End Function


            ''' <summary>
            ''' Produces SELECT &lt;ViewFields&gt; FROM PortDetail INNER JOIN PortGroup ON
            ''' PortDetail.PortGroupGUID = PortGroup.GUID LEFT JOIN SetMain ON PortDetail.GUID =
            ''' SetMain.PortGUID. The select list comes only from ViewFields, so every table named
            ''' by a field in GetFields has to appear in these joins.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim ls As New PortDetail
                    Dim ps As New PortGroup
                    Dim cpr As New SetMain
                    Dim pdbfield As Utilities.DBField
                    Dim addcomma As Boolean
                    Dim sb As New System.Text.StringBuilder(1500)

                    ' addcomma starts False, so the first field gets no leading comma and each
                    ' later field gets one.
                    sb.Append(Utilities.Statics.Statements.SELECT)
                    For Each pdbfield In ViewFields
                        If addcomma Then sb.Append(Utilities.Statics.Statements.COMMA)
                        sb.Append(pdbfield.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addcomma = True
                    Next

                    sb.Append(Utilities.Statics.Statements.FROM & ls.TableName)
                    ' The inner join drops ports whose PortGroupGUID matches no PortGroup row;
                    ' PortGroup supplies the SwitchGUID column.
                    sb.Append(Utilities.Statics.Statements.INNERJOIN & ps.TableName & Utilities.Statics.Statements.ON &
                              ls.Fn(PortDetail.Fields.PortGroupGUID, True))
                    sb.Append(Utilities.Statics.Statements.EQUAL & ps.Fn(PortGroup.Fields.GUID, True))
                    ' The left join keeps ports that have no SetMain row. There is no DISTINCT, so
                    ' a port with several matching SetMain rows comes out once per match.
                    sb.Append(Utilities.Statics.Statements.LEFTJOIN & cpr.TableName & Utilities.Statics.Statements.ON &
                              ls.Fn(PortDetail.Fields.GUID, True) & Utilities.Statics.Statements.EQUAL)
                    sb.Append(cpr.Fn(SetMain.Fields.PortGUID, True))

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Looks the field up by the NumberPlanListing member's name, so it finds a field only
            ''' when that name equals one of this view's aliases.
            ''' </summary>
            Default Public ReadOnly Property ViewFieldItem(ByVal whichField As NumberPlanListing.Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Returns the bare member name with no table or view prefix; unlike the two classes
            ''' below, it has no option to qualify the name.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString()
                End Get
            End Property

            Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            ''' <summary>
            ''' Builds the collection on first access and returns the same instance afterwards; the
            ''' indexers and the query builder all go through here.
            ''' </summary>
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property


            ''' <summary>
            ''' Mixes PortDetail columns with PortGroup's SwitchGUID. Each field records its source
            ''' table, and the query's joins must provide that table.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim lDef As New PortDetail
                Dim pgDef As New PortGroup

#Region " Cross Reference"
                m_DbFields = New Utilities.DBFieldCollection

                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.GUID),
                                                     Fields.GUID.ToString,
                                                                        GetType(System.Guid)))
                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.PortGroupGUID),
                                                     Fields.PortGroupGUID.ToString,
                                                                        GetType(System.Guid),
                                                     PortGroup.GUIDRelationship))
                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.Port_Name),
                                                     Fields.Port_Name.ToString,
                                                                        GetType(System.String)))
                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.Card_Type),
                                                     Fields.Card_Type.ToString,
                                                                        GetType(System.Byte)))
                m_DbFields.Add(New Utilities.DBField(pgDef.TableName, pgDef.Fn(PortGroup.Fields.SwitchGUID),
                                                     Fields.SwitchGUID.ToString,
                                                                        GetType(System.Guid), Switch.GUIDRelationship))
                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.Start_Option),
                                                     Fields.Start_Option.ToString,
                                                                        GetType(System.Byte)))
                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.Bad),
                                                     Fields.Bad.ToString,
                                                                        GetType(System.Boolean)))
#End Region

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Port_Type_Order has no column added in GetFields, so only the first seven members
            ''' name a field in the collection.
            ''' </summary>
            Public Enum Fields
                GUID
                PortGroupGUID
                Port_Name
                Card_Type
                SwitchGUID
                Start_Option
                Bad
                Port_Type_Order
            End Enum
        End Class


        Partial Public Class PortBySiteAndSwitch
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProps As New Meta.DBSchema.MetaSchemaProperties
                mProps.ActionClass.Add("Switch")
                Return mProps
            End Function

            ''' <summary>
            ''' Port identity and name come from PortDetail. Switch and site come from the
            ''' PortGroupBySiteAndSwitch view, referenced by its view name rather than a table name.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim lDef As New PortDetail
                Dim pgDef As New PortGroupBySiteAndSwitch

#Region " cross reference "
                m_DbFields = New Utilities.DBFieldCollection
                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.GUID),
                                                     Fields.GUID.ToString,
                                                                        GetType(System.Guid)))

                m_DbFields.Add(New Utilities.DBField(lDef.TableName, lDef.Fn(PortDetail.Fields.Port_Name),
                                                     Fields.Port_Name.ToString,
                                                                        GetType(System.String)))
                m_DbFields.Add(New Utilities.DBField(pgDef.ViewName, pgDef.Fn(PortGroupBySiteAndSwitch.Fields.SwitchGUID),
                                                     Fields.SwitchGUID.ToString,
                                                                        GetType(System.Guid)))
                m_DbFields.Add(New Utilities.DBField(pgDef.ViewName, pgDef.Fn(PortGroupBySiteAndSwitch.Fields.SiteGUID),
                                                     Fields.SiteGUID.ToString,
                                                                        GetType(System.Guid)))

#End Region
                Return m_DbFields
            End Function
            ''' <summary>
            ''' Produces SELECT DISTINCT &lt;fields&gt; FROM PortDetail INNER JOIN
            ''' PortGroupBySiteAndSwitch ON PortDetail.PortGroupGUID =
            ''' PortGroupBySiteAndSwitch.GUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim lDef As New PortDetail
                    Dim pgDef As New PortGroupBySiteAndSwitch


                    Dim pdbfield As Utilities.DBField
                    Dim addcomma As Boolean
                    Dim sb As New System.Text.StringBuilder(1500)

                    ' DISTINCT is needed because the group view can hold several rows per group.
                    ' Example: group G has ports with card types 1 and 2, and its site is S. The
                    ' group view then has two rows for G, both with site S. Each port of G joins
                    ' to both rows, and DISTINCT over (GUID, Port_Name, SwitchGUID, SiteGUID)
                    ' reduces them to one row per port for S.
                    sb.Append(Utilities.Statics.Statements.SELECT & "DISTINCT ")
                    For Each pdbfield In ViewFields
                        If addcomma Then sb.Append(Utilities.Statics.Statements.COMMA)
                        sb.Append(pdbfield.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addcomma = True
                    Next
                    sb.Append(Utilities.Statics.Statements.FROM & lDef.TableName)
                    ' The inner join drops ports whose group has no row in the group view. Those
                    ' are groups with no site association for their switch and groups without
                    ' ports.
                    sb.Append(Utilities.Statics.Statements.INNERJOIN & pgDef.ViewName & Utilities.Statics.Statements.ON &
                              lDef.Fn(PortDetail.Fields.PortGroupGUID, True))
                    sb.Append(Utilities.Statics.Statements.EQUAL & pgDef.Fn(PortGroupBySiteAndSwitch.Fields.GUID, True))
                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' Builds the relationship on a new instance, keyed on this view's GUID column, with
            ''' Port_Name as the only accompanying column. The result is returned by assigning to
            ''' the function name.
            ''' </summary>
            Public Shared Function GUIDRelationship() As Utilities.DBField.SchemaRelationship
                Dim p As New PortBySiteAndSwitch
                GUIDRelationship = New Utilities.DBField.SchemaRelationship(
                    p, Fields.GUID.ToString, {Fields.Port_Name.ToString})
            End Function

            ''' <summary>
            ''' With includeViewName the name is prefixed by the literal view name:
            ''' Fn(Fields.SiteGUID, True) gives "PortBySiteAndSwitch.SiteGUID", and without it,
            ''' "SiteGUID".
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields, Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortBySiteAndSwitch." & whichField.ToString
                    Else
                        Return whichField.ToString()
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' If m_DbFields has not been set, fills it through ViewFields, then finds the field
            ''' whose alias equals the member name.
            ''' </summary>
            Default Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public Enum Fields
                GUID
                Port_Name
                SwitchGUID
                SiteGUID
            End Enum
        End Class


        Partial Public Class PortGroupBySiteAndSwitch
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProps As New Meta.DBSchema.MetaSchemaProperties
                mProps.ActionClass.Add("Switch")
                Return mProps
            End Function

            ''' <summary>
            ''' Group columns come from PortGroup, and card type and service type from PortDetail. A
            ''' group therefore yields one row per distinct combination of those port values and
            ''' site.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                m_DbFields = New Utilities.DBFieldCollection

                Dim pg As New PortGroup
                Dim ps As New PortDetail

                m_DbFields.Add(New Utilities.DBField(pg.TableName, pg.Fn(PortGroup.Fields.GUID),
                                                     Fields.GUID.ToString,
                                                                        GetType(System.Guid)))

                m_DbFields.Add(New Utilities.DBField(pg.TableName, pg.Fn(PortGroup.Fields.Port_Group_Name),
                                                     Fields.Port_Group_Name.ToString,
                                                                        GetType(System.String)))
                m_DbFields.Add(New Utilities.DBField(pg.TableName, pg.Fn(PortGroup.Fields.SwitchGUID),
                                                     Fields.SwitchGUID.ToString,
                                                                        GetType(System.Guid)))
                m_DbFields.Add(New Utilities.DBField(pg.TableName, pg.Fn(PortGroup.Fields.Description),
                                                     Fields.Description.ToString,
                                                                        GetType(System.String)))
                ' Taking Card_Type from PortDetail puts port-level data in a group-level view; a
                ' group whose ports use two card types appears twice.
                m_DbFields.Add(New Utilities.DBField(ps.TableName, ps.Fn(PortDetail.Fields.Card_Type),
                                                     Fields.Card_Type.ToString,
                                                                        GetType(System.Int32)))

                ' The SiteGUID entry names this view itself as its source and acts only as a
                ' placeholder for the name and type. The query builder skips it and emits a CASE
                ' expression under the same alias instead.
                m_DbFields.Add(New Utilities.DBField(ViewName, Fn(Fields.SiteGUID),
                                                     Fields.SiteGUID.ToString,
                                                                        GetType(System.Guid)))


                ' Uses PortDetail's default indexer to reuse its Multi_Mode_Service_Type field,
                ' with this view's alias passed separately.
                m_DbFields.Add(ps(PortDetail.Fields.Multi_Mode_Service_Type), Fields.Multi_Mode_Service_Type.ToString)

                Return m_DbFields
            End Function

            ''' <summary>
            ''' Produces SELECT DISTINCT &lt;fields except SiteGUID&gt;, CASE ... AS SiteGUID FROM
            ''' PortGroup INNER JOIN SwitchSiteAssociation ON the switch GUIDs INNER JOIN PortDetail
            ''' ON PortGroup.GUID = PortDetail.PortGroupGUID.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim pg As New PortGroup
                    Dim sj As New SwitchSiteAssociation
                    Dim pd As New PortDetail

                    Dim pdbfield As Utilities.DBField
                    Dim addcomma As Boolean
                    Dim sb As New System.Text.StringBuilder(1500)

                    sb.Append(Utilities.Statics.Statements.SELECT & "DISTINCT ")

                    For Each pdbfield In ViewFields

                        ' The placeholder is found by comparing PermName with "SiteGUID". It is
                        ' skipped before addcomma is checked, so the comma logic would stay
                        ' correct even if it were the first field.
                        If pdbfield.PermName = Fn(Fields.SiteGUID) Then
                            Continue For
                        ElseIf addcomma Then
                            sb.Append(Utilities.Statics.Statements.COMMA)
                        End If
                        sb.Append(pdbfield.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        addcomma = True
                    Next

                    ' Uses the group's own SiteGUID when it is set and falls back to the switch's
                    ' associated site otherwise. Example: switch W is associated with sites A and
                    ' B. A group on W with no site yields rows for A and B. A group with site C
                    ' yields C on both joined rows, and DISTINCT merges them into one. The leading
                    ' comma relies on at least one field having been written before it.
                    sb.Append(
                        $", CASE WHEN {pg.Fn(PortGroup.Fields.SiteGUID, True)} IS NULL THEN {sj.Fn(SwitchSiteAssociation.Fields.SiteGUID, True)} ELSE {pg.Fn(PortGroup.Fields.SiteGUID, True)} END AS {Fn(Fields.SiteGUID)}")

                    ' Both joins are inner, so a group whose switch has no SwitchSiteAssociation
                    ' row, or a group with no PortDetail rows, does not appear.
                    sb.Append(
                        $"{Utilities.Statics.Statements.FROM}{pg.TableName}{ _
                            Utilities.Statics.Statements.INNERJOIN}{sj.TableName}{Utilities.Statics.Statements.ON}{pg.Fn(PortGroup.Fields.SwitchGUID, True)}{Utilities.Statics.Statements.EQUAL}{sj.Fn(SwitchSiteAssociation.Fields.SwitchGUID, True)}{ _
                          Utilities.Statics.Statements.INNERJOIN}{pd.TableName}{Utilities.Statics.Statements.ON}{pg.Fn(PortGroup.Fields.GUID, True)}{Utilities.Statics.Statements.EQUAL}{pd.Fn(PortDetail.Fields.PortGroupGUID, True)}")

                    Return sb.ToString
                End Get
            End Property

            ''' <summary>
            ''' With includeViewName the result is qualified by the literal view name, e.g.
            ''' "PortGroupBySiteAndSwitch.GUID"; PortBySiteAndSwitch uses this form in its join
            ''' condition.
            ''' </summary>
            Public ReadOnly Property Fn(ByVal whichField As Fields,
                                        Optional includeViewName As Boolean = False) As String
                Get
                    If includeViewName Then
                        Return "PortGroupBySiteAndSwitch." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property

            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then m_DbFields = GetFields()
                    Return m_DbFields
                End Get
            End Property

            Default Public ReadOnly Property ViewFieldItem(
                ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString())
                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
            ''' <summary>
            ''' Port_CID and For_Shelf_Card have no column added in GetFields, so only the first
            ''' seven members name a field in the collection.
            ''' </summary>
            Public Enum Fields
                GUID
                Port_Group_Name
                SwitchGUID
                Description
                Card_Type
                SiteGUID
                Multi_Mode_Service_Type
                Port_CID
                For_Shelf_Card
            End Enum
        End Class

        Partial Public Class PortDetailBySwitchAndUsage
            Implements IClsDatabaseView, Utilities.IClsDataDefinition

            ''' <summary>
            ''' For this view, only the "Switch" action-class metadata is defined here; there are no
            ''' fields or query text.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim mProps As New Meta.DBSchema.MetaSchemaProperties
                mProps.ActionClass.Add("Switch")
                Return mProps
            End Function

        End Class

    End Class

End Namespace

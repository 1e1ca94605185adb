' Declares the column lists and SELECT statements for database views over set types, their virtual
' buttons and configured set buttons, as classes nested in View. The view classes build a
' DBFieldCollection in GetFields, cache it in m_DbFields and expose it through ViewFields.
' CreateViewSelectQueryText walks that same collection to write the column list, then appends FROM
' and join text built from the table schema classes. The column list and the joins must stay in
' step: every column written must come from a table, view or subquery that the joins bring in.
' GetMetaProperties tags the views with the SetManagement action class, and
' ConfiguredSetButtonDetails also lists the views its query reads from.
Imports Unique.Cairs.Common.Schema
Imports Unique.Utilities
Namespace Schema
    Partial Public Class View

        Partial Public Class SetTypeList
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds the SetTypeList columns: the set type's GUID and name from SetType, plus the
            ''' GUID and SwitchType byte of the SetTypeBySwitchType row. The third DBField argument
            ''' gives each column its name in the view, so the two source GUID columns come out as
            ''' GUID and SetBySwitchGUID.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim setTypeSchema As New SetType
                Dim setSwitch As New SetTypeBySwitchType
                Dim typeImage As New SetTypeImage
                ' A new collection replaces any earlier one, so calling GetFields again discards
                ' what m_DbFields held before.
                m_DbFields = New Utilities.DBFieldCollection

                m_DbFields.Add(New DBField(setTypeSchema.TableName, setTypeSchema.Fn(SetType.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(setTypeSchema.TableName, setTypeSchema.Fn(SetType.Fields.Set_Type_Name), Fields.Set_Type_Name.ToString, GetType(String)))
                m_DbFields.Add(New DBField(setSwitch.TableName, setSwitch.Fn(SetTypeBySwitchType.Fields.GUID), Fields.SetBySwitchGUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(setSwitch.TableName, setSwitch.Fn(SetTypeBySwitchType.Fields.SwitchType), Fields.SwitchType.ToString, GetType(Byte)))

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

        End Class

        Partial Public Class SetTypeVirtualButtonList
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Builds a new MetaSchemaProperties on each call, with SetManagement as its only
            ''' action class.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
                metaProps.ActionClass.Add("SetManagement")
                Return metaProps
            End Function

            ''' <summary>
            ''' View column names equal the enum member names, so Fn(Fields.Button_Type) yields
            ''' "Button_Type", the same string GetFields passes as that column's view name.
            ''' </summary>
            Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
                Get
                    Return whichField.ToString
                End Get
            End Property

            ''' <summary>
            ''' Looks a column up by its enum member's name. When the cache is empty it goes through
            ''' ViewFields, which runs GetFields; GetFields writes m_DbFields itself, so this
            ''' assignment stores the same collection.
            ''' </summary>
            Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Writes the SELECT for virtual buttons: every column from ViewFields, then inner
            ''' joins from SetType to SetTypeButton to SetTypeVirtualButton, and from SetType to
            ''' SetTypeBySwitchType. Because every join is inner, a virtual button appears only when
            ''' its button, its set type and a matching switch-type row all exist.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim setTypeSchema As New SetType
                    Dim setSwitch As New SetTypeBySwitchType
                    Dim typeButton As New SetTypeButton
                    Dim virtualButton As New SetTypeVirtualButton
                    Dim field As Utilities.DBField
                    Dim AppendComma As Boolean
                    Dim sql As New System.Text.StringBuilder(1500)

                    sql.Append("Select ")
                    ' AppendComma is False on the first pass, so commas go only between columns:
                    ' four fields give "Select a,b,c,d" with no leading or trailing comma.
                    For Each field In ViewFields
                        If AppendComma Then sql.Append(",")
                        sql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        AppendComma = True
                    Next

                    sql.Append(FROM)
                    sql.Append(ADOMod.SQLInnerJoin(setTypeSchema.TableName, setTypeSchema.Fn(SetType.Fields.GUID), typeButton.TableName, typeButton.Fn(SetTypeButton.Fields.SetTypeGUID), True))
                    sql.Append(ADOMod.SQLInnerJoin(typeButton.TableName, typeButton.Fn(SetTypeButton.Fields.GUID), virtualButton.TableName, virtualButton.Fn(SetTypeVirtualButton.Fields.SetTypeButtonGUID), False))
                    ' This condition follows the join text directly and extends that join's
                    ' condition, so a virtual button must match the button's Button_Type as well
                    ' as its GUID.
                    sql.Append([AND])
                    sql.Append(typeButton.Fn(SetTypeButton.Fields.Button_Type, True) & EQUAL & virtualButton.Fn(SetTypeVirtualButton.Fields.Button_Type, True))
                    sql.Append(ADOMod.SQLInnerJoin(setTypeSchema.TableName, setTypeSchema.Fn(SetType.Fields.GUID), setSwitch.TableName, setSwitch.Fn(SetTypeBySwitchType.Fields.SetTypeGUID), False))
                    ' Likewise the switch-type join also requires the virtual button's
                    ' SetTypeBySwitchTypeGUID to equal the switch-type row's GUID. Each virtual
                    ' button is therefore paired only with the switch type it belongs to, not with
                    ' every switch type of its set type.
                    sql.Append([AND])
                    sql.Append(virtualButton.Fn(SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, True) & EQUAL & setSwitch.Fn(SetTypeBySwitchType.Fields.GUID, True))

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' The first read builds and caches the list, and later reads return that same
            ''' instance, so anything a caller changes on these fields stays in place for this
            ''' object's lifetime.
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
            ''' Four columns: set type GUID, switch type byte, the virtual button's type byte and
            ''' its number as a Short. The view names come from the Fields enum, so the enum and
            ''' this list must keep matching names for ViewFieldItem lookups to succeed.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim setTypeSchema As New SetType
                Dim setSwitch As New SetTypeBySwitchType
                Dim virtualButton As New SetTypeVirtualButton
                m_DbFields = New Utilities.DBFieldCollection

                m_DbFields.Add(New DBField(setTypeSchema.TableName, setTypeSchema.Fn(SetType.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(setSwitch.TableName, setSwitch.Fn(SetTypeBySwitchType.Fields.SwitchType), Fields.SwitchType.ToString, GetType(Byte)))
                m_DbFields.Add(New DBField(virtualButton.TableName, virtualButton.Fn(SetTypeVirtualButton.Fields.Button_Type), Fields.Button_Type.ToString, GetType(Byte)))
                m_DbFields.Add(New DBField(virtualButton.TableName, virtualButton.Fn(SetTypeVirtualButton.Fields.Virtual_Button_Number), Fields.Virtual_Button_Number.ToString, GetType(Short)))

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Member names are this view's column names, used through Fn and ViewFieldItem;
            ''' renaming a member renames the column.
            ''' </summary>
            Public Enum Fields
                GUID
                SwitchType
                Button_Type
                Virtual_Button_Number
            End Enum
        End Class

#Region "Configured Set Button Details"

        ''' <summary>
        ''' THIS VIEW IS NEVER USED - used only as a definition of fields for the DB & for SQL retrieval
        ''' </summary>
        Partial Public Class ConfiguredSetButtonDetails
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition
            Implements IClsDependentViews

            ''' <summary>
            ''' Names for view columns that do not come straight from a table's field list. Options,
            ''' LCC, Expansion_Module, Expansion_Module_Count and Channel are written as expressions
            ''' in CreateViewSelectQueryText. BFTN and PrimaryExtension name columns taken from the
            ''' joined BFTN merge view and primary-number view.
            ''' </summary>
            Public Enum SpecialFields
                Options
                LCC
                Expansion_Module
                Expansion_Module_Count
                PrimaryExtension
                BFTN
                Channel
                Features
                SetButtonFeatures_CAIRS
                SetButtonBFTN_CAIRS
                ' Column and field names the switch sync (018) reads from sync rows and their mapping tables.
                Fn
                Label
                textID
                Type
                BaseSetGUID
                ActualBaseSetGUID
                SwitchReportView
                TelephoneNumber
                ExpansionModuleName
                DeviceCountGUID
                Emergency
                Number
            End Enum

            ''' <summary>
            ''' Same single SetManagement action class as the other views here.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
                metaProps.ActionClass.Add("SetManagement")
                Return metaProps
            End Function

            ''' <summary>
            ''' Builds the SELECT for configured set buttons: ordinary columns first, in ViewFields
            ''' order, then five computed columns, then FROM and a join chain rooted at the set
            ''' button table. The output order therefore differs from ViewFields order for the five
            ''' computed names. databaseType reaches only the per-field text; the subqueries use
            ''' fixed text with + concatenation and FOR XML PATH, which is SQL Server syntax.
            ''' </summary>
            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get
                    Dim schema As QuerySchema = New QuerySchema
                    Dim field As Utilities.DBField
                    Dim AppendComma As Boolean = False
                    Dim sql As New System.Text.StringBuilder(1500)

                    sql.Append("Select ")
                    For Each field In ViewFields
                        ' These five names are matched on PermName and nothing is written for them
                        ' inside the loop, because each is emitted after the loop as its own
                        ' expression. A name added to this chain without a matching expression
                        ' below would vanish from the query.
                        If field.PermName = SpecialFields.Options.ToString Then

                        ElseIf field.PermName = SpecialFields.LCC.ToString Then

                        ElseIf field.PermName = SpecialFields.Expansion_Module.ToString Then

                        ElseIf field.PermName = SpecialFields.Expansion_Module_Count.ToString Then

                        ElseIf field.PermName = SpecialFields.Channel.ToString Then
                            'Till Figure out the proper sql That gets these Fields. These Fields are generated during Edit Command
                        Else
                            ' The computed columns after the loop each begin with a comma, so at
                            ' least one ordinary field must reach this branch first.
                            If AppendComma Then sql.Append(",")
                            sql.Append(field.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            AppendComma = True
                        End If

                    Next

                    ' Correlated subquery that joins, for the current button, each feature's
                    ' manufacturer name and switch text as name|text followed by a comma into one
                    ' string through FOR XML PATH(''). Two features A/x and B/y give "A|x,B|y,".
                    sql.Append(", (SELECT " & schema.feats.Fn(SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name) & " + '|' + " & schema.feats.Fn(SetButtonFeaturesDetailed.Fields.Switch_Feature_Text) & " + ',' FROM " &
                               schema.feats.ViewName & WHERE &
                               schema.feats.Fn(SetButtonFeaturesDetailed.Fields.SetButtonGUID) & equal & schema.button.Fn(SetButton.Fields.GUID, True) &
                               " FOR xml path('')) AS " & SpecialFields.Options.ToString & ", ")
                    ' LCC is emitted as a constant empty string, which keeps the column in the
                    ' result set.
                    sql.Append("'' AS " & SpecialFields.LCC.ToString)
                    ' Scalar subqueries take the expansion module GUID and count from the
                    ' SetTypeBySwitchType row whose set type matches the set and whose switch type
                    ' matches the set's switch. They rely on the Switch join below, and on at most
                    ' one such row existing, since a scalar subquery returning two rows fails in
                    ' SQL Server.
                    sql.Append(", (SELECT " & schema.setSwitch.Fn(SetTypeBySwitchType.Fields.ExpansionModuleGUID) & FROM & schema.setSwitch.TableName & WHERE & schema.setSwitch.Fn(SetTypeBySwitchType.Fields.SetTypeGUID) & equal & schema.main.Fn(SetMain.Fields.SetTypeGUID, True) & [AND] & schema.setSwitch.Fn(SetTypeBySwitchType.Fields.SwitchType) & equal & schema.switch.Fn(Switch.Fields.Switch_Type, True) & ") AS " & SpecialFields.Expansion_Module.ToString)
                    sql.Append(", (SELECT " & schema.setSwitch.Fn(SetTypeBySwitchType.Fields.Expansion_Module_Count) & FROM & schema.setSwitch.TableName & WHERE & schema.setSwitch.Fn(SetTypeBySwitchType.Fields.SetTypeGUID) & equal & schema.main.Fn(SetMain.Fields.SetTypeGUID, True) & [AND] & schema.setSwitch.Fn(SetTypeBySwitchType.Fields.SwitchType) & equal & schema.switch.Fn(Switch.Fields.Switch_Type, True) & ") AS " & SpecialFields.Expansion_Module_Count.ToString)

                    ' Channel comes from the port detail row reached by the left join on the set's
                    ' PortGUID, so a set with no port row gets NULL here.
                    sql.Append(", " & schema.portDetail.Fn(PortDetail.Fields.Channel, True) & [AS] & SpecialFields.Channel.ToString)

                    sql.Append(FROM)
                    ' The set button table is the root, so the query yields at least one row per
                    ' button that survives the inner joins.
                    sql.Append(schema.button.TableName)

                    sql.Append(INNERJOIN)
                    sql.Append(schema.main.TableName)
                    sql.Append([ON])
                    sql.Append(schema.button.Fn(SetButton.Fields.SetGUID, True))
                    sql.Append(equal)
                    sql.Append(schema.main.Fn(SetMain.Fields.GUID, True))

                    'LEFT OUTER JOIN will not work
                    sql.Append(INNERJOIN)
                    ' This inner join drops every button whose set has no row in the
                    ' primary-number view; that view also supplies the PrimaryExtension column.
                    sql.Append(schema.extension.ViewName)
                    sql.Append([ON])
                    sql.Append(schema.extension.Fn(View.PrimaryNumberOnSet.Fields.GUID, True))
                    sql.Append(EQUAL)
                    sql.Append(schema.main.Fn(SetMain.Fields.GUID, True))

                    'Related Switch For LCC
                    sql.Append(INNERJOIN)
                    ' The switch joined here feeds the Switch_Type comparisons in both expansion
                    ' module subqueries.
                    sql.Append(Switch.TblName)
                    sql.Append([ON])
                    sql.Append(schema.main.Fn(SetMain.Fields.SwitchGUID, True))
                    sql.Append(equal)
                    sql.Append(schema.switch.Fn(Switch.Fields.GUID, True))

                    ' Every join from here on is a left outer join, so a missing directory line,
                    ' pickup or intercom membership, ACD membership, BFTN, port, assignment or
                    ' cross-connect row leaves NULL columns instead of removing the button. Where
                    ' one of these tables holds several rows for a button, that button appears
                    ' once per match.
                    sql.Append(" LEFT OUTER JOIN ")
                    sql.Append(schema.dl.TableName)
                    sql.Append([ON])
                    sql.Append(schema.button.Fn(SetButton.Fields.GUID, True))
                    sql.Append(equal)
                    sql.Append(schema.dl.Fn(DirectoryLine.Fields.SetButtonGUID, True))

                    sql.Append(" LEFT OUTER JOIN ")
                    ' Directory line properties are reached through the directory line, so they
                    ' are NULL whenever the button has no directory line.
                    sql.Append(schema.dirProps.TableName & [ON] & schema.dl.Fn(DirectoryLine.Fields.DirLinePropsGUID, True) & equal)
                    sql.Append(schema.dirProps.Fn(DirectoryLineProperties.Fields.GUID, True) & " LEFT OUTER JOIN " & schema.cpu.TableName)
                    sql.Append([ON] & schema.button.Fn(SetButton.Fields.GUID, True) & equal & schema.cpu.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True))

                    sql.Append(" LEFT OUTER JOIN " & schema.int.TableName & [ON] & schema.button.Fn(SetButton.Fields.GUID, True) & equal)
                    sql.Append(schema.int.Fn(IntercomGroupMember.Fields.SetButtonGUID, True))

                    ' ACD membership is joined on the directory line's GUID, not the button's, so
                    ' this join depends on the directory line join above and must follow it.
                    sql.Append(" LEFT OUTER JOIN " & schema.acd.TableName & [ON] & schema.dl.Fn(DirectoryLine.Fields.GUID, True) & equal)
                    sql.Append(schema.acd.Fn(AutomaticCallDistributionMember.Fields.DirLineGUID, True))

                    sql.Append(" LEFT OUTER JOIN " & schema.schBFTNMergeView.ViewName & [ON] & schema.schBFTNMergeView.Fn(BFTNMerge.Fields.SetButtonGUID, True) & equal)
                    sql.Append(schema.button.Fn(SetButton.Fields.GUID, True))

                    'Related Port  For Channel
                    sql.Append(" LEFT OUTER JOIN " & schema.portDetail.TableName & [ON] & schema.main.Fn(SetMain.Fields.PortGUID, True) & equal)
                    sql.Append(schema.portDetail.Fn(PortDetail.Fields.GUID, True))

                    ' Cross-connect data is reached set to assignment to cross-connect to
                    ' cross-jack; each link uses a table joined by the one before it, so this
                    ' order must be kept.
                    sql.Append(" LEFT OUTER JOIN " & schema.assgn.TableName & [ON] & schema.main.Fn(SetMain.Fields.GUID, True) & equal)
                    sql.Append(schema.assgn.Fn(Assignment.Fields.SetGUID, True))

                    sql.Append(" LEFT OUTER JOIN " & schema.crossCon.TableName & [ON] & schema.assgn.Fn(Assignment.Fields.GUID, True) & equal)
                    sql.Append(schema.crossCon.Fn(CrossConnect.Fields.AssignmentGUID, True))

                    sql.Append(" LEFT OUTER JOIN " & schema.crossJack.TableName & [ON] & schema.crossCon.Fn(CrossConnect.Fields.GUID, True) & equal)
                    sql.Append(schema.crossJack.Fn(CrossJack.Fields.CrossConnectGUID, True))

                    Return sql.ToString
                End Get
            End Property

            ''' <summary>
            ''' Cache shared by ViewFields and GetFields; it stays Nothing until the first
            ''' ViewFields read.
            ''' </summary>
            Dim m_DbFields As Utilities.DBFieldCollection
            Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            ''' <summary>
            ''' Assembles the view's columns: the fields of the set, button, directory line,
            ''' directory line properties, call pickup member and intercom member schemas minus four
            ''' exclusions, then chosen ACD, cross-connect and cross-jack fields, the computed names
            ''' and relationship filters. The filter steps look fields up by name in m_DbFields, so
            ''' they must run after those fields are added.
            ''' </summary>
            Private Function GetFields() As Utilities.DBFieldCollection
                Dim ss As New QuerySchema
                m_DbFields = New Utilities.DBFieldCollection
                ' Holding the six source collections in a list lets one nested loop walk them in a
                ' fixed order, and that order sets the view's column order.
                Dim fields As New List(Of DBFieldCollection)

                fields.Add(ss.main.DBFields)
                fields.Add(ss.button.DBFields)
                fields.Add(ss.dl.DBFields)
                fields.Add(ss.dirProps.DBFields)
                fields.Add(ss.cpu.DBFields)
                fields.Add(ss.int.DBFields)

                For i As Integer = 0 To fields.Count - 1
                    For j As Integer = 0 To fields(i).Count - 1
                        ' PendingScripts and the directory line's SetButtonGUID are matched on
                        ' PermName alone, so a field of that name in any of the six collections is
                        ' left out. The SwitchGUID and PortGUID exclusions also check the table,
                        ' so only the directory line properties' copies are left out.
                        If fields(i).Item(j).PermName = ss.main.Fn(SetMain.Fields.PendingScripts) Then
                        ElseIf fields(i).Item(j).PermName = ss.dl.Fn(DirectoryLine.Fields.SetButtonGUID) Then
                        ElseIf fields(i).Item(j).TableName = ss.dirProps.TableName AndAlso fields(i).Item(j).PermName = ss.dirProps.Fn(DirectoryLineProperties.Fields.SwitchGUID) Then
                        ElseIf fields(i).Item(j).TableName = ss.dirProps.TableName AndAlso fields(i).Item(j).PermName = ss.dirProps.Fn(DirectoryLineProperties.Fields.PortGUID) Then
                        ElseIf fields(i).Item(j).PermName = "GUID" Then
                            'since the same field name exists for extens. & site but we are using both in view
                            fields(i).Item(j).NameInView = fields(i).Item(j).TableName & fields(i).Item(j).PermName
                            ' Renaming gives each table's GUID a distinct view name: for a table
                            ' named T the column becomes TGUID.
                            m_DbFields.Add(fields(i).Item(j))
                        Else
                            m_DbFields.Add(fields(i).Item(j))
                        End If
                    Next
                Next

                'points to different table. Can't get into DB fields.
                m_DbFields.Add(ss.acd.DBFields.Item(ss.acd.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID)))
                ' These four DBFields name the view itself as their table, so they have no source
                ' column; CreateViewSelectQueryText skips them in its loop and writes their
                ' subquery or constant instead. Their types are String, String, Guid and Integer.
                m_DbFields.Add(New DBField(ViewName, SpecialFields.Options.ToString, SpecialFields.Options.ToString, GetType(String)))
                m_DbFields.Add(New DBField(ViewName, SpecialFields.LCC.ToString, SpecialFields.LCC.ToString, GetType(String)))
                m_DbFields.Add(New DBField(ViewName, SpecialFields.Expansion_Module.ToString, SpecialFields.Expansion_Module.ToString, GetType(System.Guid)))
                m_DbFields.Add(New DBField(ViewName, SpecialFields.Expansion_Module_Count.ToString, SpecialFields.Expansion_Module_Count.ToString, GetType(Integer)))

                ' Only the building, floor, room and three miscellaneous connectivity fields of
                ' the cross-connect and the jack of the cross-jack are taken, each looked up by
                ' name in its schema's field list.
                m_DbFields.Add(ss.crossCon.DBFields.Item(ss.crossCon.Fn(CrossConnect.Fields.BuildingGUID)))
                m_DbFields.Add(ss.crossCon.DBFields.Item(ss.crossCon.Fn(CrossConnect.Fields.Floor)))
                m_DbFields.Add(ss.crossCon.DBFields.Item(ss.crossCon.Fn(CrossConnect.Fields.Room)))
                m_DbFields.Add(ss.crossJack.DBFields.Item(ss.crossJack.Fn(CrossJack.Fields.Jack)))
                m_DbFields.Add(ss.crossCon.DBFields.Item(ss.crossCon.Fn(CrossConnect.Fields.Connectivity_Misc_1)))
                m_DbFields.Add(ss.crossCon.DBFields.Item(ss.crossCon.Fn(CrossConnect.Fields.Connectivity_Misc_2)))
                m_DbFields.Add(ss.crossCon.DBFields.Item(ss.crossCon.Fn(CrossConnect.Fields.Connectivity_Misc_3)))

                ' Builds an IsEqualToValueInField filter naming the set's SiteGUID field and
                ' attaches it to the SwitchGUID column.
                Dim filterSetObjectBySiteGUID As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IsEqualToValueInField, New String() {ss.main.Fn(SetMain.Fields.SiteGUID)})
                m_DbFields.Item(ss.main.Fn(SetMain.Fields.SwitchGUID)).SchemaRelateFilter = filterSetObjectBySiteGUID

                ' One filter instance naming the set's SwitchGUID is shared by eight lookup
                ' columns: template, type, feature key map, class of service, class of
                ' restriction, pickup group, intercom group and ACD group. Each Item lookup needs
                ' that field already in m_DbFields; the ACD group field is present only because it
                ' was added explicitly above.
                Dim filterSetObjectBySwitchGUID As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IsEqualToValueInField, New String() {ss.main.Fn(SetMain.Fields.SwitchGUID)})
                m_DbFields.Item(ss.main.Fn(SetMain.Fields.SetTemplateGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID
                m_DbFields.Item(ss.main.Fn(SetMain.Fields.SetTypeGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID
                m_DbFields.Item(ss.main.Fn(SetMain.Fields.FeatureKeyMapGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID
                m_DbFields.Item(ss.dirProps.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID
                m_DbFields.Item(ss.dirProps.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID

                m_DbFields.Item(ss.cpu.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID
                m_DbFields.Item(ss.int.Fn(IntercomGroupMember.Fields.IntercomGroupGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID

                m_DbFields.Item(ss.acd.Fn(AutomaticCallDistributionMember.Fields.AcdGroupGUID)).SchemaRelateFilter = filterSetObjectBySwitchGUID

                ' The number plan listing column gets both a relationship to the condensed
                ' directory-number view and a filter naming two fields, SiteGUID and SwitchGUID.
                Dim filterNPLBySiteGUID As New DBField.SchemaRelationshipFilter(DBField.SchemaRelationshipFilter.FilterType.IsEqualToValueInField, New String() {ss.main.Fn(SetMain.Fields.SiteGUID), ss.main.Fn(SetMain.Fields.SwitchGUID)})
                m_DbFields.Item(ss.dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID)).Relationship = View.DirectoryNumberBySwitchAndSiteCondensed.GUIDRelationship()
                m_DbFields.Item(ss.dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID)).SchemaRelateFilter = filterNPLBySiteGUID

                ' BFTN, Channel and PrimaryExtension come from the joined BFTN merge view, port
                ' detail table and primary-number view and take their SpecialFields names in the
                ' view. BFTN and PrimaryExtension are written by the main loop of
                ' CreateViewSelectQueryText, while Channel is skipped there and written after it.
                m_DbFields.Add(New DBField(ss.schBFTNMergeView.ViewName, ss.schBFTNMergeView.Fn(BFTNMerge.Fields.BFTN), SpecialFields.BFTN.ToString, GetType(String)))
                m_DbFields.Add(New DBField(ss.portDetail.TableName, ss.portDetail.Fn(PortDetail.Fields.Channel), SpecialFields.Channel.ToString, GetType(String)))
                m_DbFields.Add(New DBField(ss.extension.ViewName, ss.extension.Fn(View.PrimaryNumberOnSet.Fields.Directory_Number), SpecialFields.PrimaryExtension.ToString, GetType(String)))

                Return m_DbFields
            End Function

            Public ReadOnly Property ViewName() As String Implements Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            ''' <summary>
            ''' Lists the two views the query reads: SetButtonFeaturesDetailed in the Options
            ''' subquery and BFTNMerge in the BFTN join.
            ''' </summary>
            Public Function DependentViews() As System.Collections.Generic.List(Of IClsDatabaseView) Implements IClsDependentViews.DependentViews
                Dim views As New List(Of IClsDatabaseView)

                views.Add(New SetButtonFeaturesDetailed)
                views.Add(New BFTNMerge)
                Return views
            End Function

        End Class

        ''' <summary>
        ''' THIS VIEW IS NEVER USED - used only as a definition of fields for the DB & for SQL retrieval
        ''' </summary>
        Partial Public Class ConfiguredSetComponentButtons
            Implements IClsDatabaseView
            Implements Utilities.IClsDataDefinition

            ''' <summary>
            ''' Like the other views here, only the SetManagement action class is set.
            ''' </summary>
            Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Utilities.IClsDataDefinition.GetMetaProperties
                Dim metaProps As New Meta.DBSchema.MetaSchemaProperties
                metaProps.ActionClass.Add("SetManagement")
                Return metaProps
            End Function

        End Class

#End Region

    End Class

End Namespace

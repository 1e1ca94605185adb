' Builds the definitions of several related database views that list directory numbers with the
' switch, port, status and number plan they belong to. DirectoryNumberBySwitchForVoIp builds its
' SELECT from NumberPlanListing and the tables linked to it, which cover TDM sets, Cisco phones
' and AS5300 phones. DirectoryNumberByGroupForVoipForNumberPlanList selects distinct rows from
' that view, and DirectoryNumberBySwitchAndSite joins the DirectoryNumberBySwitch view to number
' plan site associations. Each class caches its field collection in m_DbFields when ViewFields is
' first read, and its query builder walks that collection, so field order sets column order. A
' view that selects from another view needs that view to exist in the database first.
Imports Unique.Utilities
Imports Unique.Meta.DbMetaDefinition


Namespace Schema

    Partial Public Class View


        Partial Public Class DirectoryNumberBySwitch
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' The list of fields included by this view.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As DirectoryNumberBySwitch.Fields) As DBField
                Get
                    ' Fills the cache on first access, then finds the field by the enum member's
                    ' text, so enum names must match the names the fields were added under.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Defines the relationship between the DirectoryLineGUID field of this view and its Directory_Number field.
            ''' </summary>
            Public Shared Function DirLineGUIDRelationship() As DBField.SchemaRelationship

                ' A new instance is passed so the relationship carries this view's definition:
                ' DirectoryLineGUID is the key column and Directory_Number the column shown for
                ' it.
                Dim thisView As New DirectoryNumberBySwitch()
                DirLineGUIDRelationship = _
                 New DBField.SchemaRelationship(thisView, _
                                                                Fields.DirectoryLineGUID.ToString, _
                                                                {Fields.Directory_Number.ToString})
            End Function


#Region " IClsDataDefinition Implementations "
            ''' <summary>
            ''' One value serves both interfaces, so the name used for data lookups and the name
            ''' used when creating the view cannot differ.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region

        End Class

        Partial Public Class DirectoryNumberByGroupForVoipForNumberPlanList
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Tags this view with the "SetManagement" action class; the VoIp and SwitchAndSite
            ''' views return the same tag.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim prop As New Unique.Meta.DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("SetManagement")
                Return prop
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    Dim dlgs As New View.DirectoryNumberBySwitchForVoIp
                    Dim npl As New NumberPlanSiteAssociation
                    Dim fld As DBField
                    Dim HasAdded As Boolean

                    ' 1500 is only the starting capacity; the builder grows as needed.
                    Dim s As New System.Text.StringBuilder(1500)

                    ' DISTINCT matters because this view keeps fewer columns than the inner view:
                    ' two inner rows that differ only in DirectoryLineGUID, SwitchGUID or
                    ' Originating_Type become one row here.
                    s.Append("SELECT DISTINCT ")

                    For Each fld In Me.ViewFields
                        ' A comma goes before every field except the first, so the list never
                        ' starts or ends with one.
                        If HasAdded Then s.Append(",")
                        s.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        HasAdded = True
                    Next

                    ' Reads from the VoIp view by its ViewName, so that view must be created
                    ' before this one.
                    s.Append(FROM & dlgs.ViewName)

                    Return s.ToString

                End Get
            End Property

            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Builds the collection once; later reads return the same cached object.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection
                ' The VoIp view instance supplies the view name and the field objects that are
                ' reused below.
                Dim dlgs = New View.DirectoryNumberBySwitchForVoIp

                ' Create fields for other schema items that are not related to Directory Line Group.
                Utility.UpdateDbFieldsToReferenceCurrentTable(New IClsDataDefinition() {dlgs})

                ' Each field below reads a column of the VoIp view (first argument: that view's
                ' name, second: its column) and exposes it under this view's enum name (third
                ' argument).
                m_DbFields = New DBFieldCollection

                ' The GUID column of this view holds the inner view's NumberPlanGUID, not a
                ' listing GUID, so GUIDRelationship keys rows by number plan.
                m_DbFields.Add(New DBField(dlgs.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.NumberPlanGUID.ToString(), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.GUID.ToString(), GetType(System.Guid)))
                m_DbFields.Add(New DBField(dlgs.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Status.ToString(), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Status.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(dlgs.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Directory_Number.ToString(), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Directory_Number.ToString(), GetType(String)))
                ' Number_Type is the only field here given a DropdownManagerClass, built from the
                ' NumberPlanListing.NumberType enum type over its Byte value.
                Dim fld As New DBField(dlgs.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Number_Type.ToString(), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Number_Type.ToString(), GetType(Byte))
                fld.DropdownManager = New DBField.DropdownManagerClass(GetType(NumberPlanListing.NumberType))
                m_DbFields.Add(fld)
                m_DbFields.Add(New DBField(dlgs.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Port_Number.ToString(), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Port_Number.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(dlgs.ViewName, View.DirectoryNumberBySwitchForVoIp.Fields.Assigned_Switch.ToString(), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Assigned_Switch.ToString(), GetType(String)))

                ' These two fields are the objects taken from the VoIp view's own collection,
                ' added under this view's names for Date_Last_Deleted and Months_Before_Reuse.
                m_DbFields.Add(dlgs.ViewFieldItem(DirectoryNumberBySwitchForVoIp.Fields.Date_Last_Deleted), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Date_Last_Deleted.ToString)
                m_DbFields.Add(dlgs.ViewFieldItem(DirectoryNumberBySwitchForVoIp.Fields.Months_Before_Reuse), DirectoryNumberByGroupForVoipForNumberPlanList.Fields.Months_Before_Reuse.ToString)

                Return m_DbFields

            End Function

            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As DirectoryNumberByGroupForVoipForNumberPlanList.Fields) As DBField
                Get
                    ' Same lazy lookup as the other views: the collection is built on first use,
                    ' then searched by the enum member's text.
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Returns the database field name
            ''' </summary>
            ''' <param name="WhichField">Enum DirectoryNumberByGroupForVoipForNumberPlanList.fields </param>
            ''' <returns>dbfield name</returns>
            ''' <remarks>can optionally be called with "DirectoryNumberByGroupForVoipForNumberPlanList." included in the field names.</remarks>
            Public ReadOnly Property Fn(ByVal WhichField As DirectoryNumberByGroupForVoipForNumberPlanList.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim sname As String = WhichField.ToString
                    ' The prefix is a fixed literal, so Fn(Fields.Status, True) gives
                    ' "DirectoryNumberByGroupForVoipForNumberPlanList.Status" whatever
                    ' ViewNameShared holds.
                    If IncludeTableInName Then sname = "DirectoryNumberByGroupForVoipForNumberPlanList." & sname
                    Return sname
                End Get
            End Property

            Public Shared Function GUIDRelationship() As DBField.SchemaRelationship
                ' GUID is the key column and Directory_Number the column shown for it.
                Dim thisView As New DirectoryNumberByGroupForVoipForNumberPlanList()
                GUIDRelationship =
                New DBField.SchemaRelationship(thisView,
                                                               Fields.GUID.ToString,
                                                               {Fields.Directory_Number.ToString})
            End Function
        End Class

        Partial Public Class DirectoryNumberBySwitchForVoIp
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim prop As New Unique.Meta.DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("SetManagement")
                Return prop
            End Function

            ''' <summary>
            ''' Builds the SELECT text for the VoIp view. Most columns come from ViewFields, but
            ''' Originating_Type, Assigned_Switch and Port_Number are replaced by CASE expressions,
            ''' and SwitchGUID and Status are appended after the loop.
            ''' </summary>
            Public Overloads ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
                Get

                    ' These instances are used only for their table and column names.
                    Dim td = New PortDetail()
                    Dim dlp = New DirectoryLineProperties
                    Dim npl As New NumberPlanListing
                    Dim dl As New DirectoryLine
                    Dim sb As New SetButton
                    Dim sm As New SetMain
                    Dim npsa = New NumberPlanSwitchAssociation
                    Dim npm = New NumberPlanMain
                    Dim st As New SetType
                    Dim ciscoDir = New CiscoDirectory()
                    Dim ciscoPh = New CiscoPhone()
                    Dim ciscoBtn = New CiscoButton()
                    Dim as5300Ph = New AS5300Phone()
                    ' Three Switch instances are needed because the Switch table is joined three
                    ' times under the aliases switchTdm, switchCisco and switchAs5300.
                    Dim switchTdm As New Switch
                    Dim switchCisco As New Switch
                    Dim switchAs5300 As New Switch
                    Dim fld As DBField

                    Dim HasAdded As Boolean

                    Dim s As New System.Text.StringBuilder(1500)


                    ' DISTINCT drops rows that the many outer joins repeat with identical values
                    ' for every selected column.
                    s.Append("SELECT DISTINCT ")


                    For Each fld In Me.ViewFields

                        ' Status is skipped here because it is appended as a CASE after the loop.
                        If fld.NameInView = View.DirectoryNumberBySwitchForVoIp.Fields.Status.ToString Then
                            Continue For
                        End If

                        ' Skip SwitchGUID here because it will be a COALESCE calculation against 2 tables.
                        If fld.NameInView = View.DirectoryNumberBySwitchForVoIp.Fields.SwitchGUID.ToString Then
                            Continue For
                        End If

                        ' The comma is tied to HasAdded, not to the loop index, so skipped fields
                        ' leave no empty entries.
                        If (HasAdded) Then
                            s.Append(",")
                        End If

                        ' Originating_Type example: a set whose Hybrid_Digital column is 'True'
                        ' gives 1; a row with no SetType match, such as a listing with no
                        ' directory line, gives 0; otherwise the SetType Set_Category is used.
                        ' Hybrid_Digital is named without a table prefix.
                        If (fld.NameInView = View.DirectoryNumberBySwitchForVoIp.Fields.Originating_Type.ToString()) Then
                            s.Append(" CASE WHEN " & sm.Fn(SetMain.Fields.Hybrid_Digital, False) & " = 'True' THEN 1")
                            s.Append(" WHEN " & st.Fn(SetType.Fields.GUID, True) & " IS NULL THEN 0 ELSE " & st.Fn(SetType.Fields.Set_Category, True) & " END AS " & View.DirectoryNumberBySwitchForVoIp.Fields.Originating_Type.ToString())
                        Else
                            If (fld.NameInView = View.DirectoryNumberBySwitchForVoIp.Fields.Assigned_Switch.ToString()) Then
                                ' Takes the switch name from whichever device matched first: a TDM
                                ' set, then a Cisco phone, then an AS5300 phone. If none matched,
                                ' the result is NULL. The alias prefixes here must match the
                                ' aliases in the LEFT JOINs at the end.
                                s.Append(String.Format(" CASE WHEN  {0} IS NOT NULL THEN switchTdm.{1}
                             WHEN {2}  IS NOT NULL THEN switchCisco.{3}
                             WHEN {4} Is Not NULL THEN switchAs5300.{5} END AS {6}",
                             sm.Fn(SetMain.Fields.GUID, True), switchTdm.Fn(Switch.Fields.Switch_Name, False),
                             ciscoPh.Fn(CiscoPhone.Fields.GUID, True), switchCisco.Fn(Switch.Fields.Switch_Name, False),
                             as5300Ph.Fn(AS5300Phone.Fields.GUID, True), switchAs5300.Fn(Switch.Fields.Switch_Name, False),
                             View.DirectoryNumberBySwitchForVoIp.Fields.Assigned_Switch.ToString()))

                            ElseIf fld.NameInView = View.DirectoryNumberBySwitchForVoIp.Fields.Port_Number.ToString() Then
                                ' Port_Number example: a listing with a CiscoDirectory row shows
                                ' the Cisco phone's MAC address, one with an AS5300Phone row shows
                                ' 'N/A', and any other listing shows the PortDetail Port_Name.
                                ' That name may be NULL if no port matched.
                                s.Append(String.Format(" CASE WHEN {0} IS NOT NULL THEN {1}
                             WHEN {2} IS NOT NULL THEN 'N/A' 
                             ELSE {3} END AS {4}",
                             ciscoDir.Fn(CiscoDirectory.Fields.NumberPlanListingGuid, True), ciscoPh.Fn(CiscoPhone.Fields.MAC_Address, True),
                             as5300Ph.Fn(AS5300Phone.Fields.NumberPlanListingGuid, True), td.Fn(PortDetail.Fields.Port_Name, False),
                             View.DirectoryNumberBySwitchForVoIp.Fields.Port_Number.ToString()))
                            Else
                                ' Every other field is emitted from its own definition, aliased to
                                ' its name in the view.
                                s.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                            End If
                        End If
                        HasAdded = True

                    Next

                    ' The leading comma needs at least one field from the loop, which GetFields
                    ' always provides. Example: a listing with SwitchGUID NULL and an association
                    ' row with switch X yields X, and a listing with its own SwitchGUID keeps it.
                    s.Append(", CASE WHEN " & npl.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " IS NULL THEN ")
                    s.Append(npsa.Fn(NumberPlanSwitchAssociation.Fields.SwitchGUID, True) & " ELSE ")
                    s.Append(npl.Fn(NumberPlanListing.Fields.SwitchGUID, True) & " END AS SwitchGUID")

                    ' A listing counts as 'Assigned' if a directory line, a Cisco directory entry
                    ' or an AS5300 phone refers to it; otherwise it is 'Unassigned'.
                    s.Append(", CASE WHEN " & dl.Fn(DirectoryLine.Fields.GUID, True) & " IS NOT NULL THEN 'Assigned' ")
                    s.Append("WHEN " & ciscoDir.Fn(CiscoDirectory.Fields.NumberPlanListingGuid, True) & " IS NOT NULL THEN 'Assigned' ")
                    s.Append("WHEN " & as5300Ph.Fn(AS5300Phone.Fields.NumberPlanListingGuid, True) & " IS NOT NULL THEN 'Assigned' ")
                    s.Append("ELSE 'Unassigned' END AS [Status] ")

                    ' The INNER JOIN keeps only listings whose number plan exists in
                    ' NumberPlanMain.
                    s.Append(FROM & npl.TableName & INNERJOIN & npm.TableName & [ON])
                    s.Append(npl.Fn(NumberPlanListing.Fields.NumberPlanGUID, True) & EQUAL & npm.Fn(NumberPlanMain.Fields.GUID, True))
                    ' A number plan with several switch associations yields one row per
                    ' association, each with its own SwitchGUID.
                    s.Append(" LEFT OUTER JOIN " & npsa.TableName & [ON] & npm.Fn(NumberPlanMain.Fields.GUID, True))
                    s.Append(EQUAL & npsa.Fn(NumberPlanSwitchAssociation.Fields.NumberPlanGUID, True) & " LEFT OUTER JOIN " & td.TableName)
                    ' The ON clauses are nested: DirectoryLine joins SetButton, then SetMain, and
                    ' that group is right-joined to PortDetail so lines without a port survive.
                    ' The whole group is then left-joined to the listing, so listings without a
                    ' line still appear.
                    s.Append(RIGHTOUTERJOIN & dl.TableName & INNERJOIN & sb.TableName)
                    s.Append([ON] & dl.Fn(DirectoryLine.Fields.SetButtonGUID, True) & EQUAL)
                    s.Append(sb.Fn(SetButton.Fields.GUID, True) & INNERJOIN & sm.TableName)
                    s.Append([ON] & sb.Fn(SetButton.Fields.SetGUID, True) & EQUAL)
                    ' The first ON pairs PortDetail with SetMain.PortGUID, closing the RIGHT OUTER
                    ' JOIN before the outer ON that links the group back to the listing.
                    s.Append(sm.Fn(SetMain.Fields.GUID, True) & [ON] & td.Fn(PortDetail.Fields.GUID, True))
                    s.Append(EQUAL & sm.Fn(SetMain.Fields.PortGUID, True) & [ON])
                    ' This ON closes the LEFT OUTER JOIN of the port and line group to
                    ' NumberPlanListing.
                    s.Append(npl.Fn(NumberPlanListing.Fields.GUID, True) & EQUAL & dl.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True))
                    ' A LEFT JOIN to SetType, so a set without a type leaves the SetType columns
                    ' NULL, which the Originating_Type CASE maps to 0.
                    s.Append(" LEFT OUTER JOIN " & st.TableName & [ON] & sm.Fn(SetMain.Fields.SetTypeGUID, True))
                    s.Append(EQUAL & st.Fn(SetType.Fields.GUID, True))
                    ' Adds AS5300 phones and the Cisco directory, button and phone chain by
                    ' listing GUID, then the three aliased Switch joins used by Assigned_Switch.
                    ' The alias columns are taken unqualified and prefixed with the alias. The
                    ' WHERE keeps rows whose directory line has no
                    ' PrimaryDirectoryLineListingGUID, including rows with no directory line at
                    ' all.
                    s.Append(String.Format(" LEFT OUTER JOIN {0} on {1} = {2}
                    LEFT OUTER JOIN {3} on {4} = {5}
                    LEFT OUTER JOIN {6} on {7} = {8}
                    LEFT OUTER JOIN {9} on {10} = {11}
                    
                    LEFT JOIN {12} switchTdm on {13} = switchTdm.{14}
                    LEFT JOIN {15} switchCisco on {16} = switchCisco.{17}
                    LEFT JOIN {18} switchAs5300 on {19} = switchAs5300.{20}

                    WHERE {21} IS NULL",
                                           as5300Ph.TableName, npl.Fn(NumberPlanListing.Fields.GUID, True), as5300Ph.Fn(AS5300Phone.Fields.NumberPlanListingGuid, True),
                                           ciscoDir.TableName, npl.Fn(NumberPlanListing.Fields.GUID, True), ciscoDir.Fn(CiscoDirectory.Fields.NumberPlanListingGuid, True),
                                           ciscoBtn.TableName, ciscoDir.Fn(CiscoDirectory.Fields.GUID, True), ciscoBtn.Fn(CiscoButton.Fields.CiscoDirectoryGUID, True),
                                           ciscoPh.TableName, ciscoBtn.Fn(CiscoButton.Fields.CiscoPhoneGUID, True), ciscoPh.Fn(CiscoPhone.Fields.GUID, True),
                                           switchTdm.TableName, sm.Fn(SetMain.Fields.SwitchGUID, True), switchTdm.Fn(Switch.Fields.GUID, False),
                                           switchCisco.TableName, ciscoPh.Fn(CiscoPhone.Fields.SwitchGUID, True), switchCisco.Fn(Switch.Fields.GUID, False),
                                            switchAs5300.TableName, as5300Ph.Fn(AS5300Phone.Fields.SwitchGUID, True), switchAs5300.Fn(Switch.Fields.GUID, False),
                                            dl.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True)))


                    ' The text is built fresh on each read.
                    Return s.ToString()

                End Get
            End Property

            ''' <summary>
            ''' Returns the database field name
            ''' </summary>
            ''' <param name="whichField">Enum DirectoryNumberBySwitchForVoIp.fields </param>
            ''' <returns>dbfield name</returns>
            ''' <remarks>can optionally be called with the view name included in the field names.</remarks>
            Public ReadOnly Property Fn(ByVal whichField As DirectoryNumberBySwitchForVoIp.Fields, Optional ByVal includeViewName As Boolean = False) As String
                Get

                    ' Example: Fn(Fields.Status, True) returns ViewName followed by ".Status", so
                    ' the prefix follows ViewNameShared.
                    If includeViewName Then
                        Return ViewName & "." & whichField.ToString
                    Else
                        Return whichField.ToString
                    End If
                End Get
            End Property


            ''' <summary>
            ''' Returns the fields of this view, creating them on first use.
            ''' </summary>
            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' Lazy cache shared with ViewFieldItem and the query builder.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

            Private Function GetFields() As DBFieldCollection

                ' These instances supply table names, column names and the two reused field
                ' objects.
                Dim np = New NumberPlanMain
                Dim pnl = New NumberPlanListing
                Dim td = New PortDetail()
                Dim dl = New DirectoryLine
                Dim st = New SetType()

                m_DbFields = New DBFieldCollection

                ' The order of these Add calls sets the order of the SELECT columns.
                m_DbFields.Add(New DBField(pnl.TableName, pnl.Fn(NumberPlanListing.Fields.GUID, False), View.DirectoryNumberBySwitchForVoIp.Fields.GUID.ToString(), GetType(System.Guid)))
                m_DbFields.Add(New DBField(pnl.TableName, pnl.Fn(NumberPlanListing.Fields.NumberPlanGUID, False), View.DirectoryNumberBySwitchForVoIp.Fields.NumberPlanGUID.ToString(), GetType(System.Guid)))
                m_DbFields.Add(New DBField(pnl.TableName, pnl.Fn(NumberPlanListing.Fields.Directory_Number, False), View.DirectoryNumberBySwitchForVoIp.Fields.Directory_Number.ToString(), GetType(String)))
                m_DbFields.Add(New DBField(pnl.TableName, pnl.Fn(NumberPlanListing.Fields.Number_Type, False), View.DirectoryNumberBySwitchForVoIp.Fields.Number_Type.ToString(), GetType(Byte)))

                ' Port details
                m_DbFields.Add(New DBField(td.TableName, td.Fn(PortDetail.Fields.Port_Name, False), View.DirectoryNumberBySwitchForVoIp.Fields.Port_Number.ToString(), GetType(String)))

                ' DirectoryLineGUID is the key column used by DirLineGUIDRelationship.
                m_DbFields.Add(New DBField(dl.TableName, dl.Fn(DirectoryLine.Fields.GUID, False), View.DirectoryNumberBySwitchForVoIp.Fields.DirectoryLineGUID.ToString(), GetType(System.Guid)))

                ' Mapped to SetType.Set_Category for its type and name, but the query builder
                ' replaces this column with the Originating_Type CASE.
                m_DbFields.Add(New DBField(st.TableName, st.Fn(SetType.Fields.Set_Category, False), View.DirectoryNumberBySwitchForVoIp.Fields.Originating_Type.ToString(), GetType(Byte)))

                ' These three columns exist only as computed results, so they use the view itself
                ' as their table and the same name for column and view name. The query builder
                ' skips SwitchGUID and Status and replaces Assigned_Switch.
                m_DbFields.Add(New DBField(ViewName, Fn(View.DirectoryNumberBySwitchForVoIp.Fields.SwitchGUID, False), Fn(View.DirectoryNumberBySwitchForVoIp.Fields.SwitchGUID, False), GetType(System.Guid)))
                m_DbFields.Add(New DBField(ViewName, Fn(View.DirectoryNumberBySwitchForVoIp.Fields.Assigned_Switch, False), Fn(View.DirectoryNumberBySwitchForVoIp.Fields.Assigned_Switch, False), GetType(System.String)))
                m_DbFields.Add(New DBField(ViewName, Fn(View.DirectoryNumberBySwitchForVoIp.Fields.Status, False), Fn(View.DirectoryNumberBySwitchForVoIp.Fields.Status, False), GetType(System.String)))

                ' These two fields are the objects returned by the NumberPlanListing and
                ' NumberPlanMain default indexers, added under this view's names.
                m_DbFields.Add(pnl(NumberPlanListing.Fields.Date_Last_Deleted), View.DirectoryNumberBySwitchForVoIp.Fields.Date_Last_Deleted.ToString)
                m_DbFields.Add(np(NumberPlanMain.Fields.Months_Before_Reuse), View.DirectoryNumberBySwitchForVoIp.Fields.Months_Before_Reuse.ToString)

                Return m_DbFields

            End Function

            ''' <summary>
            ''' Used by DirectoryNumberByGroupForVoipForNumberPlanList to take the Date_Last_Deleted
            ''' and Months_Before_Reuse fields from this view.
            ''' </summary>
            Public Overloads ReadOnly Property ViewFieldItem(ByVal whichField As DirectoryNumberBySwitchForVoIp.Fields) As DBField
                Get
                    If IsNothing(m_DbFields) Then m_DbFields = Me.ViewFields
                    Return m_DbFields.Item(whichField.ToString)
                End Get
            End Property

            ''' <summary>
            ''' Defines the relationship between the DirectoryLineGUID field of this view and its Directory_Number field.
            ''' </summary>
            Public Shared Function DirLineGUIDRelationship() As DBField.SchemaRelationship

                ' Same shape as the DirectoryNumberBySwitch relationship, but bound to the VoIp
                ' view's definition.
                Dim thisView As New DirectoryNumberBySwitchForVoIp()
                DirLineGUIDRelationship = _
                New DBField.SchemaRelationship(thisView, _
                                                               Fields.DirectoryLineGUID.ToString, _
                                                               {Fields.Directory_Number.ToString})
            End Function


#Region " IClsDataDefinition Implementations "
            ''' <summary>
            ''' Both interfaces read the same shared name, and Fn(..., True) prefixes with it as
            ''' well.
            ''' </summary>
            Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
                Get
                    Return ViewNameShared
                End Get
            End Property
#End Region

        End Class

        Partial Public Class DirectoryNumberBySwitchAndSite
            Implements IClsDatabaseView
            Implements IClsDataDefinition

            ''' <summary>
            ''' Carries the same "SetManagement" action class as the other views.
            ''' </summary>
            Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
                Dim prop As New Unique.Meta.DBSchema.MetaSchemaProperties
                prop.ActionClass.Add("SetManagement")
                Return prop
            End Function

            Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText

                Get

                    Dim dln As New Schema.View.DirectoryNumberBySwitch
                    Dim npl As New NumberPlanSiteAssociation

                    Dim s As New System.Text.StringBuilder(1500)
                    Dim fld As DBField
                    Dim HasAdded As Boolean

                    ' A plain SELECT with no DISTINCT, so rows repeated by the join below are all
                    ' kept.
                    s.Append("SELECT ")

                    'Step over each field in the schema and append it to the sql statement.
                    For Each fld In Me.ViewFields
                        If HasAdded Then s.Append(",")
                        s.Append(fld.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        HasAdded = True
                    Next

                    ' The INNER JOIN drops number plans with no site association, and a plan
                    ' associated with two sites yields each of its directory numbers twice, once
                    ' per site.
                    s.Append(FROM & dln.ViewName & INNERJOIN & npl.TableName)
                    ' The DirectoryNumberBySwitch view name is written out by hand before an
                    ' unqualified Fn result, which gives the same form as a qualified name.
                    s.Append([ON] & dln.ViewName & "." & dln.Fn(DirectoryNumberBySwitch.Fields.NumberPlanGUID, False) & EQUAL)
                    s.Append(npl.Fn(NumberPlanSiteAssociation.Fields.NumberPlanGUID, True))

                    Return s.ToString

                End Get
            End Property

            ''' <summary>
            ''' Returns the database field name
            ''' </summary>
            ''' <param name="WhichField">Enum DirectoryNumberBySwitchAndSite.fields </param>
            ''' <returns>dbfield name</returns>
            ''' <remarks>can optionally be called with "DirectoryNumberBySwitchAndSite." included in the field names.</remarks>
            Public ReadOnly Property Fn(ByVal WhichField As DirectoryNumberBySwitchAndSite.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
                Get
                    Dim sname As String = WhichField.ToString
                    ' The prefix is a fixed literal and does not follow ViewNameShared.
                    If IncludeTableInName Then sname = "DirectoryNumberBySwitchAndSite." & sname
                    Return sname
                End Get
            End Property

            Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
                Get
                    ' The collection is built once, on first read, and cached for later reads and
                    ' for the query builder loop.
                    If m_DbFields Is Nothing Then
                        m_DbFields = GetFields()
                    End If
                    Return m_DbFields
                End Get
            End Property

        End Class

    End Class

End Namespace

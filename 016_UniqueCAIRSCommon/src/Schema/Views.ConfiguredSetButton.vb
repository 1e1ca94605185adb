' Defines three database views as nested parts of View: every set button joined with its directory
' line, line properties and group memberships; per-set number and location details; and a
' per-session summary of the SMA log. In each class a Fields enum supplies the column names and
' CreateViewSelectQueryText writes the SELECT that defines the view. ViewFields fills m_DbFields
' from GetFields on first use, so later calls, ViewFieldItem and the select-clause builder all
' reuse that one collection. Fn turns an enum member into its column name, optionally prefixed
' with the view name.
Imports Unique.CAIRS.Common.Schema

Namespace Schema
Partial Public Class View

    ''' <summary> 
    ''' list all of the devices a user can program, basically all of the SET buttons, both configured and unconfigured. 
    ''' this query returns all of the set buttons in the system even if they are not configured.
    ''' </summary>

    Partial Public Class ConfiguredSetButton
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Member names double as the view's column names, since Fn and ViewFieldItem go through
        ''' ToString. The first member takes the underlying value of
        ''' SetButton.Fields.Program_Key_Type_ and each later member counts up by one from it, so
        ''' only the names, not the numbers, are tied to this view.
        ''' </summary>
        Public Enum Fields                      'The field names contained in this view - not necessarily all of the fields that exist in the database
            ConfSetButtonType = SetButton.Fields.Program_Key_Type_
            Appearance_Type                     ' single, multiple primary, multiple secondary
            NumberPlanListingGUID               ' from the directory line; GetFields adds it after the set button fields
            ' Further columns of the view (set button, directory line, group members, line properties) named by the client.
            GUID
            SetGUID
            Button_Number
            Button_Type
            Button_Channel
            SetButtonGUID
            DirectoryLineGUID
            DirLinePropsGUID
            PrimaryDirectoryLineListingGUID
            DirectoryLinePropertiesGUID
            PortGUID
            IntercomGroupGUID
            CallPickUpGroupGUID
            Call_Appearance_Number
            AcdGroupGUID
            Public_Display_Name
            ClassOfServiceGUID
            COSNameGUID
            ClassOfRestrictionGUID
            CORNameGUID
            IntercomGroupMemberGUID
            CallPickUpGroupMemberGUID
            AutomaticCallDistributionMemberGUID
            ' Columns of SetButton, DirectoryLine and CallPickUpGroupMember (all selected by GetFields) that the client's set management names.
            Appearance
            Applications
            ApplicationsGUID
            AssociatedSetGroupButtonGuid
            BUTTON_NAME
            BUTTON_NUMBER_DISPLAY
            BilledName
            Blank
            ButtonLabel
            ButtonText
            CalledFaceplateGUID
            DefaultApplications
            DirectoryLineTransSwitchGUID
            IsDefault
            ParentButtonType
            PickupNumber
            PrimaryButtonGuid
            RingPatternName
            SetButtonFeatureGuid
            SetGroupPrimaryDirectoryLinePropertyGuid
            SpecialComments
            SwitchButton
            ToneRingingPattern
            UnicodeDisplay
            DirectoryLineDN
            Publishing
            ' SetButton's option, device type and application key and the ACD member's list-only flag, named by 018 ConfiguredSetButton.
            ButtonOption
            ButtonDeviceType
            ApplicationKey
            IsListOnly
        End Enum

        ''' <summary>
        ''' Builds the columns in a fixed order: the two computed columns, every SetButton column,
        ''' then chosen and remaining columns of the directory line, its properties and the three
        ''' member tables. Later sources mostly skip a name already present, so on a clash the
        ''' earlier table's column wins; SetButton's columns, for instance, beat DirectoryLine's.
        ''' The CASE expressions reference the joins and the alias c written by
        ''' CreateViewSelectQueryText, so both must change together.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection

            Dim oSetButton As New SetButton
            Dim oDirectoryLine As New DirectoryLine
            Dim oDLProp As New DirectoryLineProperties
            Dim oCPUGM As New CallPickUpGroupMember
            Dim oIMGM As New IntercomGroupMember
            Dim oAcd As New AutomaticCallDistributionMember
            Dim oFields As New Utilities.DBFieldCollection


            'the ConfSetButtonType
            Dim sTmp As String
            ' Tests run in order and the first match wins: a button whose directory line has a
            ' number plan listing is 0 even if it is also an intercom member; with no listing,
            ' intercom membership gives 2, call pickup membership gives 3, and a button with none
            ' of these, such as one with no directory line at all, gives 1.
            sTmp = String.Format(" Case When {0} Is Not null Then 0 " &
                                       "When {1} Is Not null Then 2 " &
                                       "When {2} Is Not null Then 3 " &
                                       "Else 1 End ", oDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True),
                                                      oIMGM.Fn(IntercomGroupMember.Fields.IntercomGroupGUID, True),
                                                      oCPUGM.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID, True))
            ' An empty table name with a SQL expression in place of a column makes this a computed
            ' column; Byte holds the four possible results 0 to 3.
            oFields.Add(New Utilities.DBField(String.Empty, sTmp, Fields.ConfSetButtonType.ToString, GetType(Byte)))


            'the Appearance_Type
            sTmp = String.Format(" Case When {0} Is Not null Then 'Multiple Secondary' " &
            "when c.Appearance is null then 'Single' " &
           "else 'Multiple Primary' end ", oDirectoryLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True))
            ' A line naming a primary listing is 'Multiple Secondary'; otherwise c.Appearance,
            ' from the outer apply in the query, is non-null only when some directory line names
            ' this one as its primary, giving 'Multiple Primary', and a line nobody points at is
            ' 'Single'. A button with no directory line has both values null and so reads
            ' 'Single'.
            oFields.Add(New Utilities.DBField(String.Empty, sTmp, Fields.Appearance_Type.ToString, GetType(String)))

            'add all fields from set button
            For Each oField As Utilities.DBField In oSetButton.DBFields
                ' PermName is the key tested, so a SetButton column whose name matches one of the
                ' two computed columns is left out rather than duplicated.
                If oFields.Contains(oField.PermName) Then
                    'ignore, already added
                    Continue For
                End If
                oFields.Add(oField)
            Next

            Dim ofield2 As Utilities.DBField

            ' AddItem returns the field it added, which lets the dropdown flag be set on that same
            ' object.
            ofield2 = oFields.AddItem(oDirectoryLine(DirectoryLine.Fields.NumberPlanListingGUID))

            ofield2.UseSimpleDropdownInClient = True
            'add specific fields from directory line
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.Key_Dial_Tone_Feature))
            ' These and the Key_Dial_Tone_Feature column before them are added without a Contains
            ' check; the DirectoryLine and DirectoryLineProperties loops at the end then skip them
            ' because their names are already present.
            oFields.Add(oDirectoryLine(DirectoryLine.Fields.Active_Or_Suspended))
            oFields.Add(oDirectoryLine(DirectoryLine.Fields.Public_Display_Name))
            oFields.Add(oDirectoryLine(DirectoryLine.Fields.Private_Display_Name))
            'add specific fields from Intercom Group Member say for example its Name, Location, Responsibility
            For Each oField2 In oIMGM.DBFields
                ' AndAlso binds tighter than OrElse, so this reads (already present and not GUID)
                ' or is the SetButtonGUID column: a duplicate name is skipped unless it is GUID,
                ' and the member's SetButtonGUID, which only repeats the set button GUID it is
                ' joined on, is always skipped.
                If oFields.Contains(oField2.PermName) AndAlso oField2.PermName <> "GUID" OrElse oField2.PermName = oIMGM.Fn(IntercomGroupMember.Fields.SetButtonGUID) Then
                    Continue For
                End If
                ' GUID is kept but given the view name table name plus GUID, so it stays apart
                ' from the set button's own GUID; a table named IntercomGroupMember would give
                ' IntercomGroupMemberGUID, one of the enum's names.
                If oField2.PermName = "GUID" Then oField2.NameInView = String.Format("{0}{1}", oField2.TableName, oField2.PermName)
                oFields.Add(oField2)
            Next

            'add specific fields from CallPickUpGroupMember
            For Each oField2 In oCPUGM.DBFields
                ' Same rule as the intercom loop; the skipped SetButtonGUID is the column this
                ' table is joined on in the query.
                If oFields.Contains(oField2.PermName) AndAlso oField2.PermName <> "GUID" OrElse oField2.PermName = oCPUGM.Fn(CallPickUpGroupMember.Fields.SetButtonGUID) Then
                    Continue For
                End If
                If oField2.PermName = "GUID" Then oField2.NameInView = String.Format("{0}{1}", oField2.TableName, oField2.PermName)
                oFields.Add(oField2)
            Next

            'add specific fields from AutomaticCallDistributionMember
            For Each oField2 In oAcd.DBFields
                ' Here the skipped column is DirLineGUID, because this table joins to the
                ' directory line rather than to the set button.
                If oFields.Contains(oField2.PermName) AndAlso oField2.PermName <> "GUID" OrElse oField2.PermName = oAcd.Fn(AutomaticCallDistributionMember.Fields.DirLineGUID) Then
                    Continue For
                End If
                If oField2.PermName = "GUID" Then oField2.NameInView = String.Format("{0}{1}", oField2.TableName, oField2.PermName)
                oFields.Add(oField2)
            Next

            ' Adding these six before the general DirectoryLineProperties loop fixes their place
            ' in the column order; that loop then skips them by name.
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.ClassOfServiceGUID))
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.COSNameGUID))
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.ClassOfRestrictionGUID))
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.CORNameGUID))
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.ClassOfServiceDataGUID))
            oFields.Add(oDLProp(DirectoryLineProperties.Fields.ClassOfRestrictionDataGUID))


            'add SPECIFIC fields from DLProps
            For Each oField As Utilities.DBField In oDLProp.DBFields
                ' Adds every property column not yet present, plus the table's own GUID under its
                ' renamed view name.
                If Not oFields.Contains(oField.PermName) OrElse oField.PermName = "GUID" Then
                    If oField.PermName = "GUID" Then oField.NameInView = String.Format("{0}{1}", oField.TableName, oField.PermName)
                    oFields.Add(oField)
                End If
            Next

            'add SPECIFIC fields from DirectoryLine 
            For Each oField As Utilities.DBField In oDirectoryLine.DBFields
                ' Same rule for DirectoryLine; its columns sharing a name with an earlier table,
                ' including NumberPlanListingGUID and the display names added above, are not added
                ' again.
                If Not oFields.Contains(oField.PermName) OrElse oField.PermName = "GUID" Then
                    If oField.PermName = "GUID" Then oField.NameInView = String.Format("{0}{1}", oField.TableName, oField.PermName)
                    oFields.Add(oField)
                End If
            Next

            ' ViewFields stores this collection, so GetFields runs once per instance.
            Return oFields
        End Function


        ''' <summary>
        ''' Every join hangs off SetButton as a LEFT JOIN, so each set button yields at least one
        ''' row whether or not it has a directory line or membership; a button with several matching
        ''' lines or memberships yields one row per matching combination.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim oSetButton As New SetButton
                Dim oDirectoryLine As New DirectoryLine
                Dim oDLProp As New DirectoryLineProperties
                Dim oCPUGM As New CallPickUpGroupMember
                Dim oIMGM As New IntercomGroupMember
                Dim oAcd As New AutomaticCallDistributionMember
                Dim sbSql As New Text.StringBuilder(1024)
                ' The select list comes from the same collection GetFields built, so columns and
                ' query stay in step; databaseType is used only here.
                sbSql.Append(View.CreateSelectClause(ViewFields, databaseType))

                sbSql.Append(FROM)
                ' Buttons with no directory line keep null directory-line columns, which the
                ' ConfSetButtonType CASE turns into 2, 3 or 1.
                sbSql.Append(String.Format("{0} left join {1} on {2} = {3}",
                                                                                  oSetButton.TableName,
                                                                                  oDirectoryLine.TableName,
                                                                                  oSetButton.Fn(SetButton.Fields.GUID, True),
                                                                                  oDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True)
                                          ))


                ' Properties are reached through the directory line, so they are null whenever the
                ' button has no line.
                sbSql.Append(String.Format(" left join {0} on {1} = {2}",
                                                                                             oDLProp.TableName,
                                                                                             oDirectoryLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True),
                                                                                             oDLProp.Fn(DirectoryLineProperties.Fields.GUID, True)
                                         ))

                ' Pickup and intercom memberships join on the set button itself, so they appear
                ' even for a button with no directory line.
                sbSql.Append(String.Format(" left join {0} on {1} = {2}",
                             oCPUGM.TableName,
                             oSetButton.Fn(SetButton.Fields.GUID, True),
                             oCPUGM.Fn(CallPickUpGroupMember.Fields.SetButtonGUID, True)
                     ))
                sbSql.Append(String.Format(" left join {0} on {1} = {2}",
                        oIMGM.TableName,
                        oSetButton.Fn(SetButton.Fields.GUID, True),
                        oIMGM.Fn(IntercomGroupMember.Fields.SetButtonGUID, True)
                     ))

                ' ACD membership joins on the directory line instead, matching the DirLineGUID
                ' column GetFields leaves out.
                sbSql.Append(String.Format(" left join {0} on {1} = {2}",
                                                 oAcd.TableName,
                                                 oDirectoryLine.Fn(DirectoryLine.Fields.GUID, True),
                                                 oAcd.Fn(AutomaticCallDistributionMember.Fields.DirLineGUID, True)
                         ))

                ' The alias c must stay as written, because the Appearance_Type expression reads
                ' c.Appearance. The subquery returns the current line's GUID wherever another line
                ' names it as primary; DISTINCT collapses those to one row, so the OUTER APPLY
                ' never multiplies rows, and it yields null when no line points here. A primary
                ' line with three secondaries gets one c row holding its own GUID.
                sbSql.Append(String.Format(" outer apply (select distinct l.{0} as Appearance from {1} l where l.{0} = {1}.GUID) c",
                    oDirectoryLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID),
                    oDirectoryLine.TableName
                    ))
                Return sbSql.ToString
            End Get
        End Property

        ''' <summary>
        ''' With includeViewName, Fields.SetGUID gives ConfiguredSetButton.SetGUID, otherwise just
        ''' SetGUID.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("ConfiguredSetButton", ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Builds the columns on the first call and keeps them in m_DbFields; every later call gets
        ''' that same collection, so a change a caller makes to it lasts for the instance.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Builds the collection first if needed, then looks the column up by the enum member's
        ''' name, which must match a key in what GetFields built.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' The name of the view in the database
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class


    ''' <summary> 
    ''' list only the SET buttons that have been configured (correspond to a number).  renamed since the original query had nothing to do with Devices
    ''' </summary>
    Partial Public Class ConfiguredBaseSet
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Primary_Number is the one name that differs from its source: it is the Directory_Number
        ''' of PrimaryNumberOnSet under a new name.
        ''' </summary>
        Public Enum Fields                      'The field names contained in this view - not necessarily all of the fields that exist in the database
            GUID                             'this is the GUID of the set.  for Android Apps
            SwitchGUID
            Site
            Directory_Number
            Primary_Number
            Port_Name
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
        End Enum

        ''' <summary>
        ''' Marks the view as belonging to the SetManagement action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oProp As New Meta.DBSchema.MetaSchemaProperties
            oProp.ActionClass.Add("SetManagement")
            Return oProp
        End Function

        ''' <summary>
        ''' The local Fn is a QuerySchema that supplies table objects and, inside this method, hides
        ''' the class's own Fn property. Each field pairs a source table with its bare column name,
        ''' the view column name and its type.
        ''' </summary>
        Private Function GetFields() As Utilities.DBFieldCollection
            Dim Fn As New QuerySchema
            Dim oFields As New Utilities.DBFieldCollection

            oFields.Add(New Utilities.DBField(Fn.SetMain.TableName, Fn.SetMain.Fn(SetMain.Fields.GUID, False), Fields.GUID.ToString, GetType(Guid)))
            oFields.Add(New Utilities.DBField(Fn.SetMain.TableName, Fn.SetMain.Fn(SetMain.Fields.SwitchGUID, False), Fields.SwitchGUID.ToString, GetType(Guid)))
            oFields.Add(New Utilities.DBField(Fn.Site.TableName, Fn.Site.Fn(Site.Fields.Site, False), Fields.Site.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.PortDetail.TableName, Fn.PortDetail.Fn(PortDetail.Fields.Port_Name, False), Fields.Port_Name.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.NumberPlanListing.TableName, Fn.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, False), Fields.Directory_Number.ToString, GetType(String)))
            ' The source is the PrimaryNumberOnSet view, so ViewName is used instead of TableName,
            ' and the rename keeps it apart from the NumberPlanListing Directory_Number added just
            ' before.
            oFields.Add(New Utilities.DBField(Fn.PrimaryNumberOnSet.ViewName, Fn.PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.Directory_Number, False), Fields.Primary_Number.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.CrossConnect.TableName, Fn.CrossConnect.Fn(CrossConnect.Fields.Floor, False), Fields.Floor.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.CrossConnect.TableName, Fn.CrossConnect.Fn(CrossConnect.Fields.Room, False), Fields.Room.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.CrossJack.TableName, Fn.CrossJack.Fn(CrossJack.Fields.Jack, False), Fields.Jack.ToString, GetType(String)))

            oFields.Add(New Utilities.DBField(Fn.CrossConnect.TableName, Fn.CrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_1, False), Fields.Connectivity_Misc_1.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.CrossConnect.TableName, Fn.CrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_2, False), Fields.Connectivity_Misc_2.ToString, GetType(String)))
            oFields.Add(New Utilities.DBField(Fn.CrossConnect.TableName, Fn.CrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_3, False), Fields.Connectivity_Misc_3.ToString, GetType(String)))
            Return oFields
        End Function

        ''' <summary>
        ''' SetMain drives the RIGHT OUTER JOIN, so every set with a matching Site appears even
        ''' without buttons, while a set without one is dropped by the INNER JOIN. A directory line
        ''' counts only with a number plan listing, and Building, CrossConnect, CrossJack and
        ''' Assignment join as one unit through the assignment's SetGUID, so only cross connects
        ''' assigned to this set supply Floor, Room and Jack. DISTINCT removes repeats from several
        ''' buttons, but two numbers on one set still give two rows.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim Fn As New QuerySchema
                Dim sbSql As New Text.StringBuilder(1024)
                Dim sSql As String
                sSql = String.Format(
                                    "
					SELECT DISTINCT {0},  {1}, 
                        {2}, {3}, 
                        {4},
					    {5} As {6},
                        {7}, {8},
                        {9}, {10},{11}, {12}
						FROM  {13} RIGHT OUTER JOIN
							{14} INNER JOIN
							{15} ON {16} = {17} ON 
							{18} = {19} LEFT OUTER JOIN
							{20} ON {21}  = {22} LEFT OUTER JOIN
							{23} INNER JOIN
							{24} ON {25} = {26} ON 
							{27} = {28} LEFT OUTER JOIN
							{29} ON {30} = {31} LEFT OUTER JOIN
							{32} INNER JOIN
							{33} ON {34} = {35} LEFT OUTER JOIN
							{36} ON {37} = {38} LEFT OUTER JOIN
							{39} ON {40} = {41} ON 
							{42} = {43}",
                                                                                     Fn.SetMain.Fn(SetMain.Fields.GUID, True),
                                                                                     Fn.SetMain.Fn(SetMain.Fields.SwitchGUID, True),
                                                                                     Fn.Site.Fn(Site.Fields.Site, True),
                                                                                     Fn.PortDetail.Fn(PortDetail.Fields.Port_Name, True),
                                                                                     Fn.NumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number, True),
                                                                                     Fn.PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.Directory_Number, True), Fields.Primary_Number,
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.Floor, True),
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.Room, True),
                                                                                     Fn.CrossJack.Fn(CrossJack.Fields.Jack, True),
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_1, True),
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_2, True),
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.Connectivity_Misc_3, True),
                                                                                     Fn.SetButton.TableName,
                                                                                     Fn.SetMain.TableName,
                                                                                     Fn.Site.TableName,
                                                                                     Fn.SetMain.Fn(SetMain.Fields.SiteGUID, True),
                                                                                     Fn.Site.Fn(Site.Fields.GUID, True),
                                                                                     Fn.SetButton.Fn(SetButton.Fields.SetGUID, True),
                                                                                     Fn.SetMain.Fn(SetMain.Fields.GUID, True),
                                                                                     Fn.PrimaryNumberOnSet.ViewName,
                                                                                     Fn.SetMain.Fn(SetMain.Fields.GUID, True),
                                                                                     Fn.PrimaryNumberOnSet.Fn(PrimaryNumberOnSet.Fields.GUID, True),
                                                                                     Fn.DirectoryLine.TableName,
                                                                                     Fn.NumberPlanListing.TableName,
                                                                                     Fn.DirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True),
                                                                                     Fn.NumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True),
                                                                                     Fn.SetButton.Fn(SetButton.Fields.GUID, True),
                                                                                     Fn.DirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True),
                                                                                     Fn.PortDetail.TableName,
                                                                                     Fn.SetMain.Fn(SetMain.Fields.PortGUID, True),
                                                                                     Fn.PortDetail.Fn(PortDetail.Fields.GUID, True),
                                                                                     Fn.Building.TableName,
                                                                                     Fn.CrossConnect.TableName,
                                                                                     Fn.Building.Fn(Building.Fields.GUID, True),
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.BuildingGUID, True),
                                                                                     Fn.CrossJack.TableName,
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.GUID, True),
                                                                                     Fn.CrossJack.Fn(CrossJack.Fields.CrossConnectGUID, True),
                                                                                     Fn.Assignment.TableName,
                                                                                     Fn.CrossConnect.Fn(CrossConnect.Fields.AssignmentGUID, True),
                                                                                     Fn.Assignment.Fn(Assignment.Fields.GUID, True),
                                                                                     Fn.SetMain.Fn(SetMain.Fields.GUID, True),
                                                                                     Fn.Assignment.Fn(Assignment.Fields.SetGUID, True)
                                )
                sbSql.Append(sSql)

                Return sbSql.ToString
            End Get
        End Property

        ''' <summary>
        ''' Same naming rule as ConfiguredSetButton.Fn, so Fields.Jack gives ConfiguredBaseSet.Jack.
        ''' </summary>
        Public ReadOnly Property Fn(ByVal whichField As Fields, Optional ByVal includeViewName As Boolean = False) As String
            Get
                If includeViewName Then
                    Return String.Concat("ConfiguredBaseSet", ".", whichField.ToString)
                Else
                    Return whichField.ToString
                End If
            End Get
        End Property

        ''' <summary>
        ''' Built once and cached in m_DbFields, as in ConfiguredSetButton.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' The name of the view in the database
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements Unique.Utilities.IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property
    End Class

    ''' <summary>
    ''' Simple class to get sessionIDs, etc for leaderboards related to SMA
    ''' </summary>
    Partial Public Class SmaSessions
        Implements IClsDatabaseView
        Implements Unique.Utilities.IClsDataDefinition

        ''' <summary>
        ''' Date is bracketed because it is a Visual Basic keyword; its ToString is still Date,
        ''' matching the AS Date alias in the query.
        ''' </summary>
        Public Enum Fields                      'The field names contained in this view - not necessarily all of the fields that exist in the database
            SessionID
            SwitchGUID
            UserGUID
            [Date]
            StartTime
        End Enum

        ''' <summary>
        ''' Marks the view as belonging to the Switch action class.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements Unique.Utilities.IClsDataDefinition.GetMetaProperties
            Dim oProp As New Meta.DBSchema.MetaSchemaProperties
            oProp.ActionClass.Add("Switch")
            Return oProp
        End Function

        ''' <summary>
        ''' As the default property it lets an instance be indexed directly, so
        ''' sessions(Fields.UserGUID) gives UserGUID; unlike the other views it has no view-name
        ''' prefix option.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal whichField As Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        ''' <summary>
        ''' Builds the collection through ViewFields when empty, then looks the field up by the enum
        ''' member's name.
        ''' </summary>
        Public ReadOnly Property ViewFieldItem(ByVal whichField As Fields) As Utilities.DBField
            Get
                If IsNothing(m_DbFields) Then
                    m_DbFields = ViewFields()
                End If
                Return m_DbFields(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Groups log rows by switch, user and session, so each view row is one session for one
        ''' user on one switch, with Date and StartTime from its earliest log entry; a session ID
        ''' logged under two users appears twice.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As Utilities.DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim oLog As New SMALogging
                Dim sb = New System.Text.StringBuilder(1500)
                ' Each column is qualified with the alias a that the FROM clause gives the log
                ' table.
                sb.Append("SELECT a." & oLog.Fn(SMALogging.Fields.SessionID) & ", a.")
                sb.Append(oLog.Fn(SMALogging.Fields.SwitchGUID) & ", a." & oLog.Fn(SMALogging.Fields.UserGUID))
                ' Style 101 writes mm/dd/yyyy and style 108 writes hh:mi:ss, both fitting
                ' VARCHAR(10). MIN is taken on the stored value before conversion, so Date and
                ' StartTime both come from the earliest log row. The column name is
                ' bracketed so it is read as an identifier.
                sb.Append(", CONVERT(VARCHAR(10), MIN(a.[" & oLog.Fn(SMALogging.Fields.DateTime) & "]), 101) AS Date")
                sb.Append(", CONVERT(VARCHAR(10), MIN(a.[" & oLog.Fn(SMALogging.Fields.DateTime) & "]), 108) AS StartTime")
                ' The GROUP BY list holds exactly the three non-aggregated columns selected, as
                ' SQL requires alongside MIN; a plain column added to the select list must be
                ' added here too.
                sb.Append(FROM & oLog.TableName & " a GROUP BY a." & oLog.Fn(SMALogging.Fields.SwitchGUID) & ", ")
                sb.Append("a." & oLog.Fn(SMALogging.Fields.UserGUID) & ", a." & oLog.Fn(SMALogging.Fields.SessionID))
                Return sb.ToString
            End Get
        End Property

        ''' <summary>
        ''' Fills m_DbFields from GetFields on the first call; ViewFieldItem and the select-clause
        ''' builder share the result.
        ''' </summary>
        Public ReadOnly Property ViewFields() As Utilities.DBFieldCollection Implements Unique.Utilities.IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then
                    m_DbFields = GetFields()
                End If
                Return m_DbFields
            End Get
        End Property

    End Class
End Class

End Namespace

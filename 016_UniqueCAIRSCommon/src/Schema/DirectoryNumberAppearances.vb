' Defines two database views over sets, their buttons and the directory lines on those buttons.
' Each view pairs a field list with SQL text. GetFields builds the DBFieldCollection and stores it
' in m_DbFields, and ViewFields, ViewFieldItem and Fn all read through that cache, so the first
' access to any of them fills it. For DirectoryNumberAppearances, CreateViewSelectQueryText walks
' ViewFields in insertion order to build the select list, then appends a fixed join chain. This
' yields one row per directory line on a set button. Both views report the same action class in
' their meta properties.
Imports Unique.Utilities
Imports Unique.Meta
Imports Unique.Cairs.Common.Schema
Imports Unique.Cairs.Common.Enums

Namespace Schema
Partial Public Class View

    Partial Public Class MultipleAppearanceListings
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a new properties object on each call, tagged with the single action class name
        ''' SetManagement.
        ''' </summary>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
            returnVal.ActionClass.Add("SetManagement")
            Return returnVal
        End Function

        ''' <summary>
        ''' Creates the field list for this view and also stores it in m_DbFields. Each DBField
        ''' pairs a source table and column with the name the view exposes, taken from the Fields
        ''' enum, and the order of the Add calls is the column order of the view.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim viewSetMain As New SetMain
            Dim viewPrimaryNumber As New PrimaryNumberOnSet
            Dim viewPortDetail As New PortDetail
            Dim viewSetButton As New SetButton
            Dim viewDirectoryLine As New DirectoryLine
            Dim viewDirectoryLineProperties As New DirectoryLineProperties
            Dim viewNumberPlanListing As New NumberPlanListing
            '
            m_DbFields = New Unique.Utilities.DBFieldCollection
            '
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
            ' The site and switch GUID fields also carry relationship objects from Site and
            ' Switch, tying these columns to those entities.
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid), Site.GUIDRelationship()))
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid), Switch.GUIDRelationship))
            m_DbFields.Add(New DBField(viewDirectoryLine.TableName, viewDirectoryLine.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(viewPrimaryNumber.ViewName, viewPrimaryNumber.Fn(PrimaryNumberOnSet.Fields.Directory_Number), Fields.Primary_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(viewPortDetail.TableName, viewPortDetail.Fn(PortDetail.Fields.Port_Name), Fields.Port_Name.ToString, GetType(String)))
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(System.Int16)))
            ' The dropdown manager is built from the ButtonType enum type, so the stored byte
            ' value can be offered as a button type choice.
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Type), Fields.Button_Type.ToString, GetType(Byte), Nothing, Nothing, New Unique.Utilities.DBField.DropdownManagerClass(GetType(Unique.DTO.Table.SetTypeButton.ButtonType))))
            m_DbFields.Add(New DBField(viewNumberPlanListing.TableName, viewNumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(System.String)))
            ' Is_Primary_Appearance has no source column in the joined tables, so it is registered
            ' under the view's own name, with the enum name as both column and view name.
            m_DbFields.Add(New DBField(Me.ViewName, Fields.Is_Primary_Appearance.ToString, Fields.Is_Primary_Appearance.ToString, GetType(System.Boolean)))
            '
            Return m_DbFields
        End Function

        ''' <summary>
        ''' Member names, through ToString, are the keys under which fields are stored in and looked
        ''' up from the collection.
        ''' </summary>
        Public Enum Fields
            GUID
            SiteGUID
            SwitchGUID
            DirectoryLineGUID
            Primary_Number
            Port_Name
            Button_Number
            Button_Type
            Directory_Number
            Is_Primary_Appearance
            SwitchName
            Line_SetNumber
        End Enum
    End Class

    Partial Public Class DirectoryNumberAppearances
        Implements IClsDatabaseView
        Implements IClsDataDefinition

        Public Sub New()
        End Sub

        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim returnVal As New Meta.DBSchema.MetaSchemaProperties
            returnVal.ActionClass.Add("SetManagement")
            Return returnVal
        End Function

        ''' <summary>
        ''' Resolves a field to its name in this view by looking it up in the cached collection.
        ''' With IncludeTableInName set to True, the view name and a dot are prefixed, as in
        ''' ViewName &amp; "." &amp; Directory_Number.
        ''' </summary>
        Default Public ReadOnly Property Fn(ByVal WhichField As View.DirectoryNumberAppearances.Fields, Optional ByVal IncludeTableInName As Boolean = False) As String
            Get
                Dim returnVal As String = Me.ViewFieldItem(WhichField).NameInView
                If IncludeTableInName Then
                    returnVal = Me.ViewName & "." & returnVal
                End If
                Return returnVal
            End Get
        End Property

        Public ReadOnly Property ViewFieldItem(ByVal whichField As View.DirectoryNumberAppearances.Fields) As DBField
            Get
                ' Fills the cache through ViewFields, which calls GetFields only while m_DbFields
                ' is still Nothing, so repeated lookups reuse one collection.
                If IsNothing(m_DbFields) Then m_DbFields = ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Builds the SELECT for this view: one select item per entry of ViewFields, in collection
        ''' order, followed by a join chain rooted at SetMain.
        ''' </summary>
        Public ReadOnly Property CreateViewSelectQueryText(ByVal databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim viewSetMain As New SetMain
                Dim viewPrimaryNumber As New PrimaryNumberOnSet
                Dim viewPortDetail As New PortDetail
                Dim viewSetButton As New SetButton
                Dim viewDirectoryLine As New DirectoryLine
                Dim viewDirectoryLineProperties As New DirectoryLineProperties
                Dim viewNumberPlanListing As New NumberPlanListing
                '
                Dim selectFieldItem As DBField
                ' isFirstField places a comma only between items, never before the first one.
                Dim isFirstField As Boolean
                '
                Dim sqlQuery As New System.Text.StringBuilder(1500)
                sqlQuery.Append("SELECT ")
                isFirstField = True
                For Each selectFieldItem In Me.ViewFields
                    If isFirstField = False Then sqlQuery.Append(",")
                    '
                    If selectFieldItem.NameInView = Me.Fn(View.DirectoryNumberAppearances.Fields.Is_Primary_Appearance) Then
                        ' Is_Primary_Appearance is matched by its view name and replaced by a
                        ' CASE. A directory line whose PrimaryDirectoryLineListingGUID is NULL
                        ' gets 1, meaning it is the primary appearance, and any other line gets 0.
                        ' The result is cast to BIT to match the Boolean type registered in
                        ' GetFields.
                        sqlQuery.Append(" CASE WHEN " & viewDirectoryLine.Fn(DirectoryLine.Fields.PrimaryDirectoryLineListingGUID, True))
                        sqlQuery.Append(" IS NULL THEN CAST(1 AS BIT) ELSE CAST(0 AS BIT) END AS " & Me.Fn(View.DirectoryNumberAppearances.Fields.Is_Primary_Appearance))
                    Else
                        ' Every other field renders its own select item from its table, column and
                        ' view name for the given database type.
                        sqlQuery.Append(selectFieldItem.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                    End If
                    '
                    isFirstField = False
                Next
                '
                sqlQuery.Append(FROM & viewSetMain.TableName & INNERJOIN & viewPrimaryNumber.ViewName & [ON])
                ' The inner joins to PrimaryNumberOnSet, SetButton, DirectoryLine,
                ' DirectoryLineProperties and NumberPlanListing drop any set lacking a matching
                ' row in one of them. A set therefore appears only once it has a primary number
                ' and a button carrying a directory line, and a set with three such lines yields
                ' three rows.
                sqlQuery.Append(viewSetMain.Fn(SetMain.Fields.GUID, True) & EQUAL & viewPrimaryNumber.Fn(PrimaryNumberOnSet.Fields.GUID, True))
                sqlQuery.Append(INNERJOIN & viewSetButton.TableName & [ON] & viewSetMain.Fn(SetMain.Fields.GUID, True) & EQUAL)
                sqlQuery.Append(viewSetButton.Fn(SetButton.Fields.SetGUID, True) & INNERJOIN & viewDirectoryLine.TableName & [ON])
                sqlQuery.Append(viewSetButton.Fn(SetButton.Fields.GUID, True) & EQUAL & viewDirectoryLine.Fn(DirectoryLine.Fields.SetButtonGUID, True))
                sqlQuery.Append(INNERJOIN & viewDirectoryLineProperties.TableName & [ON] & viewDirectoryLine.Fn(DirectoryLine.Fields.DirLinePropsGUID, True))
                sqlQuery.Append(EQUAL & viewDirectoryLineProperties.Fn(DirectoryLineProperties.Fields.GUID, True) & INNERJOIN & viewNumberPlanListing.TableName)
                sqlQuery.Append([ON] & viewDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID, True) & EQUAL)
                ' PortDetail is a left outer join on SetMain's PortGUID, so sets with no port
                ' still appear, with the port name column NULL.
                sqlQuery.Append(viewNumberPlanListing.Fn(NumberPlanListing.Fields.GUID, True) & " LEFT OUTER JOIN " & viewPortDetail.TableName & [ON])
                sqlQuery.Append(viewSetMain.Fn(SetMain.Fields.PortGUID, True) & EQUAL & viewPortDetail.Fn(PortDetail.Fields.GUID, True))
                '
                Return sqlQuery.ToString
            End Get
        End Property

        ''' <summary>
        ''' Serves both the data-definition and the view interfaces from the same lazily built
        ''' collection.
        ''' </summary>
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields = GetFields()
                Return m_DbFields
            End Get
        End Property

        ''' <summary>
        ''' Follows the same pattern as the other view's field list, but also exposes the directory
        ''' line's number plan listing GUID. Insertion order here is the select order that
        ''' CreateViewSelectQueryText produces.
        ''' </summary>
        Private Function GetFields() As DBFieldCollection
            Dim viewSetMain As New SetMain
            Dim viewPrimaryNumber As New PrimaryNumberOnSet
            Dim viewPortDetail As New PortDetail
            Dim viewSetButton As New SetButton
            Dim viewDirectoryLine As New DirectoryLine
            Dim viewDirectoryLineProperties As New DirectoryLineProperties
            Dim viewNumberPlanListing As New NumberPlanListing
            '
            m_DbFields = New Unique.Utilities.DBFieldCollection
            '
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.GUID), Fields.GUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.SiteGUID), Fields.SiteGUID.ToString, GetType(System.Guid), Site.GUIDRelationship()))
            m_DbFields.Add(New DBField(viewSetMain.TableName, viewSetMain.Fn(SetMain.Fields.SwitchGUID), Fields.SwitchGUID.ToString, GetType(System.Guid), Switch.GUIDRelationship))
            m_DbFields.Add(New DBField(viewDirectoryLine.TableName, viewDirectoryLine.Fn(DirectoryLine.Fields.GUID), Fields.DirectoryLineGUID.ToString, GetType(System.Guid)))
            m_DbFields.Add(New DBField(viewPrimaryNumber.ViewName, viewPrimaryNumber.Fn(PrimaryNumberOnSet.Fields.Directory_Number), Fields.Primary_Number.ToString, GetType(String)))
            m_DbFields.Add(New DBField(viewPortDetail.TableName, viewPortDetail.Fn(PortDetail.Fields.Port_Name), Fields.Port.ToString, GetType(String)))
            m_DbFields.Add(New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Number), Fields.Button_Number.ToString, GetType(System.Int16)))
            Dim dbFieldButtonType As DBField = New DBField(viewSetButton.TableName, viewSetButton.Fn(SetButton.Fields.Button_Type), Fields.Button_Type.ToString, GetType(Byte))
            ' The button type field takes its dropdown manager from SetTypeButton, assigned after
            ' construction rather than passed to the constructor.
            dbFieldButtonType.DropdownManager = SetTypeButton.DropdownManagerForButtonType
            m_DbFields.Add(dbFieldButtonType)
            m_DbFields.Add(New DBField(viewNumberPlanListing.TableName, viewNumberPlanListing.Fn(NumberPlanListing.Fields.Directory_Number), Fields.Directory_Number.ToString, GetType(System.String)))
            ' AddItem returns a DBField, and the simple-dropdown flag for the client is set on
            ' that returned field.
            Dim dbFieldDirLinePnPListingGUID As DBField = m_DbFields.AddItem(New DBField(viewDirectoryLine.TableName, viewDirectoryLine.Fn(DirectoryLine.Fields.NumberPlanListingGUID), Fields.NumberPlanListingGUID.ToString, GetType(System.Guid)))
            dbFieldDirLinePnPListingGUID.UseSimpleDropdownInClient = True
            ' This name is matched in CreateViewSelectQueryText, which substitutes the CASE
            ' expression for it, so renaming it on one side only would emit a plain column
            ' reference instead.
            m_DbFields.Add(New DBField(Me.ViewName, Fields.Is_Primary_Appearance.ToString, Fields.Is_Primary_Appearance.ToString, GetType(System.Boolean)))
            '
            Return m_DbFields
        End Function


        ''' <summary>
        ''' Returns the shared view name, which Fn uses as a prefix and which serves as the table of
        ''' the computed Is_Primary_Appearance field.
        ''' </summary>
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

    End Class
End Class
End Namespace

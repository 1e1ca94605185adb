' Assembles the field list for a connectivity report that puts one current connectivity row beside
' its assignment details and beside the site, building, terminal, connection and path of a
' previous row and a next row. Column definitions are borrowed from ConnectivityListView and
' AssignmentListByType. They are relabelled with the table names CURRENT_CONNECTIVITY_LIST_VIEW,
' PREVIOUS_CONNECTIVITY_LIST_VIEW, NEXT_CONNECTIVITY_LIST_VIEW or the assignment view's name, and
' keyed by this class's Fields enum. GetMetaProperties tags the report with the same
' "Connectivity" action class as the list view.
Imports Unique.Utilities
Imports Unique.CoreBase.Root.Data

Namespace Schema
Partial Public Class View

    ''' <summary>
    ''' Contains the fields necessary for various connectivity reporting routines
    ''' </summary>
    ''' <quavanor date="2013-07-29">SC-5845</quavanor>
    ''' <quavanor date="2013-07-29">SC-5701</quavanor>
    ''' <quavanor date="2016-09-14">SC-16741</quavanor>
    Partial Public Class ConnectivityReportView
        Implements IClsDatabaseView, IClsDataDefinition, IClsDependentViews

        Public Sub New()
        End Sub

        Private Function GetFields() As DBFieldCollection
            Dim _connectivity As New ConnectivityListView
            Dim _assignmentType As New View.AssignmentListByType
            Dim _views As New DBFieldCollection
            
            With _views
                ' The three identifiers are built fresh against the current-row table name. Their
                ' column names come from ConnectivityListView.Fn, which returns the bare enum
                ' name, such as "BuildingGUID".
                .Add(New DBField(CURRENT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.GUID), True, GetType(Guid)), Fields.GUID.ToString)
                .Add(New DBField(CURRENT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.BuildingGUID), True, GetType(Guid)), Fields.BuildingGUID.ToString)
                .Add(New DBField(CURRENT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.ConnectionGUID), True, GetType(Guid)), Fields.ConnectionGUID.ToString)

                ' Each assignment field is moved to the assignment view's name and given its view
                ' name as PermName, then keyed by parsing that name into
                ' ConnectivityReportView.Fields. Enum.Parse throws ArgumentException for a name
                ' with no matching member, so any field added to this list needs a member of the
                ' same spelling in the enum below.
                For Each _field As DBField In New DBField() {
                            _assignmentType.ViewFieldItem(AssignmentListByType.Fields.Circuit_Name),
                            _assignmentType.ViewFieldItem(AssignmentListByType.Fields.Segment_Number),
                            _assignmentType.ViewFieldItem(AssignmentListByType.Fields.Directory_Number),
                            _assignmentType.ViewFieldItem(AssignmentListByType.Fields.Port_Name),
                            _assignmentType.ViewFieldItem(AssignmentListByType.Fields.SetGUID),
                            _assignmentType.ViewFieldItem(AssignmentListByType.Fields.CircuitGUID)
                    }
                    _field.TableName = _assignmentType.ViewName
                    _field.PermName = _field.NameInView
                    .Add(_field, System.Enum.Parse(GetType(ConnectivityReportView.Fields), _field.NameInView).ToString)
                Next

                ' Same pattern for the list-view columns, except that the table name becomes
                ' CURRENT_CONNECTIVITY_LIST_VIEW.
                For Each _field As DBField In New DBField() {
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Terminal_Position),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Cross_Site), 'SC-16741
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Building),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Terminal),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Connection),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.DedicatedPlant),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Path),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Path_Position),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Floor),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Room),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Jack),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Connectivity_Misc_1),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Connectivity_Misc_2),
                            _connectivity.ViewFieldItem(ConnectivityListView.Fields.Connectivity_Misc_3)
                     }
                    _field.TableName = CURRENT_CONNECTIVITY_LIST_VIEW
                    _field.PermName = _field.NameInView
                    ' This class's enum has no Cross_Site member, so parsing that name would
                    ' throw. The list view's Cross_Site column is stored under Site instead, since
                    ' parsing "Site" and calling ToString yields "Site".
                    If _field.NameInView = ConnectivityListView.Fields.Cross_Site.ToString Then
                        .Add(_field, System.Enum.Parse(GetType(ConnectivityReportView.Fields), ConnectivityReportView.Fields.Site.ToString).ToString) 'SC-16741 - ConnectivityListView.Fields.Cross_Site maps to Site, instead of cross_site
                    Else
                        .Add(_field, System.Enum.Parse(GetType(ConnectivityReportView.Fields), _field.NameInView).ToString)
                    End If

                Next

                ' The previous and next blocks reuse list-view column names against the other two
                ' table names and add a prefix to the key. For example, column Cross_Site of
                ' PREVIOUS_CONNECTIVITY_LIST_VIEW becomes Previous_Site. Unlike the current-row
                ' GUIDs, these fields are built with False as the third argument.
                .Add(New DBField(PREVIOUS_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Cross_Site), False, GetType(String)), Fields.Previous_Site.ToString) 'SC-16741
                .Add(New DBField(PREVIOUS_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Building), False, GetType(String)), Fields.Previous_Building.ToString)
                .Add(New DBField(PREVIOUS_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Terminal), False, GetType(String)), Fields.Previous_Terminal.ToString)
                .Add(New DBField(PREVIOUS_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Connection), False, GetType(String)), Fields.Previous_Connection.ToString)
                .Add(New DBField(PREVIOUS_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Path), False, GetType(String)), Fields.Previous_Path.ToString)


                ' Same five columns as the previous block, in the same order; for example, column
                ' Path of NEXT_CONNECTIVITY_LIST_VIEW becomes Next_Path.
                .Add(New DBField(NEXT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Cross_Site), False, GetType(String)), Fields.Next_Site.ToString) 'SC-16741
                .Add(New DBField(NEXT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Building), False, GetType(String)), Fields.Next_Building.ToString())
                .Add(New DBField(NEXT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Terminal), False, GetType(String)), Fields.Next_Terminal.ToString)
                .Add(New DBField(NEXT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Connection), False, GetType(String)), Fields.Next_Connection.ToString)
                .Add(New DBField(NEXT_CONNECTIVITY_LIST_VIEW, _connectivity.Fn(ConnectivityListView.Fields.Path), False, GetType(String)), Fields.Next_Path.ToString)
            End With
            Return _views
        End Function
        ''' <summary>
        ''' Obtains metadata properties
        ''' </summary>
        ''' <history>
        ''' <e d="10/14/2009" 
        '''          ticket="DE8983">added meta properties method to controls exception</e>
        ''' </history>
        Public Function GetMetaProperties() As Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            ' Gives the report the same single "Connectivity" action class as
            ' ConnectivityListView.
            Dim _metaProperties As New Meta.DBSchema.MetaSchemaProperties
            _metaProperties.ActionClass.Add("Connectivity")
            Return _metaProperties
        End Function

        ''' <summary>
        ''' Each member gets one Add in GetFields: three GUIDs, ten previous/next columns, six
        ''' assignment columns and fourteen list-view columns, with Cross_Site landing on Site. The
        ''' assignment and list-view members are reached through a case-sensitive Enum.Parse on
        ''' field names, so they must match those names exactly.
        ''' </summary>
        Public Enum Fields
            GUID
            BuildingGUID
            ConnectionGUID
            Previous_Site
            Previous_Building
            Previous_Terminal
            Previous_Connection
            Previous_Path
            Next_Site
            Next_Building
            Next_Terminal
            Next_Connection
            Next_Path
            SetGUID
            Circuit_Name
            Segment_Number
            Directory_Number
            Port_Name
            Terminal_Position
            Path_Position
            Site
            CircuitGUID
            Building
            Terminal
            Connection
            DedicatedPlant
            Path
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
        End Enum
    End Class
End Class
End Namespace

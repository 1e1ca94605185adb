' Defines a view that lists every segment together with the cross-connect, building, first-path
' and jack details reached through its assignments. GetFields starts from the segment's own
' fields, adds the extra columns under AdditionalFields names, and caches the result in
' m_DbFields. CreateViewSelectQueryText selects those extra columns explicitly and takes all
' segment columns with a table wildcard. It then chains the joins from Assignment out to the
' related tables. A final right outer join brings in Segment, so segments with no assignment are
' still listed.
Imports Unique.Utilities

Namespace Schema
Partial Public Class View
    Public Class SegmentList
        Implements IClsDatabaseView, IClsDataDefinition

        ''' <summary>
        ''' Each member's text is the key that GetFields adds the column under, and the key that
        ''' AdditionalViewFieldItem and FnAdditional search for.
        ''' </summary>
        Public Enum AdditionalFields
            CrossConnectGUID
            Building_Name
            First_Connection_Name
            First_Path_Number
            Floor
            Room
            Jack
            Connectivity_Misc_1
            Connectivity_Misc_2
            Connectivity_Misc_3
        End Enum

        '---- [Meta Data is used to make this view available for use as a dictionary definition]
        Public Function GetMetaProperties() As Unique.Meta.DBSchema.MetaSchemaProperties Implements IClsDataDefinition.GetMetaProperties
            Dim Properties As Unique.Meta.DBSchema.MetaSchemaProperties = New Unique.Meta.DBSchema.MetaSchemaProperties
            '---- Defined Objects that are aware of this view
            Properties.ActionClass.Add("Circuit")
            Return Properties
        End Function


        Public ReadOnly Property CreateViewSelectQueryText(databaseType As DBField.EnumDBType) As String Implements IClsDatabaseView.CreateViewSelectQueryText
            Get
                Dim Assignment As New Assignment
                Dim Segment As New Segment
                Dim CrossConnect As New CrossConnect
                Dim Building As New Building
                Dim CrossJack As New CrossJack
                Dim FirstPath As New ConnectivityFirstPath
                Dim SQL As New System.Text.StringBuilder(1500)
                SQL.Append("SELECT ")
                ' Fields already in Segment.DBFields are skipped because the Segment wildcard
                ' appended below returns them. Each kept field is followed by a comma, which the
                ' wildcard absorbs: two extra fields give "SELECT a AS x,b AS y,<segment
                ' table>.*".
                For Each afield As DBField In ViewFields
                    If Not Segment.DBFields.Contains(afield.NameInView) Then
                        SQl.Append(afield.BuildFieldAsNameInViewFieldForSqlQuery(databaseType))
                        SQL.Append(",")
                    End If
                Next
                SQL.Append(Segment.TableName)
                SQL.Append(".*")
                SQL.Append(FROM)
                ' Assignment joins CrossConnect on Assignment.GUID = CrossConnect.AssignmentGUID,
                ' and Building is joined from the cross-connect. The first-path view and CrossJack
                ' are left outer joins, so cross-connects without them still appear with null
                ' columns.
                SQL.Append(SQLInnerJoin(Assignment.TableName, Assignment.fn(Assignment.Fields.GUID), CrossConnect.TableName, CrossConnect.fn(CrossConnect.Fields.AssignmentGUID), True))
                SQL.Append(SQLInnerJoin(CrossConnect.TableName, CrossConnect.fn(CrossConnect.Fields.BuildingGUID), Building.TableName, Building.fn(Building.Fields.GUID), False))
                SQL.Append(SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.fn(CrossConnect.Fields.GUID), FirstPath.ViewName, 
                                            FirstPath.fn(ConnectivityFirstPath.Fields.GUID)))
                SQL.Append(SQLLeftOuterJoin(CrossConnect.TableName, CrossConnect.fn(CrossConnect.Fields.GUID), CrossJack.TableName, CrossJack.fn(CrossJack.Fields.CrossConnectGUID)))
                ' These AND clauses come straight after the CrossJack join, so they extend its
                ' join condition. A jack is matched only when building, floor and room all equal
                ' the cross-connect's; any other order would move them out of that condition.
                SQL.Append([AND])
                SQL.Append(SQLCompareFieldExpr(CrossConnect.fn(CrossConnect.Fields.BuildingGUID, True), CrossJack.fn(CrossJack.Fields.BuildingGUID, True)))
                SQL.Append([AND])
                SQL.Append(SQLCompareFieldExpr(CrossConnect.fn(CrossConnect.Fields.Floor, True), CrossJack.fn(CrossJack.Fields.Floor, True)))
                SQL.Append([AND])
                SQL.Append(SQLCompareFieldExpr(CrossConnect.fn(CrossConnect.Fields.Room, True), CrossJack.fn(CrossJack.Fields.Room, True)))
                ' The right outer join keeps every Segment row; segments with no assignment get
                ' nulls in all assignment-side columns.
                SQL.Append(SQLRightOuterJoin(Assignment.TableName, Assignment.fn(Assignment.Fields.SegmentGUID), Segment.TableName, Segment.fn(Segment.Fields.GUID)))
                Return SQL.ToString
            End Get
        End Property
        Public ReadOnly Property Fn(ByVal whichField As Segment.Fields) As String
            Get
                Return whichField.ToString
            End Get
        End Property

        Private m_DbFields As DBFieldCollection
        Public ReadOnly Property ViewFields() As DBFieldCollection Implements IClsDataDefinition.DataFields, IClsDatabaseView.ViewFields
            Get
                If m_DbFields Is Nothing Then m_DbFields=GetFields()
                Return m_DbFields
            End Get
        End Property

        Private Function GetFields() As DBFieldCollection
            Dim Segment As New Segment
            Dim Building As New Building
            Dim FirstPath As New ConnectivityFirstPath
            Dim CrossConnect As New CrossConnect
            Dim CrossJack As New CrossJack

            ' This is applied to FirstPath before any of its fields are read into the collection
            ' below.
            Utility.UpdateDbFieldsToReferenceCurrentTable( { FirstPath} )
            ' The segment's own fields come first, under their own names. Fn returns the enum text
            ' and the Contains check in CreateViewSelectQueryText relies on those names.
            m_DbFields=Segment.DBFields
            ' The cross-connect key is registered as CrossConnectGUID rather than GUID, because
            ' GUID is already the name of a segment column.
            m_DbFields.Add(CrossConnect(CrossConnect.Fields.GUID),          AdditionalFields.CrossConnectGUID.ToString)
            m_DbFields.Add(Building(Building.Fields.Building_Name),                  AdditionalFields.Building_name.ToString)
            m_DbFields.Add(FirstPath.ViewFieldItem(ConnectivityFirstPath.Fields.First_Connection_Name),          AdditionalFields.First_Connection_Name.ToString)
            m_DbFields.Add(FirstPath.ViewFieldItem(ConnectivityFirstPath.Fields.First_Path_Number),          AdditionalFields.First_Path_Number.ToString)
            m_DbFields.Add(CrossConnect(CrossConnect.Fields.Floor),          AdditionalFields.Floor.ToString)
            m_DbFields.Add(CrossConnect(CrossConnect.Fields.Room),          AdditionalFields.Room.ToString)
            m_DbFields.Add(CrossJack(CrossJack.Fields.Jack),          AdditionalFields.Jack.ToString)
            m_DbFields.Add(CrossConnect(CrossConnect.Fields.Connectivity_Misc_1),          AdditionalFields.Connectivity_Misc_1.ToString)
            m_DbFields.Add(CrossConnect(CrossConnect.Fields.Connectivity_Misc_2),          AdditionalFields.Connectivity_Misc_2.ToString)
            m_DbFields.Add(CrossConnect(CrossConnect.Fields.Connectivity_Misc_3),          AdditionalFields.Connectivity_Misc_3.ToString)
            Return m_DbFields
        End Function
        Default Public ReadOnly Property ViewFieldItem(whichField As Segment.Fields) As DBField
            Get
                ' Reading ViewFields fills the cache on first use. The lookup then searches by the
                ' Segment.Fields member's text.
                If IsNothing(m_DbFields) Then m_DbFields=ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property
        Public ReadOnly Property AdditionalViewFieldItem(whichField As AdditionalFields) As DBField
            Get
                If IsNothing(m_DbFields) Then m_DbFields=ViewFields
                Return m_DbFields.Item(whichField.ToString)
            End Get
        End Property

        Public ReadOnly Property FnAdditional(ByVal whichField As AdditionalFields) As String
            Get
                ' This returns the NameInView of the stored field, so callers get the name the
                ' view actually exposes for it.
                Return AdditionalViewFieldItem(whichField).NameInView
            End Get
        End Property
        Public ReadOnly Property ViewName() As String Implements IClsDataDefinition.TableOrViewName, IClsDatabaseView.ViewName
            Get
                Return ViewNameShared
            End Get
        End Property

        ''' <summary>
        ''' ViewName returns this same text, so the instance and shared names cannot differ.
        ''' </summary>
        Public Shared ReadOnly Property ViewNameShared() As String
            Get
                Return "SegmentList"
            End Get
        End Property
    End Class
End Class
End Namespace

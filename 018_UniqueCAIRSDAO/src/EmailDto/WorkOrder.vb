' Gathers, for one work order, the related records an email is built from: the order row, its
' expanded list view, its current work center, work package, notes and activities, and the users
' to notify. Most records are fetched on first access by the order GUID and kept in a private
' field, so later reads reuse them; a result of Nothing is fetched again on the next read. The
' GUID comes either straight from the caller or from an order-number lookup in the constructor,
' and every per-order query depends on it.
Imports System.Drawing
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.DTO
Imports Unique.DTO.Table
Imports Unique.DTO.View
Imports Unique.Framework.Security.Model
Imports Unique.Utilities
Imports Unique.Utilities.DTO.Reflection
Imports Unique.Utilities.Search

Namespace EmailDto
Public Class WorkOrder

    ''' <summary>
    ''' Stores only the GUID; nothing is loaded until a property is read.
    ''' </summary>
    Sub New(workOrderGuid As Guid)
        Me._workOrderGuid = workOrderGuid
    End Sub

    ''' <summary>
    ''' Resolves an order number to its GUID by querying WorkOrderMain on Order_Number, and caches
    ''' the loaded row so id needs no second query. A null or empty number, or a lookup that yields
    ''' Nothing, leaves the GUID as Guid.Empty, and later lookups then search for that empty GUID.
    ''' </summary>
    Sub New(workOrderNumber As String)
        If Not String.IsNullOrEmpty(workOrderNumber) Then
            Dim argsOrderByNumber As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
            Dim schemaW As New Schema.WorkOrderMain
            argsOrderByNumber.SearchGroup.AddItemToSearch(New Search.Item(schemaW.Fn(Schema.WorkOrderMain.Fields.Order_Number), "=", workOrderNumber, DbType.String))
            Using command As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.WorkOrderMain.DTOBasic)(argsOrderByNumber)
                Dim order As DTO.Table.WorkOrderMain.DTOBasic = command.ForceLoadOneExpected()
                If order IsNot Nothing Then
                    Me._workOrderGuid = order.GUID
                    Me._workOrder = order
                End If
            End Using
        End If
    End Sub

    ''' <summary>
    ''' Key for every per-order query below, set once by a constructor.
    ''' </summary>
    Private _workOrderGuid As Guid
    Private _workCenterView As DTO.View.WorkCenterView.DTOBasic
    Private _workOrder As DTO.Table.WorkOrderMain.DTOBasic
    Private _workOrderListViewExpanded As DTO.View.WorkOrderListViewExpanded.DTOBasic

    Private _openWorkOrderList As IEnumerable(Of DTO.Table.WorkOrderMain.DTOBasic)

    Private _activity As DTO.Table.WorkOrderActivity.DTOBasic
    Private _workPackage As DTO.Table.WorkPackage.DTOBasic

    ''' <summary>
    ''' Caches for the list properties; Nothing means not loaded yet.
    ''' </summary>
    Private _workNotes As IEnumerable(Of WorkNoteWithAuthor)
    Private _workOrderActivity As IEnumerable(Of WorkOrderActivityWithUser)

    Public ReadOnly Property WorkCenterView As DTO.View.WorkCenterView.DTOBasic
        Get
            ' Entering the With block reads id, which loads the order row first if it is not
            ' cached yet.
            With Me.id
                If Me._workCenterView Is Nothing Then

                    ' The view is filtered to this order, Current_Status 0 and the order's time
                    ' frame, so it yields the work center assigned for that frame.
                    Dim argsWorkCenterView As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
                    argsWorkCenterView.SearchGroup.AddItemToSearch(New Search.Item("OrderGUID", "=", Me._workOrderGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                    argsWorkCenterView.SearchGroup.AddItemToSearch(New Search.Item("Current_Status", "=", 0, DbType.Int32, "", Search.SimpleSqlFunctionType.None))
                    Dim workOrderTimeFrame As Integer = .CurrentTimeFrame
                    If workOrderTimeFrame = 0 Then workOrderTimeFrame = 1 'unassigned time frame doesn't have a WC assignment, so use the main WC in Demand
                    argsWorkCenterView.SearchGroup.AddItemToSearch(New Search.Item("Time_Frame", "=", workOrderTimeFrame, DbType.Int32, "", Search.SimpleSqlFunctionType.None))
                    Using command As New DAODataCommand.StandardLoadByCriteria(Of DTO.View.WorkCenterView.DTOBasic)(argsWorkCenterView)
                        ' Any exception from the load becomes Nothing, and because Nothing is not
                        ' cached the query runs again on the next read.
                        Try
                            Me._workCenterView = command.ForceLoadOneExpected
                        Catch ex As Exception
                            Me._workCenterView = Nothing
                        End Try
                    End Using

                End If
                Return Me._workCenterView
            End With

        End Get
    End Property

    ''' <summary>
    ''' When no view is found this getter queries twice, once per read of WorkCenterView, because a
    ''' Nothing result is not cached.
    ''' </summary>
    Public ReadOnly Property WorkCenterName As String
        Get
            If Me.WorkCenterView IsNot Nothing Then
                Return Me.WorkCenterView.WorkCenterName
            End If
            Return ""
        End Get
    End Property

    ''' <summary>
    ''' The order's main row, loaded by GUID on first read unless the order-number constructor
    ''' already cached it; WorkCenterView, Status and UsersInCurrentWorkCenter all read through it.
    ''' </summary>
    Public ReadOnly Property id As DTO.Table.WorkOrderMain.DTOBasic
        Get
            If Me._workOrder Is Nothing Then
                Using commandCheckTier As New DAODataCommand.StandardLoadSingle(Of Table.WorkOrderMain.DTOBasic)
                    Me._workOrder = commandCheckTier.ForceLoadDataByGuid(Me._workOrderGuid)
                End Using
            End If
            Return Me._workOrder
        End Get
    End Property

    ''' <summary>
    ''' The expanded list-view row for the same order GUID, cached apart from id.
    ''' </summary>
    Public ReadOnly Property WorkOrderExpanded As DTO.View.WorkOrderListViewExpanded.DTOBasic
        Get
            If Me._workOrderListViewExpanded Is Nothing Then
                Using command As New DAODataCommand.StandardLoadSingle(Of DTO.View.WorkOrderListViewExpanded.DTOBasic)
                    Me._workOrderListViewExpanded = command.ForceLoadDataByGuid(Me._workOrderGuid)
                End Using
            End If
            Return Me._workOrderListViewExpanded
        End Get
    End Property

    ''' <summary>
    ''' Loads once every WorkOrderMain row whose Current_Status is Open or Closed, the two
    ''' conditions joined by OR; the query is not limited to this order's GUID.
    ''' </summary>
    Public ReadOnly Property OpenWorkOrders As IEnumerable(Of DTO.Table.WorkOrderMain.DTOBasic)
        Get
            If Me._openWorkOrderList Is Nothing Then
                Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
                args.SearchGroup = New Search.SearchGroup(Search.SearchOperator.OR)
                args.SearchGroup.AddItemToSearch(New Search.Item("Current_Status", "=", Table.WorkOrderMain.CurrentStatus.Open, DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                args.SearchGroup.AddItemToSearch(New Search.Item("Current_Status", "=", Table.WorkOrderMain.CurrentStatus.Closed, DbType.Byte, "", Search.SimpleSqlFunctionType.None))
                Using command As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.WorkOrderMain.DTOBasic)(args)
                    Me._openWorkOrderList = command.LoadAll()
                End Using
            End If
            Return Me._openWorkOrderList
        End Get
    End Property

    ''' <summary>
    ''' Returns the text of this order's newest activity whose note contains type, or an empty
    ''' string. Rows are sorted by Activity_Date descending and the first is taken, so with an older
    ''' note "Sent email" and a newer "Sent email again", a type of "email" returns the newer one.
    ''' </summary>
    Public Function GetWorkOrderActivityNote(type As String) As String
        Dim QueryArgs As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
        QueryArgs.OrderByDefaultList.Add(New DAODataCommand.SortItem(Schema.WorkOrderActivity.Fields.Activity_Date.ToString(), DAODataCommand.SortItem.SortDirection.Descending))
        QueryArgs.SearchGroup.AddItemToSearch(New Search.Item(Schema.WorkOrderActivity.Fields.OrderGUID.ToString, "=", _workOrderGuid, DbType.Guid))
        ' The % wildcards on both sides let type match anywhere inside Activity_Note.
        QueryArgs.SearchGroup.AddItemToSearch(New Search.Item(Schema.WorkOrderActivity.Fields.Activity_Note.ToString, " LIKE ", "%" & type & "%", DbType.String))
        ' Clearing the field first makes each call query afresh for its own type instead of
        ' reusing a note found for another type.
        Me._activity = Nothing
        If Me._activity Is Nothing Then
            Using commandStdLoadCriteria As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.WorkOrderActivity.DTOBasic)(QueryArgs)
                Me._activity = commandStdLoadCriteria.TryLoadFirst()
            End Using
        End If
        If Me._activity IsNot Nothing Then
            Return Me._activity.ActivityNote
        End If
        Return ""
    End Function


    ''' <summary>
    ''' Casts the stored status to the schema enum and returns the member name; a value with no
    ''' matching member prints as its number.
    ''' </summary>
    Public ReadOnly Property Status As String
        Get
            Return CType(Me.id.CurrentStatus, Schema.WorkOrderMain.CurrentStatus).ToString
        End Get
    End Property

    ''' <summary>
    ''' The work package linked to this order through OrderGUID, loaded as one expected row and
    ''' cached.
    ''' </summary>
    Public ReadOnly Property WorkPackage As DTO.Table.WorkPackage.DTOBasic
        Get
            If Me._workPackage Is Nothing Then
                Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
                args.SearchGroup.AddItemToSearch(New Search.Item("OrderGUID", "=", Me._workOrderGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                Using command As New DAODataCommand.StandardLoadByCriteria(Of DTO.Table.WorkPackage.DTOBasic)(args)
                    Me._workPackage = command.ForceLoadOneExpected()
                End Using
            End If
            Return Me._workPackage
        End Get
    End Property
    ''' <summary>
    ''' Builds the GUIDs of users to notify: the users that the WorkCenter business class returns
    ''' for the order's current work center and site, optionally narrowed to the order's
    ''' organization. Nothing is cached, so each call repeats the whole lookup.
    ''' </summary>
    Public Function UsersInCurrentWorkCenter(userPrivs As Common.Privileges) As List(Of Guid)
        Dim retval As New List(Of Guid)
        Dim ModelState As New Utilities.ModelState("WorkCenter.LIST.Users")

        Dim wrkCenterGuid As Guid
        ' With no work center view, reading WorkCenterGUID throws, and the catch returns the empty
        ' list instead.
        Try
            wrkCenterGuid = Me.WorkCenterView.WorkCenterGUID
        Catch ex As Exception
            Return retval
        End Try
        Dim siteGuid As Guid = Me.id.SiteGUID
        ' The request is described by the action name given to ModelState and these two keys;
        ' after ProcessRequest the result is read back from the "BTO" key, which the cast expects
        ' to hold a List of ModelUserDisplay.
        ModelState.HashTable.Add("WorkCenterGUID", wrkCenterGuid)
        ModelState.HashTable.Add("Site_GUID", siteGuid)
        Dim BC As New WorkCenter
        BC.ProcessRequest(ModelState, userPrivs)
        Dim lstUsers As List(Of ModelUserDisplay) = DirectCast(ModelState.HashTable("BTO"), List(Of ModelUserDisplay))
        ' True is passed as the default for this system setting; while it is on, only users linked
        ' to the order's OrganizationGUID are kept, and with it off every returned user is added.
        Dim filterEmailByUserOrg As Boolean = Common.Helpers.DAOCore.Setting.System.StandardActions.GetBooleanSetting("Filter Email By User Organization", True)
        For Each eu As ModelUserDisplay In lstUsers
            If filterEmailByUserOrg Then
                If User.HasOrganization(eu.GUID, Me.id.OrganizationGUID) Then
                    retval.Add(eu.GUID)
                End If
            Else
                retval.Add(eu.GUID)
            End If
        Next
        Return retval
    End Function

    ''' <summary>
    ''' Notes whose RelatedRecordGUID is this order, read as WorkNoteWithAuthor so each one carries
    ''' Initials; loaded once.
    ''' </summary>
    Public ReadOnly Property WorkNotes As IEnumerable(Of EmailDto.WorkOrder.WorkNoteWithAuthor)
        Get
            If Me._workNotes Is Nothing Then
                Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()

                args.SearchGroup = New Search.SearchGroup(Search.SearchOperator.AND)
                args.SearchGroup.AddItemToSearch(New Search.Item("RelatedRecordGUID", "=", Me._workOrderGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                Using command As New DAODataCommand.StandardLoadByCriteria(Of WorkNoteWithAuthor)(args)
                    Me._workNotes = command.LoadAll()
                End Using
            End If
            Return Me._workNotes
        End Get
    End Property

    ''' <summary>
    ''' Loads this order's activity rows once, then attaches a UserLookup row to each one that has a
    ''' UserGUID, so UserName, Initials and Color can be built from it.
    ''' </summary>
    Public ReadOnly Property WorkOrderActivity As IEnumerable(Of WorkOrderActivityWithUser)
        Get
            If Me._workOrderActivity Is Nothing Then
                Dim args As DAODataCommand.ArgsBaseQueryInfo = DAODataCommand.ArgsBaseQueryInfo.NewWithLists()
                args.SearchGroup = New Search.SearchGroup(Search.SearchOperator.AND)
                args.SearchGroup.AddItemToSearch(New Search.Item("OrderGUID", "=", Me._workOrderGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None))
                Using command As New DAODataCommand.StandardLoadByCriteria(Of WorkOrderActivityWithUser)(args)
                    Me._workOrderActivity = command.LoadAll()

                    ' One loader serves every lookup; a user not found is skipped, leaving User as
                    ' Nothing and the name and initials empty.
                    Using userLoader As New DAODataCommand.StandardLoadSingle(Of DTO.Table.UserLookup.DTOBasic)
                        For Each woa As WorkOrderActivityWithUser In Me._workOrderActivity
                            If woa.UserGUID.HasValue Then
                                Dim userLookup As DTO.Table.UserLookup.DTOBasic = userLoader.TryLoadDataByGuid(woa.UserGUID.Value)
                                If userLookup IsNot Nothing Then
                                    woa.User = userLookup
                                End If
                            End If
                        Next
                    End Using
                End Using
            End If
            Return Me._workOrderActivity
        End Get
    End Property

    ''' <summary>
    ''' The TableOrView attribute maps this subclass onto the Note table, so the generic loader can
    ''' read note rows into it.
    ''' </summary>
    <TableOrView("Note")>
    Public Class WorkNoteWithAuthor
        Inherits DTO.Table.Note.DTOBasic

        Public ReadOnly Property Initials As String
            Get
                Return Me.GetInitials()
            End Get
        End Property

        ''' <summary>
        ''' First letter of AuthorName in upper case, so "jane doe" gives "J"; a null or empty name
        ''' gives an empty string.
        ''' </summary>
        Private Function GetInitials() As String
            Dim result As String = ""
            If String.IsNullOrEmpty(Me.AuthorName) Then
                Return result
            End If
            result += Me.AuthorName.Substring(0, 1).ToUpper
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Activity row extended with the acting user; the attribute maps it onto the WorkOrderActivity
    ''' table.
    ''' </summary>
    <TableOrView("WorkOrderActivity")>
    Public Class WorkOrderActivityWithUser
        Inherits DTO.Table.WorkOrderActivity.DTOBasic

        Public Property User As DTO.Table.UserLookup.DTOBasic
        Public ReadOnly Property UserName As String
            Get
                If Me.User Is Nothing Then Return ""
                Return Me.User.FirstName + " " + Me.User.LastName
            End Get
        End Property
        Public ReadOnly Property Initials As String
            Get
                Return Me.GetInitials()
            End Get
        End Property
        Private _color As String
        ''' <summary>
        ''' The colour is generated on first read and then kept. A Nothing field equals "" in VB
        ''' string comparison, so it also triggers generation, and setting "" makes the next read
        ''' generate a new colour.
        ''' </summary>
        Public Property Color As String
            Get
                If _color = "" Then
                    _color = GenerateColor(Initials)
                End If
                Return _color
            End Get
            Set(value As String)
                _color = value
            End Set
        End Property
        ''' <summary>
        ''' Upper-case first letters of first and last name, each skipped when empty: "ada" and
        ''' "lovelace" give "AL", a missing first name gives "L", and no user gives an empty string.
        ''' </summary>
        Private Function GetInitials() As String
            Dim result As String = ""
            If Me.User Is Nothing Then
                Return result
            End If
            If Not String.IsNullOrEmpty(Me.User.FirstName) Then result += Me.User.FirstName.Substring(0, 1).ToUpper
            If Not String.IsNullOrEmpty(Me.User.LastName) Then result += Me.User.LastName.Substring(0, 1).ToUpper
            Return result
        End Function

        ''' <summary>
        ''' Picks a random RGB colour and averages each channel with a fixed one (red 255, green
        ''' 128, blue 255), which keeps red and blue within 128–255 and green within 64–192. For
        ''' example, a random r of 0 gives (0 + 255) / 2 = 127.5, which the Integer assignment
        ''' rounds to 128. The result is formatted as "#RRGGBB".
        ''' </summary>
        Private Function GenerateColor(userInitials As String) As String
            Dim random As New Random()
            Dim r As Integer = random.[Next](256)
            Dim g As Integer = random.[Next](256)
            Dim b As Integer = random.[Next](256)

            r = (r + System.Drawing.Color.Red.R) / 2
            g = (g + System.Drawing.Color.Green.G) / 2
            b = (b + System.Drawing.Color.Blue.B) / 2
            Dim randomColor As System.Drawing.Color = System.Drawing.Color.FromArgb(r, g, b)
            Dim colorCode As String = String.Format("#{0:X2}{1:X2}{2:X2}", randomColor.R, randomColor.G, randomColor.B)
            Return colorCode
        End Function
    End Class
End Class
End Namespace

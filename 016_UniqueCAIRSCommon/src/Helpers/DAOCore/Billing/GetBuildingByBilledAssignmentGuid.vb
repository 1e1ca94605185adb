' Resolves the building name for a billed assignment: it first looks up the assignment's item
' type, then hands the GUID to one of three name loaders chosen by that type. All four helper
' commands are created together from the base command arguments. They share this manager's
' connection once it is set and are disposed together. A caller builds the class, lets the
' connection be set, then calls LoadBuildingName. A missing or unhandled item type yields an empty
' string rather than an error.
Imports Unique.CoreBase.Root.DAOCore
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Helpers.DAOCore.Configuration
Imports Unique.CAIRS.Common.Helpers.DAOCore.Building
Imports Unique.DTO
Imports Unique.Utilities


Namespace Helpers.DAOCore.Billing

	Partial Public Class GetBuildingByBilledAssignmentGuid
		Inherits BaseCommandManager
        '-------------------------------------------------------------------------
        Public Sub New()
            InitProperties()
        End Sub
        '-------------------------------------------------------------------------
        Public Sub New(ByVal e As ArgsBaseDataCommand)
            MyBase.New(e)
            InitProperties()
        End Sub
        '-------------------------------------------------------------------------
        Public Sub New(ByVal cnx As IConnectionManager)
            MyBase.New(cnx)
            InitProperties()
        End Sub

        Public Sub New(ByVal manager As IDAOManager)
            MyBase.New(manager)
            InitProperties()
		End Sub

		''' <summary>
		''' Each call makes two lookups keyed by the same billed assignment GUID: one for the item
		''' type, then one for the name. For example, an assignment whose item type is
		''' Circuit_Segment is routed to the segment loader, and whatever that loader returns is
		''' passed straight back to the caller.
		''' </summary>
		Public Overloads Function LoadBuildingName(billedAssignmentGuid As Guid) As String
			Dim itemType As DTO.Table.BilledAssignment.ItemType? = m_cmdBilledAssignmentLoadItemType.LoadItemType(billedAssignmentGuid)

            ' Not applies to the whole comparison, so this tests for a missing item type; in that
            ' case no name loader is queried and the caller gets String.Empty.
            If Not itemType.HasValue = True Then
                Return String.Empty
            End If

            Select Case itemType.Value
                Case DTO.Table.BilledAssignment.ItemType.SetMain
                    Return CmdLoadBuildingNameBySetMainBilledAssignmentGuid.LoadBuildingName(billedAssignmentGuid)
                Case DTO.Table.BilledAssignment.ItemType.Circuit
                    Return CmdLoadBuildingNameByCircuitBilledAssignmentGuid.LoadBuildingName(billedAssignmentGuid)
                Case DTO.Table.BilledAssignment.ItemType.Circuit_Segment
                    Return CmdLoadBuildingNameBySegmentBilledAssignmentGuid.LoadBuildingName(billedAssignmentGuid)
                ' Any item type other than SetMain, Circuit and Circuit_Segment also gives
                ' String.Empty, so a new item type returns an empty name until a case and loader
                ' are added here.
                Case Else
                    Return String.Empty
            End Select

		End Function

		'-------------------------------------------------------------------------
        Private Sub InitProperties()
            ' Each constructor calls this after its base constructor, so all four sub-commands are
            ' built from the same base command arguments as this manager.
            m_cmdBilledAssignmentLoadItemType = New BilledAssignmentLoadItemType(MyBase.BaseDataCommandArgs)
            m_cmdLoadBuildingNameBySetMainBilledAssignmentGuid = New LoadBuildingNameBySetMainBilledAssignmentGuid(BaseDataCommandArgs)
			m_cmdLoadBuildingNameBySegmentBilledAssignmentGuid = New LoadBuildingNameBySegmentBilledAssignmentGuid(BaseDataCommandArgs)
            m_cmdLoadBuildingNameByCircuitBilledAssignmentGuid = New LoadBuildingNameByCircuitBilledAssignmentGuid(BaseDataCommandArgs)
        End Sub

        '-------------------------------------------------------------------------
        Protected Overrides Sub AfterConnectionSet()
            ' Keeps all four sub-commands on this manager's connection; a sub-command added to
            ' InitProperties but left out here would not share that connection.
            CmdBilledAssignmentLoadItemType.ConnectionManager = MyBase.ConnectionManager
            CmdLoadBuildingNameBySetMainBilledAssignmentGuid.ConnectionManager = MyBase.ConnectionManager
			CmdLoadBuildingNameBySegmentBilledAssignmentGuid.ConnectionManager = MyBase.ConnectionManager
            CmdLoadBuildingNameByCircuitBilledAssignmentGuid.ConnectionManager = MyBase.ConnectionManager

        End Sub
        '-------------------------------------------------------------------------
        Protected Overrides Sub DoDispose()
            ' Disposes the sub-commands in the order they were created and clears each field, so
            ' the read-only properties below return Nothing afterwards.
            ObjectHelper.DisposeExistingObject(m_cmdBilledAssignmentLoadItemType)
            m_cmdBilledAssignmentLoadItemType = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdLoadBuildingNameBySetMainBilledAssignmentGuid)
            m_cmdLoadBuildingNameBySetMainBilledAssignmentGuid = Nothing
			ObjectHelper.DisposeExistingObject(m_cmdLoadBuildingNameBySegmentBilledAssignmentGuid)
            m_cmdLoadBuildingNameBySegmentBilledAssignmentGuid = Nothing
            ObjectHelper.DisposeExistingObject(m_cmdLoadBuildingNameByCircuitBilledAssignmentGuid)
            m_cmdLoadBuildingNameByCircuitBilledAssignmentGuid = Nothing
        End Sub
        '-------------------------------------------------------------------------
        Private ReadOnly Property CmdBilledAssignmentLoadItemType() As BilledAssignmentLoadItemType
            Get
                Return (m_cmdBilledAssignmentLoadItemType)
            End Get
        End Property
        '-------------------------------------------------------------------------
        Private ReadOnly Property CmdLoadBuildingNameBySetMainBilledAssignmentGuid() As LoadBuildingNameBySetMainBilledAssignmentGuid
            Get
                Return m_cmdLoadBuildingNameBySetMainBilledAssignmentGuid
            End Get
        End Property
		'-------------------------------------------------------------------------
		Private ReadOnly Property CmdLoadBuildingNameBySegmentBilledAssignmentGuid() As LoadBuildingNameBySegmentBilledAssignmentGuid
            Get
                Return m_cmdLoadBuildingNameBySegmentBilledAssignmentGuid
            End Get
        End Property
        '-------------------------------------------------------------------------
        Private ReadOnly Property CmdLoadBuildingNameByCircuitBilledAssignmentGuid() As LoadBuildingNameByCircuitBilledAssignmentGuid
            Get
                Return m_cmdLoadBuildingNameByCircuitBilledAssignmentGuid
            End Get
        End Property

        ''' <summary>
        ''' These four fields are written only in InitProperties and DoDispose; the read-only
        ''' properties expose them to LoadBuildingName and AfterConnectionSet.
        ''' </summary>
        Private m_cmdBilledAssignmentLoadItemType As BilledAssignmentLoadItemType
        Private m_cmdLoadBuildingNameBySetMainBilledAssignmentGuid As LoadBuildingNameBySetMainBilledAssignmentGuid
		Private m_cmdLoadBuildingNameBySegmentBilledAssignmentGuid As LoadBuildingNameBySegmentBilledAssignmentGuid
        Private m_cmdLoadBuildingNameByCircuitBilledAssignmentGuid As LoadBuildingNameByCircuitBilledAssignmentGuid

    End Class

End Namespace

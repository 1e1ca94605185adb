' Gives typed, null-aware read and write access to rows of the work order main table. Main wraps
' the DataTable, and its AfterTableInitialized override builds one FieldPositionClass. That object
' looks up each field's column ordinal once, and every FieldValueClass the helper creates shares
' it. Setting CurrentRow pairs that row with the map to produce Values, while GetRowValues and
' GetAllRowValues wrap other rows the same way without moving the current row. FieldValueClass
' reads and writes the DataRow by ordinal, turning DBNull into String.Empty, Guid.Empty, False or
' Nothing for optional columns and back again on write. The map must exist before a wrapper is
' made, because each wrapper keeps the map it was given.
Imports Unique.CoreBase
Imports Unique.CUtil

Namespace Helpers.Table.WorkOrder
'''--------------------------------------------------------------------------------
'''<summary>
''' Schema Helper for WorkOrderMain tables
''' </summary>
'''--------------------------------------------------------------------------------
Public Class Main
   Inherits Common.Helpers.TableHelperBase(Of Common.Schema.WorkOrderMain)

   ''' <summary>
   ''' Takes the table from the row itself, so p_drData must not be Nothing; reading .Table on
   ''' Nothing throws a NullReferenceException. The row then becomes the current row through the
   ''' two-argument constructor, which sets up the table first.
   ''' </summary>
   Public Sub New(p_drData As DataRow)
      Me.New(p_drData, p_drData.Table)
   End Sub
   ''' <summary>
   ''' Table-only form: no current row is assigned here, so Values stays Nothing until CurrentRow is
   ''' set.
   ''' </summary>
   Public Sub New(p_dtData As DataTable)
      MyBase.New(p_dtData)
   End Sub
   ''' <summary>
   ''' Hands the DataSet straight to the base constructor. This class assigns no current row here,
   ''' so Values is Nothing unless CurrentRow is set afterwards.
   ''' </summary>
   Public Sub New(p_ds As DataSet)
      MyBase.New(p_ds)
   End Sub
   ''' <summary>
   ''' Runs the table constructor first and only then assigns CurrentRow, so the setter pairs the
   ''' row with the position map that exists after table setup. In the other order the row would be
   ''' wrapped with whatever m_pos held before. The row is not checked to belong to p_dtData.
   ''' </summary>
   Public Sub New(p_drData As DataRow, p_dtData As DataTable)
      Me.New(p_dtData)
      Me.CurrentRow = p_drData
   End Sub
   ''' <summary>
   ''' Accepts an explicit schema instance together with the table; both are passed to the base
   ''' unchanged.
   ''' </summary>
   Public Sub New(p_sch As Common.Schema.WorkOrderMain, p_dtData As DataTable)
      MyBase.New(p_sch, p_dtData)
   End Sub
   ''' <summary>
   ''' Sets up nothing: m_pos remains Nothing until AfterTableInitialized runs. Any FieldValueClass
   ''' created before then holds a Nothing map and throws a NullReferenceException on its first
   ''' property access.
   ''' </summary>
   Public Sub New()
   End Sub

   ''' <summary>
   ''' Rebuilds the column position map from the parent's current table. Each call replaces m_pos
   ''' with a new object, but FieldValueClass instances already handed out keep the map they were
   ''' created with, so they still index by the old ordinals.
   ''' </summary>
   Protected Overrides Sub AfterTableInitialized()
      m_pos = New FieldPositionClass(Me)
   End Sub

   ''' <summary>
   ''' Overridden so that changing the row also rebuilds the typed wrapper exposed by Values; the
   ''' base still stores the row itself.
   ''' </summary>
   Public Overrides Property CurrentRow As DataRow
      Get
         Return MyBase.CurrentRow
      End Get
      Set(value As DataRow)
         MyBase.CurrentRow = value
         ' Clearing the row clears Values as well, so callers must test Values for Nothing before
         ' using it.
         If value Is Nothing Then
            m_values = Nothing
         Else
            ' A new wrapper is created on every assignment, even for the same row. Earlier
            ' wrappers remain usable and keep pointing at the row they were given.
            m_values = New FieldValueClass(m_pos, value)
         End If
      End Set
   End Property

   ''' <summary>
   ''' Column ordinal map shared by Values and by every wrapper returned from GetRowValues; it is
   ''' assigned only in AfterTableInitialized.
   ''' </summary>
   Private m_pos As FieldPositionClass
   ''' <summary>
   ''' Wrapper for the current row; it is Nothing whenever CurrentRow is Nothing.
   ''' </summary>
   Private m_values As FieldValueClass

   ''' <summary>
   ''' Typed access to the current row. Writes through it change the DataRow in place, which in
   ''' ADO.NET moves an Unchanged row to Modified.
   ''' </summary>
   Public ReadOnly Property Values As FieldValueClass
      Get
         Return m_values
      End Get
   End Property

   ''' <summary>
   ''' Wraps any row with this helper's position map without touching CurrentRow. The ordinals come
   ''' from this helper's table, so a row from a table with a different column layout would be read
   ''' at the wrong positions. A Nothing row is accepted here and only fails when a property is
   ''' read.
   ''' </summary>
   Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
      Return New FieldValueClass(m_pos, p_drData)
   End Function

   ''' <summary>
   ''' Returns one wrapper per row, in Table.Rows order, and an empty list for an empty table.
   ''' Table.Rows still holds rows that were deleted but not yet accepted, and reading a value
   ''' through the wrapper of such a row throws a DeletedRowInaccessibleException.
   ''' </summary>
   Public Function GetAllRowValues() As List(Of FieldValueClass)
      Dim ret As New List(Of FieldValueClass)

      For Each dr As DataRow In Me.Table.Rows
         ret.Add(Me.GetRowValues(dr))
      Next

      Return ret
   End Function

   ''' <summary>
   ''' Holds a column ordinal for each field, looked up once, so that FieldValueClass can index the
   ''' DataRow by position instead of searching by name on every access.
   ''' </summary>
   Public Class FieldPositionClass
      Inherits Common.Helpers.TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of Main)

      ''' <summary>
      ''' Each of these fields holds a column ordinal and keeps the Integer default of 0 until
      ''' SetPositionValues assigns it.
      ''' </summary>
      Private m_posGUID As Integer
      Private m_posOrderNumber As Integer
      Private m_posSiteGUID As Integer
      Private m_posWorkFlowGUID As Integer
      Private m_posDescription As Integer
      Private m_posCreatedByUserGUID As Integer
      Private m_posOpenDate As Integer
      Private m_posCloseDate As Integer
      Private m_posSystemOpenDate As Integer
      Private m_posSystemCloseDate As Integer
      Private m_posCurrentStatus As Integer
      Private m_posCurrentTimeFrame As Integer
      Private m_posBuildingGUID As Integer
      Private m_posSwitchGUID As Integer
      Private m_posOrganizationGUID As Integer
      Private m_posSubscriberGUID As Integer
      Private m_posAccountGUID As Integer
      Private m_posAlternateOrderNumber As Integer
      Private m_posContactName As Integer
      Private m_posContactPhone As Integer
      Private m_posIsTroubleTicket As Integer
      Private m_posTCOGuid As Integer
      Private m_posDueDate As Integer
      Private m_posPortalRequest As Integer
      Private m_posWorkOrderCategoryGUID As Integer
      Private m_posPriority As Integer
      Private m_posComplexity As Integer
      Private m_posWOMisc1 As Integer
      Private m_posWOMisc2 As Integer
      Private m_posWOMisc3 As Integer
      Private m_posWOMisc4 As Integer
      Private m_posWOMisc5 As Integer
      Private m_posWOMisc6 As Integer
      Private m_posWOMisc7 As Integer
      Private m_posWOMisc8 As Integer
      Private m_posWOMisc9 As Integer
      Private m_posWOMisc10 As Integer

      ''' <summary>
      ''' Declared Friend, so wrappers and maps come from this assembly; in the code shown only
      ''' Main's AfterTableInitialized creates one. Positions are resolved at once in the
      ''' constructor, so the parent's table must already be in place when this runs.
      ''' </summary>
      Friend Sub New(p_parent As Main)
         MyBase.New(p_parent)
         SetPositionValues()
      End Sub
      ''' <summary>
      ''' Each field's ordinal comes from GetColumnPosition applied to the parent's SchemaRef.Fn
      ''' result for that schema field. FieldValueClass then uses the result as a DataRow index, so
      ''' it is only correct for rows whose table has the same column layout as the parent's table.
      ''' </summary>
      Private Sub SetPositionValues()
         ' With no table, nothing is resolved and every position stays 0, so each property of a
         ' wrapper built from this map would address the first column.
         If Not Me.Parent.Table Is Nothing Then
            m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.GUID, False))
            m_posOrderNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Number, False))
            m_posSiteGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.SiteGUID, False))
            m_posWorkFlowGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.WorkFlowGUID, False))
            m_posDescription = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Description, False))
            m_posCreatedByUserGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Created_By_User_GUID, False))
            m_posOpenDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Open_Date, False))
            m_posCloseDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Close_Date, False))
            m_posSystemOpenDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.System_Open_Date, False))
            m_posSystemCloseDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.System_Close_Date, False))
            m_posCurrentStatus = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Current_Status, False))
            m_posCurrentTimeFrame = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Current_Time_Frame, False))
            m_posBuildingGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.BuildingGUID, False))
            m_posSwitchGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.SwitchGUID, False))
            m_posOrganizationGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.OrganizationGUID, False))
            m_posSubscriberGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.SubscriberGUID, False))
            m_posAccountGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.AccountGUID, False))
            m_posAlternateOrderNumber = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Alternate_Order_Number, False))
            m_posContactName = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Contact_Name, False))
            m_posContactPhone = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Contact_Phone, False))
            m_posIsTroubleTicket = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.IsTroubleTicket, False))
            m_posTCOGuid = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.TCOGuid, False))
            m_posDueDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Due_Date, False))
            m_posPortalRequest = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Portal_Request, False))
            m_posWorkOrderCategoryGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.WorkOrderCategoryGUID, False))
            ' The ten Order_Trouble_Misc schema fields fill the WOMisc positions, which are
            ' exposed below as PosMisc1 to PosMisc10.
            m_posWOMisc1 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_1, False))
            m_posWOMisc2 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_2, False))
            m_posWOMisc3 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_3, False))
            m_posWOMisc4 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_4, False))
            m_posWOMisc5 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_5, False))
            m_posWOMisc6 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_6, False))
            m_posWOMisc7 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_7, False))
            m_posWOMisc8 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_8, False))
            m_posWOMisc9 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_9, False))
            m_posWOMisc10 = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.WorkOrderMain.Fields.Order_Trouble_Misc_10, False))
         End If
      End Sub

      ''' <summary>
      ''' The Pos properties expose the resolved ordinals read-only. FieldValueClass reads them on
      ''' every get and set, so no name lookup happens per access.
      ''' </summary>
      Public ReadOnly Property PosGUID As Integer
         Get
            Return m_posGUID
         End Get
      End Property
      Public ReadOnly Property PosOrderNumber As Integer
         Get
            Return m_posOrderNumber
         End Get
      End Property
      Public ReadOnly Property PosSiteGUID As Integer
         Get
            Return m_posSiteGUID
         End Get
      End Property
      Public ReadOnly Property PosWorkFlowGUID As Integer
         Get
            Return m_posWorkFlowGUID
         End Get
      End Property
      Public ReadOnly Property PosDescription As Integer
         Get
            Return m_posDescription
         End Get
      End Property
      Public ReadOnly Property PosCreatedByUserGUID As Integer
         Get
            Return m_posCreatedByUserGUID
         End Get
      End Property
      Public ReadOnly Property PosOpenDate As Integer
         Get
            Return m_posOpenDate
         End Get
      End Property
      Public ReadOnly Property PosCloseDate As Integer
         Get
            Return m_posCloseDate
         End Get
      End Property
      Public ReadOnly Property PosSystemOpenDate As Integer
         Get
            Return m_posSystemOpenDate
         End Get
      End Property
      Public ReadOnly Property PosSystemCloseDate As Integer
         Get
            Return m_posSystemCloseDate
         End Get
      End Property
      Public ReadOnly Property PosCurrentStatus As Integer
         Get
            Return m_posCurrentStatus
         End Get
      End Property
      Public ReadOnly Property PosCurrentTimeFrame As Integer
         Get
            Return m_posCurrentTimeFrame
         End Get
      End Property
      Public ReadOnly Property PosBuildingGUID As Integer
         Get
            Return m_posBuildingGUID
         End Get
      End Property
      Public ReadOnly Property PosSwitchGUID As Integer
         Get
            Return m_posSwitchGUID
         End Get
      End Property
      Public ReadOnly Property PosOrganizationGUID As Integer
         Get
            Return m_posOrganizationGUID
         End Get
      End Property
      Public ReadOnly Property PosSubscriberGUID As Integer
         Get
            Return m_posSubscriberGUID
         End Get
      End Property
      Public ReadOnly Property PosAccountGUID As Integer
         Get
            Return m_posAccountGUID
         End Get
      End Property
      Public ReadOnly Property PosAlternateOrderNumber As Integer
         Get
            Return m_posAlternateOrderNumber
         End Get
      End Property
      Public ReadOnly Property PosContactName As Integer
         Get
            Return m_posContactName
         End Get
      End Property
      Public ReadOnly Property PosContactPhone As Integer
         Get
            Return m_posContactPhone
         End Get
      End Property
      Public ReadOnly Property PosIsTroubleTicket As Integer
         Get
            Return m_posIsTroubleTicket
         End Get
      End Property
      Public ReadOnly Property PosTCOGuid As Integer
         Get
            Return m_posTCOGuid
         End Get
      End Property
      Public ReadOnly Property PosDueDate As Integer
         Get
            Return m_posDueDate
         End Get
      End Property
      Public ReadOnly Property PosPortalRequest As Integer
         Get
            Return m_posPortalRequest
         End Get
      End Property
      Public ReadOnly Property PosWorkOrderCategoryGUID As Integer
         Get
            Return m_posWorkOrderCategoryGUID
         End Get
      End Property
      Public ReadOnly Property PosPriority As Integer
         Get
            Return m_posPriority
         End Get
      End Property
      Public ReadOnly Property PosComplexity As Integer
         Get
            Return m_posComplexity
         End Get
      End Property

      Public ReadOnly Property PosMisc1 As Integer
         Get
            Return m_posWOMisc1
         End Get
      End Property

      Public ReadOnly Property PosMisc2 As Integer
         Get
            Return m_posWOMisc2
         End Get
      End Property

      Public ReadOnly Property PosMisc3 As Integer
         Get
            Return m_posWOMisc3
         End Get
      End Property

      Public ReadOnly Property PosMisc4 As Integer
         Get
            Return m_posWOMisc4
         End Get
      End Property

      Public ReadOnly Property PosMisc5 As Integer
         Get
            Return m_posWOMisc5
         End Get
      End Property

      Public ReadOnly Property PosMisc6 As Integer
         Get
            Return m_posWOMisc6
         End Get
      End Property

      Public ReadOnly Property PosMisc7 As Integer
         Get
            Return m_posWOMisc7
         End Get
      End Property

      Public ReadOnly Property PosMisc8 As Integer
         Get
            Return m_posWOMisc8
         End Get
      End Property

      Public ReadOnly Property PosMisc9 As Integer
         Get
            Return m_posWOMisc9
         End Get
      End Property

      Public ReadOnly Property PosMisc10 As Integer
         Get
            Return m_posWOMisc10
         End Get
      End Property
   End Class

   ''' <summary>
   ''' Typed view over one DataRow. Each property converts between the stored object and a .NET
   ''' type; for optional columns it maps DBNull to an empty or default value on read and back again
   ''' on write. It holds references to the row and the map, so writes go straight into the row.
   ''' </summary>
   Public Class FieldValueClass
      ''' <summary>
      ''' Declared Friend, so wrappers come from Main, which supplies its shared position map;
      ''' neither argument is checked for Nothing.
      ''' </summary>
      Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
         m_pos = p_pos
         m_drCurrent = p_drCurrent
      End Sub
      ''' <summary>
      ''' Required key column: there is no DBNull check, so a DBNull stored here throws an
      ''' InvalidCastException on read, because CType from Object can only unbox a stored Guid.
      ''' </summary>
      Public Property GUID As Guid
         Get
            Return CType(m_drCurrent(m_pos.PosGUID), Guid)
         End Get
         Set(value As Guid)
            m_drCurrent(m_pos.PosGUID) = value
         End Set
      End Property
      ''' <summary>
      ''' Optional text: a DBNull column reads as String.Empty, and any other stored value is
      ''' returned through ToString.
      ''' </summary>
      Public Property OrderNumber As String
         Get
            If m_drCurrent.IsNull(m_pos.PosOrderNumber) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosOrderNumber).ToString()
            End If
         End Get
         Set(value As String)
            ' In VB, Nothing compares equal to String.Empty, so both Nothing and "" are stored as
            ' DBNull. An empty string therefore never reaches the column, and reading it back
            ' gives String.Empty.
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosOrderNumber) = value
            Else
               m_drCurrent(m_pos.PosOrderNumber) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Required like GUID: DBNull is not handled on read and throws, and Guid.Empty is written as
      ''' a real value rather than being turned into DBNull.
      ''' </summary>
      Public Property SiteGUID As Guid
         Get
            Return CType(m_drCurrent(m_pos.PosSiteGUID), Guid)
         End Get
         Set(value As Guid)
            m_drCurrent(m_pos.PosSiteGUID) = value
         End Set
      End Property
      ''' <summary>
      ''' Optional reference: DBNull reads as Guid.Empty and writing Guid.Empty stores DBNull, so
      ''' Guid.Empty can never be kept as an actual value in this column.
      ''' </summary>
      Public Property WorkFlowGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosWorkFlowGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosWorkFlowGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            ' The comparison with Guid.Empty alone decides the stored form; for example, assigning
            ' New Guid() clears the column just like assigning Guid.Empty.
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosWorkFlowGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosWorkFlowGUID) = value
            End If
         End Set
      End Property
      Public Property Description As String
         Get
            If m_drCurrent.IsNull(m_pos.PosDescription) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosDescription).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosDescription) = value
            Else
               m_drCurrent(m_pos.PosDescription) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Follows the same Guid.Empty and DBNull pairing as WorkFlowGUID, so a row with no creating
      ''' user reads as Guid.Empty.
      ''' </summary>
      Public Property CreatedByUserGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosCreatedByUserGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosCreatedByUserGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosCreatedByUserGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosCreatedByUserGUID) = value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Optional date: DBNull reads as Nothing. DirectCast requires the stored value to be a boxed
      ''' Date; any other stored type throws an InvalidCastException instead of being converted.
      ''' </summary>
      Public Property OpenDate As Date?
         Get
            If m_drCurrent.IsNull(m_pos.PosOpenDate) Then
               Return Nothing
            Else
               Return DirectCast(m_drCurrent(m_pos.PosOpenDate), Date)
            End If
         End Get
         Set(value As Date?)
            ' Only a value with HasValue is written; assigning Nothing sets the column to DBNull,
            ' so OpenDate = Nothing erases an existing date.
            If value.HasValue Then
               m_drCurrent(m_pos.PosOpenDate) = value.Value
            Else
               m_drCurrent(m_pos.PosOpenDate) = DBNull.Value
            End If
         End Set
      End Property
      Public Property CloseDate As Date?
         Get
            If m_drCurrent.IsNull(m_pos.PosCloseDate) Then
               Return Nothing
            Else
               Return DirectCast(m_drCurrent(m_pos.PosCloseDate), Date)
            End If
         End Get
         Set(value As Date?)
            If value.HasValue Then
               m_drCurrent(m_pos.PosCloseDate) = value.Value
            Else
               m_drCurrent(m_pos.PosCloseDate) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Non-nullable: a DBNull stored here throws on read, and the setter always stores the given
      ''' Date, so this column cannot be cleared through the wrapper.
      ''' </summary>
      Public Property SystemOpenDate As Date
         Get
            Return DirectCast(m_drCurrent(m_pos.PosSystemOpenDate), Date)
         End Get
         Set(value As Date)
            m_drCurrent(m_pos.PosSystemOpenDate) = value
         End Set
      End Property
      ''' <summary>
      ''' Unlike SystemOpenDate, this column is optional and maps DBNull to Nothing in both
      ''' directions.
      ''' </summary>
      Public Property SystemCloseDate As Date?
         Get
            If m_drCurrent.IsNull(m_pos.PosSystemCloseDate) Then
               Return Nothing
            Else
               Return DirectCast(m_drCurrent(m_pos.PosSystemCloseDate), Date)
            End If
         End Get
         Set(value As Date?)
            If value.HasValue Then
               m_drCurrent(m_pos.PosSystemCloseDate) = value.Value
            Else
               m_drCurrent(m_pos.PosSystemCloseDate) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' The stored number is converted with CByte and then cast to the enum. For example, a stored
      ''' Int32 3 becomes Byte 3 and then the enum value 3. A stored value above 255 raises an
      ''' OverflowException, and DBNull raises an InvalidCastException. A number with no named enum
      ''' member still casts and comes back as that raw value.
      ''' </summary>
      Public Property CurrentStatus As Common.Schema.WorkOrderMain.CurrentStatus
         Get
            Return CType(CByte(m_drCurrent(m_pos.PosCurrentStatus)), Common.Schema.WorkOrderMain.CurrentStatus)
         End Get
         Set(value As Common.Schema.WorkOrderMain.CurrentStatus)
            ' The enum is narrowed to Byte before it is written, matching the CByte conversion on
            ' read.
            m_drCurrent(m_pos.PosCurrentStatus) = CType(value, Byte)
         End Set
      End Property
      ''' <summary>
      ''' Unlike CurrentStatus, DirectCast needs the stored value to be a boxed Byte exactly. An
      ''' Int16 or Int32 in the column throws an InvalidCastException instead of converting, and
      ''' DBNull throws as well.
      ''' </summary>
      Public Property CurrentTimeFrame As Byte
         Get
            Return DirectCast(m_drCurrent(m_pos.PosCurrentTimeFrame), Byte)
         End Get
         Set(value As Byte)
            m_drCurrent(m_pos.PosCurrentTimeFrame) = value
         End Set
      End Property
      ''' <summary>
      ''' Optional Guid references from here through AccountGUID share the WorkFlowGUID rule: DBNull
      ''' reads as Guid.Empty, and Guid.Empty is written as DBNull.
      ''' </summary>
      Public Property BuildingGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosBuildingGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosBuildingGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosBuildingGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosBuildingGUID) = value
            End If
         End Set
      End Property
      Public Property SwitchGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosSwitchGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosSwitchGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosSwitchGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosSwitchGUID) = value
            End If
         End Set
      End Property
      Public Property OrganizationGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosOrganizationGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosOrganizationGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosOrganizationGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosOrganizationGUID) = value
            End If
         End Set
      End Property
      Public Property SubscriberGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosSubscriberGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosSubscriberGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosSubscriberGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosSubscriberGUID) = value
            End If
         End Set
      End Property
      Public Property AccountGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosAccountGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosAccountGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosAccountGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosAccountGUID) = value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Follows the OrderNumber text rule: DBNull reads as String.Empty, and Nothing or "" is
      ''' written as DBNull.
      ''' </summary>
      Public Property AlternateOrderNumber As String
         Get
            If m_drCurrent.IsNull(m_pos.PosAlternateOrderNumber) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosAlternateOrderNumber).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosAlternateOrderNumber) = value
            Else
               m_drCurrent(m_pos.PosAlternateOrderNumber) = DBNull.Value
            End If
         End Set
      End Property
      Public Property ContactName As String
         Get
            If m_drCurrent.IsNull(m_pos.PosContactName) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosContactName).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosContactName) = value
            Else
               m_drCurrent(m_pos.PosContactName) = DBNull.Value
            End If
         End Set
      End Property
      Public Property ContactPhone As String
         Get
            If m_drCurrent.IsNull(m_pos.PosContactPhone) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosContactPhone).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosContactPhone) = value
            Else
               m_drCurrent(m_pos.PosContactPhone) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' DBNull reads as False, but the setter always writes a Boolean. Reading a null flag and
      ''' writing it back therefore stores False instead of DBNull. A stored non-Boolean throws on
      ''' DirectCast.
      ''' </summary>
      Public Property IsTroubleTicket As Boolean
         Get
            If m_drCurrent.IsNull(m_pos.PosIsTroubleTicket) Then
               Return False
            Else
               Return DirectCast(m_drCurrent(m_pos.PosIsTroubleTicket), Boolean)
            End If
         End Get
         Set(value As Boolean)
            m_drCurrent(m_pos.PosIsTroubleTicket) = value
         End Set
      End Property
      ''' <summary>
      ''' Uses the same Guid.Empty and DBNull pairing, so a row with no TCO value reads as
      ''' Guid.Empty, and Guid.Empty clears the column.
      ''' </summary>
      Public Property TCOGuid As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosTCOGuid) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosTCOGuid), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosTCOGuid) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosTCOGuid) = value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Optional date with the same rules as OpenDate, including the DirectCast requirement that a
      ''' non-null stored value be a Date.
      ''' </summary>
      Public Property DueDate As Date?
         Get
            If m_drCurrent.IsNull(m_pos.PosDueDate) Then
               Return Nothing
            Else
               Return DirectCast(m_drCurrent(m_pos.PosDueDate), Date)
            End If
         End Get
         Set(value As Date?)
            If value.HasValue Then
               m_drCurrent(m_pos.PosDueDate) = value.Value
            Else
               m_drCurrent(m_pos.PosDueDate) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Exposed as text with the empty-string-to-DBNull rule, so an empty request is never stored
      ''' as "".
      ''' </summary>
      Public Property PortalRequest As String
         Get
            If m_drCurrent.IsNull(m_pos.PosPortalRequest) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosPortalRequest).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosPortalRequest) = value
            Else
               m_drCurrent(m_pos.PosPortalRequest) = DBNull.Value
            End If
         End Set
      End Property
      ''' <summary>
      ''' Optional category reference: DBNull reads as Guid.Empty, and Guid.Empty writes DBNull.
      ''' </summary>
      Public Property WorkOrderCategoryGUID As Guid
         Get
            If m_drCurrent.IsNull(m_pos.PosWorkOrderCategoryGUID) Then
               Return Guid.Empty
            Else
               Return CType(m_drCurrent(m_pos.PosWorkOrderCategoryGUID), Guid)
            End If
         End Get
         Set(value As Guid)
            If value = Guid.Empty Then
               m_drCurrent(m_pos.PosWorkOrderCategoryGUID) = DBNull.Value
            Else
               m_drCurrent(m_pos.PosWorkOrderCategoryGUID) = value
            End If
         End Set
      End Property
      Public Property Priority As String
         Get
            If m_drCurrent.IsNull(m_pos.PosPriority) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosPriority).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosPriority) = value
            Else
               m_drCurrent(m_pos.PosPriority) = DBNull.Value
            End If
         End Set
      End Property
      Public Property Complexity As String
         Get
            If m_drCurrent.IsNull(m_pos.PosComplexity) Then
               Return String.Empty
            Else
               Return m_drCurrent(m_pos.PosComplexity).ToString()
            End If
         End Get
         Set(value As String)
            If value <> String.Empty Then
               m_drCurrent(m_pos.PosComplexity) = value
            Else
               m_drCurrent(m_pos.PosComplexity) = DBNull.Value
            End If
         End Set
      End Property

      ''' <summary>
      ''' The map is shared with Main and with other wrappers, and the row is held by reference. The
      ''' wrapper never replaces either one, so it stays tied to one row and one map for its
      ''' lifetime.
      ''' </summary>
      Private m_pos As FieldPositionClass
      Private m_drCurrent As DataRow

   End Class
End Class
End Namespace

' Gives typed access to rows of the SwitchScriptMain schema table. Column ordinals are looked up
' once after the table is initialised, and a per-row wrapper reads and writes columns through
' those cached ordinals. Column names are taken from the parent's SchemaRef.Fn, keyed by the
' schema's Fields entries. Besides the optional text columns, where an empty string stands for
' DBNull, the wrapper converts byte-backed enum columns and nullable numeric columns, mapping
' DBNull to Nothing and back. Setting CurrentRow refreshes Values, and GetRowValues wraps any
' other row on demand.
Namespace Helpers.Switch.Script
   Public Class Main
      Inherits TableHelperBase(Of Schema.SwitchScriptMain)

      ''' <summary>
      ''' p_drData.Table is evaluated before chaining, so a Nothing row throws
      ''' NullReferenceException here.
      ''' </summary>
      Public Sub New(p_drData As DataRow)
         Me.New(p_drData, p_drData.Table)
      End Sub

      Public Sub New(p_dtData As DataTable)
         MyBase.New(p_dtData)
      End Sub

      Public Sub New(p_ds As DataSet)
         MyBase.New(p_ds)
      End Sub

      ''' <summary>
      ''' The table is set up before the row is assigned, because the CurrentRow setter needs m_pos
      ''' already built. Nothing checks that the row belongs to p_dtData.
      ''' </summary>
      Public Sub New(p_drData As DataRow, p_dtData As DataTable)
         Me.New(p_dtData)
         Me.CurrentRow = p_drData
      End Sub

      Public Sub New(p_sch As Schema.SwitchScriptMain, p_dtData As DataTable)
         MyBase.New(p_sch, p_dtData)
      End Sub

      Public Sub New()
         MyBase.New()
      End Sub

      ''' <summary>
      ''' The only place m_pos is assigned. Wrappers made earlier keep the map instance they were
      ''' given.
      ''' </summary>
      Protected Overrides Sub AfterTableInitialized()
         m_pos = New FieldPositionClass(Me)
      End Sub

      ''' <summary>
      ''' Stores the base row first, then rebuilds Values for it, or clears Values when the row is
      ''' Nothing.
      ''' </summary>
      Public Overrides Property CurrentRow As DataRow
         Get
            Return MyBase.CurrentRow
         End Get
         Set(value As DataRow)
            MyBase.CurrentRow = value
            If (value Is Nothing) Then
               m_values = Nothing
            Else
               m_values = New FieldValueClass(m_pos, value)
            End If
         End Set
      End Property

      ''' <summary>
      ''' Nothing until CurrentRow is set, and again after it is cleared.
      ''' </summary>
      Public ReadOnly Property Values As FieldValueClass
         Get
            Return m_values
         End Get
      End Property

      Private m_pos As FieldPositionClass
      Private m_values As FieldValueClass

      ''' <summary>
      ''' Wraps any row without changing CurrentRow. The row is not checked against Table, so a row
      ''' from a table with a different column layout would be read at the wrong ordinals.
      ''' </summary>
      Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
         Return New FieldValueClass(m_pos, p_drData)
      End Function

#Region "Class: PositionClass"

      ''' <summary>
      ''' Holds one column ordinal per wrapped field, looked up once when the map is built.
      ''' </summary>
      Public Class FieldPositionClass

         Inherits PositionBase(Of Main)

         Friend Sub New(p_parent As Main)
            MyBase.New(p_parent)
            SetPositionValues()
         End Sub

         Private Sub SetPositionValues()
            ' Without a table every ordinal keeps the default 0, so every field of a wrapper would
            ' address column 0.
            If (Parent.Table Is Nothing) Then Return
            ' Each entry of the schema's Fields goes through Parent.SchemaRef.Fn and then
            ' GetColumnPosition. Parent.SchemaRef therefore has to be set by this point, or the
            ' call throws NullReferenceException.
            m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.GUID, False))
            m_posScriptCategory = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.Script_Category, False))
            m_posScriptName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.Script_Name, False))
            m_posIsPublic = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.IsPublic, False))
            m_posSetCategory = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.SetCategory, False))
            m_posReleasePhase = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.ReleasePhase, False))
            m_posLastUpdatedDate = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.Last_Updated_Date, False))
            m_posSwitchType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.SwitchType, False))
            m_posRoutingConfiguration = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.RoutingConfiguration, False))
            m_posDefaultWorkOrderRuntime = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.DefaultWorkOrderRuntime, False))
            m_posDataRowState = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.DataRowState, False))
            m_posRelatedCAIRSTable = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.RelatedCAIRSTable, False))
            m_posRelatedWorkFlowType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.Related_WorkFlow_Type, False))
            m_posRelatedWorkFlowName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.Related_WorkFlow_Name, False))
            m_posScriptHelp = GetColumnPosition(Parent.SchemaRef.Fn(Schema.SwitchScriptMain.Fields.Script_Help, False))
         End Sub

         ''' <summary>
         ''' Fifteen ordinals, written only by SetPositionValues.
         ''' </summary>
         Private m_posGUID As Integer
         Private m_posScriptCategory As Integer
         Private m_posScriptName As Integer
         Private m_posIsPublic As Integer
         Private m_posSetCategory As Integer
         Private m_posReleasePhase As Integer
         Private m_posLastUpdatedDate As Integer
         Private m_posSwitchType As Integer
         Private m_posRoutingConfiguration As Integer
         Private m_posDefaultWorkOrderRuntime As Integer
         Private m_posDataRowState As Integer
         Private m_posRelatedCAIRSTable As Integer
         Private m_posRelatedWorkFlowType As Integer
         Private m_posRelatedWorkFlowName As Integer
         Private m_posScriptHelp As Integer

         ''' <summary>
         ''' Read-only accessors, so wrappers can use the ordinals but not change them.
         ''' </summary>
         Public ReadOnly Property PosGUID As Integer
            Get
               Return m_posGUID
            End Get
         End Property

         Public ReadOnly Property PosScriptCategory As Integer
            Get
               Return m_posScriptCategory
            End Get
         End Property

         Public ReadOnly Property PosScriptName As Integer
            Get
               Return m_posScriptName
            End Get
         End Property

         Public ReadOnly Property PosIsPublic As Integer
            Get
               Return m_posIsPublic
            End Get
         End Property

         Public ReadOnly Property PosSetCategory As Integer
            Get
               Return m_posSetCategory
            End Get
         End Property

         Public ReadOnly Property PosReleasePhase As Integer
            Get
               Return m_posReleasePhase
            End Get
         End Property

         Public ReadOnly Property PosLastUpdatedDate As Integer
            Get
               Return m_posLastUpdatedDate
            End Get
         End Property

         Public ReadOnly Property PosSwitchType As Integer
            Get
               Return m_posSwitchType
            End Get
         End Property

         Public ReadOnly Property PosRoutingConfiguration As Integer
            Get
               Return m_posRoutingConfiguration
            End Get
         End Property

         Public ReadOnly Property PosDefaultWorkOrderRuntime As Integer
            Get
               Return m_posDefaultWorkOrderRuntime
            End Get
         End Property

         Public ReadOnly Property PosDataRowState As Integer
            Get
               Return m_posDataRowState
            End Get
         End Property

         Public ReadOnly Property PosRelatedCAIRSTable As Integer
            Get
               Return m_posRelatedCAIRSTable
            End Get
         End Property

         Public ReadOnly Property PosRelatedWorkFlowType As Integer
            Get
               Return m_posRelatedWorkFlowType
            End Get
         End Property

         Public ReadOnly Property PosRelatedWorkFlowName As Integer
            Get
               Return m_posRelatedWorkFlowName
            End Get
         End Property

         Public ReadOnly Property PosScriptHelp As Integer
            Get
               Return m_posScriptHelp
            End Get
         End Property

      End Class

#End Region 'EndRegion "Class: PositionClass"

#Region "Class: FieldValueClass"

      ''' <summary>
      ''' Pairs one DataRow with the shared ordinals and holds a reference to that row, so every
      ''' setter writes straight into the table's row.
      ''' </summary>
      Public Class FieldValueClass

         ''' <summary>
         ''' Stored as given; a Nothing row or map fails only on the first property access.
         ''' </summary>
         Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
            m_pos = p_pos
            m_drCurrent = p_drCurrent
         End Sub

         Private m_pos As FieldPositionClass
         Private m_drCurrent As DataRow

         ''' <summary>
         ''' Required column: DirectCast throws InvalidCastException if the value is DBNull.
         ''' </summary>
         Public Property GUID() As Guid
            Get
               Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
            End Get
            Set(value As Guid)
               m_drCurrent(m_pos.PosGUID) = value
            End Set
         End Property

         ''' <summary>
         ''' An empty string and DBNull are treated alike. A DBNull value reads as "", and setting
         ''' "" or Nothing stores DBNull, because VB compares Nothing as equal to an empty string.
         ''' </summary>
         Public Property ScriptCategory() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosScriptCategory) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosScriptCategory).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosScriptCategory) = value
               Else
                  m_drCurrent(m_pos.PosScriptCategory) = DBNull.Value
               End If
            End Set
         End Property

         Public Property ScriptName() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosScriptName) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosScriptName).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosScriptName) = value
               Else
                  m_drCurrent(m_pos.PosScriptName) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' DirectCast needs a boxed Boolean, so DBNull throws InvalidCastException.
         ''' </summary>
         Public Property IsPublic() As Boolean
            Get
               Return DirectCast(m_drCurrent(m_pos.PosIsPublic), Boolean)
            End Get
            Set(value As Boolean)
               m_drCurrent(m_pos.PosIsPublic) = value
            End Set
         End Property

         ''' <summary>
         ''' The getter converts the stored number with CByte before casting it to the enum, so any
         ''' numeric column type is accepted. The setter writes a Short. For example, a member whose
         ''' value is 2 is written as Short 2 and read back through CByte(2) as the same member. A
         ''' stored number above 255 makes CByte throw OverflowException.
         ''' </summary>
         Public Property SetCategory() As Schema.SetType.CategoryType?
            Get
               If m_drCurrent.IsNull(m_pos.PosSetCategory) Then
                  Return Nothing
               Else
                  Return CType(CByte(m_drCurrent(m_pos.PosSetCategory)), Schema.SetType.CategoryType)
               End If
            End Get
            Set(value As Schema.SetType.CategoryType?)
               If value.HasValue Then
                  m_drCurrent(m_pos.PosSetCategory) = CShort(value.Value)
               Else
                  m_drCurrent(m_pos.PosSetCategory) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' DirectCast accepts only a boxed Byte. DBNull, or a wider numeric type, throws
         ''' InvalidCastException.
         ''' </summary>
         Public Property ReleasePhase() As Byte
            Get
               Return DirectCast(m_drCurrent(m_pos.PosReleasePhase), Byte)
            End Get
            Set(value As Byte)
               m_drCurrent(m_pos.PosReleasePhase) = value
            End Set
         End Property

         ''' <summary>
         ''' Required column: DBNull throws InvalidCastException.
         ''' </summary>
         Public Property LastUpdatedDate() As DateTime
            Get
               Return DirectCast(m_drCurrent(m_pos.PosLastUpdatedDate), DateTime)
            End Get
            Set(value As DateTime)
               m_drCurrent(m_pos.PosLastUpdatedDate) = value
            End Set
         End Property

         ''' <summary>
         ''' Stored as a Byte and read back through CByte, so the enum's value has to fit in 0 to
         ''' 255. DBNull maps to Nothing in both directions.
         ''' </summary>
         Public Property SwitchType() As DTO.Table.Switch.SwitchType?
            Get
               If m_drCurrent.IsNull(m_pos.PosSwitchType) Then
                  Return Nothing
               Else
                  Return CType(CByte(m_drCurrent(m_pos.PosSwitchType)), DTO.Table.Switch.SwitchType)
               End If
            End Get
            Set(value As DTO.Table.Switch.SwitchType?)
               If value.HasValue Then
                  m_drCurrent(m_pos.PosSwitchType) = CByte(value.Value)
               Else
                  m_drCurrent(m_pos.PosSwitchType) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' CType on the stored Object uses VB runtime conversion rather than DirectCast, so the
         ''' column may hold a different numeric type. For example, an Int32 5 reads back as Byte 5.
         ''' </summary>
         Public Property RoutingConfiguration() As Byte?
            Get
               If m_drCurrent.IsNull(m_pos.PosRoutingConfiguration) Then
                  Return Nothing
               Else
                  Return CType(m_drCurrent(m_pos.PosRoutingConfiguration), Byte)
               End If
            End Get
            Set(value As Byte?)
               If value.HasValue Then
                  m_drCurrent(m_pos.PosRoutingConfiguration) = CByte(value.Value)
               Else
                  m_drCurrent(m_pos.PosRoutingConfiguration) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' Unlike RoutingConfiguration, this uses DirectCast and so needs the stored value to be
         ''' exactly a Byte. The setter writes a Byte, which keeps values written here readable.
         ''' </summary>
         Public Property DefaultWorkOrderRuntime() As Byte?
            Get
               If m_drCurrent.IsNull(m_pos.PosDefaultWorkOrderRuntime) Then
                  Return Nothing
               Else
                  Return DirectCast(m_drCurrent(m_pos.PosDefaultWorkOrderRuntime), Byte)
               End If
            End Get
            Set(value As Byte?)
               If value.HasValue Then
                  m_drCurrent(m_pos.PosDefaultWorkOrderRuntime) = value.Value
               Else
                  m_drCurrent(m_pos.PosDefaultWorkOrderRuntime) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' The type is the schema's own DataRowState enum, not System.Data.DataRowState. The
         ''' stored number is converted with CType on read and written as a Byte.
         ''' </summary>
         Public Property DataRowState() As Schema.SwitchScriptTableAssoc.DataRowState?
            Get
               If m_drCurrent.IsNull(m_pos.PosDataRowState) Then
                  Return Nothing
               Else
                  Return CType(m_drCurrent(m_pos.PosDataRowState), Schema.SwitchScriptTableAssoc.DataRowState)
               End If
            End Get
            Set(value As Schema.SwitchScriptTableAssoc.DataRowState?)
               If value.HasValue Then
                  m_drCurrent(m_pos.PosDataRowState) = CByte(value.Value)
               Else
                  m_drCurrent(m_pos.PosDataRowState) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' Empty string and DBNull are treated alike, as in ScriptCategory.
         ''' </summary>
         Public Property RelatedCAIRSTable() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosRelatedCAIRSTable) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosRelatedCAIRSTable).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosRelatedCAIRSTable) = value
               Else
                  m_drCurrent(m_pos.PosRelatedCAIRSTable) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' DirectCast needs a boxed Integer, so a Short or Long column throws
         ''' InvalidCastException. DBNull maps to Nothing.
         ''' </summary>
         Public Property RelatedWorkFlowType() As Integer?
            Get
               If m_drCurrent.IsNull(m_pos.PosRelatedWorkFlowType) Then
                  Return Nothing
               Else
                  Return DirectCast(m_drCurrent(m_pos.PosRelatedWorkFlowType), Integer)
               End If
            End Get
            Set(value As Integer?)
               If value.HasValue Then
                  m_drCurrent(m_pos.PosRelatedWorkFlowType) = value.Value
               Else
                  m_drCurrent(m_pos.PosRelatedWorkFlowType) = DBNull.Value
               End If
            End Set
         End Property

         ''' <summary>
         ''' The empty-to-DBNull mapping again, which ScriptHelp below shares.
         ''' </summary>
         Public Property RelatedWorkFlowName() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosRelatedWorkFlowName) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosRelatedWorkFlowName).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosRelatedWorkFlowName) = value
               Else
                  m_drCurrent(m_pos.PosRelatedWorkFlowName) = DBNull.Value
               End If
            End Set
         End Property

         Public Property ScriptHelp() As String
            Get
               If m_drCurrent.IsNull(m_pos.PosScriptHelp) Then
                  Return String.Empty
               Else
                  Return m_drCurrent(m_pos.PosScriptHelp).ToString
               End If
            End Get
            Set(value As String)
               If value <> String.Empty Then
                  m_drCurrent(m_pos.PosScriptHelp) = value
               Else
                  m_drCurrent(m_pos.PosScriptHelp) = DBNull.Value
               End If
            End Set
         End Property

      End Class

#End Region 'EndRegion "Class: FieldValueClass"

   End Class
End Namespace

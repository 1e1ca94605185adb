' Gives typed, by-position access to rows of a Schema.BilledAssignment table: identifiers, an item
' name and type, building and site links, and install, delete and last-billed dates.
' FieldPositionClass turns each field into a column position when the base table is initialized,
' and each FieldValueClass indexes one DataRow through that map. CurrentRow replaces the Values
' wrapper on each assignment, while GetRowValues wraps any row without moving CurrentRow. Optional
' columns surface as Guid.Empty, String.Empty or a Nullable(Of Date) with no value. Writing those
' values puts DBNull back in the cell.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table.BilledAssignment

Namespace Helpers.Table.BilledAssignment
    Public Class Main
        Inherits TableHelperBase(Of Schema.BilledAssignment)

#Region " Constructors "

        ''' <summary>
        ''' The constructor for when all that we have is an individual DataRow
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow)
            ' Reads p_drData.Table, so the row must not be Nothing.
            Me.New(p_drData, p_drData.Table)
        End Sub 'New

        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub 'New

        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            ' The table is handed over first, then CurrentRow is set, so the Values wrapper
            ' receives the position map built for that table.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub 'New

        Public Sub New(ByVal p_sch As Schema.BilledAssignment, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub 'New

        Public Sub New()
            MyBase.New()
        End Sub

#End Region ' "Constructors "

#Region " Field Lookup and Value Classes "

        ''' <summary>
        ''' Creates the map that CurrentRow and GetRowValues pass to each FieldValueClass. It must
        ''' have run before any row is wrapped.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                ' After the base stores the row, Values is rebuilt for it, or cleared to Nothing
                ' when the row is Nothing. Wrappers taken earlier keep their old row.
                MyBase.CurrentRow = value
                If (value Is Nothing) Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        Private m_values As FieldValueClass
        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Gives a typed view of any row without changing CurrentRow. The row must match this
        ''' helper's column layout, because positions are reused as they are.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of Main)
            Friend Sub New(ByVal p_parent As Main)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table, every position stays at the Integer default of 0.
                If (Me.Parent.Table Is Nothing) Then
                    Return
                End If

                ' Each field is resolved on its own through SchemaRef.Fn and GetColumnPosition. A
                ' new accessor needs a line here and a Pos property below.
                Me.m_posGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.GUID, False))
                Me.m_posParentGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.ParentGUID, False))

                ' Accessor names differ from the schema field names here: AssignmentName reads
                ' Item_Number_or_Name, and AssignmentType reads Item_Type.
                Me.m_posAssignmentName = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Number_or_Name, False))
                Me.m_posAssignmentType = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.Item_Type, False))
                Me.m_posBuildingGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.BuildingGUID, False))
                Me.m_posSiteGUID = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.SiteGUID, False))
                Me.m_posInstallDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.Install_Date, False))
                Me.m_posDeleteDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.Delete_Date, False))
                Me.m_posLastBilledDate = Me.GetColumnPosition(Me.Parent.SchemaRef.Fn(Schema.BilledAssignment.Fields.Last_Billed_Date, False))
            End Sub

            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return Me.m_posGUID
                End Get
            End Property


            Private m_posParentGUID As Integer
            Public ReadOnly Property PosParentGUID() As Integer
                Get
                    Return Me.m_posParentGUID
                End Get
            End Property

            Private m_posAssignmentName As Integer
            Public ReadOnly Property PosAssignmentName() As Integer
                Get
                    Return Me.m_posAssignmentName
                End Get
            End Property

            Private m_posAssignmentType As Integer
            Public ReadOnly Property PosAssignmentType() As Integer
                Get
                    Return Me.m_posAssignmentType
                End Get
            End Property

            Private m_posBuildingGUID As Integer
            Public ReadOnly Property PosBuildingGUID() As Integer
                Get
                    Return Me.m_posBuildingGUID
                End Get
            End Property

            Private m_posSiteGUID As Integer
            Public ReadOnly Property PosSiteGUID() As Integer
                Get
                    Return Me.m_posSiteGUID
                End Get
            End Property

            Private m_posInstallDate As Integer
            Public ReadOnly Property PosInstallDate() As Integer
                Get
                    Return Me.m_posInstallDate
                End Get
            End Property

            Private m_posDeleteDate As Integer
            Public ReadOnly Property PosDeleteDate() As Integer
                Get
                    Return Me.m_posDeleteDate
                End Get
            End Property

            Private m_posLastBilledDate As Integer
            Public ReadOnly Property PosLastBilledDate() As Integer
                Get
                    Return Me.m_posLastBilledDate
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Typed view over one DataRow. Setters write straight into the row, and each optional
        ''' column converts between DBNull and a neutral .NET value.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' Required column: DirectCast throws InvalidCastException on DBNull.
            ''' </summary>
            Public Property GUID As Guid
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(p_value As Guid)
                    m_drCurrent(m_pos.PosGUID) = p_value
                End Set
            End Property

            ''' <summary>
            ''' DBNull reads as Guid.Empty, and setting Guid.Empty stores DBNull. A row with no
            ''' parent therefore round-trips as Guid.Empty.
            ''' </summary>
            Public Property ParentGUID As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosParentGUID) Then
                        Return Guid.Empty
                    End If

                    Return DirectCast(m_drCurrent(m_pos.PosParentGUID), Guid)
                End Get
                Set(ByVal p_value As Guid)
                    If p_value = Guid.Empty Then
                        m_drCurrent(m_pos.PosParentGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosParentGUID) = p_value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' A null cell reads as String.Empty. Setting String.Empty, or Nothing, which VB's
            ''' &lt;&gt; treats as equal to it, stores DBNull. For example, setting "A1" stores
            ''' "A1", and setting "" clears the cell and reads back "".
            ''' </summary>
            Public Property AssignmentName() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosAssignmentName) Then
                        Return String.Empty
                    End If

                    Return m_drCurrent(m_pos.PosAssignmentName).ToString()
                End Get
                Set(ByVal value As String)
                    If (value <> String.Empty) Then
                        m_drCurrent(m_pos.PosAssignmentName) = value
                    Else
                        m_drCurrent(m_pos.PosAssignmentName) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' CType converts the stored object to ItemType with no null check, so the cell must
            ''' hold a value. The setter stores the ItemType value as given.
            ''' </summary>
            Public Property AssignmentType() As ItemType
                Get
                    Return CType(m_drCurrent(m_pos.PosAssignmentType), ItemType)
                End Get
                Set(ByVal value As ItemType)
                    m_drCurrent(m_pos.PosAssignmentType) = value
                End Set
            End Property

            ''' <summary>
            ''' BuildingGUID and SiteGUID both map DBNull and Guid.Empty to each other, so an
            ''' all-zero Guid is never written to either column.
            ''' </summary>
            Public Property BuildingGUID() As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosBuildingGUID) Then
                        Return System.Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosBuildingGUID), Guid)
                    End If
                End Get
                Set(ByVal value As Guid)
                    If value = System.Guid.Empty Then
                        m_drCurrent(m_pos.PosBuildingGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosBuildingGUID) = value
                    End If
                End Set
            End Property


            Public Property SiteGUID() As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSiteGUID) Then
                        Return System.Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSiteGUID), Guid)
                    End If
                End Get
                Set(ByVal value As Guid)
                    If value = System.Guid.Empty Then
                        m_drCurrent(m_pos.PosSiteGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSiteGUID) = value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Required date: DirectCast throws on DBNull, so a row must have an install date
            ''' before this is read.
            ''' </summary>
            Public Property InstallDate() As Date
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosInstallDate), Date)
                End Get
                Set(value As Date)
                    m_drCurrent(m_pos.PosInstallDate) = value
                End Set
            End Property

            ''' <summary>
            ''' Absence is carried as a Nullable(Of Date). A null cell returns a value with HasValue
            ''' False, a set Date is stored as is, and setting Nothing stores DBNull. Reading after
            ''' setting Nothing gives HasValue False again.
            ''' </summary>
            Public Property DeleteDate() As Nullable(Of Date)
                Get
                    If m_drCurrent.IsNull(m_pos.PosDeleteDate) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosDeleteDate), Date)
                    End If
                End Get
                Set(value As Nullable(Of Date))
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosDeleteDate) = value.Value
                    Else
                        m_drCurrent(m_pos.PosDeleteDate) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Follows the DeleteDate convention, so a row never billed round-trips as a
            ''' Nullable(Of Date) with no value.
            ''' </summary>
            Public Property LastBilledDate() As Nullable(Of Date)
                Get
                    If m_drCurrent.IsNull(m_pos.PosLastBilledDate) Then
                        Return Nothing
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosLastBilledDate), Date)
                    End If
                End Get
                Set(value As Nullable(Of Date))
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosLastBilledDate) = value.Value
                    Else
                        m_drCurrent(m_pos.PosLastBilledDate) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Both fields are assigned only in the constructor, so each wrapper stays bound to a
            ''' single row and position map.
            ''' </summary>
            Private m_pos As FieldPositionClass
            Private m_drCurrent As DataRow

        End Class

#End Region ' "Field Lookup and Value Classes "

    End Class 'Class Main
End Namespace

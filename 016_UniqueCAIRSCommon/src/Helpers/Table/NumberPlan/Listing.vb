' Wraps number plan listing rows in typed properties: a directory number with its plan, number
' type, optional switch and last-deleted date. AfterTableInitialized builds a FieldPositionClass
' that caches column ordinals, and CurrentRow keeps a Values wrapper for the selected row.
' GetRowValues hands out wrappers for other rows. The switch and date map Guid.Empty and Nothing
' to DBNull, while the key, plan, number and type columns are read without null checks.
Namespace Helpers.Table.NumberPlan

    Public Class Listing
        Inherits TableHelperBase(Of Schema.NumberPlanListing)

        Public Sub New(p_drData As DataRow)
            ' The row must not be Nothing, because its Table selects the table constructor.
            MyClass.New(p_drData, p_drData.Table)
        End Sub

        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            ' Table setup comes first. The CurrentRow setter then builds the Values wrapper with
            ' the m_pos reference present at that moment.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub

        Public Sub New(p_sch As Schema.NumberPlanListing, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        Public Sub New()
            MyBase.New
        End Sub

        Protected Overrides Sub AfterTableInitialized()
            ' Rebuilds the ordinal cache. Wrappers created earlier keep the previous one.
            m_pos = New FieldPositionClass(Me)
        End Sub

        Public Overrides Property CurrentRow() As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get

            Set(value As System.Data.DataRow)
                ' After the base stores the row, Values is rebuilt for it, or set to Nothing when
                ' the row is Nothing.
                MyBase.CurrentRow = value

                If value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Private m_values As FieldValueClass

        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Wraps another row with the cached ordinals without changing CurrentRow. The row needs
        ''' the same column layout.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function

        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Caches one column ordinal for each of the six listing fields, so FieldValueClass can
        ''' index rows by position.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Utilities.IClsDataDefinition).PositionBase(Of Listing)

            Friend Sub New(p_parent As Listing)
                MyBase.New(p_parent)

                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table, all six ordinals remain 0.
                If Parent.Table Is Nothing Then Return

                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.NumberPlanListing.Fields.GUID, False))
                m_posNumberPlanGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.NumberPlanListing.Fields.NumberPlanGUID, False))
                m_posDirectoryNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.NumberPlanListing.Fields.Directory_Number, False))
                m_posNumberType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.NumberPlanListing.Fields.Number_Type, False))
                m_posSwitchGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.NumberPlanListing.Fields.SwitchGUID, False))
                m_posDateLastDeleted = GetColumnPosition(Parent.SchemaRef.Fn(Schema.NumberPlanListing.Fields.Date_Last_Deleted, False))
            End Sub

            Private m_posGUID As Integer
            Private m_posNumberPlanGUID As Integer
            Private m_posDirectoryNumber As Integer
            Private m_posNumberType As Integer
            Private m_posSwitchGUID As Integer
            Private m_posDateLastDeleted As Integer

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Public ReadOnly Property PosNumberPlanGUID() As Integer
                Get
                    Return m_posNumberPlanGUID
                End Get
            End Property

            Public ReadOnly Property PosDirectoryNumber() As Integer
                Get
                    Return m_posDirectoryNumber
                End Get
            End Property

            Public ReadOnly Property PosNumberType() As Integer
                Get
                    Return m_posNumberType
                End Get
            End Property

            Public ReadOnly Property PosSwitchGUID() As Integer
                Get
                    Return m_posSwitchGUID
                End Get
            End Property

            Public ReadOnly Property PosDateLastDeleted() As Integer
                Get
                    Return m_posDateLastDeleted
                End Get
            End Property
        End Class

        ''' <summary>
        ''' Reads and writes the wrapped DataRow in place, with no copy of its data.
        ''' </summary>
        Public Class FieldValueClass

            Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass

            Public Property GUID() As Guid
                Get
                    ' GUID and NumberPlanGUID have no null check, so a DBNull in either throws
                    ' InvalidCastException on read.
                    Return CType(m_drCurrent.Item(m_pos.PosGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosGUID) = value

                End Set
            End Property

            Public Property NumberPlanGUID() As Guid
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosNumberPlanGUID), Guid)
                End Get

                Set(value As Guid)
                    m_drCurrent.Item(m_pos.PosNumberPlanGUID) = value

                End Set
            End Property

            Public Property DirectoryNumber() As String
                Get
                    ' DirectCast requires a String in the column, so a DBNull value throws
                    ' InvalidCastException instead of reading as empty.
                    Return DirectCast(m_drCurrent.Item(m_pos.PosDirectoryNumber), String)
                End Get

                Set(value As String)
                    m_drCurrent.Item(m_pos.PosDirectoryNumber) = value

                End Set
            End Property

            Public Property NumberType() As Unique.DTO.Table.NumberPlanListing.NumberType
                Get
                    Return CType(m_drCurrent.Item(m_pos.PosNumberType), Unique.DTO.Table.NumberPlanListing.NumberType)
                End Get

                Set(value As Unique.DTO.Table.NumberPlanListing.NumberType)
                    ' The enum is assigned without an explicit numeric conversion, leaving any
                    ' conversion to the DataColumn's type.
                    m_drCurrent.Item(m_pos.PosNumberType) = value

                End Set
            End Property

            ''' <summary>
            ''' Optional switch: Guid.Empty is stored as DBNull, and DBNull reads back as
            ''' Guid.Empty.
            ''' </summary>
            Public Property SwitchGUID() As Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSwitchGUID) Then Return Guid.Empty
                    Return CType(m_drCurrent.Item(m_pos.PosSwitchGUID), Guid)
                End Get

                Set(value As Guid)
                    If value = Guid.Empty Then
                        m_drCurrent.Item(m_pos.PosSwitchGUID) = DBNull.Value
                    Else
                        m_drCurrent.Item(m_pos.PosSwitchGUID) = value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' A null column reads as Nothing, and a value without HasValue is stored as DBNull, so
            ''' an unset date round-trips. Setting a date stores the DateTime itself, and reading
            ''' needs a boxed DateTime for DirectCast to succeed.
            ''' </summary>
            Public Property DateLastDeleted() As DateTime?
                Get
                    If m_drCurrent.IsNull(m_pos.PosDateLastDeleted) Then Return Nothing
                    Return DirectCast(m_drCurrent.Item(m_pos.PosDateLastDeleted), DateTime)
                End Get

                Set(value As DateTime?)
                    If value.HasValue Then
                        m_drCurrent.Item(m_pos.PosDateLastDeleted) = value.Value
                    Else
                        m_drCurrent.Item(m_pos.PosDateLastDeleted) = DBNull.Value
                    End If
                End Set
            End Property
        End Class

    End Class
End Namespace

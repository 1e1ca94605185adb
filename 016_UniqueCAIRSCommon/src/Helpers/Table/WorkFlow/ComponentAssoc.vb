Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities

Namespace Helpers.Table.WorkFlow
#Region " ComponentAssoc Class "
    ''' <summary>
    ''' Typed access to WorkFlowComponentAssociation rows. Column positions are resolved once per
    ''' table in FieldPositionClass, and FieldValueClass reads and writes one row through those
    ''' positions.
    ''' </summary>
    Public Class ComponentAssoc
        Inherits TableHelperBase(Of WorkFlowComponentAssociation)

#Region " Constructor/Initialization/Destructor "
        ''' <summary>
        ''' Use the row structure to only address ONE row
        ''' Use the IClsCAIRS_Config and table to allow navigation of the entire table
        ''' </summary>
        ''' <param name="p_drData">Can be any row within the table </param>
        ''' <remarks>ONLY pass the dtData property when you want to address multiple rows</remarks>
        Public Sub New(ByVal p_drData As DataRow)
            ' Uses the row's own table, so a single row still gets positions and a Values wrapper.
            Me.New(p_drData, p_drData.Table)
        End Sub

        ''' <summary>
        ''' Doesn't set the current row on the table - simply sets the data table.
        ''' You can set the CurrentRow for the following purposes:
        ''' 1. Performing operations on rows where information is selected from database
        ''' 2. Performing iterative operations on a table
        ''' </summary>
        ''' <param name="p_dtData">When you pass the table, the current row will not be set.</param>
        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        ''' <summary>
        ''' Doesn't set the current row on the table - simply sets the data table.
        ''' You can set the CurrentRow for the following purposes:
        ''' 1. Performing operations on rows where information is selected from database
        ''' 2. Performing iterative operations on a table
        ''' </summary>
        ''' <param name="p_ds">When you pass the table, the current row will not be set.</param>
        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        ''' <summary>
        ''' Use the row structure to only address ONE row
        ''' Use the IClsCAIRS_Config and table to allow navigation of the entire table
        ''' </summary>
        ''' <param name="p_dtData">Only pass a table when you will perform row iteration</param>
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            ' The table must be set first. The base constructor runs AfterTableInitialized, which
            ' builds m_pos, and the CurrentRow setter below passes m_pos into FieldValueClass.
            Me.New(p_dtData)
            Me.CurrentRow = p_drData
        End Sub

        ''' <summary>
        ''' USE ONLY if you are going to resuse the object and assign it a different table
        ''' Use the IClsCAIRS_Config and table to allow navigation of the entire table
        ''' </summary>
        ''' <param name="p_dtData">Only pass a table when you will perform row iteration</param>
        Public Sub New(ByVal p_sch As WorkFlowComponentAssociation, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' With no explicit MyBase.New, the parameterless base constructor runs and builds an empty
        ''' table from the schema.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Runs from the base constructor and again every time Table is assigned. Any
        ''' FieldValueClass created earlier keeps the previous position object.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            Me.m_pos = New FieldPositionClass(Me)
        End Sub
#End Region

        Public Overrides Property CurrentRow() As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As System.Data.DataRow)
                MyBase.CurrentRow = value

                ' Values is Nothing whenever no row is current, so callers must check it before
                ' use.
                If value Is Nothing Then
                    Me.m_values = Nothing
                Else
                    Me.m_values = New FieldValueClass(Me.m_pos, value)
                End If
            End Set
        End Property

        Private m_pos As FieldPositionClass
        Private m_values As FieldValueClass

        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return Me.m_values
            End Get
        End Property

        ''' <summary>
        ''' The row does not have to be the current row, but its table must have the same column
        ''' layout as this helper's table.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(Me.m_pos, p_drData)
        End Function

        ''' <summary>
        ''' Returns one wrapper per table row, in row order, or an empty list for an empty table.
        ''' Writes through a wrapper change the underlying row.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim lst As New List(Of FieldValueClass)
            For Each dr As DataRow In Me.Table.Rows
                lst.Add(Me.GetRowValues(dr))
            Next

            Return lst
        End Function

        ''' <summary>
        ''' Caches the ordinal of each WorkFlowComponentAssociation column for the parent's current
        ''' table.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of ComponentAssoc)

            Friend Sub New(ByVal p_parent As ComponentAssoc)
                MyBase.New(p_parent)
                Me.SetPositionValues()
            End Sub

#Region " Position Values "
            Private m_posGUID As Integer
            Private m_posWorkFlowWorkCenterAssocGUID As Integer
            Private m_posDataComponent As Integer
            Private m_posRequired As Integer
            Private m_posPosition As Integer
#End Region

            ''' <summary>
            ''' Sets all the position values for the columns 
            ''' </summary>
            Private Sub SetPositionValues()
                ' With no table, every position stays 0.
                If Me.Parent.Table Is Nothing Then Exit Sub

                With Me.Parent.SchemaRef
                    ' A column missing from the table gives -1, and the matching FieldValueClass
                    ' property throws when used.
                    Me.m_posGUID = Me.GetColumnPosition(.Fn(WorkFlowComponentAssociation.Fields.GUID))
                    Me.m_posWorkFlowWorkCenterAssocGUID = Me.GetColumnPosition(.Fn(WorkFlowComponentAssociation.Fields.WorkFlowWorkCenterAssocGUID))
                    Me.m_posDataComponent = Me.GetColumnPosition(.Fn(WorkFlowComponentAssociation.Fields.Data_Component))
                    Me.m_posRequired = Me.GetColumnPosition(.Fn(WorkFlowComponentAssociation.Fields.Required))
                    Me.m_posPosition = Me.GetColumnPosition(.Fn(WorkFlowComponentAssociation.Fields.Position))
                End With
            End Sub

#Region " Column Positions "
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return Me.m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosWorkFlowWorkCenterAssocGUID() As Integer
                Get
                    Return Me.m_posWorkFlowWorkCenterAssocGUID
                End Get
            End Property
            Public ReadOnly Property PosDataComponent() As Integer
                Get
                    Return Me.m_posDataComponent
                End Get
            End Property
            Public ReadOnly Property PosRequired() As Integer
                Get
                    Return Me.m_posRequired
                End Get
            End Property
            Public ReadOnly Property PosPosition() As Integer
                Get
                    Return Me.m_posPosition
                End Get
            End Property
#End Region

        End Class

        ''' <summary>
        ''' Reads go straight to the row with no DBNull handling, so a null column throws
        ''' InvalidCastException on read.
        ''' </summary>
        Public Class FieldValueClass
            Private m_drCurrent As DataRow
            Private m_pos As FieldPositionClass

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                Me.m_pos = p_pos
                Me.m_drCurrent = p_drCurrent
            End Sub


#Region " Add In Required Columns for your table "
            Public Property GUID() As Guid
                Get
                    Return DirectCast(Me.m_drCurrent(Me.m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    Me.m_drCurrent(Me.m_pos.PosGUID) = value
                End Set
            End Property

            Public Property WorkFlowWorkCenterAssocGUID() As Guid
                Get
                    Return DirectCast(Me.m_drCurrent(Me.m_pos.PosWorkFlowWorkCenterAssocGUID), Guid)
                End Get

                Set(ByVal value As Guid)
                    Me.m_drCurrent(Me.m_pos.PosWorkFlowWorkCenterAssocGUID) = value
                End Set

            End Property

            Public Property DataComponent() As WorkOrders.woDataComponents.componentType
                Get
                    ' The column is read through CByte, so a value outside 0 to 255 throws
                    ' OverflowException before the enum cast.
                    Return CType(CByte(m_drCurrent(Me.m_pos.PosDataComponent)), WorkOrders.woDataComponents.componentType)

                End Get
                Set(ByVal Value As WorkOrders.woDataComponents.componentType)
                    Me.m_drCurrent(m_pos.PosDataComponent) = Value
                End Set
            End Property

            Public Property Required() As Boolean
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosRequired), Boolean)
                End Get
                Set(ByVal value As Boolean)
                    Me.m_drCurrent(m_pos.PosRequired) = value
                End Set
            End Property

            Public Property Position() As Integer
                Get
                    ' DirectCast needs the column's DataType to be exactly Int32; an Int16 or
                    ' Int64 column throws.
                    Return DirectCast(m_drCurrent(Me.m_pos.PosPosition), Integer)
                End Get
                Set(ByVal value As Integer)
                    Me.m_drCurrent(m_pos.PosPosition) = value
                End Set
            End Property

#End Region

        End Class

    End Class
#End Region

End Namespace

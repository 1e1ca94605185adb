Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.Utilities
Namespace Helpers.Switch.Feature
    ''' <summary>
    ''' Provides a class-oriented interface to the data within a specific type of DataTable (and/or DataRow) and/or allows
    ''' the addition/validation of data within using a DataRow or a class object.
    ''' </summary>
    ''' <remarks>
    ''' <para>This is the class you should inherit from when creating a helper class.</para>
    ''' </remarks>
    Public Class KeyMapFeatureIndex
        Inherits TableHelperBase(Of FeatureKeyMapFeatIndex)
#Region " Constructors "
        ''' <summary>
        ''' Creates a new instance using the Table of the DataRow manage its data.
        ''' </summary>
        ''' <param name="p_drData">The DataRow to manipulate.</param>
        Public Sub New(ByVal p_drData As DataRow)
            ' The table is read from the row, so p_drData must not be Nothing, or
            ' NullReferenceException is raised before the base constructor runs.
            MyClass.New(p_drData, p_drData.Table)
        End Sub

        ''' <summary>
        ''' Creates a new instance using the specified table to manage its data.
        ''' </summary>
        ''' <param name="p_dtData">The data table to manipulate.</param>
        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        ''' <summary>
        ''' Creates a new instance using the specified DataSet to manage its data.
        ''' </summary>
        ''' <param name="p_ds">The dataset that may or may not contain the data table to manipulate.</param>
        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        ''' <summary>
        ''' Creates a new instance using the specified DataRow to manipulate its data.
        ''' </summary>
        ''' <param name="p_drData">The data row to manipulate.</param>
        ''' <param name="p_dtData">The data table that may or may not contain the data table to manipulate.</param>
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            Me.New(p_dtData)
            ' The row is set last because the CurrentRow setter passes m_pos to the value object,
            ' and m_pos must already exist for its properties to work.
            Me.CurrentRow = p_drData
        End Sub

        ''' <summary>
        ''' Creates a new instance using the specified table and schema to manage its data.
        ''' </summary>
        ''' <param name="p_sch">The schema info to use.</param>
        ''' <param name="p_dtData">The datatable that that contains the data to manipulate.</param>
        Public Sub New(ByVal p_sch As FeatureKeyMapFeatIndex, ByVal p_dtData As DataTable)
            ' The schema is supplied explicitly here rather than taken from the table.
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' Creates a new instance that will provide the business layer (business helper) based on the schema of a table.
        ''' </summary>
        Public Sub New()
            MyBase.New()
        End Sub
#End Region
#Region " AfterTableInitialized "

        ''' <summary>
        ''' Creates the position cache once the table has been initialized.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            ' Each call replaces the position cache. Value objects created earlier keep the cache
            ' they were given.
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Provides position classes to allow name-based access to column positions.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of KeyMapFeatureIndex)

#Region " Position Definitions / cached properties "
            ''' <summary>
            ''' Ordinals are resolved once. Later changes to the table's columns are not reflected
            ''' until a new cache is built.
            ''' </summary>
            Private Sub SetPositionValues()

                ' With no table, all positions stay at their Integer default of 0.
                If Parent.Table Is Nothing Then Return
                ' Positions come from the schema's field definitions, so the cache adapts to the
                ' table's actual column order.
                m_posGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.GUID, False))
                m_posFkmGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.FkmGUID, False))
                m_posButtonNumber = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Button_Number, False))
                m_posButtonType = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Button_Type, False))
                m_posFeatureGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.FeatureGUID, False))
                m_posActivator = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Activator, False))
                m_posIndicator = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Indicator, False))
                m_posGroupNumber = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Group_Number, False))
                m_posIgnoreOnInstall = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Ignore_On_Install, False))
                m_posAddonNumber = Me.GetColumnPosition(Parent.SchemaRef.Fn(FeatureKeyMapFeatIndex.Fields.Addon_Number, False))

            End Sub
            ''' <summary>
            ''' These are only written by SetPositionValues.
            ''' </summary>
            Private m_posGUID As Integer
            Private m_posFkmGUID As Integer
            Private m_posButtonNumber As Integer
            Private m_posButtonType As Integer
            Private m_posFeatureGUID As Integer
            Private m_posActivator As Integer
            Private m_posIndicator As Integer
            Private m_posGroupNumber As Integer
            Private m_posIgnoreOnInstall As Integer
            Private m_posAddonNumber As Integer
#End Region
            ''' <summary>
            ''' The zero-based position of the GUID field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the GUID field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the FkmGUID field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the FkmGUID field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosFkmGUID() As Integer
                Get
                    Return m_posFkmGUID
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the ButtonNumber field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the ButtonNumber field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosButtonNumber() As Integer
                Get
                    Return m_posButtonNumber
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the ButtonType field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the ButtonType field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosButtonType() As Integer
                Get
                    Return m_posButtonType
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the FeatureGUID field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the FeatureGUID field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosFeatureGUID() As Integer
                Get
                    Return m_posFeatureGUID
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the Activator field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Activator field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosActivator() As Integer
                Get
                    Return m_posActivator
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the Indicator field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Indicator field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosIndicator() As Integer
                Get
                    Return m_posIndicator
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the GroupNumber field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the GroupNumber field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosGroupNumber() As Integer
                Get
                    Return m_posGroupNumber
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the IgnoreOnInstall field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the IgnoreOnInstall field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosIgnoreOnInstall() As Integer
                Get
                    Return m_posIgnoreOnInstall
                End Get
            End Property
            ''' <summary>
            ''' The zero-based position of the AddonNumber field; defined in the KeyMapFeatureIndex entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the AddonNumber field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosAddonNumber() As Integer
                Get
                    Return m_posAddonNumber
                End Get
            End Property


#Region " Constructors / Initialization "

            Friend Sub New(ByVal p_parent As KeyMapFeatureIndex)
                ' Parent must be available before SetPositionValues reads it, hence the base
                ' constructor first.
                MyBase.New(p_parent) : SetPositionValues()
            End Sub

#End Region
        End Class

        ''' <summary>
        ''' Provides access to the KeyMap fields of the current KeyMapRow.
        ''' </summary>
        Public Class FieldValueClass
            ''' <summary>
            ''' This constructor is Friend; outside this assembly, instances come through Values or
            ''' GetRowValues.
            ''' </summary>
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                ' Both references are read-only, binding this object to one row and one position
                ' cache.
                m_pos = p_pos : m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding GUID field.
            ''' </summary>
            ''' <value>Guid value</value>
            ''' <returns>Guid value</returns>
            ''' <remarks>This is the primary key used by the underlying database and is not desiged for user manipulation.</remarks>
            <CLSCompliant(False)> Public Property GUID() As System.Guid
                Get
                    ' This is a required value: DBNull raises InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding FkmGUID field.
            ''' </summary>
            ''' <value>Guid value</value>
            ''' <returns>Guid value</returns>
            <CLSCompliant(False)> Public Property FkmGUID() As System.Guid
                Get
                    ' This is a required value: DBNull raises InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosFkmGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosFkmGUID) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding ButtonNumber field.
            ''' </summary>
            ''' <value>Int16 value</value>
            ''' <returns>Int16 value</returns>
            <CLSCompliant(False)> Public Property ButtonNumber() As Int16
                Get
                    ' The cell must hold a boxed Int16 exactly. DBNull or another integer type
                    ' raises InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosButtonNumber), Int16)
                End Get
                Set(ByVal Value As Int16)
                    m_drCurrent(m_pos.PosButtonNumber) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding ButtonType field.
            ''' </summary>
            ''' <value>SetTypeButton.ButtonType value</value>
            ''' <returns>SetTypeButton.ButtonType value</returns>
            <CLSCompliant(False)> Public Property ButtonType() As DTO.Table.SetTypeButton.ButtonType
                Get
                    ' CByte narrows the stored number, so DBNull raises InvalidCastException and a
                    ' value above 255 raises OverflowException. Undefined numbers pass through the
                    ' enum cast unchecked.
                    Return CType(CByte(m_drCurrent(m_pos.PosButtonType)), DTO.Table.SetTypeButton.ButtonType)
                End Get
                Set(ByVal Value As DTO.Table.SetTypeButton.ButtonType)
                    ' The enum is written as an Int16 number. Reading back goes through CByte, so
                    ' only values 0–255 round-trip.
                    m_drCurrent(m_pos.PosButtonType) = CShort(Value)
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding FeatureGUID field.
            ''' </summary>
            ''' <value>Guid value</value>
            ''' <returns>Guid value</returns>
            <CLSCompliant(False)> Public Property FeatureGUID() As System.Guid
                Get
                    ' This is a required value: DBNull raises InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosFeatureGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosFeatureGUID) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Activator field.
            ''' </summary>
            ''' <value>Boolean value</value>
            ''' <returns>Boolean value</returns>
            <CLSCompliant(False)> Public Property Activator() As Boolean
                Get
                    ' A null cell reads as False. The setter always writes a real Boolean, so null
                    ' and False look the same here.
                    If m_drCurrent.IsNull(m_pos.PosActivator) Then Return False
                    Return DirectCast(m_drCurrent(m_pos.PosActivator), Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent(m_pos.PosActivator) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Indicator field.
            ''' </summary>
            ''' <value>Boolean value</value>
            ''' <returns>Boolean value</returns>
            <CLSCompliant(False)> Public Property Indicator() As Boolean
                Get
                    ' A null cell reads as False, as for Activator.
                    If m_drCurrent.IsNull(m_pos.PosIndicator) Then Return False
                    Return DirectCast(m_drCurrent(m_pos.PosIndicator), Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent(m_pos.PosIndicator) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding GroupNumber field.
            ''' </summary>
            ''' <value>Nullable(Of Byte) value</value>
            ''' <returns>Nullable(Of Byte) value</returns>
            <CLSCompliant(False)> Public Property GroupNumber() As Nullable(Of Byte)
                Get
                    ' A null cell gives no value. Here 0 is an ordinary group number and is stored
                    ' as 0, not mapped to DBNull.
                    If m_drCurrent.IsNull(m_pos.PosGroupNumber) Then Return Nothing
                    Return DirectCast(m_drCurrent(m_pos.PosGroupNumber), Byte)
                End Get
                Set(ByVal Value As Nullable(Of Byte))
                    ' Only Nothing stores DBNull; every Byte value, including 0, is written as
                    ' given.
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosGroupNumber) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosGroupNumber) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding IgnoreOnInstall field.
            ''' </summary>
            ''' <value>Boolean value</value>
            ''' <returns>Boolean value</returns>
            <CLSCompliant(False)> Public Property IgnoreOnInstall() As Boolean
                Get
                    ' Unlike Activator and Indicator, there is no null check, so a DBNull cell
                    ' raises InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosIgnoreOnInstall), Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent(m_pos.PosIgnoreOnInstall) = Value
                End Set
            End Property
            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding AddonNumber field.
            ''' </summary>
            ''' <value>Nullable(Of Byte) value</value>
            ''' <returns>Nullable(Of Byte) value</returns>
            <CLSCompliant(False)> Public Property AddonNumber() As Nullable(Of Byte)
                Get
                    ' Same rule as GroupNumber: null gives no value, and 0 is a real value.
                    If m_drCurrent.IsNull(m_pos.PosAddonNumber) Then Return Nothing
                    ' The column must hold Byte values exactly, or DirectCast raises
                    ' InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosAddonNumber), Byte)
                End Get
                Set(ByVal Value As Nullable(Of Byte))
                    ' Only Nothing stores DBNull.
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosAddonNumber) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosAddonNumber) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' This is the helper's position cache as it was when this object was created.
            ''' </summary>
            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow
        End Class

#End Region
#Region " Class level declarations "
        '----- provide strongly typed named field access/enumeration
        Private m_pos As FieldPositionClass

        '----- provide strongly typed value access/enumeration
        Private m_values As FieldValueClass
#End Region
#Region " Public Properties "
        ''' <summary>
        ''' Provides the ability to get or set the current Row of data which this helper is currently accessing.
        ''' </summary>
        ''' <value>DataRow value or Nothing.</value>
        ''' <returns>DataRow value or Nothing.</returns>
        ''' <remarks>When the value provided is Nothing, the Values property will be set to Nothing.</remarks>
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal Value As DataRow)
                ' The base row changes first, so Values always matches CurrentRow once this setter
                ' returns.
                MyBase.CurrentRow = Value
                If Value Is Nothing Then
                    ' Clearing the row clears Values, so callers must check for Nothing.
                    m_values = Nothing
                Else
                    ' A fresh value object is built per assignment. Older references stay on their
                    ' original row.
                    m_values = New FieldValueClass(m_pos, Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Provides strongly typed access to the KeyMaps fields of the current kmRow.
        ''' </summary>
        ''' <value>FieldValueClass value or Nothing.</value>
        ''' <returns>FieldValueClass value or Nothing.</returns>
        ''' <remarks>
        ''' <para>The Values property cannot be set.  When the current row is set to Nothing 
        ''' the value of this property will be Nothing.</para>
        ''' </remarks>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                ' Nothing until a row is assigned, and after the row is cleared.
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Returns a new FieldValueClass object based upon the values within a specified DataRow.
        ''' </summary>
        ''' <param name="p_drData">The data row to use as a basis for the value object.</param>
        ''' <returns>A FieldValueClass instance for the specified DataRow.</returns>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            ' This leaves CurrentRow unchanged. The row is read by this helper's cached ordinals,
            ' so its column order must match the table the cache came from. A Nothing row fails
            ' only when a property is used.
            Return New FieldValueClass(m_pos, p_drData)
        End Function

#End Region
    End Class
End Namespace

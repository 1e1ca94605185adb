Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table
Imports Unique.Utilities
Namespace Helpers.Switch
    ''' <summary>
    ''' Provides a class-oriented interface to the data within a specific type of DataTable (and/or DataRow) and/or allows
    ''' the addition/validation of data within using a DataRow or a class object.
    ''' </summary>
    ''' <remarks>
    ''' <para>This is the class you should inherit from when creating a helper class.</para>
    ''' </remarks>
    Public Class Main
        Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.Switch)
#Region " Constructors "
        ''' <summary>
        ''' Creates a new instance using the Table of the DataRow manage its data.
        ''' </summary>
        ''' <param name="p_drData">The DataRow to manipulate.</param>
        Public Sub New(ByVal p_drData As DataRow)
            ' The table is read from the row, so p_drData must not be Nothing. A Nothing row
            ' raises NullReferenceException before any base initialization runs.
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
            ' The row is assigned only after the table constructor has finished, because the
            ' CurrentRow setter hands m_pos to the new value object. If m_pos were still Nothing
            ' at that point, every property of Values would fail with NullReferenceException.
            Me.CurrentRow = p_drData
        End Sub

        ''' <summary>
        ''' Creates a new instance using the specified table and schema to manage its data.
        ''' </summary>
        ''' <param name="p_sch">The schema info to use.</param>
        ''' <param name="p_dtData">The datatable that that contains the data to manipulate.</param>
        Public Sub New(ByVal p_sch As Unique.CAIRS.Common.Schema.Switch, ByVal p_dtData As DataTable)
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
            ' Each call replaces the position cache. A value object that was already created keeps
            ' the previous cache, because FieldValueClass captures m_pos when it is built.
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Provides position classes to allow name-based access to column positions.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of IClsDataDefinition).PositionBase(Of Main)

#Region " Position Definitions / cached properties "
            ''' <summary>
            ''' Column positions are looked up once and kept as ordinals. Columns that are later
            ''' added, removed or reordered are not seen until a new FieldPositionClass is built.
            ''' </summary>
            Private Sub SetPositionValues()

                ' Without a table there is nothing to look up, and every position keeps its
                ' Integer default of 0.
                If Parent.Table Is Nothing Then Return
                ' Every position is resolved from the schema's field definition rather than from a
                ' fixed ordinal, so the cache follows whatever column order the table has.
                m_posGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.GUID, False))
                m_posSwitchName = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Name, False))
                m_posSoftwareLoadGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.SoftwareLoadGUID, False))
                m_posManufacturer = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Manufacturer, False))
                m_posSwitchType = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Switch_Type, False))
                m_posUseRouting = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Use_Routing, False))
                m_posDSNTrunkRoute = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.DSN_Trunk_Route, False))
                m_posCommercialTrunkRoute = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Commercial_Trunk_Route, False))
                m_posMessageTrunkRoute = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Message_Trunk_Route, False))
                m_posAllowDuplicateDirectoryLine = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Allow_Duplicate_Directory_Line, False))
                m_posDescription = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Description, False))
                m_posInstallDate = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Install_Date, False))
                m_posResourceManagerGUID = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.ResourceManagerGUID, False))
                m_posPortHASUSummaryPrefixLength = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Port_HASU_Summary_Prefix_Length, False))
                m_posPortHASUSummaryDetailPrefixLength = Me.GetColumnPosition(Parent.SchemaRef.Fn(Unique.CAIRS.Common.Schema.Switch.Fields.Port_HASU_Summary_Detail_Prefix_Length, False))

            End Sub
            ''' <summary>
            ''' These ordinals index the table's columns and are written only by SetPositionValues.
            ''' </summary>
            Private m_posGUID As Integer
            Private m_posSwitchName As Integer
            Private m_posSoftwareLoadGUID As Integer
            Private m_posManufacturer As Integer
            Private m_posSwitchType As Integer
            Private m_posUseRouting As Integer
            Private m_posDSNTrunkRoute As Integer
            Private m_posCommercialTrunkRoute As Integer
            Private m_posMessageTrunkRoute As Integer
            Private m_posAllowDuplicateDirectoryLine As Integer
            Private m_posDescription As Integer
            Private m_posInstallDate As Integer
            Private m_posResourceManagerGUID As Integer
            Private m_posPortHASUSummaryPrefixLength As Integer
            Private m_posPortHASUSummaryDetailPrefixLength As Integer
#End Region
            ''' <summary>
            ''' The zero-based position of the Switch_GUID field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Switch_GUID field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosGUID() As Integer
                Get
                    ' Fixed at construction; reading this property never re-reads the table.
                    Return m_posGUID
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the Switch_Name field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Switch_Name field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosSwitchName() As Integer
                Get
                    Return m_posSwitchName
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the SoftwareLoadGUID field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the SoftwareLoadGUID field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosSoftwareLoadGUID() As Integer
                Get
                    Return m_posSoftwareLoadGUID
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the Manufacturer field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Manufacturer field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosManufacturer() As Integer
                Get
                    Return m_posManufacturer
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the Type field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Type field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosSwitchType() As Integer
                Get
                    Return m_posSwitchType
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the UseRouting field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the UseRouting field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosUseRouting() As Integer
                Get
                    Return m_posUseRouting
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the DSNTrunkRoute field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the DSNTrunkRoute field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosDSNTrunkRoute() As Integer
                Get
                    Return m_posDSNTrunkRoute
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the CommercialTrunkRoute field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the CommercialTrunkRoute field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosCommercialTrunkRoute() As Integer
                Get
                    Return m_posCommercialTrunkRoute
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the MessageTrunkRoute field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the MessageTrunkRoute field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosMessageTrunkRoute() As Integer
                Get
                    Return m_posMessageTrunkRoute
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the AllowDuplicateDirectoryLine field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the AllowDuplicateDirectoryLine field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosAllowDuplicateDirectoryLine() As Integer
                Get
                    Return m_posAllowDuplicateDirectoryLine
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the Description field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the Description field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosDescription() As Integer
                Get
                    Return m_posDescription
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the InstallDate field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the InstallDate field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosInstallDate() As Integer
                Get
                    Return m_posInstallDate
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the ResourceManagerGUID field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the ResourceManagerGUID field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosResourceManagerGUID() As Integer
                Get
                    Return m_posResourceManagerGUID
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the PortHASUSummaryPrefixLength field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the PortHASUSummaryPrefixLength field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosPortHASUSummaryPrefixLength() As Integer
                Get
                    Return m_posPortHASUSummaryPrefixLength
                End Get
            End Property

            ''' <summary>
            ''' The zero-based position of the PortHASUSummaryDetailPrefixLength field; defined in the Switch entity.
            ''' </summary>
            ''' <value>Integer value</value>
            ''' <returns>
            ''' The zero-based position of the PortHASUSummaryDetailPrefixLength field or -1 
            ''' when the position is not defined by the DataTable.
            ''' </returns>
            <CLSCompliant(False)> Public ReadOnly Property PosPortHASUSummaryDetailPrefixLength() As Integer
                Get
                    Return m_posPortHASUSummaryDetailPrefixLength
                End Get
            End Property


#Region " Constructors / Initialization "

            Friend Sub New(ByVal p_parent As Main)
                ' The base constructor must run first, because SetPositionValues reads Parent. The
                ' positions are therefore complete before the instance is handed back.
                MyBase.New(p_parent) : SetPositionValues()
            End Sub

#End Region
        End Class

        ''' <summary>
        ''' Provides access to the Switch fields of the current SwitchRow.
        ''' </summary>
        Public Class FieldValueClass
            ''' <summary>
            ''' This constructor is Friend, so outside this assembly value objects come only through
            ''' Values and GetRowValues, which pass the helper's own position cache.
            ''' </summary>
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                ' Both references are read-only after this, so a value object stays bound to one
                ' row and one position cache for its whole life.
                m_pos = p_pos : m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Switch_GUID field.
            ''' </summary>
            ''' <value>Guid value</value>
            ''' <returns>Guid value</returns>
            ''' <remarks>This is the primary key used by the underlying database and is not desiged for user manipulation.</remarks>
            <CLSCompliant(False)> Public Property GUID() As System.Guid
                Get
                    ' There is no null check: a DBNull cell raises InvalidCastException, and the
                    ' column must hold System.Guid values.
                    Return DirectCast(m_drCurrent(m_pos.PosGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = Value
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Switch_Name field.
            ''' </summary>
            ''' <value>String value</value>
            ''' <returns>String value</returns>
            <CLSCompliant(False)> Public Property SwitchName() As String
                Get
                    ' DirectCast does not convert DBNull, so a null Switch_Name raises
                    ' InvalidCastException instead of returning an empty string the way
                    ' Description does.
                    Return DirectCast(m_drCurrent(m_pos.PosSwitchName), String)
                End Get
                Set(ByVal Value As String)
                    ' Unlike the optional text fields, an empty string is stored as an empty
                    ' string, not as DBNull.
                    m_drCurrent(m_pos.PosSwitchName) = Value
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding SoftwareLoadGUID field.
            ''' </summary>
            ''' <value>Guid value</value>
            ''' <returns>Guid value</returns>
            <CLSCompliant(False)> Public Property SoftwareLoadGUID() As System.Guid
                Get
                    ' This is a required value: a DBNull cell raises InvalidCastException.
                    Return DirectCast(m_drCurrent(m_pos.PosSoftwareLoadGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosSoftwareLoadGUID) = Value
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Manufacturer field.
            ''' </summary>
            ''' <value>SwitchManufacturer value</value>
            ''' <returns>SwitchManufacturer value</returns>
            <CLSCompliant(False)> Public Property Manufacturer() As Unique.DTO.Table.Switch.SwitchManufacturer
                Get
                    ' CByte converts any numeric cell in 0–255. It raises InvalidCastException for
                    ' DBNull and OverflowException above 255. The enum cast does not check for a
                    ' defined member, so an unknown byte passes through as an undefined
                    ' SwitchManufacturer.
                    Return CType(CByte(m_drCurrent(m_pos.PosManufacturer)), Unique.DTO.Table.Switch.SwitchManufacturer)
                End Get
                Set(ByVal Value As Unique.DTO.Table.Switch.SwitchManufacturer)
                    ' Stored as a Byte. An enum value whose number lies outside 0–255 raises
                    ' OverflowException here.
                    m_drCurrent(m_pos.PosManufacturer) = CByte(Value)
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Switch_Type field.
            ''' </summary>
            ''' <value>SwitchType value</value>
            ''' <returns>SwitchType value</returns>
            <CLSCompliant(False)> Public Property SwitchType() As Unique.DTO.Table.Switch.SwitchType
                Get
                    ' Same conversion rules as Manufacturer: DBNull and values above 255 raise
                    ' exceptions, and undefined numbers pass through.
                    Return CType(CByte(m_drCurrent(m_pos.PosSwitchType)), Unique.DTO.Table.Switch.SwitchType)
                End Get
                Set(ByVal Value As Unique.DTO.Table.Switch.SwitchType)
                    ' Stored as a Byte, with the same range limit as Manufacturer.
                    m_drCurrent(m_pos.PosSwitchType) = CByte(Value)
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding UseRouting field.
            ''' </summary>
            ''' <value>Boolean value</value>
            ''' <returns>Boolean value</returns>
            <CLSCompliant(False)> Public Property UseRouting() As Boolean
                Get
                    ' This is a required value: DBNull raises InvalidCastException, whereas
                    ' AllowDuplicateDirectoryLine treats null as False.
                    Return DirectCast(m_drCurrent(m_pos.PosUseRouting), Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent(m_pos.PosUseRouting) = Value
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding DSNTrunkRoute field.
            ''' </summary>
            ''' <value>String value</value>
            ''' <returns>String value</returns>
            <CLSCompliant(False)> Public Property DSNTrunkRoute() As String
                Get
                    ' DBNull reads as an empty string, so a null route and an empty route look the
                    ' same to callers.
                    If m_drCurrent.IsNull(m_pos.PosDSNTrunkRoute) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosDSNTrunkRoute).ToString
                End Get
                Set(ByVal Value As String)
                    ' In Visual Basic, Nothing compares equal to String.Empty, so both Nothing and
                    ' "" store DBNull. Setting "" and reading back returns "" from the null cell.
                    ' Whitespace such as " " is not empty and is stored as given.
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosDSNTrunkRoute) = Value
                    Else
                        m_drCurrent(m_pos.PosDSNTrunkRoute) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding CommercialTrunkRoute field.
            ''' </summary>
            ''' <value>String value</value>
            ''' <returns>String value</returns>
            <CLSCompliant(False)> Public Property CommercialTrunkRoute() As String
                Get
                    ' Null reads as an empty string, as for DSNTrunkRoute.
                    If m_drCurrent.IsNull(m_pos.PosCommercialTrunkRoute) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosCommercialTrunkRoute).ToString
                End Get
                Set(ByVal Value As String)
                    ' Empty text or Nothing stores DBNull, as for DSNTrunkRoute.
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosCommercialTrunkRoute) = Value
                    Else
                        m_drCurrent(m_pos.PosCommercialTrunkRoute) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding MessageTrunkRoute field.
            ''' </summary>
            ''' <value>String value</value>
            ''' <returns>String value</returns>
            <CLSCompliant(False)> Public Property MessageTrunkRoute() As String
                Get
                    ' Null reads as an empty string, as for DSNTrunkRoute.
                    If m_drCurrent.IsNull(m_pos.PosMessageTrunkRoute) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosMessageTrunkRoute).ToString
                End Get
                Set(ByVal Value As String)
                    ' Empty text or Nothing stores DBNull, as for DSNTrunkRoute.
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosMessageTrunkRoute) = Value
                    Else
                        m_drCurrent(m_pos.PosMessageTrunkRoute) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding AllowDuplicateDirectoryLine field.
            ''' </summary>
            ''' <value>Boolean value</value>
            ''' <returns>Boolean value</returns>
            <CLSCompliant(False)> Public Property AllowDuplicateDirectoryLine() As Boolean
                Get
                    ' A null cell reads as False, but the setter writes False as a real value.
                    ' Null and False are therefore indistinguishable through this property.
                    If m_drCurrent.IsNull(m_pos.PosAllowDuplicateDirectoryLine) Then Return False
                    Return DirectCast(m_drCurrent(m_pos.PosAllowDuplicateDirectoryLine), Boolean)
                End Get
                Set(ByVal Value As Boolean)
                    m_drCurrent(m_pos.PosAllowDuplicateDirectoryLine) = Value
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding Description field.
            ''' </summary>
            ''' <value>String value</value>
            ''' <returns>String value</returns>
            <CLSCompliant(False)> Public Property Description() As String
                Get
                    ' Null reads as an empty string, following the same rule as the trunk routes.
                    If m_drCurrent.IsNull(m_pos.PosDescription) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosDescription).ToString
                End Get
                Set(ByVal Value As String)
                    ' Empty text or Nothing stores DBNull, so a description can be cleared by
                    ' assigning "".
                    If Value <> String.Empty Then
                        m_drCurrent(m_pos.PosDescription) = Value
                    Else
                        m_drCurrent(m_pos.PosDescription) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding InstallDate field.
            ''' </summary>
            ''' <value>Nullable(Of Date) value</value>
            ''' <returns>Nullable(Of Date) value</returns>
            <CLSCompliant(False)> Public Property InstallDate() As Nullable(Of Date)
                Get
                    ' A null cell returns a Nullable with no value. Otherwise the cell must hold a
                    ' Date, or DirectCast raises InvalidCastException.
                    If m_drCurrent.IsNull(m_pos.PosInstallDate) Then Return Nothing
                    Return DirectCast(m_drCurrent(m_pos.PosInstallDate), Date)
                End Get
                Set(ByVal Value As Nullable(Of Date))
                    ' Nothing maps to DBNull and back, so this round trip is exact, with no
                    ' sentinel value as the text and GUID fields use.
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosInstallDate) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosInstallDate) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding ResourceManagerGUID field.
            ''' </summary>
            ''' <value>Guid value</value>
            ''' <returns>Guid value</returns>
            <CLSCompliant(False)> Public Property ResourceManagerGUID() As System.Guid
                Get
                    ' A null cell reads as Guid.Empty.
                    If m_drCurrent.IsNull(m_pos.PosResourceManagerGUID) Then Return System.Guid.Empty
                    Return DirectCast(m_drCurrent(m_pos.PosResourceManagerGUID), System.Guid)
                End Get
                Set(ByVal Value As System.Guid)
                    ' Guid.Empty is written as DBNull, so an empty GUID is never stored through
                    ' this property, and null and Empty read the same.
                    If Value = System.Guid.Empty Then
                        m_drCurrent(m_pos.PosResourceManagerGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosResourceManagerGUID) = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding PortHASUSummaryPrefixLength field.
            ''' </summary>
            ''' <value>Byte value</value>
            ''' <returns>Byte value</returns>
            <CLSCompliant(False)> Public Property PortHASUSummaryPrefixLength() As Byte
                Get
                    ' Zero means "not set": a null cell reads 0, and writing 0 stores DBNull. A
                    ' real length of 0 therefore cannot be told apart from no value.
                    If m_drCurrent.IsNull(m_pos.PosPortHASUSummaryPrefixLength) Then Return 0
                    ' DirectCast needs the cell to hold a boxed Byte exactly. A column of another
                    ' integer type, for example Int16 holding 3, raises InvalidCastException
                    ' instead of converting.
                    Return DirectCast(m_drCurrent(m_pos.PosPortHASUSummaryPrefixLength), Byte)
                End Get
                Set(ByVal Value As Byte)
                    ' For example, 4 stores 4 and 0 stores DBNull. The Byte type limits the range
                    ' to 0–255.
                    If Value = 0 Then
                        m_drCurrent(m_pos.PosPortHASUSummaryPrefixLength) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosPortHASUSummaryPrefixLength) = Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Provides the ability to get or set the value within the corresponding PortHASUSummaryDetailPrefixLength field.
            ''' </summary>
            ''' <value>Byte value</value>
            ''' <returns>Byte value</returns>
            <CLSCompliant(False)> Public Property PortHASUSummaryDetailPrefixLength() As Byte
                Get
                    ' Null reads as 0, as for PortHASUSummaryPrefixLength.
                    If m_drCurrent.IsNull(m_pos.PosPortHASUSummaryDetailPrefixLength) Then Return 0
                    ' The column must hold Byte values exactly, as for
                    ' PortHASUSummaryPrefixLength.
                    Return DirectCast(m_drCurrent(m_pos.PosPortHASUSummaryDetailPrefixLength), Byte)
                End Get
                Set(ByVal Value As Byte)
                    ' Zero stores DBNull, as for PortHASUSummaryPrefixLength.
                    If Value = 0 Then
                        m_drCurrent(m_pos.PosPortHASUSummaryDetailPrefixLength) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosPortHASUSummaryDetailPrefixLength) = Value
                    End If
                End Set
            End Property


            ''' <summary>
            ''' This is the owning helper's position cache at the time this object was created.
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
                ' The base row is updated before the value object is rebuilt, so after this setter
                ' returns, Values refers to the current row.
                MyBase.CurrentRow = Value
                ' Clearing the row also clears Values, so callers must check Values for Nothing
                ' before using it.
                If Value Is Nothing Then
                    m_values = Nothing
                Else
                    ' A new value object is created on every assignment. A reference taken from
                    ' Values earlier keeps reading and writing the row that was current then.
                    m_values = New FieldValueClass(m_pos, Value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Provides strongly typed access to the Switch fields of the current Switch_Row.
        ''' </summary>
        ''' <value>FieldValueClass value or Nothing.</value>
        ''' <returns>FieldValueClass value or Nothing.</returns>
        ''' <remarks>
        ''' <para>The Values property cannot be set.  When the current row is set to Nothing 
        ''' the value of this property will be Nothing.</para>
        ''' </remarks>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                ' Nothing until a row has been assigned, and Nothing again after the row is
                ' cleared.
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Returns a new FieldValueClass object based upon the values within a specified DataRow.
        ''' </summary>
        ''' <param name="p_drData">The data row to use as a basis for the value object.</param>
        ''' <returns>A FieldValueClass instance for the specified DataRow.</returns>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            ' This does not change CurrentRow or Values. The row is read through this helper's
            ' cached ordinals, so it must share the column order of the table the cache was built
            ' from. A Nothing row is accepted here and fails only when a property is used.
            Return New FieldValueClass(m_pos, p_drData)
        End Function

#End Region
    End Class
End Namespace

' Gives typed read and write access to rows of the set button features detailed view held in a
' DataTable. AfterTableInitialized builds one FieldPositionClass, which looks up every column
' ordinal once through the schema's field names. FieldValueClass pairs that map with one DataRow
' and converts values on each access. CurrentRow drives the Values wrapper, and GetRowValues wraps
' any other row without moving CurrentRow. Wrappers read and write the live rows and also expose
' the row and its RowState, so callers can tell added, changed and deleted rows apart.
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.Utilities

Namespace Helpers.SetDevice
    ''' <summary>
    ''' Set Button Features Detailed helper to handle manipulating and accessing the Set Button Features Detailed view.
    ''' </summary>
    Public Class SetButtonFeaturesDetailed
        Inherits TableHelperBase(Of Schema.View.SetButtonFeaturesDetailed)

        ''' <summary>
        ''' Uses the row's own table as the helper's table. A Nothing row throws, because
        ''' p_drData.Table is read before any base setup.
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
        ''' The table is set up before CurrentRow is assigned, so the row is wrapped with that
        ''' table's positions. p_drData must share the table's column order.
        ''' </summary>
        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(p_sch As Schema.View.SetButtonFeaturesDetailed, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub

        Public Sub New()
        End Sub
        ''' <summary>
        ''' Ordinal map shared by Values and by every GetRowValues wrapper. It is Nothing until
        ''' AfterTableInitialized assigns it.
        ''' </summary>
        Private m_pos As FieldPositionClass

        ''' <summary>
        ''' Builds the position map once. Wrappers created before a later call keep the earlier map.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub
        ''' <summary>
        ''' Sets the base row first and then rebuilds Values over it. Assigning Nothing clears
        ''' Values, so callers must check it for Nothing.
        ''' </summary>
        Public Overrides Property CurrentRow As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(value As DataRow)
                MyBase.CurrentRow = value

                If value Is Nothing Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Replaced on each CurrentRow change, so a reference held from before still wraps the old
        ''' row.
        ''' </summary>
        Private m_values As FieldValueClass
        Public ReadOnly Property Values As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Wraps any row at this helper's ordinals without changing CurrentRow. The row must come
        ''' from a table with the same column layout, and writes through the wrapper change that row
        ''' directly.
        ''' </summary>
        Public Function GetRowValues(p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function


        ''' <summary>
        ''' Ordinal map for the view's columns, filled once by the constructor and then only read.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits PositionBase(Of SetButtonFeaturesDetailed)

            Friend Sub New(p_parent As SetButtonFeaturesDetailed)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub
            ''' <summary>
            ''' Field names come from SchemaRef's indexer here. When Parent.Table is Nothing, no
            ''' lookup runs and every position stays at the Integer default of 0.
            ''' </summary>
            Private Sub SetPositionValues()
                If Not Parent.Table Is Nothing Then
                    m_posGUID = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.GUID))
                    m_posSetButtonFeaturesGUID = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonFeaturesGUID))
                    m_posSwitchFeatureGUID = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.SwitchFeatureGUID))
                    m_posSetButtonGUID = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID))
                    m_posFeatureName = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Feature_Name))
                    m_posManufacturerFeatureName = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name))
                    m_posSwitchFeatureText = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Switch_Feature_Text))
                    m_posSwitchType = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Switch_Type))
                    m_posCategory = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Category))
                    m_posAddFeatureCode = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Add_Feature_Code))
                    m_posDeleteFeatureCode = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.Delete_Feature_Code))
                    ' The ordinal is stored in m_posPosSwitchFeatureCodeGUID, which
                    ' PosSwitchFeatureCodeGUID returns.
                    m_posPosSwitchFeatureCodeGUID = GetColumnPosition(Parent.SchemaRef(Schema.View.SetButtonFeaturesDetailed.Fields.SwitchFeatureCodeGUID))
                End If
            End Sub

            Public ReadOnly Property PosGUID As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosSetButtonFeaturesGUID As Integer
                Get
                    Return m_posSetButtonFeaturesGUID
                End Get
            End Property
            Public ReadOnly Property PosSwitchFeatureGUID As Integer
                Get
                    Return m_posSwitchFeatureGUID
                End Get
            End Property
            Public ReadOnly Property PosSetButtonGUID As Integer
                Get
                    Return m_posSetButtonGUID
                End Get
            End Property
            Public ReadOnly Property PosFeatureName As Integer
                Get
                    Return m_posFeatureName
                End Get
            End Property
            Public ReadOnly Property PosManufacturerFeatureName As Integer
                Get
                    Return m_posManufacturerFeatureName
                End Get
            End Property
            Public ReadOnly Property PosSwitchFeatureText As Integer
                Get
                    Return m_posSwitchFeatureText
                End Get
            End Property
            Public ReadOnly Property PosSwitchType As Integer
                Get
                    Return m_posSwitchType
                End Get
            End Property
            Public ReadOnly Property PosCategory As Integer
                Get
                    Return m_posCategory
                End Get
            End Property
            Public ReadOnly Property PosAddFeatureCode As Integer
                Get
                    Return m_posAddFeatureCode
                End Get
            End Property
            Public ReadOnly Property PosDeleteFeatureCode As Integer
                Get
                    Return m_posDeleteFeatureCode
                End Get
            End Property
            Public ReadOnly Property PosSwitchFeatureCodeGUID As Integer
                Get
                    Return m_posPosSwitchFeatureCodeGUID
                End Get
            End Property

            ''' <summary>
            ''' Backing ordinals, assigned only by SetPositionValues.
            ''' </summary>
            Private m_posGUID As Integer
            Private m_posSetButtonFeaturesGUID As Integer
            Private m_posSwitchFeatureGUID As Integer
            Private m_posSetButtonGUID As Integer
            Private m_posFeatureName As Integer
            Private m_posManufacturerFeatureName As Integer
            Private m_posSwitchFeatureText As Integer
            Private m_posSwitchType As Integer
            Private m_posCategory As Integer
            Private m_posAddFeatureCode As Integer
            Private m_posDeleteFeatureCode As Integer
            Private m_posPosSwitchFeatureCodeGUID As Integer
        End Class

        ''' <summary>
        ''' Typed view over one DataRow with no copy of its values. GUID, SetButtonFeaturesGUID,
        ''' SetButtonGUID and SwitchFeatureCodeGUID have no DBNull mapping and throw on a null
        ''' column. SwitchFeatureGUID maps DBNull to Guid.Empty, and string columns map DBNull to
        ''' "".
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(p_pos As FieldPositionClass, p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

            ''' <summary>
            ''' The stored Object is converted straight to Guid, so DBNull throws rather than
            ''' reading as Guid.Empty.
            ''' </summary>
            Public Property GUID As System.Guid
                Get
                    Return m_drCurrent(m_pos.PosGUID)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = Value
                End Set
            End Property
            Public Property SetButtonFeaturesGUID As System.Guid
                Get
                    Return m_drCurrent(m_pos.PosSetButtonFeaturesGUID)
                End Get
                Set(ByVal Value As System.Guid)
                    m_drCurrent(m_pos.PosSetButtonFeaturesGUID) = Value
                End Set
            End Property
            ''' <summary>
            ''' The only Guid column here that treats DBNull and Guid.Empty as the same value in
            ''' both directions, so Guid.Empty itself can never be stored.
            ''' </summary>
            Public Property SwitchFeatureGUID As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSwitchFeatureGUID) Then
                        Return Guid.Empty
                    Else
                        Return CType(m_drCurrent(m_pos.PosSwitchFeatureGUID), Guid)
                    End If
                End Get
                Set(value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSwitchFeatureGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSwitchFeatureGUID) = value
                    End If
                End Set
            End Property
            Public Property SetButtonGUID As System.Guid
                Get
                    Return m_drCurrent(m_pos.PosSetButtonGUID)
                End Get
                Set(value As Guid)
                    m_drCurrent(m_pos.PosSetButtonGUID) = value
                End Set
            End Property
            ''' <summary>
            ''' DBNull reads as "", and setting "" or Nothing stores DBNull, because VB's &lt;&gt;
            ''' treats Nothing as equal to "".
            ''' </summary>
            Public Property FeatureName As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosFeatureName) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosFeatureName).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosFeatureName) = value
                    Else
                        m_drCurrent(m_pos.PosFeatureName) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property ManufacturerFeatureName As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosManufacturerFeatureName) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosManufacturerFeatureName).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosManufacturerFeatureName) = value
                    Else
                        m_drCurrent(m_pos.PosManufacturerFeatureName) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property SwitchFeatureText As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSwitchFeatureText) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosSwitchFeatureText).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSwitchFeatureText) = value
                    Else
                        m_drCurrent(m_pos.PosSwitchFeatureText) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' CByte converts the stored number and the result is cast to SwitchType without
            ''' checking that a matching member exists. DBNull, or a value above 255, throws.
            ''' Setting writes the enum's byte value back.
            ''' </summary>
            Public Property SwitchType As DTO.Table.Switch.SwitchType
                Get
                    Return CType(CByte(m_drCurrent(m_pos.PosSwitchType)), DTO.Table.Switch.SwitchType)
                End Get
                Set(value As DTO.Table.Switch.SwitchType)
                    m_drCurrent(m_pos.PosSwitchType) = CByte(value)
                End Set
            End Property
            ''' <summary>
            ''' Same byte conversion as SwitchType, applied to FeatureCategory.
            ''' </summary>
            Public Property Category As DTO.Table.SwitchFeatureCode.FeatureCategory
                Get
                    Return CType(CByte(m_drCurrent(m_pos.PosCategory)), DTO.Table.SwitchFeatureCode.FeatureCategory)
                End Get
                Set(value As DTO.Table.SwitchFeatureCode.FeatureCategory)
                    m_drCurrent(m_pos.PosCategory) = CByte(value)
                End Set
            End Property
            Public Property AddFeatureCode As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosAddFeatureCode) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosAddFeatureCode).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosAddFeatureCode) = value
                    Else
                        m_drCurrent(m_pos.PosAddFeatureCode) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property DeleteFeatureCode As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosDeleteFeatureCode) Then
                        Return String.Empty
                    Else
                        Return m_drCurrent(m_pos.PosDeleteFeatureCode).ToString
                    End If
                End Get
                Set(value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosDeleteFeatureCode) = value
                    Else
                        m_drCurrent(m_pos.PosDeleteFeatureCode) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' CType on DBNull throws, so this column must never be null when read.
            ''' </summary>
            Public Property SwitchFeatureCodeGUID As Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosSwitchFeatureCodeGUID), Guid)
                End Get
                Set(value As Guid)
                    m_drCurrent(m_pos.PosSwitchFeatureCodeGUID) = value
                End Set
            End Property
            ''' <summary>
            ''' Lets callers tell Added, Modified and Deleted rows apart. There is no IsDeleted
            ''' here, so a deleted row is found by comparing with DataRowState.Deleted before other
            ''' properties are read.
            ''' </summary>
            Public ReadOnly Property RowState() As System.Data.DataRowState
                Get
                    Return m_drCurrent.RowState
                End Get
            End Property
            ''' <summary>
            ''' The same DataRow this wrapper reads and writes, not a copy, so changes made through
            ''' it show through the properties too.
            ''' </summary>
            Public ReadOnly Property Row() As System.Data.DataRow
                Get
                    Return m_drCurrent
                End Get
            End Property

            ''' <summary>
            ''' Both are set once in the constructor and never reassigned, binding the wrapper to
            ''' one row for its lifetime.
            ''' </summary>
            Private m_pos As FieldPositionClass
            Private m_drCurrent As DataRow

        End Class


    End Class

End Namespace

' Bundles what is needed to load one display item: the item itself, a load option fixed at
' construction, a field list, a profile GUID and a schema object created with it. The two Include
' properties turn the load option into yes/no answers for whether code-defined and user-defined
' displays take part. DisplayTable reads and writes straight through to the schema's table, so the
' class keeps no table of its own.
Namespace CAIRSCore

    Public Class DisplayProperties
        Private m_fieldList As List(Of Utilities.DBField)

        Private m_displayItem As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase

        Private m_profileGuid As System.Guid

        ''' <summary>
        ''' Values are numbered explicitly. Only CodeOnly and Both turn on IncludeCodeDisplay below,
        ''' and only CodeOnly and AdminCustomOnly turn off IncludeUserDisplay.
        ''' </summary>
        Public Enum DisplayLoadOption
            Both = 0
            CodeOnly = 1
            CustomOnly = 2
            AdminCustomOnly = 3 'always load but need to check permissions to 
            CacheThenLoad = 4
            LoadOnly = 5
            CacheOnly = 6
        End Enum

        Private m_loadOption As DisplayLoadOption

        Private m_displaySchema As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData

        ''' <summary>
        ''' The load option can only be set here. The schema and an empty field list are created per
        ''' instance, and FieldList has a private setter, so neither FieldList nor DisplaySchema is
        ''' Nothing after construction.
        ''' </summary>
        Public Sub New(p_displayItem As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase, p_loadOption As DisplayLoadOption)

            m_displayItem = p_displayItem
            m_loadOption = p_loadOption
            m_displaySchema = New Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData
            Me.FieldList = New List(Of Utilities.DBField)
        End Sub

        Public Property FieldList() As List(Of Utilities.DBField)
            Get
                Return m_fieldList
            End Get
            Private Set(ByVal value As List(Of Utilities.DBField))
                m_fieldList = value
            End Set
        End Property

        Public ReadOnly Property DisplayItem() As Unique.CAIRS.Common.Display.Interfaces.DisplayItemBase
            Get
                Return m_displayItem
            End Get
        End Property

        ''' <summary>
        ''' The constructor does not set this, so it keeps its default value until a caller assigns
        ''' it.
        ''' </summary>
        Public Property ProfileGuid() As System.Guid
            Get
                Return m_profileGuid
            End Get
            Set(ByVal value As System.Guid)
                m_profileGuid = value
            End Set
        End Property

        Public ReadOnly Property LoadOption() As DisplayLoadOption
            Get
                Return m_loadOption
            End Get
        End Property

        ''' <summary>
        ''' For example, Both gives True here and in IncludeUserDisplay, while CustomOnly gives
        ''' False here but True there.
        ''' </summary>
        Public ReadOnly Property IncludeCodeDisplay As Boolean
            Get
                Select Case LoadOption
                    Case DisplayLoadOption.CodeOnly, DisplayLoadOption.Both
                        Return True
                    Case Else
                        Return False
                End Select
            End Get
        End Property

        ''' <summary>
        ''' Every option other than CodeOnly and AdminCustomOnly counts, including CacheThenLoad,
        ''' LoadOnly and CacheOnly. AdminCustomOnly therefore yields False for both Include
        ''' properties.
        ''' </summary>
        Public ReadOnly Property IncludeUserDisplay As Boolean
            Get
                Select Case LoadOption
                    Case DisplayLoadOption.CodeOnly, DisplayLoadOption.AdminCustomOnly
                        Return False
                    Case Else
                        Return True
                End Select
            End Get
        End Property

        Public ReadOnly Property DisplaySchema() As Unique.CAIRS.Common.Display.Defaults.DisplaySchemaData
            Get
                Return m_displaySchema
            End Get
        End Property

        ''' <summary>
        ''' Passes straight through to DisplaySchema.DisplayTable, so setting it here or on the
        ''' schema changes the same value.
        ''' </summary>
        Public Property DisplayTable As DataTable
            Get
                Return DisplaySchema.DisplayTable
            End Get
            Set(value As DataTable)
                DisplaySchema.DisplayTable = value
            End Set
        End Property

    End Class
End Namespace

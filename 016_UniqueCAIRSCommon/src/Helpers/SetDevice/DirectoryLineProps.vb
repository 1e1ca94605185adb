' Gives typed, column-ordinal access to a DataTable whose layout comes from the
' DirectoryLineProperties schema. DirectoryLineProps is the table helper, and its
' AfterTableInitialized override builds one FieldPositionClass that looks up each schema field's
' column ordinal once. Every FieldValueClass it hands out pairs that shared position object with a
' single DataRow. Setting CurrentRow rebuilds the Values wrapper, while GetRowValues and
' GetAllRowValues wrap any row without moving CurrentRow. Reads and writes go straight to the
' DataRow, turning DBNull into Guid.Empty, String.Empty or an empty Nullable(Of Byte) and back.
' The position object must exist before any wrapper is created, so AfterTableInitialized has to
' run before CurrentRow is set or rows are wrapped.
Imports System.Data
Imports Unique.CoreBase

Namespace Helpers.SetDevice
    ''' <summary>
    ''' Directory Line Properties Class
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class DirectoryLineProps
        Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.DirectoryLineProperties)
        ''' <summary>
        ''' Shared column-ordinal cache for this helper's table. It is created in
        ''' AfterTableInitialized and passed by reference into every FieldValueClass. Replacing it
        ''' there does not update wrappers already handed out, which keep the instance they were
        ''' built with.
        ''' </summary>
        Private m_pos As FieldPositionClass
        ''' <summary>
        ''' Typed wrapper over CurrentRow, exposed through Values. Only the CurrentRow setter
        ''' assigns it, so it is Nothing until a row is selected and becomes Nothing again when
        ''' CurrentRow is set to Nothing.
        ''' </summary>
        Private m_values As FieldValueClass

#Region "Constructors"

        ''' <summary>
        ''' Initializes a new instance of the <see cref="DirectoryLineProps">DirectoryLineProps</see> class.
        ''' </summary>
        ''' <param name="p_drData"></param>
        ''' <remarks></remarks>
        Public Sub New(ByVal p_drData As DataRow)
            ' Uses the row's own Table as the helper's table, so a row created with NewRow but not
            ' yet added still works. The argument expression dereferences p_drData, so passing
            ' Nothing raises NullReferenceException before any base constructor runs.
            Me.New(p_drData, p_drData.Table)
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the <see cref="DirectoryLineProps">DirectoryLineProps</see> class using a DataTable
        ''' </summary>
        ''' <param name="p_dtData">The p_dt data.</param>
        ''' <remarks>This constructor should be used when there is a need to work with all rows.</remarks>
        Public Sub New(ByVal p_dtData As DataTable)
            ' No row is selected here, so Values stays Nothing until CurrentRow is assigned. In
            ' the meantime GetRowValues or GetAllRowValues give typed access to individual rows.
            MyBase.New(p_dtData)
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the <see cref="DirectoryLineProps">DirectoryLineProps</see> class using a DataSet.
        ''' Will connect to the first table in the DataSet. 
        ''' </summary>
        ''' <param name="p_ds">A <see cref="DataSet">DataSet</see> to be used by the helper</param>
        ''' <remarks>The constructor will connect to the first table in the DataSet. If the 
        ''' <see cref="DataTable.TableName">TableName</see> of the <b>Databable</b> matches the 
        ''' <see cref="IClsDataDefinition.TableName">TableName</see> of the Schema it will
        ''' be used by the Constrcutor, otherwise it will be ignored.</remarks>
        Public Sub New(ByVal p_ds As DataSet)
            ' The base constructor decides which table of the DataSet is used. As with the
            ' DataTable overload, no current row is chosen, so Values starts out as Nothing.
            MyBase.New(p_ds)
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the <see cref="DirectoryLineProps">DirectoryLineProps</see> class using specified DataRow
        ''' </summary>
        ''' <param name="p_drData">The p_dr data.</param>
        ''' <param name="p_dtData">The p_dt data.</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            ' Chaining to the DataTable constructor first ties the helper to its table before the
            ' row is assigned, so the overridden CurrentRow setter can then build Values from the
            ' position cache.
            Me.New(p_dtData)
            ' Goes through the overridden setter, which is what creates m_values. Nothing checks
            ' that p_drData belongs to p_dtData, so the caller must pass a row with the same
            ' column layout, because ordinals are taken from the helper's table.
            CurrentRow = p_drData
        End Sub
        ''' <summary>
        ''' Initializes a new instance of the <see cref="DirectoryLineProps">DirectoryLineProps</see> class using a typed DataTable and assign the schema.
        ''' </summary>
        ''' <param name="p_sch">A <see cref="Schema.SchemaBase">SchemaBase</see> to be used by the helper</param>
        ''' <param name="p_dtData">A DataTable derived from the <see cref="DataTable">DataTable</see> class</param>
        ''' <remarks></remarks>
        Public Sub New(ByVal p_sch As Schema.DirectoryLineProperties, ByVal p_dtData As DataTable)
            ' The caller supplies the schema instance used for field lookups. Apart from that this
            ' behaves like the DataTable overload, with no current row selected.
            MyBase.New(p_sch, p_dtData)
        End Sub

        ''' <summary>
        ''' Initializes a new instance of the <see cref="DirectoryLineProps">DirectoryLineProps</see> class.
        ''' </summary>
        ''' <remarks></remarks>
        Public Sub New()
            ' No table is passed in, so Values stays Nothing. If a FieldPositionClass is built
            ' while Table is still Nothing, SetPositionValues leaves every ordinal at 0.
            MyBase.New()
        End Sub

#End Region

#Region "Implementation"

        ''' <summary>
        ''' Overload to create a nested Position class
        ''' </summary>
        ''' <remarks></remarks>
        Protected Overrides Sub AfterTableInitialized()
            ' Rebuilds the ordinal cache from the current table. CurrentRow, GetRowValues and
            ' GetAllRowValues all pass m_pos into FieldValueClass without checking it. This
            ' override must therefore have run before any of them, or the wrappers hold Nothing
            ' and their first property access throws NullReferenceException.
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Overridden so that every change of the current row also refreshes the typed Values
        ''' wrapper. The getter simply returns the base value.
        ''' </summary>
        Public Overrides Property CurrentRow() As System.Data.DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As System.Data.DataRow)
                ' The base row is updated before the wrapper is rebuilt, so after the setter
                ' returns, MyBase.CurrentRow and Values refer to the same DataRow.
                MyBase.CurrentRow = value
                ' Deselecting the row also clears Values, so code that reads Values afterwards
                ' gets Nothing rather than a wrapper that still edits the old row.
                If value Is Nothing Then
                    m_values = Nothing
                Else
                    ' A new wrapper is built on every assignment, even when the same row is
                    ' assigned again. References obtained earlier from Values keep pointing at the
                    ' row they were created for.
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property
        ''' <summary>
        ''' Typed view of CurrentRow. It returns Nothing when no row is selected, so callers must
        ''' test for Nothing before reading any field through it.
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property
        ''' <summary>
        ''' Wraps any row with the shared ordinal cache without touching CurrentRow or Values. The
        ''' row is not checked for Nothing or for membership in Table, and writes through the result
        ''' go straight into p_drData.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        ''' <summary>
        ''' Returns one wrapper per row of Table, in the order of Table.Rows. An empty table yields
        ''' an empty list, not Nothing.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim lRetVal As New List(Of FieldValueClass)
            ' Rows marked Deleted but not yet accepted are still in Table.Rows and get wrappers
            ' too. Reading a field through such a wrapper makes ADO.NET raise
            ' DeletedRowInaccessibleException.
            For Each drMyRow As DataRow In Me.Table.Rows
                ' Each iteration creates a separate wrapper, but every wrapper in the list shares
                ' the same m_pos instance.
                lRetVal.Add(GetRowValues(drMyRow))
            Next
            Return lRetVal
        End Function

#End Region

#Region "Classes"

        Partial Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of DirectoryLineProps)
            ''' <summary>
            ''' Zero-based column ordinals in the parent's table, one per schema field. Integer
            ''' defaults leave each at 0 until SetPositionValues assigns it, and FieldValueClass
            ''' reads them through the Pos properties on every get and set.
            ''' </summary>
            Private m_posAST As Integer
            Private m_posCICMUser As Integer
            Private m_posCORNameGUID As Integer
            Private m_posCOSNameGUID As Integer
            Private m_posCXGRP As Integer
            Private m_posClassOfRestrictionDataGUID As Integer
            Private m_posClassOfRestrictionGUID As Integer
            Private m_posClassOfRestrictionVoiceGUID As Integer
            Private m_posClassOfServiceDataGUID As Integer
            Private m_posClassOfServiceGUID As Integer
            Private m_posClassOfServiceVoiceGUID As Integer
            Private m_posCustomerGroup As Integer
            Private m_posCustomerSubGroup As Integer
            Private m_posDES As Integer
            Private m_posDataLineClassCodeGUID As Integer
            Private m_posEnterprise As Integer
            Private m_posFDN As Integer
            Private m_posFeaturePackageGUID As Integer
            Private m_posGUID As Integer
            Private m_posHunt As Integer
            Private m_posIAPG As Integer
            Private m_posILNATT As Integer
            Private m_posKeyDialToneFeature As Integer
            Private m_posLHK As Integer
            Private m_posLNRS As Integer
            Private m_posLPK As Integer
            Private m_posLineClassCodeGUID As Integer
            Private m_posPassword As Integer
            Private m_posPortGUID As Integer
            Private m_posProfile As Integer
            Private m_posRAX As Integer
            Private m_posRCO As Integer
            Private m_posRingType As Integer
            Private m_posSIPClientType As Integer
            Private m_posSIPDN As Integer
            Private m_posSIPEPName As Integer
            Private m_posSIPGroupDN As Integer
            Private m_posSIPGroupType As Integer
            Private m_posSIPLocation As Integer
            Private m_posSIPPackage As Integer
            Private m_posSIPSubDomain As Integer
            Private m_posSIPTimeZone As Integer
            Private m_posSIPURI As Integer
            Private m_posSIPVMGName As Integer
            Private m_posSwitchGUID As Integer
            Private m_posSwitchHuntGroup As Integer
            Private m_posSwitchSpeedDialGroup1GUID As Integer
            Private m_posSwitchSpeedDialGroup2GUID As Integer
            Private m_posZone As Integer

#Region "Constructor"
            ''' <summary>
            ''' Friend, so only code in this assembly can create the cache; in this file that
            ''' happens only in AfterTableInitialized. Ordinals are resolved once, here. Columns
            ''' added, removed or reordered later are not reflected until a new instance is built.
            ''' </summary>
            Friend Sub New(ByVal p_parent As DirectoryLineProps)
                ' The parent must reach the base first, because SetPositionValues reads
                ' Parent.Table and Parent.SchemaRef through the inherited Parent property.
                MyBase.New(p_parent)
                ' Resolving the ordinals inside the constructor means an instance never exists
                ' with half-filled positions, except for the no-table case handled at the top of
                ' SetPositionValues.
                SetPositionValues()
            End Sub
#End Region

            ''' <summary>
            ''' For each field, the schema's Fn result for that field is passed to the inherited
            ''' GetColumnPosition, and the returned integer is cached. The lookups are independent,
            ''' so their order here does not matter. Adding a column means adding a field, a line
            ''' here, a Pos property and a FieldValueClass accessor.
            ''' </summary>
            Private Sub SetPositionValues()
                ' With no table there is nothing to look up, so every ordinal keeps its default of
                ' 0. Every FieldValueClass accessor would then address the first column of
                ' whatever row it wraps.
                If Me.Parent.Table Is Nothing Then Return
                ' GUID is resolved like every other field here; the difference in null handling
                ' lies only in FieldValueClass.GUID.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.GUID, False))
                m_posSwitchGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SwitchGUID, False))
                m_posPortGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.PortGUID, False))
                m_posClassOfServiceGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID, False))
                m_posClassOfServiceDataGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ClassOfServiceDataGUID, False))
                m_posClassOfServiceVoiceGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ClassOfServiceVoiceGUID, False))
                m_posClassOfRestrictionGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID, False))
                m_posClassOfRestrictionDataGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionDataGUID, False))
                m_posClassOfRestrictionVoiceGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionVoiceGUID, False))
                ' The schema enum name, such as Customer_Group or Ring_Type, determines which
                ' column is found. The position field and property names drop the underscores but
                ' have no part in the lookup.
                m_posCustomerGroup = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Customer_Group, False))
                m_posCustomerSubGroup = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Customer_SubGroup, False))
                m_posCXGRP = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.CXGRP, False))
                m_posRAX = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.RAX, False))
                m_posRingType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Ring_Type, False))
                m_posPassword = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Password, False))
                m_posProfile = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Profile, False))
                m_posFeaturePackageGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.FeaturePackageGUID, False))
                m_posILNATT = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.ILNATT, False))
                m_posZone = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Zone, False))
                m_posKeyDialToneFeature = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Key_Dial_Tone_Feature, False))
                m_posCOSNameGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.COSNameGUID, False))
                m_posCORNameGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.CORNameGUID, False))
                m_posHunt = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Hunt, False))
                ' The SIP fields are looked up one by one like the rest. None shares an ordinal
                ' with another, so each SIP accessor targets its own column.
                m_posSIPClientType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Client_Type, False))
                m_posSIPEPName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_EP_Name, False))
                m_posSIPVMGName = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_VMG_Name, False))
                m_posSIPDN = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_DN, False))
                m_posSIPTimeZone = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Time_Zone, False))
                m_posSIPLocation = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Location, False))
                m_posSIPPackage = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Package, False))
                m_posSIPURI = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_URI, False))
                m_posSIPSubDomain = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Sub_Domain, False))
                m_posSIPGroupDN = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Group_DN, False))
                m_posSIPGroupType = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SIP_Group_Type, False))
                m_posCICMUser = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.CICM_User, False))
                m_posEnterprise = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Enterprise, False))
                ' LineClassCodeGUID and DataLineClassCodeGUID are separate schema fields with
                ' separate ordinals, even though they sit next to each other.
                m_posLineClassCodeGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.LineClassCodeGUID, False))
                m_posDataLineClassCodeGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.DataLineClassCodeGUID, False))
                m_posSwitchSpeedDialGroup1GUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SwitchSpeedDialGroup1GUID, False))
                m_posSwitchSpeedDialGroup2GUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.SwitchSpeedDialGroup2GUID, False))
                m_posSwitchHuntGroup = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.Switch_Hunt_Group, False))
                m_posLHK = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.LHK, False))
                m_posFDN = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.FDN, False))
                m_posDES = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.DES, False))
                m_posLNRS = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.LNRS, False))
                m_posLPK = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.LPK, False))
                ' RCO and IAPG are looked up the same way as the text and Guid columns. Only their
                ' FieldValueClass accessors differ, reading and writing them as Nullable(Of Byte).
                m_posRCO = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.RCO, False))
                m_posAST = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.AST, False))
                m_posIAPG = GetColumnPosition(Parent.SchemaRef.Fn(Schema.DirectoryLineProperties.Fields.IAPG, False))
            End Sub

#Region "Properties"
            ''' <summary>
            ''' The Pos properties expose the cached ordinals read-only. FieldValueClass calls the
            ''' matching one on every read and write instead of copying the numbers.
            ''' </summary>
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property
            Public ReadOnly Property PosSwitchGUID() As Integer
                Get
                    Return m_posSwitchGUID
                End Get
            End Property
            Public ReadOnly Property PosPortGUID() As Integer
                Get
                    Return m_posPortGUID
                End Get
            End Property
            Public ReadOnly Property PosClassOfServiceGUID() As Integer
                Get
                    Return m_posClassOfServiceGUID
                End Get
            End Property
            Public ReadOnly Property PosClassOfServiceDataGUID() As Integer
                Get
                    Return m_posClassOfServiceDataGUID
                End Get
            End Property
            Public ReadOnly Property PosClassOfServiceVoiceGUID() As Integer
                Get
                    Return m_posClassOfServiceVoiceGUID
                End Get
            End Property
            Public ReadOnly Property PosClassOfRestrictionGUID() As Integer
                Get
                    Return m_posClassOfRestrictionGUID
                End Get
            End Property
            Public ReadOnly Property PosClassOfRestrictionDataGUID() As Integer
                Get
                    Return m_posClassOfRestrictionDataGUID
                End Get
            End Property
            Public ReadOnly Property PosClassOfRestrictionVoiceGUID() As Integer
                Get
                    Return m_posClassOfRestrictionVoiceGUID
                End Get
            End Property
            Public ReadOnly Property PosCustomerGroup() As Integer
                Get
                    Return m_posCustomerGroup
                End Get
            End Property
            Public ReadOnly Property PosCustomerSubGroup() As Integer
                Get
                    Return m_posCustomerSubGroup
                End Get
            End Property
            Public ReadOnly Property PosCXGRP() As Integer
                Get
                    Return m_posCXGRP
                End Get
            End Property
            Public ReadOnly Property PosRAX() As Integer
                Get
                    Return m_posRAX
                End Get
            End Property
            Public ReadOnly Property PosRingType() As Integer
                Get
                    Return m_posRingType
                End Get
            End Property
            ''' <summary>
            ''' Ordinal for the Password column. Like every other position, it is 0 when the helper
            ''' had no table at lookup time.
            ''' </summary>
            Public ReadOnly Property PosPassword() As Integer
                Get
                    Return m_posPassword
                End Get
            End Property
            Public ReadOnly Property PosProfile() As Integer
                Get
                    Return m_posProfile
                End Get
            End Property
            Public ReadOnly Property PosFeaturePackageGUID() As Integer
                Get
                    Return m_posFeaturePackageGUID
                End Get
            End Property
            Public ReadOnly Property PosILNATT() As Integer
                Get
                    Return m_posILNATT
                End Get
            End Property
            Public ReadOnly Property PosZone() As Integer
                Get
                    Return m_posZone
                End Get
            End Property
            Public ReadOnly Property PosKeyDialToneFeature() As Integer
                Get
                    Return m_posKeyDialToneFeature
                End Get
            End Property
            Public ReadOnly Property PosCOSNameGUID() As Integer
                Get
                    Return m_posCOSNameGUID
                End Get
            End Property
            Public ReadOnly Property PosCORNameGUID() As Integer
                Get
                    Return m_posCORNameGUID
                End Get
            End Property
            Public ReadOnly Property PosHunt() As Integer
                Get
                    Return m_posHunt
                End Get
            End Property
            Public ReadOnly Property PosSIPClientType() As Integer
                Get
                    Return m_posSIPClientType
                End Get
            End Property
            Public ReadOnly Property PosSIPEPName() As Integer
                Get
                    Return m_posSIPEPName
                End Get
            End Property
            Public ReadOnly Property PosSIPVMGName() As Integer
                Get
                    Return m_posSIPVMGName
                End Get
            End Property
            Public ReadOnly Property PosSIPDN() As Integer
                Get
                    Return m_posSIPDN
                End Get
            End Property
            Public ReadOnly Property PosSIPTimeZone() As Integer
                Get
                    Return m_posSIPTimeZone
                End Get
            End Property
            Public ReadOnly Property PosSIPLocation() As Integer
                Get
                    Return m_posSIPLocation
                End Get
            End Property
            Public ReadOnly Property PosSIPPackage() As Integer
                Get
                    Return m_posSIPPackage
                End Get
            End Property
            Public ReadOnly Property PosSIPURI() As Integer
                Get
                    Return m_posSIPURI
                End Get
            End Property
            Public ReadOnly Property PosSIPSubDomain() As Integer
                Get
                    Return m_posSIPSubDomain
                End Get
            End Property
            Public ReadOnly Property PosSIPGroupDN() As Integer
                Get
                    Return m_posSIPGroupDN
                End Get
            End Property
            Public ReadOnly Property PosSIPGroupType() As Integer
                Get
                    Return m_posSIPGroupType
                End Get
            End Property
            Public ReadOnly Property PosCICMUser() As Integer
                Get
                    Return m_posCICMUser
                End Get
            End Property
            Public ReadOnly Property PosEnterprise() As Integer
                Get
                    Return m_posEnterprise
                End Get
            End Property
            Public ReadOnly Property PosLineClassCodeGUID() As Integer
                Get
                    Return m_posLineClassCodeGUID
                End Get
            End Property
            Public ReadOnly Property PosDataLineClassCodeGUID() As Integer
                Get
                    Return m_posDataLineClassCodeGUID
                End Get
            End Property
            Public ReadOnly Property PosSwitchSpeedDialGroup1GUID() As Integer
                Get
                    Return m_posSwitchSpeedDialGroup1GUID
                End Get
            End Property
            Public ReadOnly Property PosSwitchSpeedDialGroup2GUID() As Integer
                Get
                    Return m_posSwitchSpeedDialGroup2GUID
                End Get
            End Property
            Public ReadOnly Property PosSwitchHuntGroup() As Integer
                Get
                    Return m_posSwitchHuntGroup
                End Get
            End Property
            Public ReadOnly Property PosLHK() As Integer
                Get
                    Return m_posLHK
                End Get
            End Property
            Public ReadOnly Property PosFDN() As Integer
                Get
                    Return m_posFDN
                End Get
            End Property
            Public ReadOnly Property PosDES() As Integer
                Get
                    Return m_posDES
                End Get
            End Property
            Public ReadOnly Property PosLNRS() As Integer
                Get
                    Return m_posLNRS
                End Get
            End Property
            Public ReadOnly Property PosLPK() As Integer
                Get
                    Return m_posLPK
                End Get
            End Property
            ''' <summary>
            ''' Serves the Nullable(Of Byte) RCO accessor; PosIAPG below serves the other byte-typed
            ''' field.
            ''' </summary>
            Public ReadOnly Property PosRCO() As Integer
                Get
                    Return m_posRCO
                End Get
            End Property
            Public ReadOnly Property PosAST() As Integer
                Get
                    Return m_posAST
                End Get
            End Property
            Public ReadOnly Property PosIAPG() As Integer
                Get
                    Return m_posIAPG
                End Get
            End Property
#End Region
        End Class

        Partial Public Class FieldValueClass
            ''' <summary>
            ''' Row this wrapper reads and writes, fixed at construction. Pointing the helper's
            ''' CurrentRow elsewhere creates a new wrapper rather than retargeting this one.
            ''' </summary>
            Private m_drCurrent As DataRow
            ''' <summary>
            ''' Shared ordinal cache taken from the helper. The wrapper never copies ordinals, so it
            ''' always uses the values this instance received when SetPositionValues ran.
            ''' </summary>
            Private m_pos As FieldPositionClass
#Region "Constructors"
            ''' <summary>
            ''' Friend, so within this assembly, which here means the helper's CurrentRow setter and
            ''' GetRowValues. Neither argument is checked; a Nothing row or cache surfaces as
            ''' NullReferenceException on the first property access.
            ''' </summary>
            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub
#End Region

#Region "Properties"
            ''' <summary>
            ''' GUID is the one Guid column with no DBNull mapping. A null cell makes DirectCast
            ''' throw InvalidCastException, and the setter stores Guid.Empty as an actual value
            ''' rather than as DBNull.
            ''' </summary>
            Public Property GUID() As System.Guid
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosGUID), System.Guid)
                End Get
                Set(ByVal value As System.Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property
            ''' <summary>
            ''' Nullable Guid column exposed as a plain Guid: DBNull reads as Guid.Empty, and
            ''' Guid.Empty writes as DBNull. For example, setting Guid.Empty stores DBNull and the
            ''' next read returns Guid.Empty, so a caller cannot tell an unset reference from an
            ''' empty one.
            ''' </summary>
            Public Property SwitchGUID() As System.Guid
                Get
                    ' IsNull is tested first because DirectCast of DBNull.Value to Guid would
                    ' throw InvalidCastException.
                    If m_drCurrent.IsNull(m_pos.PosSwitchGUID) Then
                        Return Guid.Empty
                    Else
                        ' DirectCast requires the cell to hold a boxed System.Guid. A column of
                        ' another type, such as String, throws InvalidCastException instead of
                        ' being converted.
                        Return DirectCast(m_drCurrent(m_pos.PosSwitchGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    ' Guid.Empty acts as "no reference," so this property never writes it into the
                    ' column as a value.
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSwitchGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSwitchGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Same Empty-to-DBNull mapping as SwitchGUID, applied to the PortGUID ordinal.
            ''' </summary>
            Public Property PortGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosPortGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosPortGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosPortGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosPortGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' ClassOfServiceGUID and its Data and Voice variants below are three separate columns
            ''' with separate ordinals, so setting one leaves the others unchanged.
            ''' </summary>
            Public Property ClassOfServiceGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosClassOfServiceGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosClassOfServiceGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosClassOfServiceGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosClassOfServiceGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Data variant of the class-of-service reference. A null cell reads as Guid.Empty,
            ''' independent of what ClassOfServiceGUID holds.
            ''' </summary>
            Public Property ClassOfServiceDataGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosClassOfServiceDataGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosClassOfServiceDataGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosClassOfServiceDataGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosClassOfServiceDataGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Voice variant, again on its own column with the same Guid.Empty and DBNull round
            ''' trip.
            ''' </summary>
            Public Property ClassOfServiceVoiceGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosClassOfServiceVoiceGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosClassOfServiceVoiceGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosClassOfServiceVoiceGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosClassOfServiceVoiceGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' The three ClassOfRestriction properties mirror the ClassOfService trio, each
            ''' converting between Guid.Empty and DBNull on its own column.
            ''' </summary>
            Public Property ClassOfRestrictionGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosClassOfRestrictionGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosClassOfRestrictionGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosClassOfRestrictionGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosClassOfRestrictionGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Data variant of the restriction reference. Writing Guid.Empty clears only this cell.
            ''' </summary>
            Public Property ClassOfRestrictionDataGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosClassOfRestrictionDataGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosClassOfRestrictionDataGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosClassOfRestrictionDataGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosClassOfRestrictionDataGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Voice variant of the restriction reference, with the same null handling as its two
            ''' siblings.
            ''' </summary>
            Public Property ClassOfRestrictionVoiceGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosClassOfRestrictionVoiceGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosClassOfRestrictionVoiceGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosClassOfRestrictionVoiceGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosClassOfRestrictionVoiceGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Nullable text column exposed as a non-null String: DBNull reads as String.Empty. The
            ''' cell is read through ToString, so a non-string column type comes back as its text
            ''' form.
            ''' </summary>
            Public Property CustomerGroup() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosCustomerGroup) Then
                        Return String.Empty
                    Else
                        ' The conversion to text is done by ToString, and the DirectCast only
                        ' states the String type of its result.
                        Return DirectCast(m_drCurrent(m_pos.PosCustomerGroup).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    ' VB string comparison treats Nothing as equal to String.Empty, so both
                    ' Nothing and "" store DBNull. For example, setting "" stores DBNull and
                    ' reading returns "", while setting " " stores the single space untrimmed.
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosCustomerGroup) = value
                    Else
                        m_drCurrent(m_pos.PosCustomerGroup) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Same String.Empty and DBNull mapping as CustomerGroup, on a column of its own.
            ''' </summary>
            Public Property CustomerSubGroup() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosCustomerSubGroup) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCustomerSubGroup).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosCustomerSubGroup) = value
                    Else
                        m_drCurrent(m_pos.PosCustomerSubGroup) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column handled with the shared pattern: null reads as String.Empty, and
            ''' String.Empty or Nothing writes DBNull.
            ''' </summary>
            Public Property CXGRP() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosCXGRP) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCXGRP).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosCXGRP) = value
                    Else
                        ' If the column has AllowDBNull set to False, this branch raises
                        ' NoNullAllowedException from ADO.NET, because an empty value becomes
                        ' DBNull instead of being stored as text.
                        m_drCurrent(m_pos.PosCXGRP) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' If the column's MaxLength is set, ADO.NET rejects a longer string with
            ''' ArgumentException when it is assigned below; nothing here trims the value first.
            ''' </summary>
            Public Property RAX() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosRAX) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosRAX).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosRAX) = value
                    Else
                        m_drCurrent(m_pos.PosRAX) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' The getter never returns Nothing: the null case yields String.Empty and the other
            ''' case yields the ToString result.
            ''' </summary>
            Public Property RingType As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosRingType) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosRingType).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosRingType) = value
                    Else
                        m_drCurrent(m_pos.PosRingType) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Handled exactly like the other text fields. An empty or Nothing value clears the
            ''' cell to DBNull, and a null cell reads back as String.Empty.
            ''' </summary>
            Public Property Password() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosPassword) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosPassword).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosPassword) = value
                    Else
                        m_drCurrent(m_pos.PosPassword) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Assigning through the DataRow indexer on an attached row marks an Unchanged row as
            ''' Modified and raises the table's column-change events, as every setter in this class
            ''' does.
            ''' </summary>
            Public Property Profile() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosProfile) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosProfile).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosProfile) = value
                    Else
                        m_drCurrent(m_pos.PosProfile) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Nullable Guid reference with the standard mapping. For example, reading a freshly
            ''' added row whose cell is DBNull gives Guid.Empty.
            ''' </summary>
            Public Property FeaturePackageGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosFeaturePackageGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosFeaturePackageGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosFeaturePackageGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosFeaturePackageGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column with the standard mapping; values other than String.Empty or Nothing are
            ''' stored unchanged.
            ''' </summary>
            Public Property ILNATT() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosILNATT) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosILNATT).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosILNATT) = value
                    Else
                        m_drCurrent(m_pos.PosILNATT) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Zone is stored as text. A numeric column would still read back as its ToString form,
            ''' but is written as the string the caller passes.
            ''' </summary>
            Public Property Zone() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosZone) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosZone).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosZone) = value
                    Else
                        m_drCurrent(m_pos.PosZone) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column with the standard null mapping.
            ''' </summary>
            Public Property KeyDialToneFeature() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosKeyDialToneFeature) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosKeyDialToneFeature).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosKeyDialToneFeature) = value
                    Else
                        m_drCurrent(m_pos.PosKeyDialToneFeature) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Guid reference with the standard mapping. It has its own column, apart from
            ''' ClassOfServiceGUID.
            ''' </summary>
            Public Property COSNameGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosCOSNameGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCOSNameGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosCOSNameGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosCOSNameGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Guid reference with the standard mapping. It has its own column, apart from
            ''' ClassOfRestrictionGUID.
            ''' </summary>
            Public Property CORNameGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosCORNameGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCORNameGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosCORNameGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosCORNameGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column. It is a different column from SwitchHuntGroup further down, so writing
            ''' one does not affect the other.
            ''' </summary>
            Public Property Hunt As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosHunt) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosHunt).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosHunt) = value
                    Else
                        m_drCurrent(m_pos.PosHunt) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' The SIP text properties from here to SIPGroupType all use the same mapping: DBNull
            ''' to String.Empty on read, and String.Empty or Nothing to DBNull on write.
            ''' </summary>
            Public Property SIPClientType() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPClientType) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPClientType).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPClientType) = value
                    Else
                        m_drCurrent(m_pos.PosSIPClientType) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' SIP text field with the shared null handling.
            ''' </summary>
            Public Property SIPEPName() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPEPName) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPEPName).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPEPName) = value
                    Else
                        m_drCurrent(m_pos.PosSIPEPName) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property SIPVMGName() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPVMGName) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPVMGName).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPVMGName) = value
                    Else
                        m_drCurrent(m_pos.PosSIPVMGName) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Stored as text, so any formatting in the string is written as given; reading a null
            ''' cell gives String.Empty.
            ''' </summary>
            Public Property SIPDN() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPDN) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPDN).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPDN) = value
                    Else
                        m_drCurrent(m_pos.PosSIPDN) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text field with no parsing or validation; the string is written to the cell as
            ''' given.
            ''' </summary>
            Public Property SIPTimeZone() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPTimeZone) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPTimeZone).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPTimeZone) = value
                    Else
                        m_drCurrent(m_pos.PosSIPTimeZone) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property SIPLocation() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPLocation) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPLocation).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPLocation) = value
                    Else
                        m_drCurrent(m_pos.PosSIPLocation) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property SIPPackage() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPPackage) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPPackage).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPPackage) = value
                    Else
                        m_drCurrent(m_pos.PosSIPPackage) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' SIP text field; " " and "" are treated differently, since only the empty string
            ''' becomes DBNull.
            ''' </summary>
            Public Property SIPURI() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPURI) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPURI).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPURI) = value
                    Else
                        m_drCurrent(m_pos.PosSIPURI) = DBNull.Value
                    End If
                End Set
            End Property
            Public Property SIPSubDomain() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPSubDomain) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPSubDomain).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPSubDomain) = value
                    Else
                        m_drCurrent(m_pos.PosSIPSubDomain) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text field, kept separate from SIPDN, with its own ordinal and its own null
            ''' handling.
            ''' </summary>
            Public Property SIPGroupDN() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPGroupDN) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPGroupDN).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPGroupDN) = value
                    Else
                        m_drCurrent(m_pos.PosSIPGroupDN) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Last of the SIP text group, with the same mapping as the rest.
            ''' </summary>
            Public Property SIPGroupType() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSIPGroupType) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSIPGroupType).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSIPGroupType) = value
                    Else
                        m_drCurrent(m_pos.PosSIPGroupType) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column with the standard mapping.
            ''' </summary>
            Public Property CICMUser() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosCICMUser) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosCICMUser).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosCICMUser) = value
                    Else
                        m_drCurrent(m_pos.PosCICMUser) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column. Setting Nothing here clears the cell just as String.Empty does.
            ''' </summary>
            Public Property Enterprise As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosEnterprise) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosEnterprise).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosEnterprise) = value
                    Else
                        m_drCurrent(m_pos.PosEnterprise) = DBNull.Value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Guid reference with the standard mapping. A stored Guid.Empty and a DBNull cell both
            ''' read as Guid.Empty.
            ''' </summary>
            Public Property LineClassCodeGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosLineClassCodeGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosLineClassCodeGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosLineClassCodeGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosLineClassCodeGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Separate Guid column from LineClassCodeGUID, with the same Empty and DBNull
            ''' conversion.
            ''' </summary>
            Public Property DataLineClassCodeGUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosDataLineClassCodeGUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosDataLineClassCodeGUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosDataLineClassCodeGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosDataLineClassCodeGUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' First of two speed-dial Guid references. Each has its own ordinal, so clearing one
            ''' with Guid.Empty leaves the other intact.
            ''' </summary>
            Public Property SwitchSpeedDialGroup1GUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSwitchSpeedDialGroup1GUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSwitchSpeedDialGroup1GUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSwitchSpeedDialGroup1GUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSwitchSpeedDialGroup1GUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Second speed-dial Guid reference, with the same null handling as the first.
            ''' </summary>
            Public Property SwitchSpeedDialGroup2GUID() As System.Guid
                Get
                    If m_drCurrent.IsNull(m_pos.PosSwitchSpeedDialGroup2GUID) Then
                        Return Guid.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSwitchSpeedDialGroup2GUID), System.Guid)
                    End If
                End Get
                Set(ByVal value As System.Guid)
                    If value = Guid.Empty Then
                        m_drCurrent(m_pos.PosSwitchSpeedDialGroup2GUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosSwitchSpeedDialGroup2GUID) = value
                    End If
                End Set
            End Property
            ''' <summary>
            ''' Text column, distinct from Hunt, with the standard String.Empty and DBNull mapping.
            ''' </summary>
            Public Property SwitchHuntGroup() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosSwitchHuntGroup) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosSwitchHuntGroup).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosSwitchHuntGroup) = value
                    Else
                        m_drCurrent(m_pos.PosSwitchHuntGroup) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Text column with the standard mapping.
            ''' </summary>
            Public Property LHK() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosLHK) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosLHK).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosLHK) = value
                    Else
                        m_drCurrent(m_pos.PosLHK) = DBNull.Value
                    End If
                End Set
            End Property


            ''' <summary>
            ''' Text column. Reading a non-null cell uses ToString, so the result is never Nothing.
            ''' </summary>
            Public Property FDN() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosFDN) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosFDN).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosFDN) = value
                    Else
                        m_drCurrent(m_pos.PosFDN) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Text column with the standard mapping.
            ''' </summary>
            Public Property DES() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosDES) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosDES).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosDES) = value
                    Else
                        m_drCurrent(m_pos.PosDES) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Text column with the standard mapping.
            ''' </summary>
            Public Property LNRS() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosLNRS) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosLNRS).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosLNRS) = value
                    Else
                        m_drCurrent(m_pos.PosLNRS) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Text column with the standard mapping.
            ''' </summary>
            Public Property LPK() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosLPK) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosLPK).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosLPK) = value
                    Else
                        m_drCurrent(m_pos.PosLPK) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Nullable byte column: DBNull reads as an empty Nullable(Of Byte), and an empty value
            ''' writes DBNull. Unlike the Guid and String properties, zero is a real value here:
            ''' setting 0 stores 0 and reads back as 0, not as empty.
            ''' </summary>
            Public Property RCO() As Nullable(Of Byte)
                Get
                    If m_drCurrent.IsNull(m_pos.PosRCO) Then
                        ' Returning Nothing from a Nullable(Of Byte) property yields an empty
                        ' value with HasValue False, not a zero byte.
                        Return Nothing
                    Else
                        ' DirectCast to Byte needs a boxed Byte in the cell. A column typed as
                        ' Int16 or Int32 throws InvalidCastException rather than narrowing. The
                        ' Byte result is then widened implicitly to Nullable(Of Byte).
                        Return DirectCast(m_drCurrent(m_pos.PosRCO), Byte)
                    End If
                End Get
                Set(ByVal value As Nullable(Of Byte))
                    ' HasValue alone decides the branch, so only an empty Nullable maps to DBNull.
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosRCO) = value.Value
                    Else
                        m_drCurrent(m_pos.PosRCO) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Text column with the standard mapping, located between the two byte-typed fields.
            ''' </summary>
            Public Property AST() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosAST) Then
                        Return String.Empty
                    Else
                        Return DirectCast(m_drCurrent(m_pos.PosAST).ToString, String)
                    End If
                End Get
                Set(ByVal value As String)
                    If value <> String.Empty Then
                        m_drCurrent(m_pos.PosAST) = value
                    Else
                        m_drCurrent(m_pos.PosAST) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Same byte mapping as RCO, on its own ordinal. For example, setting 5 stores 5, while
            ''' setting Nothing stores DBNull and the getter then reports HasValue False.
            ''' </summary>
            Public Property IAPG() As Nullable(Of Byte)
                Get
                    If m_drCurrent.IsNull(m_pos.PosIAPG) Then
                        Return Nothing
                    Else
                        ' As with RCO, the cell must hold a boxed Byte for this cast to succeed.
                        Return DirectCast(m_drCurrent(m_pos.PosIAPG), Byte)
                    End If
                End Get
                Set(ByVal value As Nullable(Of Byte))
                    If value.HasValue Then
                        ' The unwrapped Byte is stored, so the cell receives exactly the value the
                        ' caller passed.
                        m_drCurrent(m_pos.PosIAPG) = value.Value
                    Else
                        m_drCurrent(m_pos.PosIAPG) = DBNull.Value
                    End If
                End Set
            End Property

#End Region

        End Class

#End Region

    End Class
End Namespace

' Loads one set device and the records attached to it into a single DataSet, and returns it
' wrapped in a ModelState. SetLoader.LoadSet drives the work through a chain of per-table data
' commands. Each small command class below supplies its table or view name and, where needed, the
' column it filters on and any extra parameters. Later steps read GUIDs from tables that earlier
' steps added, so the order inside LoadSet matters. Tables filled once per key are created by the
' first fill and appended to by later fills, and most steps still create an empty table when there
' is nothing to load.
Imports System.Data.Common
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers.SetDevice
Imports Unique.DTO.Table.Switch
Imports Unique.DTO.Table.SwitchFeatureCode

Namespace DataLoader.SetManagement
    ''' <summary>
    ''' Owns one instance of each data command. All of them are built over the same DAOHelper and
    ''' DAOBase, and they are reused on every LoadSet call.
    ''' </summary>
    Friend Class SetLoader
        Inherits Unique.Utilities.BaseClass.DisposableBase

#Region " Class member declarations "
        ''' <summary>
        ''' One command per table or view that gets loaded; each is created once, in Initialize.
        ''' </summary>
        Private m_cmdSetMain As SetMainDataCommand
        Private m_cmdSetTemplate As SetTemplateDataCommand
        Private m_cmdSetButton As SetButtonDataCommand
        Private m_cmdDirectoryLine As DirectoryLineDataCommand
        Private m_cmdDirLineProps As DirectoryLinePropertiesDataCommand
        Private m_cmdLoadSwitchType As LoadSwitchTypeCommand
        Private m_cmdSetTypeDeviceView As SetTypeDeviceViewDataCommand
        Private m_cmdCallPickupMember As CallPickupMemberDataCommand
        Private m_cmdIntercomMember As IntercomMemberDataCommand
        Private m_cmdAutomaticCallDistributionMember As AutomaticCallDistributionMemberDataCommand
        Private m_cmdSetButtonFeaturesDetailed As SetButtonFeaturesDetailedViewDataCommand
        Private m_cmdSetButtonBFTN As SetButtonBFTNDataCommand
        Private m_cmdLoadSetCategory As LoadSetCategoryCommand

        ''' <summary>
        ''' Created in Initialize with three Nothing arguments and shared by every command; it is
        ''' the only member released in DoDispose.
        ''' </summary>
        Private m_daoHelper As DAOHelper
        'Not Disposable so don't dispose.
        Private m_base As DAOBase
#End Region
        ''' <summary>
        ''' Initialize must run after m_base is stored, because every command is constructed with
        ''' the Base property.
        ''' </summary>
        Public Sub New(ByVal p_base As DAOBase)
            m_base = p_base
            Initialize()
        End Sub

        Private Sub Initialize()
            ' The helper has to exist before the commands below, since each of them receives it
            ' through the DAOHelper property.
            m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
            m_cmdSetMain = New SetMainDataCommand(DAOHelper, Base)
            m_cmdSetTemplate = New SetTemplateDataCommand(DAOHelper, Base)
            m_cmdSetButton = New SetButtonDataCommand(DAOHelper, Base)
            m_cmdDirectoryLine = New DirectoryLineDataCommand(DAOHelper, Base)
            m_cmdDirLineProps = New DirectoryLinePropertiesDataCommand(DAOHelper, Base)
            m_cmdLoadSwitchType = New LoadSwitchTypeCommand(DAOHelper, Base)
            m_cmdSetTypeDeviceView = New SetTypeDeviceViewDataCommand(DAOHelper, Base)
            m_cmdCallPickupMember = New CallPickupMemberDataCommand(DAOHelper, Base)
            m_cmdIntercomMember = New IntercomMemberDataCommand(DAOHelper, Base)
            m_cmdAutomaticCallDistributionMember = New AutomaticCallDistributionMemberDataCommand(DAOHelper, Base)
            m_cmdSetButtonFeaturesDetailed = New SetButtonFeaturesDetailedViewDataCommand(DAOHelper, Base)
            m_cmdSetButtonBFTN = New SetButtonBFTNDataCommand(DAOHelper, Base)
            m_cmdLoadSetCategory = New LoadSetCategoryCommand(DAOHelper, Base)
        End Sub

#Region " Protected and Private Properties "
        Public ReadOnly Property DAOHelper() As DAOHelper
            Get
                Return m_daoHelper
            End Get
        End Property
        Private ReadOnly Property Base() As DAOBase
            Get
                Return m_base
            End Get
        End Property
#End Region

#Region " Load Set "
        ''' <summary>
        ''' Steps run in dependency order: buttons are needed to query lines, lines are needed to
        ''' query line properties and ACD members, and both are needed to split buttons into those
        ''' with and without a directory line. Throws ApplicationException when the GUID matches no
        ''' SetMain row. Example: a set with three buttons, two of which own lines, gets
        ''' SetButtonUse features for the line-less button and set-type-category features for the
        ''' other two.
        ''' </summary>
        Public Function LoadSet(ByVal p_setMainGuid As Guid) As ModelState
            Dim dsAll As DataSet = New DataSet

            Dim setMain As Unique.CAIRS.Common.Helpers.SetDevice.SetMain.FieldValueClass = LoadSet_SetMain(dsAll, p_setMainGuid)
            Dim helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton = LoadSet_SetButton(dsAll, p_setMainGuid)
            Dim helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine = LoadSet_DirectoryLine(dsAll, helpButton)
            LoadSet_DirectoryLineProperties(dsAll, helpLine)
            ' The template GUID comes from the SetMain row; when it is Guid.Empty, no SetTemplate
            ' table is added to the DataSet.
            LoadSet_SetTemplate(dsAll, setMain.SetTemplateGUID)

            ' Holds the GUIDs of buttons that own at least one directory line; the two feature
            ' steps below use it as complementary filters.
            Dim dictLineButtons As Dictionary(Of Guid, Byte) = GetButtonGuidsHavingDirectoryLine(helpButton, helpLine)
            ' Both feature steps write into the same SetButtonFeaturesDetailed table: this call
            ' creates it, and the number-feature call two lines below appends to it.
            LoadSet_SetButtonFeatures(dsAll, helpButton, dictLineButtons)
            LoadSet_SetButtonBFTN(dsAll, helpButton)
            LoadSet_SetNumberFeatures(dsAll, helpButton, setMain.SetTypeGUID, dictLineButtons)
            LoadSet_CallPickupMember(dsAll, helpButton)
            LoadSet_IntercomMember(dsAll, helpButton)
            LoadSet_AutomaticCallDistributionMember(dsAll, helpLine)
            Return LoadSet_BuildModelState(dsAll)
        End Function

        Private Function LoadSet_SetMain(ByVal dsAll As DataSet, ByVal p_setMainGuid As Guid) As Unique.CAIRS.Common.Helpers.SetDevice.SetMain.FieldValueClass
            ' FillDataTable returns the rows for p_setMainGuid as a new table, and the SetMain
            ' helper then reads that table from the DataSet.
            dsAll.Tables.Add(m_cmdSetMain.FillDataTable(p_setMainGuid))
            Dim helpMain As Unique.CAIRS.Common.Helpers.SetDevice.SetMain = New Unique.CAIRS.Common.Helpers.SetDevice.SetMain(dsAll)
            ' SetCurrentRowToFirstRow returns False when the table has no rows, so an unknown GUID
            ' stops the whole load here, before any other table is queried.
            If Not helpMain.SetCurrentRowToFirstRow Then
                Throw New ApplicationException("Set Device was not found in the database.")
            End If
            Return helpMain.Values
        End Function

        Private Function LoadSet_SetButton(ByVal dsAll As DataSet, ByVal p_setMainGuid As Guid) As Unique.CAIRS.Common.Helpers.SetDevice.SetButton
            ' The command filters on the SetButton SetGUID column, so this loads every button of
            ' the set.
            dsAll.Tables.Add(m_cmdSetButton.FillDataTable(p_setMainGuid))
            Dim helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton = New Unique.CAIRS.Common.Helpers.SetDevice.SetButton(dsAll)
            Return helpButton
        End Function

        Private Function LoadSet_DirectoryLine(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton) As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine
            'At the moment, either each set button has no dir line, or all the set buttons have dir lines.  However, I will load the set button dir lines in one loop, just in case.
            If helpButton.RowCount = 0 Then
                ' With no buttons, a single schema-creating fill keyed on Guid.Empty still puts a
                ' DirectoryLine table into the DataSet, and the helper below can be built over it.
                m_cmdDirectoryLine.FillDataSet(dsAll, True, Guid.Empty)
            Else
                ' The second FillDataSet argument is True only on the first call. The first fill
                ' therefore creates the table, and later fills add rows to it.
                Dim firstLoop As Boolean = True
                For Each row As DataRow In helpButton.Table.Rows
                    Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.SetButton.FieldValueClass = helpButton.GetRowValues(row)
                    ' Lines are queried by SetButtonGUID, one query per button row.
                    m_cmdDirectoryLine.FillDataSet(dsAll, firstLoop, fieldValue.GUID)
                    firstLoop = False
                Next
            End If
            ' The helper is built only after all fills, so it covers every line row.
            Dim helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine = New Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine(dsAll)
            Return helpLine
        End Function

        Private Sub LoadSet_DirectoryLineProperties(ByVal dsAll As DataSet, ByVal helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine)
            ' With no lines, the command is called without a key, with the schema flag set.
            If helpLine.RowCount = 0 Then
                m_cmdDirLineProps.FillDataSet(dsAll, True)
            Else
                Dim firstLoop As Boolean = True
                ' Several lines can share one properties record, so this set of already-fetched
                ' GUIDs makes each properties row load once. Example: lines pointing to P1, P1 and
                ' P2 produce two queries, one for P1 and one for P2.
                Dim dictLineProps As New Dictionary(Of Guid, Byte)
                For Each row As DataRow In helpLine.Table.Rows
                    Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine.FieldValueClass = helpLine.GetRowValues(row)
                    Dim nextLinePropsGUID As Guid = fieldValue.DirLinePropsGUID
                    If dictLineProps.ContainsKey(nextLinePropsGUID) Then
                        Continue For
                    End If

                    ' DirectoryLinePropertiesDataCommand has no FnGuid override, so the key is
                    ' matched against the base class's default GUID column.
                    m_cmdDirLineProps.FillDataSet(dsAll, firstLoop, nextLinePropsGUID)
                    dictLineProps.Add(nextLinePropsGUID, 0)
                    firstLoop = False
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns SwitchType.Unknown without a query when switchGuid is empty.
        ''' </summary>
        Private Function LoadSet_GetSwitchType(ByVal switchGuid As Guid) As SwitchType
            Return m_cmdLoadSwitchType.ExecuteScalar(switchGuid)
        End Function

        ''' <summary>
        ''' Turns the set type's stored category into the feature category used for line-owning
        ''' buttons.
        ''' </summary>
        Private Function LoadSet_GetFeatureCategoryType(ByVal setTypeGuid As Guid) As FeatureCategory
            Return m_cmdLoadSetCategory.ExecuteScalarForFeatureCategory(setTypeGuid)
        End Function

        Private Sub LoadSet_SetTemplate(ByVal dsAll As DataSet, ByVal setTemplateGuid As Guid)
            If setTemplateGuid = Guid.Empty Then
                Return
            End If
            dsAll.Tables.Add(m_cmdSetTemplate.FillDataTable(setTemplateGuid))
        End Sub

        ''' <summary>
        ''' Adds the SetDevice view rows for one set type, restricted to one switch type, as a new
        ''' table.
        ''' </summary>
        Private Sub LoadSet_SetType(ByVal dsAll As DataSet, ByVal p_setTypeGuid As Guid, ByVal p_switchType As SwitchType)
            Dim dt As DataTable = m_cmdSetTypeDeviceView.FillDataTable(p_setTypeGuid, p_switchType)
            dsAll.Tables.Add(dt)
        End Sub
#End Region

#Region " Set Button Features "
        ''' <summary>
        ''' Loads features of buttons that have no directory line, always in the SetButtonUse
        ''' category.
        ''' </summary>
        Private Sub LoadSet_SetButtonFeatures(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton, ByVal dictLineButtons As Dictionary(Of Guid, Byte))
            LoadSet_SetFeaturesByType(dsAll, helpButton, dictLineButtons, False, FeatureCategory.SetButtonUse)
        End Sub
#End Region
#Region " Set Button BFTN "
        Private Sub LoadSet_SetButtonBFTN(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton)
            LoadSet_SetButtonBFTNAssignments(dsAll, helpButton)
        End Sub
#End Region
#Region " Set Number Features "
        ''' <summary>
        ''' Loads features of buttons that own a directory line, in the category derived from the
        ''' set type; for a set type of category IsPort that is SetBFTNUse.
        ''' </summary>
        Private Sub LoadSet_SetNumberFeatures(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton, ByVal setTypeGuid As Guid, ByVal dictLineButtons As Dictionary(Of Guid, Byte))
            Dim featureCategoryType As FeatureCategory = LoadSet_GetFeatureCategoryType(setTypeGuid)
            LoadSet_SetFeaturesByType(dsAll, helpButton, dictLineButtons, True, featureCategoryType)
        End Sub

        ''' <summary>
        ''' Shared worker for both feature steps. loadForDirectory picks which side of
        ''' dictLineButtons is loaded, and featureCategory is written to the command's category
        ''' parameter before each fill.
        ''' </summary>
        Private Sub LoadSet_SetFeaturesByType(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton, ByVal dictLineButtons As Dictionary(Of Guid, Byte), ByVal loadForDirectory As Boolean, ByVal featureCategory As FeatureCategory)
            ' Starting from the table's existence rather than from True lets the second caller
            ' append to the table the first caller created.
            Dim firstLoop As Boolean = Not dsAll.Tables.Contains(m_cmdSetButtonFeaturesDetailed.TableOrViewName)
            For Each row As DataRow In helpButton.Table.Rows
                Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.SetButton.FieldValueClass = helpButton.GetRowValues(row)
                Dim setButtonGuid As Guid = fieldValue.GUID
                ' Skips a button when its membership in dictLineButtons differs from
                ' loadForDirectory. Example: a line-owning button with loadForDirectory False
                ' gives True <> False, so it is skipped here and picked up by the number-feature
                ' pass.
                If dictLineButtons.ContainsKey(setButtonGuid) <> loadForDirectory Then
                    Continue For
                End If
                m_cmdSetButtonFeaturesDetailed.FillDataSet(dsAll, firstLoop, setButtonGuid, featureCategory)
                firstLoop = False
            Next
            ' Reached when every button was skipped or the set has no buttons. This three-argument
            ' overload does not set the category, so the parameter keeps whatever value it last
            ' held.
            If Not dsAll.Tables.Contains(m_cmdSetButtonFeaturesDetailed.TableOrViewName) Then
                'No button features was found.  Turn the firstLoop to True to create the table with schema only
                m_cmdSetButtonFeaturesDetailed.FillDataSet(dsAll, firstLoop, Guid.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Loads BFTN rows for every button, with no split by directory line. Like the feature
        ''' worker, it appends to an existing table and creates an empty one when nothing was
        ''' filled.
        ''' </summary>
        Private Sub LoadSet_SetButtonBFTNAssignments(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton)
            Dim firstLoop As Boolean = Not dsAll.Tables.Contains(m_cmdSetButtonBFTN.TableOrViewName)
            For Each row As DataRow In helpButton.Table.Rows
                Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.SetButton.FieldValueClass = helpButton.GetRowValues(row)
                Dim setButtonGuid As Guid = fieldValue.GUID
                m_cmdSetButtonBFTN.FillDataSet(dsAll, firstLoop, setButtonGuid)
                firstLoop = False
            Next
            If Not dsAll.Tables.Contains(m_cmdSetButtonBFTN.TableOrViewName) Then
                'No button features was found.  Turn the firstLoop to True to create the table with schema only
                m_cmdSetButtonBFTN.FillDataSet(dsAll, firstLoop, Guid.Empty)
            End If
        End Sub

        ''' <summary>
        ''' Collects each distinct SetButtonGUID found in the directory line rows. Only the keys are
        ''' read, and the values are always 0. Buttons that own no line never appear, so an empty
        ''' line table yields an empty dictionary.
        ''' </summary>
        Private Function GetButtonGuidsHavingDirectoryLine(ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton, ByVal helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine) As Dictionary(Of Guid, Byte)
            Dim dict As New Dictionary(Of Guid, Byte)
            For Each row As DataRow In helpLine.Table.Rows
                Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine.FieldValueClass = helpLine.GetRowValues(row)
                If Not dict.ContainsKey(fieldValue.SetButtonGUID) Then
                    dict.Add(fieldValue.SetButtonGUID, 0)
                End If
            Next

            Return dict
        End Function
#End Region

#Region " Call Pickup Member "
        ''' <summary>
        ''' Each distinct button GUID is used as the filter value on the CallPickUpGroupGUID column,
        ''' one query per GUID, with duplicates skipped. With no buttons, a single schema-creating
        ''' fill keyed on Guid.Empty is made instead. Returns a new DirectoryLine helper over the
        ''' whole DataSet.
        ''' </summary>
        Private Function LoadSet_CallPickupMember(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton) As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine
            If helpButton.RowCount = 0 Then
                m_cmdCallPickupMember.FillDataSet(dsAll, True, Guid.Empty)
            Else
                Dim firstLoop As Boolean = True
                Dim dict As New Dictionary(Of Guid, Byte)
                For Each row As DataRow In helpButton.Table.Rows
                    Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.SetButton.FieldValueClass = helpButton.GetRowValues(row)
                    Dim nextGuid As Guid = fieldValue.GUID
                    If dict.ContainsKey(nextGuid) Then
                        Continue For
                    End If

                    m_cmdCallPickupMember.FillDataSet(dsAll, firstLoop, nextGuid)
                    dict.Add(nextGuid, 0)
                    firstLoop = False
                Next
            End If
            Dim helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine = New Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine(dsAll)
            Return helpLine
        End Function
#End Region

#Region " Intercom Member "
        ''' <summary>
        ''' Same pattern as the call pickup step, run against IntercomGroupMember and filtered on
        ''' IntercomGroupGUID.
        ''' </summary>
        Private Function LoadSet_IntercomMember(ByVal dsAll As DataSet, ByVal helpButton As Unique.CAIRS.Common.Helpers.SetDevice.SetButton) As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine
            If helpButton.RowCount = 0 Then
                m_cmdIntercomMember.FillDataSet(dsAll, True, Guid.Empty)
            Else
                Dim firstLoop As Boolean = True
                Dim dict As New Dictionary(Of Guid, Byte)
                For Each row As DataRow In helpButton.Table.Rows
                    Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.SetButton.FieldValueClass = helpButton.GetRowValues(row)
                    Dim nextGuid As Guid = fieldValue.GUID
                    If dict.ContainsKey(nextGuid) Then
                        Continue For
                    End If

                    m_cmdIntercomMember.FillDataSet(dsAll, firstLoop, nextGuid)
                    dict.Add(nextGuid, 0)
                    firstLoop = False
                Next
            End If
            Dim helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine = New Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine(dsAll)
            Return helpLine
        End Function
#End Region

#Region " Automatic Call Distribution Member "
        ''' <summary>
        ''' Driven by directory lines, not buttons. Each distinct line GUID filters
        ''' AutomaticCallDistributionMember by DirLineGUID.
        ''' </summary>
        Private Function LoadSet_AutomaticCallDistributionMember(ByVal dsAll As DataSet, ByVal helpLine As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine) As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine
            ' With no lines, one schema-creating fill keyed on Guid.Empty takes the place of the
            ' loop, so the table still exists.
            If helpLine.RowCount = 0 Then
                m_cmdAutomaticCallDistributionMember.FillDataSet(dsAll, True, Guid.Empty)
            Else
                Dim firstLoop As Boolean = True
                Dim dict As New Dictionary(Of Guid, Byte)
                For Each row As DataRow In helpLine.Table.Rows
                    Dim fieldValue As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine.FieldValueClass = helpLine.GetRowValues(row)
                    ' This is the line's own GUID, not the DirLinePropsGUID used in the properties
                    ' step.
                    Dim nextCTIGuid As Guid = fieldValue.GUID
                    If dict.ContainsKey(nextCTIGuid) Then
                        Continue For
                    End If

                    m_cmdAutomaticCallDistributionMember.FillDataSet(dsAll, firstLoop, nextCTIGuid)
                    dict.Add(nextCTIGuid, 0)
                    firstLoop = False
                Next
            End If
            Dim helpLine2 As Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine = New Unique.CAIRS.Common.Helpers.SetDevice.DirectoryLine(dsAll)
            Return helpLine2
        End Function
#End Region

#Region " Build Model State "
        ''' <summary>
        ''' The whole DataSet is stored under the "DataSet" key of a ModelState named
        ''' "SetManagement.SELECT".
        ''' </summary>
        Private Function LoadSet_BuildModelState(ByVal dsAll As DataSet) As Unique.Utilities.ModelState
            Dim modelState As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SetManagement.SELECT")
            modelState.HashTable("DataSet") = dsAll
            Return modelState
        End Function
#End Region

#Region " Dispose "
        ''' <summary>
        ''' Releases the shared DAOHelper once; the Nothing check makes any later call do nothing.
        ''' </summary>
        Protected Overrides Sub DoDispose()
            If Not m_daoHelper Is Nothing Then
                m_daoHelper.Dispose()
                m_daoHelper = Nothing
            End If
        End Sub
#End Region
    End Class

    ''' <summary>
    ''' Overrides only the table name, so SetMain rows are looked up by the base class's default
    ''' GUID column.
    ''' </summary>
    Friend Class SetMainDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetMain"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Like SetMainDataCommand, it looks up SetTemplate by the default GUID column.
    ''' </summary>
    Friend Class SetTemplateDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetTemplate"
            End Get
        End Property

    End Class

    Friend Class SetButtonDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetButton"
            End Get
        End Property

        ''' <summary>
        ''' Filtering on SetGUID makes one query return all buttons of a set rather than a single
        ''' button.
        ''' </summary>
        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.SetButton.Fields.SetGUID.ToString
            End Get
        End Property

    End Class

    Friend Class DirectoryLineDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "DirectoryLine"
            End Get
        End Property

        ''' <summary>
        ''' Lines are matched by the button that owns them.
        ''' </summary>
        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.DirectoryLine.Fields.SetButtonGUID.ToString
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Has no FnGuid override, so lookups use the base class's default GUID column.
    ''' </summary>
    Friend Class DirectoryLinePropertiesDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "DirectoryLineProperties"
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Reads the single Switch_Type value from the Switch table for one switch GUID.
    ''' </summary>
    Friend Class LoadSwitchTypeCommand
        Inherits Root.ScalarSearchGuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return Schema.Switch.TblName
            End Get
        End Property

        Protected Overrides ReadOnly Property FnReturnValue() As String
            Get
                Return Schema.Switch.Fields.Switch_Type.ToString
            End Get
        End Property

        Friend Function ExecuteScalar(ByVal switchGuid As Guid) As SwitchType
            If switchGuid = Guid.Empty Then
                Return SwitchType.Unknown
            End If

            ' The scalar is narrowed to Byte before the enum cast, so a numeric value outside 0 to
            ' 255 makes CByte throw an OverflowException.
            Return CType(CByte(ExecuteScalarByGuid(switchGuid)), SwitchType)
        End Function

    End Class

    ''' <summary>
    ''' Reads the Set_Category column of SetType for one set type GUID.
    ''' </summary>
    Friend Class LoadSetCategoryCommand
        Inherits Root.ScalarSearchGuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetType"
            End Get
        End Property

        Protected Overrides ReadOnly Property FnReturnValue() As String
            Get
                Return Schema.SetType.Fields.Set_Category.ToString
            End Get
        End Property

        ''' <summary>
        ''' Two source categories share SetHWOptions. Every category not listed, including the
        ''' IsUndefined returned for an empty GUID, becomes None, and LoadSet_SetNumberFeatures then
        ''' uses that as the category filter.
        ''' </summary>
        Friend Function ExecuteScalarForFeatureCategory(ByVal setTypeGuid As Guid) As FeatureCategory
            Dim theCategory As Schema.SetType.CategoryType = Me.ExecuteScalar(setTypeGuid)
            Select Case theCategory
                Case Schema.SetType.CategoryType.IsLRU
                    Return FeatureCategory.SetLRU
                Case Schema.SetType.CategoryType.IsPort
                    Return FeatureCategory.SetBFTNUse
                Case Schema.SetType.CategoryType.IsService, Schema.SetType.CategoryType.IsTrunkGroup
                    Return FeatureCategory.SetHWOptions
                Case Else
                    Return FeatureCategory.None
            End Select
        End Function

        ''' <summary>
        ''' Returns IsUndefined without a query when the GUID is empty; otherwise the scalar is
        ''' narrowed through Byte, as in LoadSwitchTypeCommand.
        ''' </summary>
        Friend Function ExecuteScalar(ByVal setTypeGuid As Guid) As Schema.SetType.CategoryType
            If setTypeGuid = Guid.Empty Then
                Return Schema.SetType.CategoryType.IsUndefined
            End If

            Return CType(CByte(ExecuteScalarByGuid(setTypeGuid)), Schema.SetType.CategoryType)
        End Function

    End Class

    ''' <summary>
    ''' Reads the SetDevice view by GUID, with a second condition on SwitchType.
    ''' </summary>
    Friend Class SetTypeDeviceViewDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetDevice"
            End Get
        End Property

#Region " Parameter Index Positions "
        ''' <summary>
        ''' Points at the parameter that InitializeBuilder appends after the base builder's
        ''' conditions, so it must follow the order in which the builder creates parameters.
        ''' </summary>
        Private ReadOnly Property PosSwitchTypeParam() As Integer
            Get
                Return 1
            End Get
        End Property
#End Region
#Region " Command Builder "
        Protected Overrides Function InitializeBuilder() As DAOHelper.DAOCommandBuilder
            Dim vwTable As Schema.View.SetDevice = New Schema.View.SetDevice
            Dim builder As DAOHelper.DAOCommandBuilder = MyBase.InitializeBuilder
            builder.AddAndClause()
            ' Appends an AND condition that compares SwitchType with an Int32 parameter, whose
            ' value is set through SwitchTypeValue.
            builder.AddSQLExpression(vwTable.Fn(Schema.View.SetDevice.Fields.SwitchType, False), "=", 0, DbType.Int32)
            Return builder
        End Function

        Protected Overrides Function InitializeDbCommand() As System.Data.Common.DbCommand
            Dim cmd As DbCommand = MyBase.InitializeDbCommand()
            ' Keeps a reference to that parameter so SwitchTypeValue can change it without
            ' rebuilding the command.
            m_paramSwitchType = cmd.Parameters(PosSwitchTypeParam)
            Return cmd
        End Function
#End Region

#Region " Parameter Properties "
        Private m_paramSwitchType As DbParameter
        Public Property SwitchTypeValue() As Integer
            Get
                Return CInt(m_paramSwitchType.Value)
            End Get
            Set(ByVal Value As Integer)
                m_paramSwitchType.Value = Value
            End Set
        End Property

        ''' <summary>
        ''' Sets the switch type and then delegates to the single-GUID FillDataTable; the value
        ''' stays on the parameter for later calls.
        ''' </summary>
        Public Overloads Function FillDataTable(ByVal p_guidValue As Guid, ByVal p_switchType As SwitchType) As DataTable
            SwitchTypeValue = p_switchType
            Return FillDataTable(p_guidValue)
        End Function

#End Region


    End Class

    ''' <summary>
    ''' Member rows are matched on CallPickUpGroupGUID.
    ''' </summary>
    Friend Class CallPickupMemberDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return Schema.CallPickUpGroupMember.TblName
            End Get
        End Property

        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString()
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Member rows are matched on IntercomGroupGUID.
    ''' </summary>
    Friend Class IntercomMemberDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "IntercomGroupMember"
            End Get
        End Property

        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.IntercomGroupMember.Fields.IntercomGroupGUID.ToString()
            End Get
        End Property

    End Class

    Friend Class AutomaticCallDistributionMemberDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "AutomaticCallDistributionMember"
            End Get
        End Property

        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.AutomaticCallDistributionMember.Fields.DirLineGUID.ToString()
            End Get
        End Property

    End Class

    ''' <summary>
    ''' Reads SetButtonFeaturesDetailed rows for one button, further filtered by a Category
    ''' parameter.
    ''' </summary>
    Friend Class SetButtonFeaturesDetailedViewDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetButtonFeaturesDetailed"
            End Get
        End Property

        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.View.SetButtonFeaturesDetailed.Fields.SetButtonGUID.ToString
            End Get
        End Property

#Region " Parameter Index Positions "
        ''' <summary>
        ''' Points at the category parameter that InitializeBuilder appends after the base builder's
        ''' conditions.
        ''' </summary>
        Private ReadOnly Property PosFeatureCategoryParam() As Integer
            Get
                Return 1
            End Get
        End Property
#End Region

#Region " Command Builder "
        Protected Overrides Function InitializeBuilder() As DAOHelper.DAOCommandBuilder
            Dim vwTable As Schema.View.SetButtonFeaturesDetailed = New Schema.View.SetButtonFeaturesDetailed
            Dim builder As DAOHelper.DAOCommandBuilder = MyBase.InitializeBuilder
            builder.AddAndClause()
            ' Appends an AND condition that compares Category with an Int32 parameter, whose value
            ' is set through FeatureCategoryValue.
            builder.AddSQLExpression(vwTable.Fn(Schema.View.SetButtonFeaturesDetailed.Fields.Category), "=", 4, DbType.Int32)
            Return builder
        End Function

        Protected Overrides Function InitializeDbCommand() As System.Data.Common.DbCommand
            Dim cmd As DbCommand = MyBase.InitializeDbCommand()
            ' Keeps the category parameter so FeatureCategoryValue can change it between fills.
            m_paramFeatureCategory = cmd.Parameters(PosFeatureCategoryParam)
            Return cmd
        End Function
#End Region

#Region " Parameter Properties "
        Private m_paramFeatureCategory As DbParameter
        Public Property FeatureCategoryValue() As Integer
            Get
                Return CInt(m_paramFeatureCategory.Value)
            End Get
            Set(ByVal Value As Integer)
                m_paramFeatureCategory.Value = Value
            End Set
        End Property

#End Region

        Public Overloads Function FillDataTable(ByVal p_guidValue As Guid, ByVal p_featureCategory As FeatureCategory) As DataTable
            FeatureCategoryValue = p_featureCategory
            Return FillDataTable(p_guidValue)
        End Function

        ''' <summary>
        ''' Sets the category first so the fill that follows uses it; the three-argument FillDataSet
        ''' it calls leaves the category unchanged.
        ''' </summary>
        Public Overloads Sub FillDataSet(ByVal ds As System.Data.DataSet, ByVal fillSchema As Boolean, ByVal p_guidValue As System.Guid, ByVal p_featureCategory As FeatureCategory)
            FeatureCategoryValue = p_featureCategory
            FillDataSet(ds, fillSchema, p_guidValue)
        End Sub


    End Class

    ''' <summary>
    ''' BFTN rows are matched by the owning button's GUID.
    ''' </summary>
    Friend Class SetButtonBFTNDataCommand
        Inherits Root.GuidDataCommand

#Region " Constructor "
        Public Sub New(ByVal p_daoHelper As DAOHelper, ByVal p_base As DAOBase)
            MyBase.New(p_daoHelper, p_base)
        End Sub
#End Region

        Friend Overrides ReadOnly Property TableOrViewName() As String
            Get
                Return "SetButtonBFTN"
            End Get
        End Property

        Protected Overrides ReadOnly Property FnGuid() As String
            Get
                Return Schema.SetButtonBFTN.Fields.SetButtonGUID.ToString
            End Get
        End Property

    End Class
End Namespace

' Converts the switch features attached to the buttons of one configured set device and defines
' device classes for three switch types. SwitchFeatureConvert walks the SetButton rows of the
' device's SetRecord and reads each button's generic feature GUIDs. For each button it loads the
' switch's feature rows for one category through a WinController request and calls the device to
' remove the features that do not carry over. A FrmJuniorScriptPrompts form then yields the
' resulting feature string. The device subclasses pass a fixed switch type to the base
' constructor, and the 5ESS one adds properties-pane fields.
Imports Unique.CAIRS.Common.Schema
Imports Unique.Utilities
Imports System.Collections.generic
Imports System.Windows.Forms
Imports Unique.Utilities.Search
Imports Unique.DTO.Table
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton
Imports View = Unique.CAIRS.Common.Schema.View

''' <summary>
''' Holds one device for its whole life, and every conversion reads and changes that device's button
''' and feature data in place.
''' </summary>
Public NotInheritable Class SwitchFeatureConvert
    '''<summary>
    ''' speed enhancer
    ''' </summary>
    ''' <remarks></remarks>
    Private m_confSet As ConfiguredSetDevice

    ''' <summary>
    ''' instantiate
    ''' </summary>
    ''' <param name="confSet"></param>
    ''' <remarks></remarks>
    Public Sub New(ByVal confSet As ConfiguredSetDevice)

        m_confSet = confSet

    End Sub


    ''' <summary>
    ''' Converts all features for this set to SetTypeCategory's
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ConvertAllFeaturesForSet()
        'Get the datarows.        
        For z As Integer = m_confSet.SetRecord.Tables("SetButton").Rows.Count - 1 To 0 Step -1

            ' Walks the rows from last to first; a Deleted row is skipped because reading its
            ' current field values would throw.
            If Not (m_confSet.SetRecord.Tables("SetButton").Rows(z).RowState = DataRowState.Deleted) Then

                ' Button number, type and channel together identify the button for every later
                ' device call; a DBNull in any of these columns makes the conversion throw.
                Dim btnNumber As Integer = CInt(m_confSet.SetRecord.Tables("SetButton").Rows(z)(SetButton.Fields.Button.ToString))
                Dim btnType As SetTypeButton.ButtonType = CByte(m_confSet.SetRecord.Tables("SetButton").Rows(z)(SetButton.Fields.ButtonType.ToString))
                Dim btnChannel As Integer = CInt(m_confSet.SetRecord.Tables("SetButton").Rows(z)(SetButton.Fields.ButtonChannel.ToString))

                'Convert Features
                ConvertFeaturesForButton(btnNumber, btnType, btnChannel)

            End If  'Is Not deleted row
        Next 'SetButton (Button) datarow
    End Sub


    ''' <summary>
    ''' Converts the features of a button to SetTypeCategory's
    ''' returns delimited string of features
    ''' </summary>
    ''' <remarks></remarks>
    Public Function ConvertFeaturesForButton(ByVal btnNumber As Integer, _
                            ByVal btnType As SetTypeButton.ButtonType, _
                            ByVal btnChannel As Integer, _
                            Optional ByVal conversionType As ConversionType = ConversionType.CategoryToCategory) As String

        ' Stays empty when the device returns Nothing or an empty list, so no feature is removed
        ' and no form is shown.
        Dim rtnString As String = String.Empty
        Dim featureGuids As List(Of Guid)
        'Get original features as guids (it will tell us if standard or Hybrid analog)

        featureGuids = m_confSet.GetGenericFeatureGuid(btnNumber, btnType, btnChannel)

        'Are switch features present?
        If Not featureGuids Is Nothing AndAlso featureGuids.Count > 0 Then

            rtnString = DoFeatureConversion(featureGuids, btnNumber, btnType, btnChannel, conversionType)
        End If

        Return rtnString

    End Function

    ''' <summary>
    ''' Only HybridToStandard gets its own handling in DoFeatureConversion; any other value follows
    ''' the CategoryToCategory path.
    ''' </summary>
    Public Enum ConversionType
        CategoryToCategory
        StandardToHybrid
        HybridToStandard
    End Enum

    ''' <summary>
    ''' Chooses a feature category for the button and loads that category's features for the
    ''' device's switch. It drops those the button should not keep, then runs the prompt form and
    ''' returns its feature string, or an empty string when the dialog is not accepted.
    ''' </summary>
    Private Function DoFeatureConversion(ByVal features As List(Of Guid), _
                                         ByVal btnNumber As Integer, _
                                         ByVal btnType As SetTypeButton.ButtonType, _
                                         ByVal btnChannel As Integer, _
                                         ByVal conversionType As ConversionType) As String


        Dim featureCategory As Unique.DTO.Table.SwitchFeatureCode.FeatureCategory

        'get all switch features for this category
        Dim hybridAnalogButon As Boolean = False
        ' The set type GUID, read from the current row version, is what LoadFeaturesFromDatabase
        ' matches against the SwitchGuid column.
        Dim switchType As Guid = m_confSet.GetDeviceValue(Of Guid)(View.ConfiguredSetDevice.Fields.SetTypeGUID, DataRowVersion.Current)
        Dim buttonType As View.ConfiguredSetButton.ConfiguredSetButtonType = CInt(m_confSet.GetButtonValue(View.ConfiguredSetButton.Fields.Button_Type _
                                                                                                     , btnNumber _
                                                                                                     , btnType _
                                                                                                     , btnChannel _
                                                                                                     , DataRowVersion.Current))
        ' Any non-zero button type counts as hybrid analog; a type of 0 gives False, and the
        ' category then comes from the set type.
        hybridAnalogButon = CBool(buttonType)

        If hybridAnalogButon Then
            featureCategory = Unique.DTO.Table.SwitchFeatureCode.FeatureCategory.HybridAnalog
        Else
            'We need to convert ss from call button eqiv for called appearances in directories and console calls
            If m_confSet.SetTypeCategory = SetType.CategoryType.CalledAppearance OrElse m_confSet.SetTypeCategory = SetType.CategoryType.DirectoryConsole Then

                ' Called appearances and directory consoles take the features of a call button, so
                ' both use the Call category.
                featureCategory = Unique.DTO.Table.SwitchFeatureCode.FeatureCategory.Call

            Else

                ' The set type category is cast straight to FeatureCategory, so for these
                ' remaining categories the two enums must share numeric values.
                featureCategory = CType(m_confSet.SetTypeCategory, Unique.DTO.Table.SwitchFeatureCode.FeatureCategory)

            End If
        End If
        'get the switch specific feature
        Dim SwitchFeatures As DataTable = LoadFeaturesFromDatabase(featureCategory, switchType)

        'Add Column to determine if generic already has a binding switch feature
        'no special check for shared line features
        SwitchFeatures.Columns.Add("DoCode", GetType(Boolean))


        'add existing switch features
        For Each row As DataRow In SwitchFeatures.Rows

            Dim genericFeature As Guid
            If IsNothing(row(View.SwitchFeaturesDetailed.Fields.GenericFeatureCodeId.ToString)) Then
                genericFeature = New Guid()
            Else
                genericFeature = CType(row(View.SwitchFeaturesDetailed.Fields.GenericFeatureCodeId.ToString), Guid)
            End If

            ' A DBNull in StandardLineFeature makes this cast throw.
            Dim standardAnalogFeature As Boolean = CType(row(View.SwitchFeaturesDetailed.Fields.StandardLineFeature.ToString), Boolean)

            ' A row is dropped when the generic feature is not on the button, or when converting
            ' hybrid to standard and the row is a standard line feature. Example: the button holds
            ' generic A, and the switch rows are for A and B; B is removed and flagged False,
            ' while A is kept and flagged True.
            Dim removeFeature As Boolean = False

            If conversionType = ConversionType.HybridToStandard AndAlso standardAnalogFeature Then
                removeFeature = True
            End If
            If Not features.Contains(genericFeature) Then
                removeFeature = True
            End If

            If removeFeature Then
                m_confSet.RemoveFeatureFromButtonByGeneric(btnNumber, btnType, btnChannel, genericFeature)
                ' The DoCode flag travels with the table into the prompt form, which gets the
                ' whole table, including the rows marked False.
                row("DoCode") = False
            Else
                row("DoCode") = True
            End If

        Next

        ' LoadForm runs before CheckIfComplete, ShowDialog or GetFeatureString are used on the
        ' form.
        Dim AddSwitchFeatures As New FrmJuniorScriptPrompts(SwitchFeatures, False, m_confSet, btnNumber, btnType)
        AddSwitchFeatures.LoadForm()
        Dim sValue As String = String.Empty
        Dim bOK As Boolean = False

        If conversionType = ConversionType.HybridToStandard Then
            ' Only the hybrid-to-standard conversion changes the window title; other conversions
            ' keep the form's own title.
            CType(AddSwitchFeatures, Form).Text = "Features - Hybrid Analog converting to Standard Analog"
        End If
        ' On 5ESS the dialog is skipped when the form reports its prompts complete. On every other
        ' switch bOK is set at once, so the form is never shown there.
        If m_confSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.Lucent_5ESS Then
            If AddSwitchFeatures.CheckIfComplete() Then
                bOK = True
            End If
        Else
            bOK = True
        End If
        If Not bOK Then
            ' Reached only on 5ESS with incomplete prompts; any result other than OK leaves the
            ' returned string empty.
            bOK = (AddSwitchFeatures.ShowDialog = DialogResult.OK)
        End If
        If bOK Then
            sValue = AddSwitchFeatures.GetFeatureString(False, 0)
        End If

        'Return Value
        Return sValue
    End Function

    ''' <summary>
    ''' The category travels as DbType.Byte, so the enum value passed in must fit in a byte.
    ''' </summary>
    Private Function LoadFeaturesFromDatabase(ByVal featureCategory As Integer, _
                                              ByVal switchGuid As Guid) As DataTable

        Dim SearchGroup As Group
        Dim searchList As New List(Of Unique.Utilities.Search.Item)

        searchList.Add(New Unique.Utilities.Search.Item(View.SwitchFeaturesDetailed.Fields.Category.ToString, _
                                             "=", featureCategory, DbType.Byte, "", SimpleSqlFunctionType.None))
        searchList.Add(New Unique.Utilities.Search.Item(View.SwitchFeaturesDetailed.Fields.SwitchGuid.ToString, _
                                             "=", switchGuid, DbType.Guid, "", SimpleSqlFunctionType.None))


        ' Both conditions must hold: rows of this feature category on this one switch.
        SearchGroup = New Group(SearchOperator.And, searchList)

        Dim retSet As DataSet = Nothing
        ' The request named here is answered by WinController, which is expected to put its result
        ' in the HashTable under "DataSet". Only the first table of that DataSet is returned.
        Dim SF As New ModelState("SwitchFeaturesDetailed.LIST.BySwitch")
        SF.HashTable.Add("SearchGroup", SearchGroup)

        WinController.TransferControl(SF)
        retSet = CType(SF.HashTable("DataSet"), DataSet)
        Return retSet.Tables(0)
    End Function

End Class
''' <summary>
''' Device for Lucent 5ESS switches, showing extra directory line fields in its properties panes.
''' </summary>
Public Class ConfiguredSet5ESS : Inherits ConfiguredSetDevice

#Region "Private Methods"

#End Region

#Region "Public Methods"
    Public Sub New(ByVal setGuid As Guid)
        ' Fixes the switch type to Lucent 5ESS and the configuration type to ConfiguredSet for the
        ' given set GUID.
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.Lucent_5ESS, SetManagementDerived.ConfigurationType.ConfiguredSet)
    End Sub

    Public Sub New()
        MyBase.New()
    End Sub

#End Region

#Region "Overridden Public Methods"
    ''' <summary>
    ''' Gets a list of viewable fields for the Devices Properties Pane (Derived)
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As System.Collections.generic.List(Of String)

        ' Appends to the base class list, so these fields follow the base fields in order.
        Dim fieldList As System.Collections.generic.List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields()


        fieldList.Add(DirectoryLineProperties.Fields.AtUnits.ToString)
        fieldList.Add(DirectoryLineProperties.Fields.TeN.ToString)
        fieldList.Add(DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
        fieldList.Add(DirectoryLineProperties.Fields.Remarks.ToString)
        fieldList.Add(FEATURES)
        fieldList.Add(CallPickUpGroupMember.Fields.PickupNumber.ToString)

        Return fieldList

    End Function

    ''' <summary>
    '''Gets a list of viewable fields for the Set Type Button Properties Pane for number buttons (Overrides/Overload)
    ''' </summary>
    ''' <remarks></remarks>
    Public Overrides Function GetNumberButtonPropertiesPaneViewableFields() As System.Collections.generic.List(Of String)

        ' Number buttons on 5ESS also show the multi-service class of service.
        Dim fieldList As System.Collections.generic.List(Of String) = MyBase.GetNumberButtonPropertiesPaneViewableFields()
        fieldList.Add(DirectoryLine.Fields.MultiServiceClassOfService.ToString)

        Return fieldList

    End Function

#End Region

End Class
''' <summary>
''' With only a private constructor and no members, this class cannot be created from outside
''' itself.
''' </summary>
Public NotInheritable Class ConfiguredSetCreator

#Region "Constructor"

    Private Sub New()

    End Sub

#End Region


End Class
''' <summary>
''' Device for Unified Communications Manager switches; it overrides nothing and uses the base
''' behaviour.
''' </summary>
Public Class ConfiguredSetCUCM : Inherits ConfiguredSetDevice

#Region "Private Methods"

#End Region

#Region "Public Methods"
    Public Sub New(ByVal setGuid As Guid)

        ' Fixes the switch type to Unified Communications Manager and the configuration type to
        ' ConfiguredSet.
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.Unified_Communications_Manager, SetManagementDerived.ConfigurationType.ConfiguredSet)

    End Sub

#End Region

#Region "Overridden Public Methods"



#End Region

End Class
''' <summary>
''' Device for Tadiran switches; it overrides nothing and has only the GUID constructor.
''' </summary>
Public Class ConfiguredSetTadiran : Inherits ConfiguredSetDevice

#Region "Private Methods"

#End Region

#Region "Public Methods"
    Public Sub New(ByVal setGuid As Guid)
        ' Fixes the switch type to Tadiran and the configuration type to ConfiguredSet for the
        ' given set GUID.
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.Tadiran, SetManagementDerived.ConfigurationType.ConfiguredSet)
    End Sub

#End Region

#Region "Overridden Public Methods"



#End Region

End Class

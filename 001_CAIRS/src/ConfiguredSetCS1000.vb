' Specializes the configured-set device for CS1000/M1 switches. The pane field lists start from
' the base lists and add fields chosen by the set's type category, and some device grid columns
' get CS1000 captions. GetButtonNumberForFeature drives the feature lookups: a button whose
' ConfSetButtonType is CS1000 uses its own number, and any other button uses PrimaryKey. The three
' feature-code getters pass that number to the base with channel 0. Each new button gets a fresh
' DirectoryLinePropertiesGUID, which is also copied into its DirectoryLineGUID.
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.DTO.Table
Imports SetTypeButton = Unique.DTO.Table.SetTypeButton

Public Class ConfiguredSetCS1000
    Inherits ConfiguredSetDevice

    Public Overrides Function GetNumberButtonPropertiesPaneViewableFields() As List(Of String)
        Dim flds As List(Of String) = MyBase.GetNumberButtonPropertiesPaneViewableFields
        ' Single-line, multiline and multiline-hunt sets also show the standard set identification
        ' and the ACD login ID. Every other category goes straight to the directory number, which
        ' is always the last entry added.
        Select Case SetTypeCategory
            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.SingleLine, Unique.CAIRS.Common.Schema.SetType.CategoryType.Multiline, Unique.CAIRS.Common.Schema.SetType.CategoryType.MultilineHunt
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Standard_Set_Identification))
                flds.Add(AutomaticCallDistributionMemberSchema.Fn(AutomaticCallDistributionMember.Fields.AcdLoginID))
        End Select
        flds.Add(DirectoryLineSchema.Fn(DirectoryLine.Fields.DirectoryNumber))
        Return flds
    End Function

    ''' <summary>
    ''' A fixed block of class-of-service, class-of-restriction, pickup, intercom and location
    ''' fields is appended for every category. The two category checks below then add more fields.
    ''' </summary>
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As List(Of String)
        Dim flds As List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields

        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID))
        flds.Add(FEATURES)
        flds.Add(CallPickUpGroupMemberSchema.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Intercom_Group_Guid))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Intercom_Number))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Location_Extension))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.COSNameGUID))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Class_Of_Service_Days_Active))
        flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.CORNameGUID))
        ' Single-line and multiline sets add nothing in this block. Every other category, such as
        ' multiline hunt, appends ClassOfServiceGUID at this point.
        Select Case SetTypeCategory
            Case Unique.CAIRS.Common.Schema.SetType.CategoryType.SingleLine, Unique.CAIRS.Common.Schema.SetType.CategoryType.Multiline
            Case Else
                flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID))
        End Select
        ' Every category except single-line gets the three numbered class-of-service fields and
        ' radio paging level. For example, a multiline set skips the block above but gets these
        ' four fields, while a single-line set gets neither.
        If SetTypeCategory <> Unique.CAIRS.Common.Schema.SetType.CategoryType.SingleLine Then
            flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Class_Of_Service_1_Guid))
            flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Class_Of_Service_2_Guid))
            flds.Add(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Class_Of_Service_3_Guid))
            flds.Add(SetMainSchema.Fn(SetMain.Fields.Radio_Paging_Level))
        End If

        Return flds
    End Function

    Public Sub New(ByVal setGuid As Guid)
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.CS1000_M1, SetManagementDerived.ConfigurationType.ConfiguredSet)
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
    End Sub

    ''' <summary>
    ''' Only the device grid is relabelled, and nothing happens when it is Nothing. The COS and COR
    ''' name columns reuse their base captions with " Name" appended.
    ''' </summary>
    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If Not devicePropsGrid Is Nothing Then
            Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(SetMainSchema.Fn(SetMain.Fields.Switch_Port_Name))
            column.Header.Caption = My.Resources.Messages.SwitchPortName_CS1000

            Dim cosNameCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID))
            cosNameCol.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName

            Dim colhdrName As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.COSNameGUID))
            colhdrName.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName & " Name"

            Dim cosGuidCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID))
            cosGuidCol.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionGUID_CS1000

            Dim locIDColHdr As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.CORNameGUID))
            locIDColHdr.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionGUID_CS1000 & " Name"
        End If
    End Sub

    ''' <summary>
    ''' An Ed_Is_Digital change is applied to the current button only. Every other field falls back
    ''' to the base rule.
    ''' </summary>
    Protected Overrides ReadOnly Property UpdateCurrentButtonOnly(ByVal fldName As String) As Boolean
        Get
            Select Case fldName
                Case SetMainSchema.Fn(SetMain.Fields.Ed_Is_Digital)
                    Return True
                Case Else
                    Return MyBase.UpdateCurrentButtonOnly(fldName)
            End Select
        End Get
    End Property
    ''' <summary>
    ''' A CS1000-mode button carries its own DirectoryLinePropertiesGUID, and that value is returned
    ''' directly. Other buttons use the base lookup. Both reads use the Current row version, so
    ''' unsaved edits to the button type take effect.
    ''' </summary>
    Public Overrides Function GetButtonGuidForFeatures(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer) As Guid
        Dim btnMode As ConfiguredSetButton.ConfiguredSetButtonType = GetButtonValue(ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current)
        If btnMode = ConfiguredSetButton.ConfiguredSetButtonType.CS1000 Then
            Return GetButtonValue(Of Guid)(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID, btnNumber, btnType, btnChannel, DataRowVersion.Current)
        Else
            Return MyBase.GetButtonGuidForFeatures(btnNumber, btnType, btnChannel)
        End If
    End Function
    ''' <summary>
    ''' The deleted, existing and new feature-code getters all remap the button with
    ''' GetButtonNumberForFeature and always pass channel 0 to the base. As a result, a non-CS1000
    ''' button reports the feature codes held under the PrimaryKey button.
    ''' </summary>
    Public Overrides Function GetDeletedFeatureCodeGuidsForButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer) As List(Of Guid)
        Return MyBase.GetDeletedFeatureCodeGuidsForButton(GetButtonNumberForFeature(btnNumber, btnType, btnChannel), btnType, 0)
    End Function
    Public Overrides Function GetExistingFeatureCodeGuidsForButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, Optional ByVal btnChannel As Integer = 0) As List(Of Guid)
        Return MyBase.GetExistingFeatureCodeGuidsForButton(GetButtonNumberForFeature(btnNumber, btnType, btnChannel), btnType, 0)
    End Function
    Public Overrides Function GetNewFeatureCodeGuidsForButton(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer) As List(Of Guid)
        Return MyBase.GetNewFeatureCodeGuidsForButton(GetButtonNumberForFeature(btnNumber, btnType, btnChannel), btnType, 0)
    End Function
    ''' <summary>
    ''' Example: a button 3 whose type is CS1000 maps to 3. A button 3 of any other type maps to
    ''' PrimaryKey. btnChannel is used only to find the button row.
    ''' </summary>
    Public Overrides Function GetButtonNumberForFeature(btnNumber As Integer, btnType As SetTypeButton.ButtonType, btnChannel As Integer) As Integer
        Dim btnMode As ConfiguredSetButton.ConfiguredSetButtonType = GetButtonValue(ConfiguredSetButton.Fields.ConfSetButtonType, btnNumber, btnType, btnChannel, DataRowVersion.Current)
        If btnMode = ConfiguredSetButton.ConfiguredSetButtonType.CS1000 Then
            Return btnNumber
        Else
            Return PrimaryKey
        End If
    End Function
    ''' <summary>
    ''' Both columns end up with the same new GUID. GetButtonGuidForFeatures later reads the
    ''' properties GUID back for CS1000-mode buttons.
    ''' </summary>
    Protected Overrides Sub AddDirectoryLinePropertiesGuid(newBtn As System.Data.DataRow)
        newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID)) = Guid.NewGuid
        newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLineGUID)) = newBtn(ConfSetButtonSchema.Fn(ConfiguredSetButton.Fields.DirectoryLinePropertiesGUID))
    End Sub
End Class

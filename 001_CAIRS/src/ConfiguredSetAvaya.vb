' Adapts the shared configured-set device to Avaya switches. It extends the base class's lists of
' field names for the number-button and device property panes, and relabels some device grid
' column headers with Avaya captions. Both field lists start from the base list and append to it,
' so the base fields always come first. The setGuid constructor passes the Avaya switch type and
' the ConfiguredSet configuration type to the base.
Imports Unique.CAIRS.Common.Schema
Imports Unique.DTO.Table

Public Class ConfiguredSetAvaya
    Inherits ConfiguredSetDevice

    ''' <summary>
    ''' The base number-button list is kept as is, with the directory number appended as the last
    ''' entry.
    ''' </summary>
    Public Overrides Function GetNumberButtonPropertiesPaneViewableFields() As List(Of String)
        Dim flds As List(Of String) = MyBase.GetNumberButtonPropertiesPaneViewableFields
        flds.Add(DirectoryLineSchema.Fn(DirectoryLine.Fields.DirectoryNumber))
        Return flds
    End Function

    ''' <summary>
    ''' The Avaya entries are appended after the base entries in a fixed order, ending with
    ''' FEATURES. No entry depends on the set's type category.
    ''' </summary>
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As List(Of String)
        Dim flds As List(Of String) = MyBase.GetDevicePropertiesPaneViewableFields

        flds.Add(DirectoryLineSchema.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID))
        flds.Add(DirectoryLineSchema.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID))

        flds.Add(SetMainSchema.Fn(SetMain.Fields.Music_On_Hold_ID))
        flds.Add(SetMainSchema.Fn(SetMain.Fields.Music_On_Hold_Guid))

        flds.Add(DirectoryLineSchema.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID))

        flds.Add(CallPickUpGroupMemberSchema.Fn(CallPickUpGroupMember.Fields.CallPickUpGroupGUID))
        flds.Add(DirectoryLineSchema.Fn(DirectoryLineProperties.Fields.Location_ID))
        flds.Add(FEATURES)

        Return flds
    End Function

    Public Sub New(ByVal setGuid As Guid)
        ' The switch type is fixed to Avaya here, so callers supply only the set's GUID.
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.Avaya, SetManagementDerived.ConfigurationType.ConfiguredSet)
    End Sub

    Public Sub New()
        ' for serialization
        ' otherwise use overload New(setGuid as Guid)
    End Sub

    ''' <summary>
    ''' Only the device grid is relabelled; buttonPropsGrid is not used. A Nothing devicePropsGrid
    ''' leaves all captions unchanged.
    ''' </summary>
    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If Not devicePropsGrid Is Nothing Then
            ' Each column is fetched from the grid's band by its schema field name, so the band is
            ' expected to contain every column named in this block.
            Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(SetMainSchema.Fn(SetMain.Fields.Switch_Port_Name))
            column.Header.Caption = My.Resources.Messages.SwitchPortName

            Dim cosNameCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfServiceGUID))
            cosNameCol.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName_Avaya

            Dim colhdrName As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.COSNameGUID))
            ' The name column reuses the Avaya class-of-service caption with " Name" appended.
            colhdrName.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName_Avaya & " Name"

            Dim cosGuidCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.ClassOfRestrictionGUID))
            cosGuidCol.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionName_Avaya

            Dim locIDColHdr As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns(DirectoryLinePropertiesSchema.Fn(DirectoryLineProperties.Fields.Location_Name))
            ' This caption is a literal rather than a resource string.
            locIDColHdr.Header.Caption = "Location Name"
        End If
    End Sub

End Class

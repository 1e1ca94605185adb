' Asks the controller whether a hybrid set's last analog appearance can be deleted. If so, it
' copies that appearance's port, COS and COR names, offset, span, platform and converted features
' into the special switch fields of the supplied ConfiguredSetDevice. The calls must come in
' order. IsLastAnalogAppearance stores the main set GUID returned by the controller.
' LoadValuesForDeletingLastAnalogAppearance then uses that GUID to fetch the device record and
' fill the fields. Only after that load do DirectoryLineGuid and SetButtonFeaturesTableCopy return
' data, taken from a temporary set built during it. Every request goes through
' WinController.TransferControl with a ModelState whose HashTable carries the inputs and is read
' back for the results.
Imports Unique.Cairs
Imports Unique.CAIRS.DAO

''' <summary>
''' Manages deleting last analog button appearance on hybrid line
''' </summary>
Public Class LastAnalogAppearanceManager
    Implements IDisposable
    ''' <summary>
    ''' The set being edited. Its buttons feed the check, and its special switch fields receive the
    ''' loaded values.
    ''' </summary>
    Private confSet As ConfiguredSetDevice
    ''' <summary>
    ''' Temporary set built from the last analog record in GetFeatureString; Nothing until a load
    ''' has run.
    ''' </summary>
    Private m_lastConfSet As ConfiguredSetDevice
    Private m_lastAppearanceMs As Unique.Utilities.ModelState
    ''' <summary>
    ''' Main set GUID returned by the check. LoadValuesForDeletingLastAnalogAppearance refuses to
    ''' run while it is Guid.Empty.
    ''' </summary>
    Private m_lastSetMainGuid As Guid
    Public Sub New(confSet As ConfiguredSetDevice)
        Me.confSet = confSet

    End Sub

    ''' <summary>
    ''' Asks the controller whether the appearance at the given button is the last analog one that
    ''' can be deleted, and stores the returned SetMainGUID for the later load. The button's set
    ''' GUID and port GUID are read from the current row version.
    ''' </summary>
    Public Function IsLastAnalogAppearance(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As Boolean
        Dim resultMs As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SetMain.SELECT.IsLastHybridDigitalAppearance")
        resultMs.HashTable.Add("GUID", confSet.GetButtonValue(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.SetGUID, btnNumber, btnType, 0, DataRowVersion.Current))
        Dim portGuid As Guid = confSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.PortGuid, btnNumber, btnType, 0, DataRowVersion.Current)
        ' Counts button rows already deleted in this edit that are type 0 and sit on the same
        ' non-empty port. Deleted rows expose only their original version, so each field is read
        ' with DataRowVersion.Original; reading the current version of a deleted row throws.
        ' Example: two deleted type 0 buttons on this port and one on another port give 2.
        Dim appearancesAlreadyDeletedOnSet As Integer = (From cRow As DataRow In confSet.Buttons.Select(String.Empty, String.Empty, DataViewRowState.Deleted)
                                                         Where CInt(cRow(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_TYPE, False), DataRowVersion.Original)) = 0 AndAlso Not Unique.Utilities.GuidHelper.IsGuidValueEmpty(cRow(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.PortGuid, False), DataRowVersion.Original)) AndAlso Unique.Utilities.GuidHelper.ObjectToGuid(cRow(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.PortGuid, False), DataRowVersion.Original)) = portGuid).Count

        resultMs.HashTable.Item("AppearancesAlreadyDeletedOnSet") = appearancesAlreadyDeletedOnSet
        ' The controller writes its results into the same HashTable, which is read right after the
        ' call.
        WinController.TransferControl(resultMs)
        Dim lastAnalogCanBeDeleted As Boolean = CBool(resultMs.HashTable.Item("ReturnValue"))
        m_lastSetMainGuid = CType(resultMs.HashTable.Item("SetMainGUID"), Guid)
        Return lastAnalogCanBeDeleted
    End Function


    ''' <summary>
    ''' Fills the special switch fields from the first row of the device view table in the returned
    ''' DataSet, so that row must exist. A port, COS or COR GUID that is DBNull leaves its name as
    ''' Nothing and skips the lookup. Offset, span and platform are copied as raw column values.
    ''' </summary>
    Private Sub LoadValuesForDeletingLastAnalogAppearanceCompleted(s As Object, e As Unique.Utilities.ModelState)
        Dim resultDs As DataSet = e.GetValueFromHash(Of DataSet)("DataSet")
        Dim resultRow As DataRow = resultDs.Tables(confSet.ConfSetDeviceSchema.ViewName).Rows(0)
        Dim lastAnalogPortName As Object = Nothing
        Dim lastAnalogCosName As Object = Nothing
        Dim lastAnalogCorName As Object = Nothing
        If resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.PortGuid, False)) IsNot DBNull.Value Then
            lastAnalogPortName = GetNameFromPortTable(CType(resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.PortGuid, False)), Guid))
        End If
        If resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.ClassOfServiceGuid, False)) IsNot DBNull.Value Then
            lastAnalogCosName = GetNameFromCosTable(CType(resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.ClassOfServiceGuid, False)), Guid))
        End If
        If resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.ClassOfRestrictionGuid, False)) IsNot DBNull.Value Then
            lastAnalogCorName = GetNameFromCorTable(CType(resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.ClassOfRestrictionGuid, False)), Guid))
        End If
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.PortName, lastAnalogPortName)
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.CosName, lastAnalogCosName)
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.CorName, lastAnalogCorName)
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.Offset, resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.StartTn, False)))
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.Span, resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.SetSpanId, False)))
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.Platform, resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Platform, False)))
        ' The configuration type comes from the stored main set GUID, not from confSet.
        Dim configType As Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType = ConfiguredSet.GetConfigurationType(m_lastSetMainGuid)
        ' A DBNull Tn passes -1, which makes GetFeatureString fall back to the lowest Standard
        ' button number.
        Dim lastAnalogFeatureString As String = GetFeatureString(resultDs, confSet.UseWopr, confSet.AssignmentGuid, configType, If(resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Tn, False)) Is DBNull.Value, -1, CInt(resultRow.Item(confSet.ConfSetDeviceSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetDevice.Fields.Tn, False)))))
        confSet.SetSpecialSwitchField(Unique.CAIRS.Common.Schema.SpecializedSwitchFields.Fields.Features, lastAnalogFeatureString)
    End Sub


    ''' <summary>
    ''' Asks the controller for the port name. ReturnValue must be present, because ToString is
    ''' called on it.
    ''' </summary>
    Private Function GetNameFromPortTable(guid As Guid) As String
        Dim resutlMs As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("PortDetail.SELECT.GETPORTNAME")
        resutlMs.HashTable.Item("GUID") = guid
        WinController.TransferControl(resutlMs)
        Dim portName As String = resutlMs.HashTable.Item("ReturnValue").ToString()
        Return portName
    End Function

    ''' <summary>
    ''' Returns the third column of the first SwitchClassOfService row, or an empty string when the
    ''' query returns no rows.
    ''' </summary>
    Private Function GetNameFromCosTable(guid As Guid) As String
        Dim resultMs As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SwitchClassOfService.SELECT")
        resultMs.HashTable.Item("GUID") = guid
        WinController.TransferControl(resultMs)
        Dim resultDs As DataSet = CType(resultMs.HashTable.Item("DataSet"), DataSet)
        Dim isDsWithRows As Boolean = Unique.Utilities.ADOMod.IsDatasetWithRows(resultDs)

        If Not isDsWithRows Then
            Return String.Empty
        Else
            Dim dr As DataRow = resultDs.Tables("SwitchClassOfService").Rows(0)
            Return dr(2).ToString()

        End If
    End Function
    ''' <summary>
    ''' Same as the COS lookup, but on the SwitchClassOfRestriction table.
    ''' </summary>
    Private Function GetNameFromCorTable(guid As Guid) As String
        Dim resultMs As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("SwitchClassOfRestriction.SELECT")
        resultMs.HashTable.Item("GUID") = guid
        WinController.TransferControl(resultMs)
        Dim resultDs As DataSet = CType(resultMs.HashTable.Item("DataSet"), DataSet)
        Dim isDsWithRows As Boolean = Unique.Utilities.ADOMod.IsDatasetWithRows(resultDs)

        If Not isDsWithRows Then
            Return String.Empty
        Else
            Dim dr As DataRow = resultDs.Tables("SwitchClassOfRestriction").Rows(0)
            Return dr(2).ToString()

        End If
    End Function
    ''' <summary>
    ''' Second step after IsLastAnalogAppearance. Without a stored main set GUID it shows an error
    ''' and stops. Otherwise it fetches the ConfiguredSetDevice record with display and drop-downs
    ''' turned off, then passes the result straight to the completion routine within the same call.
    ''' </summary>
    Public Sub LoadValuesForDeletingLastAnalogAppearance()
        If m_lastSetMainGuid = Guid.Empty Then
            DisplayMessage.ShowMessage(Nothing, "Main set record id for analog appearance not found", My.Resources.Messages.ErrorMessageTitle, Microsoft.SqlServer.MessageBox.ExceptionMessageBoxSymbol.[Error], Microsoft.SqlServer.MessageBox.ExceptionMessageBoxButtons.OK)
            Return
        End If
        Dim resultMs As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("ConfiguredSetDevice.SELECT")
        resultMs.HashTable.Add("GUID", m_lastSetMainGuid)
        resultMs.HashTable.Add("DoDisplay", False)
        resultMs.HashTable.Add("NoDropDown", True)
        WinController.TransferControl(resultMs)
        LoadValuesForDeletingLastAnalogAppearanceCompleted(Me, resultMs)

    End Sub

    ''' <summary>
    ''' Fetches the buttons of the last analog main set and merges them into the device DataSet. It
    ''' wraps the merged data in a new ConfiguredSetDevice that SwitchFeatureConvert can read. The
    ''' features of one button are then converted from hybrid to standard form and returned as a
    ''' string.
    ''' </summary>
    Private Function GetFeatureString(lastAnalogRecord As DataSet, useWopr As Boolean, assignmentGuid As Guid, configType As Unique.CAIRS.Common.Schema.SetManagementDerived.ConfigurationType, Optional primaryKey As Integer = -1) As String
        Dim resultMs As Unique.Utilities.ModelState = New Unique.Utilities.ModelState("ConfiguredSetButton.SELECT")
        resultMs.HashTable.Add("GUID", Me.m_lastSetMainGuid)
        resultMs.HashTable.Add("DoDisplay", False)
        WinController.TransferControl(resultMs)
        Dim refrenceAnalogSet As DataSet = resultMs.GetValueFromHash(Of DataSet)("DataSet")
        ' After Merge, the record holds both the device view table and the button view table that
        ' the temporary set reads below.
        lastAnalogRecord.Merge(refrenceAnalogSet)


        'Create dummy set to convert features from
        m_lastConfSet = New ConfiguredSetDevice()
        m_lastConfSet.SetRecord = lastAnalogRecord
        m_lastConfSet.DeviceTbl = lastAnalogRecord.Tables(confSet.ConfSetDeviceSchema.ViewName)
        m_lastConfSet.DeviceRow = lastAnalogRecord.Tables(confSet.ConfSetDeviceSchema.ViewName).Rows(0)
        m_lastConfSet.Buttons = lastAnalogRecord.Tables(confSet.ConfSetButtonSchema.ViewName)
        ' When no Tn is supplied, the lowest Button_Number among Standard buttons is used; for
        ' example, Standard buttons 3 and 1 give 1. Min throws if there are no Standard buttons.
        If primaryKey = -1 Then
            primaryKey = (From btnRow As DataRow In refrenceAnalogSet.Tables(confSet.ConfSetButtonSchema.ViewName).Select()
                          Where CByte(btnRow(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_TYPE, False))) = CInt(Unique.DTO.Table.SetTypeButton.ButtonType.Standard)).Min(Function(b) CInt(b(confSet.ConfSetButtonSchema.Fn(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.Button_Number, False))))
        End If
        Dim featureString As String = ""
        Dim featHelper As SwitchFeatureConvert = New SwitchFeatureConvert(m_lastConfSet)
        featureString = featHelper.ConvertFeaturesForButton(primaryKey, 0, 0, SwitchFeatureConvert.ConversionType.HybridToStandard)

        Return featureString
    End Function

    Public ReadOnly Property LastSetMainGuid As Guid
        Get
            Return m_lastSetMainGuid
        End Get
    End Property
    ''' <summary>
    ''' Guid.Empty until a load has built the temporary set. After that, it returns the directory
    ''' line GUID read from the temporary set's buttons.
    ''' </summary>
    Public ReadOnly Property DirectoryLineGuid As Guid
        Get
            If m_lastConfSet Is Nothing Then
                Return Guid.Empty
            Else
                Return m_lastConfSet.GetButtonValue(Of Guid)(Unique.CAIRS.Common.Schema.View.ConfiguredSetButton.Fields.DirectoryLineGuid, m_lastConfSet.PrimaryKey, CByte(0), 0, DataRowVersion.Current)
            End If
        End Get
    End Property

    ''' <summary>
    ''' Returns the SetButtonFeaturesDetailed table object held in the merged record rather than a
    ''' new table, so any change to it also changes that record. It is Nothing before a load, or
    ''' when the record has no such table.
    ''' </summary>
    Public ReadOnly Property SetButtonFeaturesTableCopy As DataTable
        Get
            If m_lastConfSet Is Nothing Then
                Return Nothing
            End If
            Return m_lastConfSet.SetRecord.Tables("SetButtonFeaturesDetailed")
        End Get
    End Property
#Region " IDisposable Support "
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag is set first, so repeated Dispose calls do nothing. The ModelState field is
        ' disposed only when it holds an object.
        If Not Me.disposedValue Then
            Me.disposedValue = True
            If disposing Then
                If m_lastAppearanceMs IsNot Nothing Then
                    m_lastAppearanceMs.Dispose()
                End If
            End If
        End If
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region
End Class

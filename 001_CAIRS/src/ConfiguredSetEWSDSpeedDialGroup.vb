' Represents a configured set on an EWSD switch whose configuration type is a speed dial group,
' and owns a SpeedDialGroupManagment that holds the group and member data. The constructor that
' takes a set GUID creates that manager through LoadSpdGrp, and Save, Delete, HasChanges, Dispose
' and script loading all pass through SPD. When a loaded script belongs to a member request, its
' parameters are filled from the group or member tables instead of the base set logic. Saving
' writes the set first and the group second, and deleting reverses that order for the record.
Imports Unique.CAIRS.Common

Public NotInheritable Class ConfiguredSetEWSDSpeedDialGroup
    Inherits ConfiguredSetDevice
    Implements ISpeedDialGroup


    ''' <summary>
    ''' Only delegates to the base handler; no column change here is handled in a
    ''' speed-dial-specific way.
    ''' </summary>
    Protected Overrides Sub DeviceTbl_ColumnChanged(sender As Object, e As DataColumnChangeEventArgs)
        MyBase.DeviceTbl_ColumnChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Stays Nothing when the parameterless constructor is used, because only LoadSpdGrp assigns
    ''' it.
    ''' </summary>
    Private _spd As SpeedDialGroupManagment
    Public ReadOnly Property SPD() As SpeedDialGroupManagment Implements ISpeedDialGroup.SPD
        Get
            Return _spd
        End Get
    End Property

    ''' <summary>
    ''' Nine fields from three schemas, shown in the order they are added.
    ''' </summary>
    Public Overrides Function GetDevicePropertiesPaneViewableFields() As System.Collections.Generic.List(Of String)
        Dim _viewableFields As New System.Collections.Generic.List(Of String)
        _viewableFields.Add(Schema.SetMain.Fields.PortGUID.ToString)
        _viewableFields.Add(Schema.DirectoryLine.Fields.DirectoryLineDN.ToString)
        _viewableFields.Add(Schema.SetMain.Fields.SetName.ToString)
        _viewableFields.Add(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
        _viewableFields.Add(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
        _viewableFields.Add(Schema.DirectoryLineProperties.Fields.Bir.ToString)
        _viewableFields.Add(Schema.DirectoryLineProperties.Fields.Car.ToString)
        _viewableFields.Add(Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString)
        _viewableFields.Add(Schema.DirectoryLineProperties.Fields.CORNameGUID.ToString)

        Return _viewableFields
    End Function

    ''' <summary>
    ''' The button number is ignored, so every button uses the same directory number lookup list.
    ''' </summary>
    Public Overrides Function GetNumberListAction(btnNumber As Integer) As String
        Return "DirectoryNumberLookup.LIST.All"
    End Function

    Public Sub New(setGuid As Guid)
        ' LoadSpdGrp runs after the base constructor, so the manager is built from a set that is
        ' already initialised.
        MyBase.New(setGuid, Unique.DTO.Table.Switch.SwitchType.EWSD, Schema.SetManagementDerived.ConfigurationType.SpeedDialGroup)
        LoadSpdGrp()
    End Sub

    Public Sub New()
    End Sub

    ''' <summary>
    ''' Relabels the device grid's port, class of service and class of restriction columns with EWSD
    ''' captions; the two name columns reuse those captions plus " Name". A null device grid leaves
    ''' the grid as it is.
    ''' </summary>
    Public Overrides Sub SetSwitchSpecificFieldNames(ByVal devicePropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal buttonPropsGrid As Infragistics.Win.UltraWinGrid.UltraGrid)
        If devicePropsGrid IsNot Nothing Then
            Dim portCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns.Item(Schema.SetMain.Fields.PortGUID.ToString)
            portCol.Header.Caption = My.Resources.Messages.SwitchPortName_EWSD
            Dim cosCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns.Item(Schema.DirectoryLineProperties.Fields.ClassOfServiceGUID.ToString)
            cosCol.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName_EWSD
            Dim cosNameCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns.Item(Schema.DirectoryLineProperties.Fields.COSNameGUID.ToString)
            cosNameCol.Header.Caption = My.Resources.Messages.SwitchClassOfServiceName_EWSD & " Name"
            Dim col As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns.Item(Schema.DirectoryLineProperties.Fields.ClassOfRestrictionGUID.ToString)
            col.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionName_EWSD
            Dim colRestNameCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = devicePropsGrid.Rows.Band.Columns.Item(Schema.DirectoryLineProperties.Fields.CORNameGUID.ToString)
            colRestNameCol.Header.Caption = My.Resources.Messages.SwitchClassOfRestrictionName_EWSD & " Name"
        End If
    End Sub

    ''' <summary>
    ''' Whatever the button and action, install and delete scripts target the speed dial group
    ''' table.
    ''' </summary>
    Protected Overrides Function GetInstallDeleteScriptTableName(ByVal btnNumber As Integer, ByVal btnType As Unique.DTO.Table.SetTypeButton.ButtonType, ByVal delete As Boolean) As String
        Return SPD.SpdGrpSchema.TableName
    End Function

    Public Sub LoadSpdGrp() Implements ISpeedDialGroup.LoadSpdGrp
        _spd = New SpeedDialGroupManagment(Me)
    End Sub

    Protected Overrides Sub LoadDeviceModelStateBeforeRun(ByVal ms As Unique.Utilities.ModelState)
        ' The flag is set before the base call so the base model state load already sees it.
        ms.HashTable("FilterForSpeedDial") = True
        MyBase.LoadDeviceModelStateBeforeRun(ms)
    End Sub

    Protected Overrides Sub SetScriptValueFromDevice(ByVal colName As String)
        ' Looks up the view field whose PermName matches the column; if none matches, no script
        ' field is set.
        Dim fields = From f In ConfSetDeviceSchema.ViewFields Where f.PermName = colName Select f
        If fields.Count > 0 Then
            ' The translated current value is written to the field's own table under the set's
            ' primary key as a standard-button change marked Modified.
            SetScriptFieldToValue(fields.First.TableName, colName, GetDeviceValueTranslated(colName, DataRowVersion.Current), PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, True, False, False, Schema.SwitchScriptTableAssoc.DataRowState.Modified, "", True)
        End If
    End Sub

    Protected Overrides Sub scriptParameters_ScriptLoaded(s As Object, e As ScriptLoadedEventArgs)
        ' MemberRequest maps a script request id to the RequestId stored on a member row; requests
        ' not in it take the base path.
        If SPD.MemberRequest.ContainsKey(e.RequestId) Then
            Dim rowVersion As DataRowVersion = DataRowVersion.Current
            Dim dataRow = From m As DataRow In SPD.Members.Tables(SPD.SpdMemSchema.TableName).Select Where m.RowState <> DataRowState.Deleted AndAlso CType(m(SPD.SpdMemSchema.Fn(Schema.SpeedDialGroupMember.Fields.RequestId, False)), Guid) = SPD.MemberRequest(e.RequestId) Select m
            If dataRow.Count = 0 Then
                ' A removed member is only found among Deleted rows, and its RequestId must be
                ' read from the Original version because the current version of a deleted row
                ' cannot be read.
                dataRow = From m As DataRow In SPD.Members.Tables(SPD.SpdMemSchema.TableName).Select(String.Empty, String.Empty, DataViewRowState.Deleted) Where CType(m(SPD.SpdMemSchema.Fn(Schema.SpeedDialGroupMember.Fields.RequestId, False), DataRowVersion.Original), Guid) = SPD.MemberRequest(e.RequestId) Select m
                ' The Original version is also used below when argument values are read, so a
                ' deleted member gives its former values.
                rowVersion = DataRowVersion.Original
            End If

            If dataRow.Count = 0 Then
                Return
            End If

            ' The index is taken from the Rows collection, which still holds deleted rows, so it
            ' is also valid for the Original lookup.
            Dim memberRow As Integer = SPD.Members.Tables(SPD.SpdMemSchema.TableName).Rows.IndexOf(dataRow.First)

            Dim p As New Schema.SwitchScriptParameter
            Dim rows = From row As DataRow In Scripts.Tables(p.TableName).Select Where row.RowState <> DataRowState.Deleted AndAlso CType(row("RequestId"), Guid) = e.RequestId Select row
            For Each row In rows
                Dim tableName As String = row(p.Fn(Schema.SwitchScriptParameter.Fields.DestinationTableName, False)).ToString
                Dim fieldName As String = row(p.Fn(Schema.SwitchScriptParameter.Fields.DestinationField, False)).ToString

                ' Parameters with no destination table or field keep whatever value they already
                ' have.
                If String.IsNullOrEmpty(tableName) OrElse String.IsNullOrEmpty(fieldName) Then
                    Continue For
                End If

                Dim value As String = Nothing
                Dim sai As SwitchArgumentIndex = Nothing

                If tableName = SPD.SpdGrpSchema.TableName Then
                    sai = New SwitchArgumentIndex(SPD.Group)
                ElseIf tableName = SPD.SpdMemSchema.TableName Then
                    sai = New SwitchArgumentIndex(SPD.Members)
                Else
                    ' Any other destination table takes the directory number of standard button 0
                    ' of this set.
                    value = GetButtonValueTranslated(Schema.View.ConfiguredSetButton.Fields.DirectoryLineDN, PrimaryKey, Unique.DTO.Table.SetTypeButton.ButtonType.Standard, 0, DataRowVersion.Current)
                End If

                If sai IsNot Nothing Then
                    ' The member row index and row version found above are applied to both group
                    ' and member lookups.
                    value = Convert.ToString(sai.GetValue(tableName, fieldName, memberRow, rowVersion))
                End If

                ' Example: a member field that resolves to an empty string makes the parameter
                ' take its DefaultValue column.
                If String.IsNullOrEmpty(value) Then
                    row("Value") = row(p.Fn(Schema.SwitchScriptParameter.Fields.DefaultValue, False))
                Else
                    row("Value") = value
                End If
            Next
        Else
            MyBase.scriptParameters_ScriptLoaded(s, e)
        End If
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The null check covers a set built with the parameterless constructor, which has no
        ' manager.
        If SPD IsNot Nothing Then
            SPD.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Public Overrides Sub Save()
        ' IsNew is read before the base save runs so that SPD.Save is passed the set's state from
        ' before the save.
        Dim isNewSet As Boolean = IsNew
        MyBase.Save()
        SPD.Save(isNewSet)
    End Sub

    ''' <summary>
    ''' Edits of the group and its members are the set's changes too (its Save sends them), as a hunt
    ''' set counts its hunt group's.
    ''' </summary>
    Public Overrides ReadOnly Property HasChanges() As Boolean
        Get
            If MyBase.HasChanges Then Return True
            ' Without a manager or its datasets there are no group or member edits to report.
            If SPD Is Nothing OrElse SPD.Group Is Nothing OrElse SPD.Members Is Nothing Then Return False
            Return SPD.Group.Tables(SPD.SpdGrpSchema.TableName).GetChanges() IsNot Nothing OrElse SPD.Members.Tables(SPD.SpdMemSchema.TableName).GetChanges() IsNot Nothing
        End Get
    End Property

    ''' <summary>
    ''' A set that was never saved needs no deletion and returns True. Example with All and UseWopr
    ''' true: base scripts run first (IgnoreRecord), a failure returns False, then the group is
    ''' deleted and the set record removed without scripts.
    ''' </summary>
    Public Overrides Function Delete(Optional ByVal ignoreScripts As ActionProcessing = ActionProcessing.All, Optional ByVal raiseScriptEvent As Boolean = True) As Boolean
        If Not IsNew Then
            If UseWopr AndAlso ignoreScripts <> ActionProcessing.IgnoreScripts Then
                If Not MyBase.Delete(ActionProcessing.IgnoreRecord) Then
                    Return False
                End If
            End If
            ' With IgnoreRecord only the scripts step can run, and the group and record are kept.
            If ignoreScripts <> ActionProcessing.IgnoreRecord Then
                SPD.Delete()
                Return MyBase.Delete(ActionProcessing.IgnoreScripts)
            End If
        End If
        Return True
    End Function

End Class

Imports Unique.CAIRS.Information
Imports Unique.Ucm.Information
Imports Unique.Cairs.APIBase
Imports Unique.Cairs
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Infragistics.Win.UltraWinGrid.ExcelExport
Imports Infragistics.Documents.Excel
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Helpers
Imports System.Text.RegularExpressions
Imports Unique.DTO.Table
Imports Unique.Utilities
Imports System.IO


Partial Public Class ConfiguredSet
    Implements IDisposable

    Public ReadOnly Property UseWopr As Boolean
        Get
            ' Returns True only when m_useWopr is set and WoprGuid holds a non-empty GUID. DBNull
            ' or Guid.Empty both give False.
            If m_useWopr Then
                If FieldValue(SetMain.Fields.WoprGuid) IsNot DBNull.Value Then
                    Return CType(FieldValue(SetMain.Fields.WoprGuid), Guid) <> Guid.Empty
                End If
                Return False
            End If
            Return False
        End Get
    End Property


#Region " IDisposable Implementation "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Repeated calls do nothing after the first, so each owned object is disposed only once.
        If Not Me.disposedValue Then
            If disposing Then

                If m_pendingScripts IsNot Nothing Then
                    m_pendingScripts.Dispose()
                End If

                If m_setRecord IsNot Nothing Then
                    m_setRecord.Dispose()
                End If

                If m_officeHuntGroupManage IsNot Nothing Then
                    m_officeHuntGroupManage.Dispose()
                End If

                If Not NumberAppearanceManagement Is Nothing Then
                    NumberAppearanceManagement.Dispose()
                End If

                ' Set to nothing all events
                Me._acdChanged = Nothing
                ' Clearing the event delegates drops the references to subscribers, so disposed
                ' sets do not keep them alive.
                Me._buttonPropertyChanged = Nothing
                Me._callPickupGroupChanged = Nothing
                Me._devicePropertyChanged = Nothing
                Me._directoryHuntGroupChanged = Nothing
                Me._directoryLineChanged = Nothing
                Me._directoryLinePropertiesChanged = Nothing
                Me._fkmChanged = Nothing
                Me._huntGroupValueChanged = Nothing
                Me._intercomGroupDeleted = Nothing
                Me._intercomGroupRowChanged = Nothing
                Me._numberPlanChanged = Nothing
                Me._organizationChanged = Nothing
                Me._portChanged = Nothing
                Me._setMainChanged = Nothing
                Me._setTemplateChanged = Nothing
                Me._setTypeChanged = Nothing
                Me._siteChanged = Nothing
                Me._subscriberChanged = Nothing
                Me._switchChanged = Nothing


            End If

        End If
        ' Set even when disposing is False, so later calls skip cleanup.
        Me.disposedValue = True
    End Sub

    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Cleanup is already done, so the finalizer need not run.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

    Partial Public Class AssignedButtons
        Inherits System.Collections.ArrayList
        Implements System.Collections.Generic.ICollection(Of DataRow)

        ''' <summary>
        ''' Button to DirectoryLine Relationship
        ''' </summary>
        ''' <remarks></remarks>
        Public Const BtnNumberRelate As String = "ButtonToLine"
        ''' <summary>
        ''' Each relation name must match the relation name registered in SetRecord, or GetChildRows
        ''' and GetParentRow throw.
        ''' </summary>
        Public Const PropsNumberRelate As String = "PropsToNumber"
        Public Const BtnFeatureRelate As String = "ButtonToFeature"
        Public Const NumberToSpdRelate As String = "NumberToSpdRelate"
        Public Const MainToBtnRelate As String = "MainToBtnRelate"

        Private m_confSet As ConfiguredSet
        Private m_current As Integer

        Public Sub UpdateSwitchFeatureText(ba As ButtonAppearance, featureGuid As Guid, switchFeatureText As String)
            UpdateSwitchFeatureText(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, featureGuid, switchFeatureText)
        End Sub

        Public Sub UpdateSwitchFeatureText(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer, featureGuid As Guid, switchFeatureText As String)
            Dim rows As DataRow() = Nothing

            If IsNumberButton(btnNumber, btnType, btnChannel) Then
                rows = GetNumberFeatureRows(btnNumber, btnType, btnChannel)
            ElseIf IsFeatureButton(btnNumber, btnType) Then
                rows = GetButtonFeatureRows(btnNumber, btnType, 0)
            End If

            ' Rows are Nothing when the button is neither a number nor a feature button, or when
            ' it has no features.
            If rows Is Nothing Then Return
            For Each row As DataRow In rows
                ' Compare the guids and stop of there is a match
                If CType(row(SetButtonFeaturesDetailed.Fields.SwitchFeatureGuid.ToString), Guid) = featureGuid Then
                    ' The guids match
                    row(SetButtonFeaturesDetailed.Fields.Switch_Feature_Text.ToString) = switchFeatureText
                    ' Only the first feature with this SwitchFeatureGuid gets the new text.
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Add a feature button to the set
        ''' </summary>
        ''' <param name="btnNumber">Button number for the new button</param>
        ''' <param name="btnType">Button type for hte new button</param>
        ''' <returns></returns>
        ''' <remarks>This method is used in the add hot list so have to add a row of applied feature buttons with out a feature code >(newID, Me.SetGuid, NewButtonNumber)
        ''' Add this ot the tablelookups then add a row to the properties table (same as PropertiesHelperBase.cs AppendRow with out a lookup ID?</remarks>
        Public Overridable Function AddFeatureButton(ba As ButtonAppearance) As Boolean
            Return AddFeatureButton(ba.ButtonNumber, ba.ButtonType)
        End Function

        Public Overridable Function AddFeatureButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As Boolean

            ' Both object arrays are positional and must match each table's column order. The
            ' properties row marks the button as Feature, and IsFeatureButton reads that mark
            ' later.
            Dim newID As Guid = Guid.NewGuid

            ' Add appliedbutton to the set
            m_confSet.SetRecord.Tables("SetButton").Rows.Add(New Object() {newID, m_confSet.FieldValue(SetMain.Fields.GUID),
                                                      btnNumber, btnType})

            ' Add properties row for the button also
            m_confSet.ButtonPropertyDataSource.Rows.Add(New Object() {ConfiguredSetButtonType.Feature, btnNumber, btnType})
            Return True

        End Function

        Public Overridable Function AddFeatureToButton(ba As ButtonAppearance, feature As DataRow, Optional featureCodeGuidColumnName As String = "GUID") As Boolean
            Return AddFeatureToButton(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, feature, featureCodeGuidColumnName)
        End Function

        Public Overridable Function AddFeatureToButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer, feature As DataRow, Optional featureCodeGuidColumnName As String = "GUID") As Boolean


            ' Reading a field of a deleted row throws. A deleted feature is treated as already
            ' handled and reported as success.
            If feature.RowState = DataRowState.Deleted Then Return True

            ' The new feature row is keyed to this button's SetButton GUID, so the button row must
            ' already exist.
            Dim btnGuid As Guid = GetButtonGuidForFeatures(btnNumber, btnType, btnChannel)

            ' Note: Old set object did not require the GUID and name of the feature but just the text required to send to the switch
            Dim featureName As Object
            ' ASM switches are sent the feature's SwitchFeatureText. Other switch types are sent
            ' its AddCommand column.
            If ConfSet.SwitchType = Unique.DTO.Table.Switch.SwitchType.ASM Then
                featureName = feature("SwitchFeatureText")
            Else
                featureName = feature("AddCommand")
            End If

            Dim fieldsToAdd As New Unique.CAIRS.Common.Helpers.SetDevice.SwitchFeaturesDetailed(feature)

            ' Second thing to do is get all fo the current values in the table for each button and keep a record
            ' Build a values list
            Dim values As New Unique.CAIRS.Common.Helpers.SetDevice.SetButtonFeaturesDetailed(ConfSet.SetRecord)
            Dim rowValues As New List(Of Unique.CAIRS.Common.Helpers.SetDevice.SetButtonFeaturesDetailed.FieldValueClass)

            Dim buttonRow As DataRow
            For Each buttonRow In values.Table.Rows
                rowValues.Add(values.GetRowValues(buttonRow))
            Next

            ' Third add the new button and add the values in for each button
            values.NewRow()

            ' The feature code GUID is read from the column named by featureCodeGuidColumnName,
            ' "GUID" by default, so feature rows with a different layout can be passed in.
            values.Values.GUID = GuidHelper.ObjectToGuid(feature.Item(featureCodeGuidColumnName))
            ' A fresh key is made on every call, so adding the same feature twice gives two rows.
            values.Values.SetButtonFeaturesGUID = Guid.NewGuid
            values.Values.SwitchFeatureGUID = fieldsToAdd.Values.FeatureGuid
            values.Values.SetButtonGUID = btnGuid
            values.Values.FeatureName = fieldsToAdd.Values.FeatureName
            values.Values.ManufacturerFeatureName = fieldsToAdd.Values.ManufacturerFeatureName

            values.Values.SwitchFeatureText = StringManip.ObjectToCStr(featureName)
            values.Values.SwitchType = fieldsToAdd.Values.SwitchType
            values.Values.Category = fieldsToAdd.Values.Category
            values.Values.AddFeatureCode = fieldsToAdd.Values.AddFeatureCode
            values.Values.DeleteFeatureCode = fieldsToAdd.Values.DeleteFeatureCode

            values.AddCurrentRow()

            Return True

        End Function


        ''' <summary>
        ''' Override clear methods so that we can clear items not held in the assignedbuttons list
        ''' </summary>
        ''' <param name="primaryKey"></param>
        ''' <remarks>
        ''' If the number if NOT published on the switch (i.e number created through wizard) 
        ''' then the button will not have an ID to reference the DirectoryLine table. therefore clear these also.
        ''' </remarks>

        Public Sub Clear(primaryKey As Integer)

            ' NOTE: NOW IN SETBUTTON
            'Instead of creating a delete method this sub should be able to just clear the rows. This will delete them.
            'Delete SetButtonProperties
            Dim i As Integer
            ' Rows are deleted from the end because deleting an Added row removes it from the
            ' collection and shifts later indexes. Iterating forward would skip rows or run past
            ' the end.
            For i = m_confSet.SetRecord.Tables("SetButton").Rows.Count - 1 To 0 Step -1
                m_confSet.SetRecord.Tables("SetButton").Rows(i).Delete()
            Next

            For i = m_confSet.SetRecord.Tables("DirectoryLineProperties").Rows.Count - 1 To 0 Step -1
                m_confSet.SetRecord.Tables("DirectoryLineProperties").Rows(i).Delete()
            Next

            ' Then clear all other items
            For i = m_confSet.SetRecord.Tables("SetButtonFeaturesDetailed").Rows.Count - 1 To 0 Step -1
                m_confSet.SetRecord.Tables("SetButtonFeaturesDetailed").Rows(i).Delete()
            Next

            If m_confSet.SetRecord.Tables.Contains("SwitchHuntGroupMember") Then
                ' Members are deleted before their groups. Only the member table is checked, so
                ' SwitchHuntGroup must exist whenever SwitchHuntGroupMember does.
                For i = m_confSet.SetRecord.Tables("SwitchHuntGroupMember").Rows.Count - 1 To 0 Step -1
                    m_confSet.SetRecord.Tables("SwitchHuntGroupMember").Rows(i).Delete()
                Next

                For i = m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows.Count - 1 To 0 Step -1
                    m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows(i).Delete()
                Next

            End If

            ' Delete the setmain row
            m_confSet.SetRecord.Tables("SetMain").Rows(0).Delete()

        End Sub

        Public Sub ClearButtons(clearSwitchHunt As Boolean)

            ' Clear all the buttons and delete all the dependant data direct from the row in the dataset
            ' Delete SetButtonProperties
            Dim i As Integer
            For i = m_confSet.SetRecord.Tables("SetButton").Rows.Count - 1 To 0 Step -1
                m_confSet.SetRecord.Tables("SetButton").Rows(i).Delete()
            Next

            For i = m_confSet.SetRecord.Tables("DirectoryLineProperties").Rows.Count - 1 To 0 Step -1
                m_confSet.SetRecord.Tables("DirectoryLineProperties").Rows(i).Delete()
            Next

            ' Only clear the switch hunt stuff if we want to
            If m_confSet.SetRecord.Tables.Contains("SwitchHuntGroupMember") Then
                If clearSwitchHunt Then
                    For i = m_confSet.SetRecord.Tables("SwitchHuntGroupMember").Rows.Count - 1 To 0 Step -1
                        m_confSet.SetRecord.Tables("SwitchHuntGroupMember").Rows(i).Delete()
                    Next

                    For i = m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows.Count - 1 To 0 Step -1
                        m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows(i).Delete()
                    Next
                End If
            End If
            ' The properties rows are cleared too, so IsFeatureButton returns False for every
            ' button afterwards.
            For i = m_confSet.ButtonPropertyDataSource.Rows.Count - 1 To 0 Step -1
                m_confSet.ButtonPropertyDataSource.Rows(i).Delete()
            Next
        End Sub

        ''' <summary>
        ''' The button must exist. A missing SetButton row makes row.Item raise
        ''' NullReferenceException.
        ''' </summary>
        Public Overridable Function GetButtonGuidForFeatures(ba As ButtonAppearance) As Guid
            ' Done it this way as there might be more functionality later on for the mapping? for now just get the button and return the GUID
            Dim row As DataRow = m_confSet.GetSetButton(ba)
            Return GuidHelper.ObjectToGuid(row.Item(SetButton.Fields.GUID.ToString))
        End Function
        ''' <summary>
        ''' The button must exist. A missing SetButton row makes row.Item raise
        ''' NullReferenceException.
        ''' </summary>
        Public Overridable Function GetButtonGuidForFeatures(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As Guid
            ' Done it this way as there might be more functionality later on for the mapping? for now just get the button and return the GUID
            Dim row As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            Return GuidHelper.ObjectToGuid(row.Item(SetButton.Fields.GUID.ToString))
        End Function


        Public Overridable Function GetFeatureFieldsToShow() As List(Of String)
            Dim cols As New List(Of String)
            cols.Add(CustomFields.Features.ToString)
            Return cols

        End Function

        Public Function GetButtonFeatureRows(ba As ButtonAppearance) As DataRow()
            Return GetButtonFeatureRows(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Function
        Public Function GetButtonFeatureRows(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As DataRow()
            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            If buttonRow Is Nothing Then Return Nothing
            ' Number buttons and intercom group keys return Nothing even when features are
            ' attached. For number buttons, GetNumberFeatureRows returns them instead. Nothing,
            ' not an empty array, means no features.
            If (buttonRow.GetChildRows(BtnFeatureRelate)).Length > 0 Then
                'Known issue for: Indirect Pickup Group Members Directory Numbers Assigned in Page 3... #153
                'button may not be a feature button but may contain features. Do not return the features if we know it is not a feature button.
                If IsNumberButton(btnNumber, btnType, btnChannel) Then Return Nothing
                If Not m_confSet.IntercomGroupMember.IsIntercomGroupKey(btnNumber, btnType) Then
                    Return buttonRow.GetChildRows(BtnFeatureRelate)
                End If
            End If
            Return Nothing
        End Function

        Public Function GetGenericFeatureGuid(ba As ButtonAppearance) As List(Of Guid)
            Return GetGenericFeatureGuid(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Function

        ''' <summary>
        ''' Returns Nothing, not an empty list, when the button is missing or has no features, so
        ''' callers must check for Nothing.
        ''' </summary>
        Public Function GetGenericFeatureGuid(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As List(Of Guid)
            Dim lstNewGuids As New List(Of Guid)
            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            If buttonRow Is Nothing Then Return Nothing
            If (buttonRow.GetChildRows(BtnFeatureRelate)).Length > 0 Then
                For Each feature As DataRow In buttonRow.GetChildRows(BtnFeatureRelate)
                    ' This lists SwitchFeatureGuid values, not the feature code GUIDs used by the
                    ' New, Existing and Deleted getters.
                    lstNewGuids.Add(CType(feature(SetButtonFeaturesDetailed.Fields.SwitchFeatureGuid.ToString), Guid))
                Next
                Return lstNewGuids
            End If
            Return Nothing
        End Function

        Public Function GetFeatureDisplayString(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As String
            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            If buttonRow Is Nothing Then Return String.Empty
            If (buttonRow.GetChildRows(BtnFeatureRelate)).Length > 0 Then
                Dim builder As New System.Text.StringBuilder()

                For Each feature As DataRow In buttonRow.GetChildRows(BtnFeatureRelate)
                    ' Each feature takes two lines. For example, FeatureName "X", text "Y" and
                    ' manufacturer name "Z" give "X: Y", then "    (Z)", each ending with vbLf.
                    builder.Append(feature(SetButtonFeaturesDetailed.Fields.Feature_Name.ToString).ToString() & ": " & feature(SetButtonFeaturesDetailed.Fields.Switch_Feature_Text.ToString).ToString() & vbLf & Space(4) & "(" & feature(SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name.ToString).ToString().Trim() & ")" & vbLf)
                Next
                Return builder.ToString()
            Else
                Return String.Empty
            End If
        End Function

        ''' <summary>
        ''' Deleted rows are no longer reachable through the button relation, and their current
        ''' values throw when read. So this scans the whole table and reads the Original version
        ''' instead. A row that was added and then deleted is removed from the table outright, so
        ''' only features that existed before the last AcceptChanges are listed.
        ''' </summary>
        Public Overridable Function GetDeletedFeatureCodeGuidsForButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As List(Of Guid)
            Dim sdList As New List(Of Guid)

            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            If buttonRow Is Nothing Then Return Nothing

            For Each feature As DataRow In m_confSet.SetRecord.Tables("SetButtonFeaturesDetailed").Rows
                If feature.RowState = DataRowState.Deleted AndAlso
                   CType(feature.Item(SetButtonFeaturesDetailed.Fields.SetButtonGuid.ToString, DataRowVersion.Original), Guid) = CType(buttonRow.Item(SetButton.Fields.GUID.ToString), Guid) Then

                    sdList.Add(CType(feature.Item(SetButtonFeaturesDetailed.Fields.GUID.ToString, DataRowVersion.Original), Guid))
                End If
            Next
            Return sdList
        End Function

        Public Overridable Function GetExistingFeatureCodeGuidsForButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As List(Of Guid)
            ' All features we get must be on the switch

            Dim lstFeatureGuids As New List(Of Guid)

            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            ' Returns Nothing when the button is missing, but an empty list when it has no
            ' features.
            If buttonRow Is Nothing Then Return Nothing
            If (buttonRow.GetChildRows(BtnFeatureRelate)).Length > 0 Then
                For Each feature As DataRow In buttonRow.GetChildRows(BtnFeatureRelate)
                    ' Only Unchanged rows are treated as already on the switch. Modified rows are
                    ' left to GetNewFeatureCodeGuidsForButton.
                    If feature.RowState = DataRowState.Unchanged Then
                        lstFeatureGuids.Add(CType(feature.Item(SetButtonFeaturesDetailed.Fields.GUID.ToString), Guid))
                    End If
                Next
                Return lstFeatureGuids
            End If
            Return lstFeatureGuids

        End Function

        Public Overridable Function GetNewFeatureCodeGuidsForButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As List(Of Guid)
            ' All features we get must be on the switch
            Dim lstNewGuids As New List(Of Guid)
            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            ' Returns Nothing when the button is missing, but an empty list when it has no
            ' features.
            If buttonRow Is Nothing Then Return Nothing
            If (buttonRow.GetChildRows(BtnFeatureRelate)).Length > 0 Then
                For Each feature As DataRow In buttonRow.GetChildRows(BtnFeatureRelate)
                    ' Added and Modified rows both count as new here. An existing feature whose
                    ' row was edited is reported here, not by
                    ' GetExistingFeatureCodeGuidsForButton.
                    If feature.RowState <> DataRowState.Deleted AndAlso
                        feature.RowState <> DataRowState.Detached AndAlso
                        feature.RowState <> DataRowState.Unchanged Then
                        lstNewGuids.Add(CType(feature.Item(SetButtonFeaturesDetailed.Fields.GUID.ToString), Guid))
                    End If
                Next
                Return lstNewGuids
            End If
            Return lstNewGuids

        End Function

        Public Overridable Function GetButtonNumberForFeature(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As Integer
            ' This function is overridden in Hot line etc. when the feature needs to be mapped to a differnet button number
            Return btnNumber
        End Function

        Public Function GetManufacturerFeatureName(ba As ButtonAppearance) As String
            Dim buttonRows As DataRow()

            'First we need a row
            If IsFeatureButton(ba) Then
                buttonRows = GetButtonFeatureRows(ba)
            ElseIf IsNumberButton(ba) Then
                buttonRows = GetNumberFeatureRows(ba)
            Else
                buttonRows = Nothing
            End If

            'Now we need a value
            If buttonRows IsNot Nothing Then
                ' Several features are joined with ", " and the leading separator is stripped. For
                ' example, "A" and "B" give ", A, B", then "A, B". Both row getters return Nothing
                ' rather than an empty array, so index 0 is always present here.
                If buttonRows.Length > 1 Then
                    Dim name As String = String.Empty
                    For Each row As DataRow In buttonRows
                        name &= ", " & row(SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name.ToString).ToString()
                    Next
                    name = Regex.Replace(name, "^, ", "")
                    Return name
                Else
                    Return buttonRows(0)(SetButtonFeaturesDetailed.Fields.Manufacturer_Feature_Name.ToString).ToString()
                End If

            End If

            'return empty string if we dont have a valid value yet
            Return String.Empty
        End Function

        Public Overridable Function GetNumberFeatureRows(ba As ButtonAppearance) As DataRow()
            Return GetNumberFeatureRows(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Function

        Public Overridable Function GetNumberFeatureRows(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As DataRow()
            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            If buttonRow Is Nothing Then Return Nothing
            If (buttonRow.GetChildRows(BtnFeatureRelate)).Length > 0 Then
                'It is possible that a button has been a number button and then made a feature button.
                'If removing a feature from a button which is now a feature button which was a numberButton
                'then we will not return the features for the button because we know it is does not have
                'any more features applied.
                If IsNumberButton(btnNumber, btnType, btnChannel) Then Return buttonRow.GetChildRows(BtnFeatureRelate)
            End If
            Return Nothing
        End Function


        ''' <summary>
        ''' Delete a feature button
        ''' </summary>
        ''' <param name="btnNumber">Button number for the new button</param>
        ''' <param name="btnType">Button type for hte new button</param>
        ''' <remarks>Deletable, Changable</remarks>
        Public Overridable Sub RemoveFeatureButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType)
            ' Get the row and use the row.Delete function to allow this method to be overridden
            ' Get the setbutton  row
            Dim row As DataRow

            ' Feature buttons are looked up with channel 0.
            row = m_confSet.GetSetButton(btnNumber, btnType, 0)
            If row IsNot Nothing Then
                ' Delete the row
                row.Delete()
            End If

            For y As Integer = 0 To m_confSet.ButtonPropertyDataSource.Rows.Count - 1
                ' Reading a field of a deleted properties row throws, so those rows are skipped.
                If m_confSet.ButtonPropertyDataSource.Rows(y).RowState =
                    DataRowState.Deleted Then
                    Continue For
                End If
                If CInt(m_confSet.ButtonPropertyDataSource.Rows(y).Item(SetButton.Fields.ButtonNumber.ToString)) =
                  btnNumber AndAlso
                  CInt(m_confSet.ButtonPropertyDataSource.Rows(y).Item(SetButton.Fields.ButtonType.ToString)) =
                  btnType Then

                    m_confSet.ButtonPropertyDataSource.Rows(y).Delete()
                    ' Only the first live properties row for this number and type is deleted.
                    Exit For
                End If

            Next
        End Sub

        ''' <summary>
        ''' Delete a feature button
        ''' </summary>
        ''' <param name="ba">ButtonAppearance object containing button details to remove</param>
        ''' <remarks>Deletable, Changable</remarks>
        Public Overridable Sub RemoveFeatureButton(ba As ButtonAppearance)
            RemoveFeatureButton(ba.ButtonNumber, ba.ButtonType)
        End Sub

        ''' <summary>
        ''' remove the mapping of a certain feature for the button.
        ''' </summary>
        ''' <param name="ba">ButtonAppearance object containing button details to remove from</param>
        ''' <param name="featureCodeGuid"></param>
        ''' <remarks></remarks>
        Public Overridable Sub RemoveFeatureFromButton(ba As ButtonAppearance, featureCodeGuid As Guid)
            RemoveFeatureFromButton(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, featureCodeGuid)
        End Sub

        Public Overridable Sub RemoveFeatureFromButton(btnNumber As Integer,
                                                        btnType As Unique.DTO.Table.SetTypeButton.ButtonType,
                                                        btnChannel As Integer,
                                                        featureCodeGuid As Guid)

            Dim buttonRow As DataRow()
            ' The feature check runs before the number check, so a button marked as a feature
            ' button never reaches GetNumberFeatureRows.
            If IsFeatureButton(btnNumber, btnType) Then
                buttonRow = GetButtonFeatureRows(btnNumber, btnType, 0)
            ElseIf IsNumberButton(btnNumber, btnType, btnChannel) Then
                buttonRow = GetNumberFeatureRows(btnNumber, btnType, btnChannel)
            End If

            If buttonRow Is Nothing Then Return
            If buttonRow IsNot Nothing Then

                ' Matches on the feature code GUID and deletes only one row, the last match in the
                ' array. RemoveFeatureFromButtonByGeneric matches on SwitchFeatureGuid instead.
                For x As Integer = buttonRow.Length - 1 To 0 Step -1
                    If CType(buttonRow(x)(SetButtonFeaturesDetailed.Fields.GUID.ToString), Guid) = featureCodeGuid Then
                        buttonRow(x).Delete()
                        Exit For
                    End If
                Next

            End If

        End Sub

        Public Sub RemoveFeatureFromButtonByGeneric(btnNumber As Integer,
                                                      btnType As Unique.DTO.Table.SetTypeButton.ButtonType,
                                                      btnChannel As Integer,
                                                      featureGuid As Guid)

            Dim buttonRow As DataRow()
            Dim bothFeatureAndNumber As Boolean
            If IsFeatureButton(btnNumber, btnType) Then
                buttonRow = GetButtonFeatureRows(btnNumber, btnType, 0)
                bothFeatureAndNumber = True
            ElseIf IsNumberButton(btnNumber, btnType, btnChannel) Then
                buttonRow = GetNumberFeatureRows(btnNumber, btnType, btnChannel)
            End If

            Dim counter As Integer = 0

            If buttonRow IsNot Nothing Then
                If buttonRow IsNot Nothing Then

                    For x As Integer = buttonRow.Length - 1 To 0 Step -1
                        ' Only one row is deleted per call, even when several rows share the same
                        ' SwitchFeatureGuid.
                        If CType(buttonRow(x)(SetButtonFeaturesDetailed.Fields.SwitchFeatureGuid.ToString), Guid) = featureGuid Then
                            buttonRow(x).Delete()
                            counter += 1
                            Exit For
                        End If
                    Next

                End If
            End If

            ' The flag is set only when the button is a feature button. When its last feature is
            ' removed, the button row and its properties row are removed too. The deleted row
            ' stays in the array, so the counter is subtracted. For example, with one feature: 1 -
            ' 1 = 0, so the button is removed.
            If bothFeatureAndNumber Then
                If buttonRow IsNot Nothing AndAlso buttonRow.Length - counter = 0 Then
                    Me.RemoveFeatureButton(btnNumber, btnType)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Dummy function to be overridden by system based code
        ''' </summary>
        ''' <param name="btnNumber"></param>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Overridable Function InstallNumberInSwitch(btnNumber As Integer) As Boolean
            ' The base version always reports success.
            Return True    'Dummy
        End Function

        ''' <summary>
        ''' Dummy function to be overridden by system based code
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Function AddNumber(btnNumber As Integer) As Integer
            'Dummy
        End Function

        ''' <summary>
        ''' Dummy function to be overridden by system based code
        ''' </summary>
        ''' <remarks></remarks>
        Public Overridable Function AddNumber(newDirLine As DataRow, btnNumber As Integer) As Integer
            'Dummy
        End Function

        Public Sub AddRelationships()
            'Dummy
        End Sub

        ''' <summary>
        ''' NewRow returns a detached row, so the caller must add it to DirectoryLine. ID is left
        ''' DBNull.
        ''' </summary>
        Public Overridable Function GetNewNumberRow() As DataRow
            Dim newRow As DataRow = Me.m_confSet.SetRecord.Tables("DirectoryLine").NewRow
            newRow(DirectoryLine.Fields.GUID.ToString) = Guid.NewGuid
            newRow(DirectoryLine.Fields.GUID.ToString) = DBNull.Value
            newRow(DirectoryLine.Fields.GUID_Differences.ToString) = Guid.NewGuid
            newRow(CustomFields.Numbers.ToString) = [Enum].GetName(GetType(DirectoryLine.AppearanceType), DirectoryLine.AppearanceType.Unknown)
            newRow(DirectoryLine.Fields.NumberType.ToString) = Guid.NewGuid
            Return newRow
        End Function

        Public Function GetNumber(ba As ButtonAppearance) As String
            Return GetNumber(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Function

        Public Function GetNumber(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As String

            ' If there is no number dropdown (i.e. no swtich) then leave
            If m_confSet.SetRecord.Tables("DropDown_" & DirectoryLine.Fields.NumberPlanListingGUID.ToString()) Is Nothing Then
                Return ""
            End If
            If m_confSet.SetRecord.Tables("DirectoryLine") Is Nothing Then
                Return ""
            End If

            Dim buttonRow As DataRow
            Dim numberTypeGuid As Guid

            buttonRow = GetNumberRow(btnNumber, btnType, btnChannel)
            ' When there is no number row or its type is DBNull, numberTypeGuid stays Guid.Empty
            ' and that value is looked up.
            If buttonRow IsNot Nothing AndAlso buttonRow.Item(DirectoryLine.Fields.NumberPlanListingGUID.ToString) IsNot DBNull.Value Then
                numberTypeGuid = CType(buttonRow.Item(DirectoryLine.Fields.NumberPlanListingGUID.ToString), Guid)
            End If

            Dim lut As DataTable = m_confSet.SetRecord.Tables("DropDown_" & DirectoryLine.Fields.NumberPlanListingGUID.ToString())
            ' Guid.ToString gives only hex digits and dashes, so the quoted filter needs no
            ' escaping.
            Dim lutRows As DataRow() = lut.Select("ValueKEY='" & numberTypeGuid.ToString() & "'")

            If lutRows.Length > 0 Then
                ' Only the first matching lookup row is used.
                Return lutRows(0)("DataVALUE").ToString
            End If

            Return ""
        End Function



        Public Function GetNumberRow(ba As ButtonAppearance) As DataRow
            Return GetNumberRow(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Function

        Public Function GetNumberRow(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As DataRow
            Dim buttonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            If buttonRow Is Nothing Then Return Nothing
            If buttonRow.GetChildRows(BtnNumberRelate).Length > 0 Then
                ' Only the first linked DirectoryLine row is returned.
                Return buttonRow.GetChildRows(BtnNumberRelate)(0)
            End If
            Return Nothing
        End Function

        Public Function GetNumberPropertiesRow(ba As ButtonAppearance) As DataRow
            Return GetNumberPropertiesRow(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Function

        Public Function GetNumberPropertiesRow(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType, btnChannel As Integer) As DataRow
            Dim directorylineRow As DataRow = GetNumberRow(btnNumber, btnType, btnChannel)
            If directorylineRow Is Nothing Then Return Nothing
            ' The properties row is the parent of the number row through PropsNumberRelate, not a
            ' child.
            Return directorylineRow.GetParentRow(PropsNumberRelate)
        End Function

        Public Function IsFeatureButton(ba As ButtonAppearance) As Boolean
            Return IsFeatureButton(ba.ButtonNumber, ba.ButtonType)
        End Function

        Public Function IsFeatureButton(btnNumber As Integer, btnType As Unique.DTO.Table.SetTypeButton.ButtonType) As Boolean
            ' The button type is compared as its integer value in the Select filter.
            Dim rows As DataRow() = ConfSet.ButtonPropertyDataSource.Select(SetButton.Fields.ButtonNumber.ToString & "=" & btnNumber.ToString() & " AND " & SetButton.Fields.ButtonType.ToString() & "=" & CInt(btnType).ToString())

            If rows.Length > 0 Then
                ' Only the first matching properties row decides the result. A button with no
                ' properties row is not a feature button.
                If CInt(rows(0).Item(CustomFields.ConfSetButtonType.ToString)) = ConfiguredSetButtonType.Feature Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function

        Public Function IsNumberButton(ba As ButtonAppearance) As Boolean
            ' A Nothing ButtonAppearance gives False instead of throwing.
            If ba IsNot Nothing Then
                Return IsNumberButton(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
            End If

            Return False
        End Function
    End Class
End Class

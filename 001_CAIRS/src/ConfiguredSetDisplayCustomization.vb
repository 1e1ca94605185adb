' Applies a stored display layout to the grid of an AddModifyDisplayControl. ApplyDisplay hides
' every grid column and shows only the requested field names. It then walks the rows of the
' display table given to the constructor whose display key matches, setting each matching column's
' position, width, visibility and read-only state. It can finally reapply extended grid properties
' through ResetGridProperties. The display table and control are kept from construction and shared
' by every call.
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Display
Imports Unique.Utilities

Public Class ConfiguredSetDisplayCustomization

    ''' <summary>
    ''' Rows read by ApplyCustomDisplay; _amc supplies the grid, its DisplayTable and the ModelState
    ''' hash.
    ''' </summary>
    Private _dtDisplay As DataTable
    Private _amc As AddModifyDisplayControl

    Public Sub New(ByVal dtDisplay As DataTable, ByVal amc As AddModifyDisplayControl)
        Me._dtDisplay = dtDisplay
        Me._amc = amc
    End Sub

    Public Sub ResetGridProperties(ByVal tblIndex As Integer)
        Dim displayHelper As New Displays
        ' The UserViewSettings_Supported entry is taken out while SetExtendedProperties works on
        ' the DataSet kept in ModelState, then added back as True.
        Me._amc.ModelState.HashTable.Remove("UserViewSettings_Supported")
        displayHelper.SetExtendedProperties(Me._amc.ModelState.GetValueFromHash(Of DataSet)("DataSet"), Me._amc.TheGrid(), False, tblIndex, False)
        Me._amc.ModelState.HashTable.Add("UserViewSettings_Supported", True)
    End Sub

    Public Sub ApplyDisplay(ByVal lstVisibleFields As List(Of String), ByVal currentDisplayKey As String, ByVal tblIndex As Integer, Optional ByVal resetProperties As Boolean = True)

        ' Every column is hidden first so that only the names in lstVisibleFields end up shown; an
        ' empty list shows none at this step.
        Displays.HideAllColumns(Me._amc.TheGrid)

        Displays.ShowColumns(Me._amc.TheGrid, lstVisibleFields.ToArray())

        Me.ApplyCustomDisplay(Me._dtDisplay, Me._amc, currentDisplayKey, lstVisibleFields)
        'Part 1b) Set extended properties for newly available columns
        If resetProperties Then
            Me.ResetGridProperties(tblIndex)

        End If
    End Sub
    ''' <summary>
    ''' Do not specify dtDisplay if you wish to return any app assigned display (ie. Edit Request Screen Display).
    ''' </summary>
    ''' <param name="dtDisplay">the display.  Do not specify dtDisplay if you wish to return any app assigned display (ie. Edit Request Screen Display). </param>
    ''' <param name="amcToUpdate">the control to update</param>
    Private Function ApplyCustomDisplay(ByVal dtDisplay As DataTable, ByVal amcToUpdate As AddModifyDisplayControl, ByVal currentDisplayKey As String, ByVal lstVisibleFields As List(Of String)) As Boolean
        If ADOMod.IsDataTableWithRows(dtDisplay) Then
            Dim dtGrid As DataTable = amcToUpdate.DisplayTable
            Dim displayHelper As Displays = New Displays

            Dim dc As New DisplayCustomization
            ' -1 marks that the optional VisibleToUser column is absent, which skips the later
            ' VisibleToUser override.
            Dim ovtu As Integer = -1
            If dtDisplay.Columns.Contains("VisibleToUser") Then
                ovtu = dtDisplay.Columns("VisibleToUser").Ordinal
            End If
            ' Ordinals are looked up once so each row is read by index; every column other than
            ' VisibleToUser must exist, since a missing name yields Nothing and reading Ordinal
            ' then fails.
            Dim ocw As Integer = dtDisplay.Columns(dc.Fn(DisplayCustomization.Fields.Column_Width)).Ordinal
            Dim ofn As Integer = dtDisplay.Columns(dc.Fn(DisplayCustomization.Fields.Field_Name)).Ordinal
            Dim orof As Integer = dtDisplay.Columns(dc.FnReadOnly).Ordinal
            Dim ocs As Integer = dtDisplay.Columns(dc.Fn(DisplayCustomization.Fields.ColspanPosition)).Ordinal
            Dim odk As Integer = dtDisplay.Columns(dc.Fn(DisplayCustomization.Fields.DisplayKey)).Ordinal
            Dim ovn As Integer = dtDisplay.Columns(dc.Fn(DisplayCustomization.Fields.Position)).Ordinal


            ' Becomes True on any row with the key, even when its field is not a column of the
            ' grid's DisplayTable.
            Dim keyFound As Boolean = False
            For Each r As DataRow In dtDisplay.Rows
                Dim rdk As String = r(odk).ToString
                If rdk = currentDisplayKey Then ' found field referenced by incoming row
                    keyFound = True
                    Dim rfn As String = r(ofn).ToString
                    If dtGrid.Columns.Contains(rfn) Then
                        Dim col As DataColumn = dtGrid.Columns(rfn)
                        ' The row's Position value becomes the header's visible position in the
                        ' first band.
                        amcToUpdate.TheGrid.DisplayLayout.Bands(0).Columns(col.ColumnName).Header.SetVisiblePosition(CType(r(ovn), Integer), False)
                        ' A field left out of a non-empty visible list is forced ColumnVisible;
                        ' listed fields, or every field when the list is empty, take VisibleToUser
                        ' from the ColspanPosition value.
                        If FieldNotAvailbleForSwitchSet(rfn, lstVisibleFields) Then
                            Display.Properties.ColumnVisible(col) = True
                        Else
                            Display.Properties.VisibleToUser(col) = CType(r(ocs), Boolean)
                        End If

                        If Not r.IsNull(ocw) Then
                            Display.Properties.ColumnWidth(col) = CType(r(ocw), Integer)
                        End If

                        'Need to flip a switch here to account for the new serial window
                        If ovtu > -1 Then
                            ' A non-null VisibleToUser value overrides the setting made above:
                            ' unlisted fields become invisible to the user, listed ones take the
                            ' stored flag.
                            If Not r.IsNull(ovtu) Then
                                If FieldNotAvailbleForSwitchSet(rfn, lstVisibleFields) Then
                                    Display.Properties.VisibleToUser(col) = False
                                Else
                                    Display.Properties.VisibleToUser(col) = CType(r(ovtu), Boolean)
                                End If
                            End If
                        End If
                        ' A column marked writable also has its DataColumn ReadOnly cleared; any
                        ' exception from that is ignored and the column stays read-only.
                        Dim isRO As Boolean = CBool(r(orof))
                        Display.Properties.ColumnReadOnly(col) = isRO
                        If (Not isRO) Then
                            If (col.ReadOnly) Then
                                Try
                                    col.ReadOnly = False
                                Catch ex As System.Exception

                                End Try

                            End If

                        End If
                    End If
                End If
            Next
            Return keyFound
        End If
        ' Without display rows nothing is changed and False is returned.
        Return False
    End Function

    ''' <summary>
    ''' True only when the list is non-empty and no entry equals fieldName. Example: with the list
    ''' {A, B}, C gives True and A gives False; an empty list gives False for every name, so no
    ''' field counts as unavailable.
    ''' </summary>
    Private Function FieldNotAvailbleForSwitchSet(ByVal fieldName As String, ByVal lstVisibleFields As List(Of String)) As Boolean
        If lstVisibleFields.Count = 0 Then
            Return False
        End If

        For Each itm As String In lstVisibleFields
            If itm = fieldName Then
                Return False
            End If
        Next
        Return True
    End Function
End Class

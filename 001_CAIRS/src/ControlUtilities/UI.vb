' Shared helpers for Windows Forms combo boxes. They fill a box with a thinned numeric range, or
' with ListItem entries built from a DataTable, and they read back typed numbers or the selected
' item's value. Read errors carry messages that name the field. The numeric readers expect the
' list that AddNumberRange builds: ascending, with an optional one-space blank first. Fill keeps
' the user's current choice across a refill by matching values as strings, and a small result
' class joins missing field captions with commas.
Imports Unique.Utilities
Imports Unique.Utilities.SharedSubs

Namespace ControlUtilities
Public Class ComboBox
    ''' <summary>
    ''' The thinning tiers are tested from the largest threshold down, each with a strict
    ''' greater-than, and both ends are always kept. With the defaults, 95 to 1200 gives 95 through
    ''' 100, then 110, 120 and so on up to 1000, then 1100 and 1200.
    ''' </summary>
    Public Shared Sub AddNumberRange(ByVal cbo As System.Windows.Forms.ComboBox, ByVal startValue As Integer, ByVal EndValue As Integer, Optional ByVal Mod10StartValue As Short = 100, Optional ByVal Mod100StartValue As Short = 1000, Optional ByVal Mod1000StartValue As Integer = 20000, Optional ByVal addBlankItem As Boolean = False)
        cbo.Items.Clear()
        If addBlankItem = True Then
            ' A single space rather than an empty string, so the blank entry is non-numeric and
            ' GetMinimumNumberValue skips past it.
            cbo.Items.Add(Space(1))
        End If
        For i As Integer = startValue To EndValue
            Dim add As Boolean
            If i = startValue OrElse i = EndValue Then
                'Always add the first and last values 
                add = True
            ElseIf i > Mod1000StartValue Then
                'Add every thousandth value 
                add = (i Mod 1000 = 0)
            ElseIf i > Mod100StartValue Then
                'Add every hundredth value 
                add = (i Mod 100 = 0)
            ElseIf i > Mod10StartValue Then
                'Add every tenth value 
                add = (i Mod 10 = 0)
            Else
                add = True
            End If
            If add Then
                cbo.Items.Add(i)
            End If
        Next
    End Sub

    Public Shared Function GetIntegerValue(ByVal cboNumbers As System.Windows.Forms.ComboBox, ByVal valueName As String) As Integer
        Try
            ' Text that cannot be converted raises InvalidCastException, which is rethrown with
            ' the caption minus its ampersand accelerator mark; any other failure is wrapped as a
            ' general retrieval error.
            Return CType(cboNumbers.Text, System.Int32)
        Catch ex As ArgumentOutOfRangeException
            Throw ex
        Catch ex As InvalidCastException
            Throw New InvalidCastException(Replace(valueName, "&", String.Empty) & " is not within an acceptable range", ex)
        Catch ex As Exception
            Throw New Exception("Failed to retrieve the value of " & Replace(valueName, "&", String.Empty), ex)
        End Try
    End Function

    Public Shared Function GetItemValue(ByVal cboItems As System.Windows.Forms.ComboBox, ByVal raiseErrorIfNoSelection As Boolean, Optional exceptionMessage As String = "This form has not been completely filled out") As Object
        ' No selection, or a selection that is not a ListItem, either throws UniqueException with
        ' the given message or returns Nothing.
        If (TypeOf cboItems.SelectedItem Is Generic.ListItem) Then
            Dim li As Generic.ListItem = CType(cboItems.SelectedItem, Generic.ListItem)
            Return li.Value
        Else
            If raiseErrorIfNoSelection Then
                Throw New UniqueException(exceptionMessage)
            End If
            Return Nothing
        End If
    End Function
    Public Shared Function GetMinimumNumberValue(ByVal cboWithNumberList As System.Windows.Forms.ComboBox) As Integer
        'This function assumes they are in ascending order
        If IsNumeric(cboWithNumberList.Items(0)) Then
            Return CType(cboWithNumberList.Items(0), Integer)
        Else
            Return CType(cboWithNumberList.Items(1), Integer)    'In case the first option is blank
        End If
    End Function

    Public Shared Function GetMaximumNumberValue(ByVal cboWithNumberList As System.Windows.Forms.ComboBox) As Integer
        'This function assumes they are in ascending order
        Return CType(cboWithNumberList.Items(cboWithNumberList.Items.Count - 1), Integer)
    End Function

    Public Shared Function GetShortValue(ByVal cboNumbers As System.Windows.Forms.ComboBox, ByVal valueName As String) As Short
        Try
            Return CType(cboNumbers.Text, System.Int16)
        Catch ex As ArgumentOutOfRangeException
            Throw ex
        Catch ex As InvalidCastException
            Throw New InvalidCastException(valueName & " is not within an acceptable range", ex)
        Catch ex As Exception
            Throw New Exception("Failed to retrieve the value of " & valueName, ex)
        End Try
    End Function

#Region "Fill"
    Public Shared Sub Fill(comboBoxToFill As System.Windows.Forms.ComboBox, modelWithDataset As Unique.Utilities.ModelState, displayFieldName As String, defaultValueSelected As Guid, Optional ByVal valueFieldName As String = "GUID")
        ' Expects the model's HashTable to hold a DataSet under the key "DataSet"; only its first
        ' table is used.
        Dim dt As DataTable = (CType(modelWithDataset.HashTable("DataSet"), DataSet)).Tables(0)
        Fill(comboBoxToFill, dt, displayFieldName, defaultValueSelected, valueFieldName)
    End Sub
    Public Shared Function Fill(comboBoxToFill As System.Windows.Forms.ComboBox, dtPrimary As DataTable, displayFieldName As String, defaultValueSelected As Guid, Optional ByVal valueFieldName As String = "GUID") As Boolean
        Dim valueToSelect As Generic.ListItem = Nothing
        ' The previous selection is captured before Items.Clear drops it. When one existed, it
        ' takes priority and defaultValueSelected is ignored.
        If (TypeOf comboBoxToFill.SelectedItem Is Generic.ListItem) Then
            valueToSelect = CType(comboBoxToFill.SelectedItem, Generic.ListItem)
        End If

        Dim returnValue As Boolean = False
        comboBoxToFill.Items.Clear()
        Dim idOrdinal As Integer = dtPrimary.Columns(valueFieldName).Ordinal
        Dim dsplyOrdinal As Integer = dtPrimary.Columns(displayFieldName).Ordinal
        Dim li As Generic.ListItem

        For Each r As DataRow In dtPrimary.Rows
            Dim idValue As Object = r(idOrdinal)
            Dim dsplyFld As String = r(dsplyOrdinal).ToString()
            li = New Generic.ListItem(dsplyFld, idValue)
            comboBoxToFill.Items.Add(li)
            If valueToSelect IsNot Nothing Then
                ' Values are compared through ToString, so a Guid column matches a selection
                ' stored either as a Guid or as its string form. If several rows match, the last
                ' one stays selected.
                If idValue.ToString() = valueToSelect.Value.ToString() Then
                    valueToSelect = li
                    comboBoxToFill.SelectedItem = li
                    returnValue = True
                End If
            ElseIf (Not defaultValueSelected = Guid.Empty) Then
                If idValue.ToString() = defaultValueSelected.ToString() Then
                    comboBoxToFill.SelectedItem = li
                    returnValue = True
                End If
            End If
        Next
        Return returnValue
    End Function
#End Region
End Class


Namespace Generic
    Public Class RequiredFieldVerificationResult
        Public AllFieldsFilledOut As Boolean
        Public MissingFieldList As String

        Public Sub AddFieldToList(ByVal p_fieldCaption As String)
            ' MissingFieldList starts as Nothing, which equals String.Empty in Visual Basic, so
            ' the first caption gets no comma: adding Name then Date gives "Name,Date". This class
            ' never sets AllFieldsFilledOut.
            If Not MissingFieldList = String.Empty Then
                MissingFieldList &= ","
            End If
            MissingFieldList &= p_fieldCaption
        End Sub
    End Class
End Namespace
End Namespace

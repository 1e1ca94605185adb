' Collects pending switch scripts for a configured set device. AddScriptToCollection sends a
' script-parameter request through the controller, either asynchronously or synchronously.
' LoadScriptCompleted stamps the returned tables with a request id, button number and button type,
' then either makes them the device's Scripts dataset or merges them into it, and raises
' ScriptLoaded. Initialize must run first, because ScriptsAndParams, HasScripts,
' RemoveInvalidScripts and GetValue all read the configured set it stores. SwitchArgumentIndex
' reads field values from a lookup dataset by table, field and row index, and turns drop-down keys
' into their display text.
Imports Unique.Utilities
Imports Unique.DTO.Table
Imports Unique.CAIRS

''' <summary>
''' Class that will hold referances to the dataset record, and the current category
''' </summary>
''' <remarks></remarks>
''' <history></history>
Public Class ScriptParametersNew
    Implements IDisposable

    ''' <summary>
    ''' The custom event keeps its handlers in this list, so raising it calls them in the order they
    ''' were added. A handler added twice runs twice, and RemoveHandler drops only its first
    ''' occurrence.
    ''' </summary>
    Private _scriptLoadedHandles As List(Of ScriptLoadedHandler) = New List(Of ScriptLoadedHandler)
    ''' <summary>
    ''' Event that is raised when the scripts in the database have been retrieved
    ''' </summary>
    ''' <remarks></remarks>
    Public Custom Event ScriptLoaded As ScriptLoadedHandler
        AddHandler(ByVal value As ScriptLoadedHandler)
            _scriptLoadedHandles.Add(value)
        End AddHandler
        RemoveHandler(ByVal value As ScriptLoadedHandler)
            _scriptLoadedHandles.Remove(value)
        End RemoveHandler
        RaiseEvent(ByVal sender As Object, ByVal e As ScriptLoadedEventArgs)
            ' If a handler throws, the loop stops and later handlers are not called.
            For Each handler As ScriptLoadedHandler In _scriptLoadedHandles
                handler.Invoke(sender, e)
            Next
        End RaiseEvent
    End Event
    Public Delegate Sub ScriptLoadedHandler(ByVal sender As Object, ByVal e As ScriptLoadedEventArgs)

    ''' <summary>
    ''' Set by Initialize to the configured set's SetRecord. Dispose disposes it.
    ''' </summary>
    Private m_record As DataSet
    ''' <summary>
    ''' Defaults to -1 until a caller assigns an index through DirectoryLineIndex.
    ''' </summary>
    Private m_dirLineRowIndex As Integer = -1
    Private m_buttonRowIndex As Integer = -1
    Private Const SELECT_COLUMN As String = "Select"

    Private m_switchGuid As Guid
    Private m_setCategory As Int32

    Private DD_PREFIX As String = "DropDown_"
    Private m_isExt As Boolean
    ''' <summary>
    ''' Owns the Scripts dataset that ScriptsAndParams reads and replaces.
    ''' </summary>
    Private _confSet As ConfiguredSetDevice
    Private m_dirLineRow As DataRow


    ''' <summary>
    ''' Handler that takes the newly created script and merges it with the 
    ''' existing script dataset.
    ''' 
    ''' </summary>
    ''' <param name="s"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    ''' <history></history>
    Private Sub LoadScriptCompleted(ByVal s As Object, ByVal e As ModelState)
        Dim btnNumber As Int32
        Dim btnType As SetTypeButton.ButtonType
        Dim scriptRequestId As Guid
        ' The Using block disposes the incoming dataset when it ends. The first-script branch
        ' stores a Copy, and the merge branch copies rows into the existing dataset, so nothing
        ' kept refers to the disposed one.
        Using newScriptds As DataSet = e.GetValueFromHash(Of DataSet)("ScriptStuff")
            ' With no returned dataset the method returns silently, and ScriptLoaded is not
            ' raised.
            If newScriptds Is Nothing Then Return
            btnNumber = e.GetValueFromHash(Of Int32)("ButtonNumber")
            btnType = e.HashTable("ButtonType")

            'Throw all the changed parameters into the datagrid
            For Each row As DataRow In newScriptds.Tables("SwitchScriptParameter").Rows
                ' Parameters that are inactive in the script get " *" appended to their label.
                If Not CBool(row.Item(Common.Schema.SwitchScriptParameter.Fields.ActiveInScript.ToString)) Then
                    row.Item(Common.Schema.SwitchScriptParameter.Fields.FieldLabel.ToString) = row.Item(Common.Schema.SwitchScriptParameter.Fields.FieldLabel.ToString).ToString & " *"
                End If
            Next
            'Here we are adding columns to all the various tables, these columns are basically holding references 
            'and conditions that hold them together, I'm being a little paranoid
            'and adding metadata to the tables in one place to ensure its linked together as correctly as possible
            'this can be changed, the main threat tho is merge, merge requires metadata which is lost if we
            'take a table or a dataset from a service/byvalue argument so these items are added and with primary keys
            'this should keep any issues with merging to a minimum (since each table is related to the next to the next
            'the constraints are propogated from the end tables down)
            For Each test As DataTable In newScriptds.Tables
                'Set the columns for the cell transaction
                test.Columns.Add(Common.Schema.SwitchScriptParameter.Fields.RequestId.ToString, GetType(Guid))
                ' Added without a type, these two columns default to String. A button number of 3
                ' is therefore stored as "3", and RemoveInvalidScripts converts it back with
                ' CType.
                test.Columns.Add(Common.Schema.SwitchScriptParameter.Fields.RequestBtnNumber.ToString)
                test.Columns.Add(Common.Schema.SwitchScriptParameter.Fields.RequestBtnType.ToString)
            Next

            ' Only the main table gets Schedule. It is also the one main-table column left
            ' writable on the first load.
            newScriptds.Tables("SwitchScriptMain").Columns.Add("Schedule", GetType(DateTime))


            'merge the tables 
            newScriptds.Relations.Add("RequestIDRelate",
                newScriptds.Tables("SwitchScriptMain").Columns(Common.Schema.SwitchScriptMain.Fields.RequestId.ToString),
                newScriptds.Tables("SwitchScriptParameter").Columns(Common.Schema.SwitchScriptMain.Fields.RequestId.ToString))

            ' A RequestId supplied by the caller joins these rows to an existing request.
            ' Otherwise a fresh GUID starts a new one.
            If e.HashTable.ContainsKey(Common.Schema.SwitchScriptMain.Fields.RequestId.ToString) Then
                scriptRequestId = DirectCast(e.HashTable(Common.Schema.SwitchScriptMain.Fields.RequestId.ToString), System.Guid)
            Else
                scriptRequestId = Guid.NewGuid()
            End If
            ' Every row of every table gets the same three values. The button type is stored as
            ' its integer value.
            For Each test As DataTable In newScriptds.Tables
                For Each row As DataRow In test.Rows
                    row.Item(Common.Schema.SwitchScriptParameter.Fields.RequestId.ToString) = scriptRequestId
                    row.Item(Common.Schema.SwitchScriptParameter.Fields.RequestBtnNumber.ToString) = btnNumber
                    row.Item(Common.Schema.SwitchScriptParameter.Fields.RequestBtnType.ToString) = CInt(btnType)
                Next
            Next

            ' For the first pending script, a copy becomes the device's Scripts dataset.
            ' AcceptChanges marks its rows unchanged, the main-table columns become read-only
            ' except Schedule, and a string Value column is added to the parameter table to hold
            ' the values filled in later.
            If ScriptsAndParams Is Nothing OrElse ScriptsAndParams.Tables("SwitchScriptMain").Rows.Count = 0 Then 'There are no pending scripts
                ScriptsAndParams = newScriptds.Copy
                ScriptsAndParams.AcceptChanges()


                ' _confSet.Scripts is the dataset just assigned through ScriptsAndParams, so these
                ' changes apply to the new copy.
                For Each col As DataColumn In _confSet.Scripts.Tables("SwitchScriptMain").Columns
                    If col.ColumnName = "Schedule" Then
                        Continue For
                    End If
                    col.ReadOnly = True
                Next

                Dim valueCol As New DataColumn("Value", GetType(String))

                _confSet.Scripts.Tables("SwitchScriptParameter").Columns.Add(valueCol)

            Else 'merge pending scripts
                Try
                    ' If the merge fails, the error is shown and execution continues, so
                    ' ScriptLoaded is still raised below.
                    ScriptsAndParams.Merge(newScriptds)
                Catch ex As Exception
                    DisplayMessage.ShowErrorForm(Nothing, New Exception("Unable to merge existing pending and new pending scripts, please execute or remove all existing pending _
                        scripts before preforming action that creates a new pending script", ex))
                End Try
            End If
            ' Listeners receive the request id and button identity that every stamped row now
            ' carries.
            RaiseEvent ScriptLoaded(Me, New ScriptLoadedEventArgs(scriptRequestId, btnNumber, btnType))
        End Using

    End Sub

    ''' <summary>
    ''' The request names the switch, script type, row state and associated table, plus the CAIRS
    ''' table and field the parameters relate to. When doAsync is False, the controller runs inline
    ''' and LoadScriptCompleted then reads its result, "ScriptStuff", from the same ModelState.
    ''' </summary>
    Public Sub AddScriptToCollection(ByVal tableName As String,
                                     ByVal rowState As Common.Schema.SwitchScriptTableAssoc.DataRowState,
                                     ByVal switchGuid As Guid,
                                     ByVal setCategory As Int32,
                                     ByVal btnNumber As Int32,
                                     ByVal btnType As SetTypeButton.ButtonType,
                                     ByVal relatedTableName As String,
                                     ByVal relatedFieldName As String,
                                     Optional ByVal searchItem As Unique.Utilities.Search.Item = Nothing,
                                     Optional ByVal doAsync As Boolean = True,
                                     Optional ByVal requestId As Guid = Nothing)
        Dim oms As New ModelState("SetManagement.LIST.GETSCRIPTPARAMS")
        oms.HashTable.Add("SwitchGUID", switchGuid)
        oms.HashTable.Add("ScriptType", setCategory)
        oms.HashTable.Add("RowState", rowState)
        oms.HashTable.Add("ScriptTableAssoc", tableName)
        
        oms.HashTable.Add("CairsRelatedTable", relatedTableName)


        oms.HashTable.Add("CairsRelatedField", relatedFieldName)
        oms.HashTable.Add("SearchItem", searchItem)
        oms.HashTable.Add("ButtonNumber", btnNumber)
        oms.HashTable.Add("ButtonType", btnType)
        ' An empty requestId is left out of the request, which makes LoadScriptCompleted generate
        ' a new request id.
        If Not GuidHelper.IsGuidValueEmpty(requestId) Then
            oms.HashTable.Add("RequestId", requestId)
        End If

        If doAsync Then
            WinController.TransferControlAsync(oms, AddressOf LoadScriptCompleted)
        Else
            WinController.TransferControl(oms)
            LoadScriptCompleted(Me, oms)
        End If
    End Sub

    ''' <summary>
    ''' Returns a field's value for a button as a string. For the primary-key button of Standard
    ''' type, a column in SetMain is read from the device row. Otherwise, a column in the button
    ''' schema is read from that button. GUID and drop-down fields come back translated. Any other
    ''' column yields an empty string.
    ''' </summary>
    Private Function GetValue(ByVal columnName As String, ByVal btnNumber As Int32,
                              ByVal btnType As SetTypeButton.ButtonType) As String

        If btnNumber = _confSet.PrimaryKey AndAlso btnType = SetTypeButton.ButtonType.Standard AndAlso _
        _confSet.ConfSetDeviceSchema.ViewFields.Contains(columnName) AndAlso _
        _confSet.ConfSetDeviceSchema.ViewFields(columnName).TableName = "SetMain" Then
            Dim field As Unique.Utilities.DBField = _confSet.ConfSetDeviceSchema.ViewFields(columnName)
            If field.DataType Is GetType(Guid) OrElse Not field.DropdownManager Is Nothing Then
                Return _confSet.GetDeviceValueTranslated(columnName)
            End If
            Return Convert.ToString(_confSet.DeviceRow.Item(columnName))
        ElseIf _confSet.ConfSetButtonSchema.ViewFields.Contains(columnName) Then
            Dim field As Unique.Utilities.DBField = _confSet.ConfSetButtonSchema.ViewFields(columnName)
            If field.DataType Is GetType(Guid) OrElse Not field.DropdownManager Is Nothing Then
                Return _confSet.GetButtonValueTranslated(columnName, btnNumber, btnType)
            End If
            Return Convert.ToString(_confSet.GetButton(btnNumber, btnType).Item(columnName))
        End If

        Return String.Empty
    End Function

    ''' <summary>
    ''' Must be called before any member that reads _confSet. Record is set to the configured set's
    ''' SetRecord here.
    ''' </summary>
    Public Sub Initialize(ByVal confSet As ConfiguredSetDevice)
        _confSet = confSet
        m_record = confSet.SetRecord
    End Sub

    ''' <summary>
    ''' Marks as deleted every parameter and main-table row whose button number and type match the
    ''' arguments, then raises ScriptLoaded with an empty request id. It walks backwards and skips
    ''' rows already deleted, because reading the fields of a deleted row throws. For example,
    ''' btnNumber 3 with Standard removes rows holding "3" and Standard's integer value.
    ''' </summary>
    Public Sub RemoveInvalidScripts(ByVal btnNumber As Int32, ByVal btnType As SetTypeButton.ButtonType)
        If _confSet.Scripts Is Nothing Then Return
        If _confSet.Scripts.Tables.Contains("SwitchScriptParameter") Then

            For x As Int32 = _confSet.Scripts.Tables("SwitchScriptParameter").Rows.Count - 1 To 0 Step -1
                If _confSet.Scripts.Tables("SwitchScriptParameter").Rows(x).RowState = DataRowState.Deleted Then Continue For

                If btnNumber = CType(_confSet.Scripts.Tables("SwitchScriptParameter").Rows(x).Item("RequestBtnNumber"), Int32) Then
                    ' The button type is compared with the stored integer, so the enum's numeric
                    ' value must match what LoadScriptCompleted wrote.
                    If btnType = CType(_confSet.Scripts.Tables("SwitchScriptParameter").Rows(x).Item("RequestBtnType"), Int32) Then
                        _confSet.Scripts.Tables("SwitchScriptParameter").Rows(x).Delete()
                    End If

                End If

            Next
        End If

        If _confSet.Scripts.Tables.Contains("SwitchScriptMain") Then
            For x As Int32 = _confSet.Scripts.Tables("SwitchScriptMain").Rows.Count - 1 To 0 Step -1
                If _confSet.Scripts.Tables("SwitchScriptMain").Rows(x).RowState = DataRowState.Deleted Then Continue For
                If btnNumber = CType(_confSet.Scripts.Tables("SwitchScriptMain").Rows(x).Item("RequestBtnNumber"), Int32) Then
                    If btnType = CType(_confSet.Scripts.Tables("SwitchScriptMain").Rows(x).Item("RequestBtnType"), Int32) Then
                        _confSet.Scripts.Tables("SwitchScriptMain").Rows(x).Delete()
                    End If
                End If
            Next
        End If
        RaiseEvent ScriptLoaded(Me, New ScriptLoadedEventArgs(Guid.Empty, btnNumber, btnType))


    End Sub
    Dim m_spdMemGuid As Guid
    Public Property SpeedDialMemberGuid() As Guid
        Get
            Return m_spdMemGuid
        End Get
        Set(ByVal Value As Guid)
            m_spdMemGuid = Value
        End Set
    End Property
    Dim m_dtPicker As ControlUtilities.DateTimePickerDropDown


    Public ReadOnly Property HasScripts() As Boolean
        Get
            ' False when there is no Scripts dataset, or when its first table has no rows. True
            ' when the dataset has no tables at all, or when its first table has rows.
            Return Not _confSet.Scripts Is Nothing AndAlso (_confSet.Scripts.Tables.Count <= 0 OrElse _confSet.Scripts.Tables(0).Rows.Count <> 0)
        End Get
    End Property

    ''' <summary>
    ''' The same dataset as the configured set's Scripts. Only this class can replace it.
    ''' </summary>
    Friend Property ScriptsAndParams() As DataSet
        Get
            Return _confSet.Scripts()
        End Get
        Private Set(ByVal value As DataSet)
            _confSet.Scripts = value
        End Set
    End Property
    Friend ReadOnly Property ContainsSwitchScriptMain() As Boolean
        Get

        End Get
    End Property
    Public Property DirectoryLineIndex() As Integer
        Get
            Return m_dirLineRowIndex
        End Get
        Set(ByVal Value As Integer)
            m_dirLineRowIndex = Value
        End Set
    End Property
    Public Property SetButtonIndex() As Integer
        Get
            Return m_buttonRowIndex
        End Get
        Set(ByVal Value As Integer)
            m_buttonRowIndex = Value
        End Set
    End Property

    Public Property Record() As DataSet
        Get
            Return m_record
        End Get
        Set(ByVal value As DataSet)
            m_record = value
        End Set
    End Property
#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Disposes m_record, which is the configured set's SetRecord supplied in Initialize, and
        ' drops all ScriptLoaded handlers. disposedValue is set even when disposing is False.
        If Not Me.disposedValue Then
            If disposing Then
                If Not m_record Is Nothing Then m_record.Dispose()
                For x As Int32 = 0 To _scriptLoadedHandles.Count - 1
                    _scriptLoadedHandles(x) = Nothing
                Next
                _scriptLoadedHandles.Clear()
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    '''<summary>
    ''' Dispose of the object
    ''' </summary>
    ''' <remarks></remarks>
    ''' <history></history>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing as Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#End Region
End Class


#Region "TEST SWITCH INTERFACE"
''' <summary>
''' Resolves script argument values from one lookup dataset, which holds both data tables and their
''' drop-down tables. The dataset is kept by reference, so later changes to it are visible here.
''' </summary>
Public Class SwitchArgumentIndex
    Private m_lookupData As DataSet


#Region "INDIRECT ACCESS" 'indirect access forces the look up in the tables instead of it trying to use this data
    ''' <summary>
    ''' Returns Nothing when the table, the column or the row index does not exist. When the Current
    ''' version is requested and the row has a Proposed version because it is being edited, the
    ''' Proposed value is returned, so pending edits win.
    ''' </summary>
    Private Function GetDirectValue(ByVal tableName As String, ByVal fieldName As String, Optional ByVal rowIndex As Int32 = 0, Optional ByVal rowVersion As DataRowVersion = DataRowVersion.Current) As Object
        If m_lookupData.Tables.Contains(tableName) Then
            If m_lookupData.Tables(tableName).Columns.Contains(fieldName) Then
                If m_lookupData.Tables(tableName).Rows.Count > rowIndex Then
                    If m_lookupData.Tables(tableName).Rows(rowIndex).HasVersion(DataRowVersion.Proposed) AndAlso rowVersion = DataRowVersion.Current Then
                        Return m_lookupData.Tables(tableName).Rows(rowIndex).Item(fieldName, DataRowVersion.Proposed)
                    End If
                    Return m_lookupData.Tables(tableName).Rows(rowIndex).Item(fieldName, rowVersion)
                End If
            End If
        End If
        Return Nothing
    End Function

    Private Function GetDirectValue(ByVal tableName As String, ByVal fieldName As String, _
        ByVal spdMemGuid As Guid) As Object
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the DataVALUE of the first row whose ValueKEY equals the value. Single quotes are
    ''' doubled so the filter stays valid. If the table is absent or nothing matches, the value
    ''' comes back unchanged.
    ''' </summary>
    Public Function GetLookupValue(ByVal ddTblName As String, ByVal value As Object) As Object
        If m_lookupData.Tables.Contains(ddTblName) Then
            Dim addedRows() As DataRow = m_lookupData.Tables(ddTblName).Select(String.Format("{0}='{1}'", "ValueKEY", Convert.ToString(value).Replace("'", "''")))
            If addedRows IsNot Nothing AndAlso addedRows.Length > 0 Then
                value = addedRows(0).Item("DataVALUE")
            End If
        End If
        Return value
    End Function

#End Region
#Region "LOOKUP VALUE ACTIVATED"
    ''' <summary>
    ''' Reads the raw field and then maps it through the drop-down table named by
    ''' Displays.DropDownTableName for the field. A Number key GUID that is present in its drop-down
    ''' table comes back as its display text. A missing field becomes String.Empty, while a DBNull
    ''' value is returned as DBNull.
    ''' </summary>
    Public Function GetValue(ByVal tableName As String, ByVal fieldName As String, Optional ByVal rowIndex As Int32 = 0, Optional ByVal rowVersion As DataRowVersion = DataRowVersion.Current) As Object
        Dim val As Object = GetDirectValue(tableName, fieldName, rowIndex, rowVersion)
        Dim dropDownTable As String = Displays.DropDownTableName(fieldName)
        If m_lookupData.Tables.Contains(dropDownTable) Then
            ' Convert.ToString turns Nothing into an empty string, so a missing value searches for
            ' ValueKEY='' rather than failing.
            Dim addedRows() As DataRow = m_lookupData.Tables(dropDownTable).Select(String.Format("{0}='{1}'", "ValueKEY", Convert.ToString(val).Replace("'", "''")))
            If addedRows IsNot Nothing AndAlso addedRows.Length > 0 Then
                val = addedRows(0).Item("DataVALUE")
            End If
        End If
        Return If(val Is Nothing, String.Empty, val)
    End Function

    Public Function GetValue(ByVal tableName As String, ByVal fieldName As String, _
        ByVal spdMemGuid As Guid) As Object
        Return Nothing
    End Function

#End Region

    ''' <summary>
    ''' The dataset is used as passed. The form above passes its list dataset, so the row indexes
    ''' there refer to that dataset's tables.
    ''' </summary>
    Public Sub New(ByVal lookupData As DataSet)
        m_lookupData = lookupData
    End Sub

End Class


Public Class SwitchInterface
End Class
#End Region

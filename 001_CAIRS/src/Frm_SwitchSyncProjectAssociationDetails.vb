Imports Unique.Utilities
Imports Unique.CAIRS.Common.Schema

''' <summary>
''' The Association tab of a switch sync project (Frm_SwitchSyncProjectMain): the values the sync
''' gives the fields of the records it creates. It shows a new record of the project's record
''' type (the INSERT.BEGIN of the project's action, e.g. PortDetail.INSERT.BEGIN, with its
''' drop-downs for the project's switch); a field the user fills is one association. The
''' project's associations are read with SwitchSyncFieldAssociation.SELECT and written with
''' SwitchSyncFieldAssociation.INSERT, which replaces all rows of the project.
''' SavedAssocations holds them as rows of InternalTableName and InternalColumnName (the field)
''' and DefaultValue (its value); the main form exports them to a file and imports them back.
''' </summary>
Public Class Frm_SwitchSyncProjectAssociationDetails
    Inherits FrmGenericEditDetails
    Implements IStandardDataForm

    Private ReadOnly m_switchType As Byte
    Private ReadOnly m_action As Object
    Private m_savedAssociations As DataTable
    Private m_associationsChanged As Boolean

    ''' <summary>
    ''' insertBeginActionKey loads the new record whose fields are associated; switchType and
    ''' action are the project's switch type and sync action (shown in the caption).
    ''' </summary>
    Public Sub New(ByVal insertBeginActionKey As String, ByVal deleteFunction As DeleteRecordDelegate, ByVal switchType As Byte, ByVal action As Object)
        MyBase.New(insertBeginActionKey, Nothing, Nothing, Nothing, deleteFunction, True)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        m_switchType = switchType
        m_action = action
        ' SavedAssocations and the import read the drop-downs right after LoadDetails.
        ForceLoadSync = True
        Dim actionName As String = If(m_action Is Nothing OrElse m_action Is DBNull.Value, String.Empty,
                                      CType(Convert.ToInt32(m_action), Unique.DTO.Table.SwitchSyncProject.SwitchSyncAction).ToString.Replace("_", " "))
        Me.Text = "Association - " & actionName & " (" & CType(m_switchType, Unique.DTO.Table.Switch.SwitchType).ToString & ")"
    End Sub

    ''' <summary>The project whose associations are shown (the record of the main form).</summary>
    Private ReadOnly Property ProjectGuid As Guid
        Get
            Dim main As Frm_SwitchSyncProjectMain = TryCast(Me.MdiParent, Frm_SwitchSyncProjectMain)
            If main Is Nothing Then Return Guid.Empty
            Dim ds As DataSet = TryCast(main.FrmDetailsValueInModelState("DataSet"), DataSet)
            If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return Guid.Empty
            Return GuidHelper.ObjectToGuid(ds.Tables(0).Rows(0)(SwitchSyncProject.Fields.GUID.ToString))
        End Get
    End Property

    ''' <summary>Loads the new record of the project's type (drop-downs of the switch), then the project's associations.</summary>
    Public Overrides Function LoadDetails(ByVal detailRecordGuid As Guid, ByVal parentSearchGuid As Guid) As Boolean
        If Not MyBase.LoadDetails(detailRecordGuid, parentSearchGuid) Then Return False
        Return LoadAssociations()
    End Function

    Private Function LoadData(ByVal recordGuid As Guid) As Boolean Implements IStandardReadOnlyDataForm.LoadData
        Return LoadDetails(Guid.Empty, recordGuid)
    End Function

    Private Function LoadAssociations() As Boolean
        Dim ms As New ModelState(Unique.CAIRS.Common.Actions.SwitchSyncFieldAssociation.Select)
        ms.HashTable("GUID") = ProjectGuid
        If Not WinController.TransferControl(ms, Me, True) Then Return False
        Dim ds As DataSet = TryCast(ms.HashTable("DataSet"), DataSet)
        m_savedAssociations = Nothing
        If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
            m_savedAssociations = ds.Tables(0)
        End If
        ApplyAssociationsToRecord()
        m_associationsChanged = False
        amcDetails.HasChanges = False
        Return True
    End Function

    ''' <summary>
    ''' The project's associations: one row per associated field (InternalColumnName, DefaultValue). Nothing
    ''' when the project has none. Setting it (an import) shows the rows' values in the record
    ''' and marks the form changed.
    ''' </summary>
    Public Property SavedAssocations As DataTable
        Get
            Return m_savedAssociations
        End Get
        Set(ByVal value As DataTable)
            m_savedAssociations = value
            ApplyAssociationsToRecord()
            m_associationsChanged = True
        End Set
    End Property

    ''' <summary>Puts the value of each association in its field of the record shown.</summary>
    Private Sub ApplyAssociationsToRecord()
        If m_savedAssociations Is Nothing OrElse amcDetails Is Nothing OrElse DataSetInModel Is Nothing Then Exit Sub
        Dim record As DataTable = DataSetInModel.Tables(0)
        For Each row As DataRow In m_savedAssociations.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            Dim fieldName As String = StringManip.ObjectToCStr(row(SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString))
            If fieldName = String.Empty OrElse Not record.Columns.Contains(fieldName) Then Continue For
            amcDetails.CurrentFieldValue(fieldName, False) = row(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString)
        Next
    End Sub

    ''' <summary>
    ''' Reads the filled fields of the record into the associations: a field with a value gets a
    ''' row (its existing row keeps its other settings), a field emptied loses its value.
    ''' </summary>
    Private Sub ReadAssociationsFromRecord()
        If amcDetails Is Nothing OrElse DataSetInModel Is Nothing Then Exit Sub
        Dim projGuid As Guid = ProjectGuid
        If m_savedAssociations Is Nothing Then m_savedAssociations = NewAssociationTable()
        Dim table As DataTable = m_savedAssociations
        For Each name As String In {SwitchSyncFieldAssociation.Fields.GUID.ToString, SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID.ToString,
                                    SwitchSyncFieldAssociation.Fields.InternalTableName.ToString, SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString,
                                    SwitchSyncFieldAssociation.Fields.ExternalColumnName.ToString, SwitchSyncFieldAssociation.Fields.DefaultValue.ToString}
            If Not table.Columns.Contains(name) Then table.Columns.Add(name, If(name.EndsWith("GUID"), GetType(Guid), GetType(String)))
        Next
        For Each col As DataColumn In DataSetInModel.Tables(0).Columns
            Dim value As Object = amcDetails.CurrentFieldValue(col.ColumnName)
            Dim found As DataRow() = table.Select(SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString & "='" & col.ColumnName.Replace("'", "''") & "'")
            Dim hasValue As Boolean = value IsNot Nothing AndAlso value IsNot DBNull.Value AndAlso Not (TypeOf value Is Guid AndAlso CType(value, Guid) = Guid.Empty) AndAlso value.ToString <> String.Empty
            If found.Length > 0 Then
                If hasValue Then
                    found(0)(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) = value.ToString
                Else
                    found(0)(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) = DBNull.Value
                End If
            ElseIf hasValue AndAlso Not col.ReadOnly AndAlso col.DataType IsNot GetType(Byte()) Then
                Dim row As DataRow = table.NewRow
                row(SwitchSyncFieldAssociation.Fields.GUID.ToString) = Guid.NewGuid
                row(SwitchSyncFieldAssociation.Fields.InternalTableName.ToString) = DataSetInModel.Tables(0).TableName
                row(SwitchSyncFieldAssociation.Fields.InternalColumnName.ToString) = col.ColumnName
                row(SwitchSyncFieldAssociation.Fields.DefaultValue.ToString) = value.ToString
                table.Rows.Add(row)
            End If
        Next
        For Each row As DataRow In table.Rows
            If row.RowState = DataRowState.Deleted Then Continue For
            row(SwitchSyncFieldAssociation.Fields.SwitchSyncProjectGUID.ToString) = projGuid
        Next
    End Sub

    Private Shared Function NewAssociationTable() As DataTable
        Return New DataTable(SwitchSyncFieldAssociation.TblName)
    End Function

    Public Overrides ReadOnly Property HasChanges As Boolean Implements ICAIRSDataForm.HasChanges
        Get
            Return m_associationsChanged OrElse (amcDetails IsNot Nothing AndAlso amcDetails.HasChanges)
        End Get
    End Property

    ''' <summary>Saves the project's associations (all rows of the project are replaced).</summary>
    Public Function SaveData() As Boolean Implements ICAIRSDataForm.SaveData
        ReadAssociationsFromRecord()
        If m_savedAssociations Is Nothing Then Return True
        Dim table As DataTable = m_savedAssociations.Copy()
        table.TableName = SwitchSyncFieldAssociation.TblName
        ' The insert replaces all rows of the project: each row goes as a new one, as Import Settings sends them.
        table.AcceptChanges()
        For Each row As DataRow In table.Rows
            row.SetAdded()
        Next
        Dim ds As New DataSet
        ds.Tables.Add(table)
        Dim ms As New ModelState(Unique.CAIRS.Common.Actions.SwitchSyncFieldAssociation.Insert)
        ms.HashTable("DataSet") = ds
        If Not WinController.TransferControl(ms, Me, True) Then Return False
        m_savedAssociations.AcceptChanges()
        m_associationsChanged = False
        amcDetails.HasChanges = False
        Return True
    End Function

End Class

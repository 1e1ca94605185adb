' Keeps the button data of a ConfiguredSet's SetRecord DataSet in step across several tables:
' SetButton rows, directory-line and properties rows, ACD member rows, pickup and intercom group
' member rows, and the ButtonPropertyDataSource table, which tags each button with a
' ConfiguredSetButtonType. Each nested class is built with the owning ConfiguredSet, keeps it in
' m_confSet, and reads and writes every table through it. Buttons are found by number, type and
' channel, and the group helpers always use channel 0. The named relations BtnToCpuGroup and
' BtnToIntercomGroup join SetButton.Guid to each member table's SetButtonGUID, so the Add methods
' call AddRelationships before adding rows or looking up child rows. Removing a button means
' deleting rows from several tables, and the lookups for those rows must run before any of the
' deletes.
Imports System
Imports System.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Data
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Extentions
Imports System.Collections.Generic
Imports System.Linq
Imports DTO = Unique.DTO
Imports Schema = Unique.CAIRS.Common.Schema
Imports View = Unique.CAIRS.Common.Schema.View

Partial Public Class ConfiguredSet
    Implements IDisposable

    Partial Public Class AssignedButtons
        Inherits System.Collections.ArrayList
        Implements ICollection(Of DataRow)

        ''' <summary>
        ''' Builds a DataTable.Select filter over ButtonPropertyDataSource from the enum field
        ''' names. For example, number 3, a type whose value is 1 and channel 0 give "Number=3 AND
        ''' ButtonType=1 AND Channel=0". Select skips rows already marked Deleted, and only the
        ''' first match is checked.
        ''' </summary>
        Public Function IsNumberButton(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer) As Boolean
            Dim setButtonRows As DataRow() = ConfSet.ButtonPropertyDataSource.Select(SetButton.Fields.Number.ToString + "=" + btnNumber.ToString + " AND " + SetButton.Fields.ButtonType.ToString + "=" + CInt(btnType).ToString + " AND " + SetButton.Fields.Channel.ToString + "=" + btnChannel.ToString)
            If setButtonRows.Length > 0 Then
                ' True only when the first matching tag row is tagged Number; no match, or any
                ' other tag, gives False.
                If CInt(setButtonRows(0).Item(CustomFields.ConfSetButtonType.ToString)) = ConfiguredSetButtonType.Number Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function

        ''' <summary>
        ''' Every lookup in this class goes through m_confSet, so the owner is stored before
        ''' AddRelationships runs.
        ''' </summary>
        Sub New(ByVal confSet As ConfiguredSet)
            m_confSet = confSet
            AddRelationships()
        End Sub

        ''' <summary>
        ''' Relations.Clear drops every relation on SetRecord, including BtnToCpuGroup and
        ''' BtnToIntercomGroup. Anything that later looks up child rows by those names needs
        ''' CallPickupGroup.AddRelationships or IntercomGroup.AddRelationships to run again first.
        ''' </summary>
        Public Sub RemoveRelationships()
            ' remove any relations and constraints
            m_confSet.SetRecord.Relations.Clear()
            ' Speed dial relations are only touched when the speed dial group table is part of
            ' this set's DataSet.
            If ConfSet.SetRecord.Tables.Contains(Schema.SpeedDialGroup.TblName) Then
                ConfSet.SpeedDial.RemoveRelationships()
            End If
            ' Clearing the DirectoryLine constraints also removes any unique or foreign key
            ' constraints that the cleared relations had created on that table.
            m_confSet.SetRecord.Tables(Schema.DirectoryLine.TblName).Constraints.Clear()
        End Sub

        Public Overridable Sub RemoveNumber(ByVal ba As ButtonAppearance)
            RemoveNumber(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel)
        End Sub

        ''' <summary>
        ''' Deletes in order: ACD member, directory properties row, SetButton row, then the tag row.
        ''' Both lookups happen before any delete, because GetAcdRow reads the button's
        ''' AutomaticCallDistribution value through Buttons.Item and FieldValue on channel 0, and
        ''' fields of a row already marked Deleted cannot be read.
        ''' </summary>
        Public Overridable Sub RemoveNumber(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer)
            Dim setButtonRow As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
            Dim acdRow As DataRow = m_confSet.ACD.GetAcdRow(btnNumber, btnType)
            If Not acdRow Is Nothing Then
                acdRow.Delete()
            End If
            ' delete directory number
            Dim dlRow As DataRow = Me.GetNumberPropertiesRow(btnNumber, btnType, btnChannel)
            dlRow.Delete()
            ' 10/29/2013 Moved to after delete of acd.
            setButtonRow.Delete()
            Dim btnIndex As Integer
            ' Only number and type are compared here, not channel, so the first live tag row with
            ' that number and type is the one removed. Rows already marked Deleted are skipped
            ' because reading their fields throws.
            For btnIndex = 0 To m_confSet.ButtonPropertyDataSource.Rows.Count - 1
                If m_confSet.ButtonPropertyDataSource.Rows(btnIndex).RowState = DataRowState.Deleted Then
                    Continue For
                End If
                If CInt(m_confSet.ButtonPropertyDataSource.Rows(btnIndex).Item(SetButton.Fields.Number.ToString)) = btnNumber AndAlso CInt(m_confSet.ButtonPropertyDataSource.Rows(btnIndex).Item(SetButton.Fields.ButtonType.ToString)) = btnType Then
                    m_confSet.ButtonPropertyDataSource.Rows(btnIndex).Delete()
                    ' Leaving at once matters: Delete on a row still in the Added state removes it
                    ' from Rows entirely, so going on by index would skip a row and run past the
                    ' shrunken count.
                    Exit For
                End If
            Next
        End Sub

        ''' <summary>
        ''' Default property that reads a SetButton column for the button given by ba's number, type
        ''' and channel.
        ''' </summary>
        Default Public ReadOnly Property ButtonFieldValue(ByVal ba As ButtonAppearance, ByVal fieldName As SetButton.Fields) As Object
            Get
                Return Me.ButtonFieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName)
            End Get
        End Property

        Default Public ReadOnly Property ButtonFieldValue(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, ByVal fieldName As SetButton.Fields) As Object
            Get
                ' When no SetButton row matches, DBNull.Value is returned instead of throwing, so
                ' callers can test the result the same way as an empty column.
                Dim row As DataRow = m_confSet.GetSetButton(btnNumber, btnType, btnChannel)
                If row Is Nothing Then
                    Return DBNull.Value
                End If
                Return row.Item(fieldName.ToString)
            End Get
        End Property

        ''' <summary>
        ''' Gives nested subclasses read access to the owning set without exposing m_confSet.
        ''' </summary>
        Protected ReadOnly Property ConfSet() As ConfiguredSet
            Get
                Return m_confSet
            End Get
        End Property
        ''' <summary>
        ''' Reads or writes a DirectoryLine column. Every overload ends in the string-named version
        ''' below.
        ''' </summary>
        Public Property FieldValue(ByVal ba As ButtonAppearance, ByVal fieldName As DirectoryLine.Fields) As Object
            Get
                Return Me.FieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName)
            End Get
            Set(ByVal value As Object)
                Me.FieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName) = value
            End Set
        End Property

        Public Property FieldValue(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, ByVal fieldName As DirectoryLine.Fields) As Object
            Get
                Return Me.FieldValue(btnNumber, btnType, btnChannel, fieldName.ToString)
            End Get
            Set(ByVal value As Object)
                Me.FieldValue(btnNumber, btnType, btnChannel, fieldName.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter gives DBNull.Value when GetNumberRow finds nothing, and the setter then does
        ''' nothing, so writes to a button without a number row are dropped without an error.
        ''' </summary>
        Public Property FieldValue(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, ByVal fieldName As String) As Object
            Get
                Dim row As DataRow = Me.GetNumberRow(btnNumber, btnType, btnChannel)
                If row Is Nothing Then
                    Return DBNull.Value
                End If
                Return row.Item(fieldName)
            End Get
            Set(ByVal value As Object)
                Dim row As DataRow = Me.GetNumberRow(btnNumber, btnType, btnChannel)
                If row Is Nothing Then
                    Return
                End If
                row.Item(fieldName) = value
            End Set
        End Property

        ''' <summary>
        ''' The setter copies values by position through ItemArray, so value must have its columns
        ''' in the same order as the stored row. A missing target row makes the write a no-op.
        ''' </summary>
        Public Property Item(ByVal ba As ButtonAppearance) As DataRow
            Get
                Return Me.GetNumberRow(ba)
            End Get
            Set(ByVal value As DataRow)
                Dim row As DataRow = Me.GetNumberRow(ba)
                If row Is Nothing Then
                    Return
                End If
                row.ItemArray = value.ItemArray
            End Set
        End Property

        ''' <summary>
        ''' Same as the overload above, but for an explicit number, type and channel rather than a
        ''' ButtonAppearance.
        ''' </summary>
        Public Property Item(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer) As DataRow
            Get
                Return Me.GetNumberRow(btnNumber, btnType, btnChannel)
            End Get
            Set(ByVal value As DataRow)
                Dim row As DataRow = Me.GetNumberRow(btnNumber, btnType, btnChannel)
                If row Is Nothing Then
                    Return
                End If
                row.ItemArray = value.ItemArray
            End Set
        End Property

        ''' <summary>
        ''' Reads or writes a DirectoryLineProperties column through GetNumberPropertiesRow. It
        ''' takes either the Fields enum or a raw column name.
        ''' </summary>
        Public Property PropertyFieldValue(ByVal ba As ButtonAppearance, ByVal fieldName As DirectoryLineProperties.Fields) As Object
            Get
                Return Me.PropertyFieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName)
            End Get
            Set(ByVal value As Object)
                Me.PropertyFieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName) = value
            End Set
        End Property

        Public Property PropertyFieldValue(ByVal ba As ButtonAppearance, ByVal fieldName As String) As Object
            Get
                Return Me.PropertyFieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName)
            End Get
            Set(ByVal value As Object)
                Me.PropertyFieldValue(ba.ButtonNumber, ba.ButtonType, ba.ButtonChannel, fieldName) = value
            End Set
        End Property

        Public Property PropertyFieldValue(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, ByVal fieldName As DirectoryLineProperties.Fields) As Object
            Get
                Return Me.PropertyFieldValue(btnNumber, btnType, btnChannel, fieldName.ToString)
            End Get
            Set(ByVal value As Object)
                Me.PropertyFieldValue(btnNumber, btnType, btnChannel, fieldName.ToString) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter gives DBNull.Value for a missing row. The setter has no such check, so a
        ''' properties row must already exist for the button before it is written.
        ''' </summary>
        Public Property PropertyFieldValue(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal btnChannel As Integer, ByVal fieldName As String) As Object
            Get
                Dim row As DataRow = Me.GetNumberPropertiesRow(btnNumber, btnType, btnChannel)
                If row Is Nothing Then
                    Return DBNull.Value
                End If
                Return row.Item(fieldName)
            End Get
            Set(ByVal value As Object)
                Dim row As DataRow
                row = Me.GetNumberPropertiesRow(btnNumber, btnType, btnChannel)
                row.Item(fieldName) = value
            End Set
        End Property
        Public Sub Add(ByVal item As System.Data.DataRow) Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).Add

        End Sub

        Public Sub Clear() Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).Clear

        End Sub

        Public Function Contains(ByVal item As System.Data.DataRow) As Boolean Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).Contains

        End Function

        Public Sub CopyTo(ByVal array() As System.Data.DataRow, ByVal arrayIndex As Integer) Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).CopyTo

        End Sub

        ''' <summary>
        ''' Counts every row in the SetButton table, and DataRowCollection still counts rows marked
        ''' Deleted until changes are accepted.
        ''' </summary>
        Public ReadOnly Property Count() As Integer Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).Count
            Get
                Return m_confSet.SetRecord.Tables(SetButton.TblName).Rows.Count
            End Get
        End Property

        Public ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).IsReadOnly
            Get

            End Get
        End Property

        Public Function Remove(ByVal item As System.Data.DataRow) As Boolean Implements System.Collections.Generic.ICollection(Of System.Data.DataRow).Remove

        End Function

        ''' <summary>
        ''' Enumerates the SetButton rows directly, including ones marked Deleted, so callers
        ''' reading fields must check RowState first.
        ''' </summary>
        Public Function GetEnumerator() As System.Collections.Generic.IEnumerator(Of System.Data.DataRow) Implements System.Collections.Generic.IEnumerable(Of System.Data.DataRow).GetEnumerator
            Return m_confSet.SetRecord.Tables(SetButton.TblName).Rows.Cast(Of DataRow)().GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' Looks up and maintains the AutomaticCallDistributionMember row linked to a button through
    ''' the button's AutomaticCallDistribution Guid.
    ''' </summary>
    Public Class AutomaticCallDistributionManager
        Private m_confSet As ConfiguredSet

        ''' <summary>
        ''' Returns Nothing when channel 0 has no number row. Otherwise it reads the button's
        ''' AutomaticCallDistribution value, which must hold a Guid, and returns the first live
        ''' member row whose ACDID equals it.
        ''' </summary>
        Public Function GetAcdRow(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As DataRow
            If ConfSet.Buttons.Item(btnNumber, btnType, 0) Is Nothing Then
                Return Nothing
            End If

            Dim acdGuid As Guid = CType(m_confSet.Buttons.FieldValue(btnNumber, btnType, 0, DirectoryLine.Fields.AutomaticCallDistribution), Guid)
            Dim memberRow As DataRow

            ' A linear scan is used, and Deleted rows are skipped before their ACDID is read,
            ' because reading a deleted row's field throws.
            For Each memberRow In m_confSet.SetRecord.Tables(AutomaticCallDistributionMember.TblName).Rows
                If memberRow.RowState = DataRowState.Deleted Then
                    Continue For
                End If
                Dim entry As Guid
                entry = CType(memberRow.Item(AutomaticCallDistributionMember.Fields.ACDID.ToString), Guid)
                If entry = acdGuid Then
                    Return memberRow
                End If
            Next
            Return Nothing
        End Function

        Public Sub New(ByVal confSet As ConfiguredSet)
            m_confSet = confSet
        End Sub


        ''' <summary>
        ''' Nothing, DBNull.Value and Guid.Empty all mean "no group". With an existing member, no
        ''' group deletes it and any other Guid becomes its ACDGroupID. With no member, a group
        ''' creates one and no group does nothing. For example, passing Guid.Empty for a button with
        ''' a member row deletes that row.
        ''' </summary>
        Public Sub UpdateAcd(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal acdGroup As Object)
            Dim acdGuid As Guid = CType(m_confSet.Buttons.FieldValue(btnNumber, btnType, 0, DirectoryLine.Fields.AutomaticCallDistribution), Guid)
            ' The filter quotes the Guid text, giving ACDID='<guid>', so Select compares it as a
            ' Guid column value.
            Dim rs As DataRow() = m_confSet.SetRecord.Tables(AutomaticCallDistributionMember.TblName).Select(AutomaticCallDistributionMember.Fields.ACDID.ToString + "='" + acdGuid.ToString() + "'")
            If rs.Length > 0 Then
                'Delete member if acdGroup is null 
                If (acdGroup IsNot DBNull.Value AndAlso acdGroup IsNot Nothing AndAlso CType(acdGroup, Guid) = Guid.Empty) OrElse acdGroup Is Nothing OrElse acdGroup Is DBNull.Value Then
                    rs(0).Delete()
                Else
                    rs(0).Item(AutomaticCallDistributionMember.Fields.ACDGroupID.ToString) = acdGroup
                End If
            Else
                If (acdGroup IsNot DBNull.Value AndAlso acdGroup IsNot Nothing AndAlso CType(acdGroup, Guid) = Guid.Empty) OrElse acdGroup Is Nothing OrElse acdGroup Is DBNull.Value Then
                Else
                    ' Values are positional: a new row id, the button's ACD Guid as ACDID, the
                    ' group as ACDGroupID, then 0 for the last column.
                    m_confSet.SetRecord.Tables(AutomaticCallDistributionMember.TblName).Rows.Add(New Object() {System.Guid.NewGuid(), acdGuid, acdGroup, 0})
                End If
            End If
        End Sub

        Protected ReadOnly Property ConfSet() As ConfiguredSet
            Get
                Return m_confSet
            End Get
        End Property
    End Class


    ''' <summary>
    ''' Manages the CallPickUpGroupMember rows for buttons on channel 0, linked to SetButton through
    ''' the BtnToCpuGroup relation.
    ''' </summary>
    Public Class CallPickupGroup
        Private m_confSet As ConfiguredSet
        Public Sub New(ByVal confSet As ConfiguredSet)
            m_confSet = confSet
            Me.AddRelationships()
        End Sub
        ''' <summary>
        ''' Relation name shared by AddRelationships, both FieldValue accessors and any caller that
        ''' looks up child rows by name.
        ''' </summary>
        Public Const BtnToCpuGroup As String = "BtnToCpuGroup"
        ''' <summary>
        ''' Holds the CallPickUpGroupGUID of the member row most recently deleted by Remove; it is
        ''' only set on that path.
        ''' </summary>
        Public m_CPUDelete As Guid

        Public Function Add(ByVal ba As ButtonAppearance) As Boolean
            Return Me.Add(ba.ButtonNumber, ba.ButtonType)
        End Function

        ''' <summary>
        ''' Reuses the channel-0 SetButton row if there is one, or else creates it. It then adds a
        ''' Cpu tag row and a member row with no group. Each call adds new tag and member rows, even
        ''' for a button that already has them.
        ''' </summary>
        Public Function Add(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As Boolean
            Dim setButtonDataRow As DataRow
            Dim _setButtonGuid As Guid

            ' The cpu group member. 
            Me.AddRelationships()

            setButtonDataRow = m_confSet.GetSetButton(btnNumber, btnType, 0)
            If setButtonDataRow Is Nothing Then 'new entry
                _setButtonGuid = Guid.NewGuid
                ' create set button record
                m_confSet.SetRecord.Tables(SetButton.TblName).Rows.Add(New Object() {_setButtonGuid, m_confSet.FieldValue(SetMain.Fields.Guid), btnNumber, btnType})
            Else
                _setButtonGuid = CType(setButtonDataRow.Item(SetButton.Fields.Guid.ToString), Guid)
            End If


            ' Tag row values are positional: button kind, number, type. IsCpuKey later finds the
            ' button by this row.
            m_confSet.ButtonPropertyDataSource.Rows.Add(New Object() {ConfiguredSetButtonType.Cpu, btnNumber, btnType})

            ' The group column starts as DBNull.Value, and the member is tied to the button only
            ' through the SetButton Guid.
            m_confSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName).Rows.Add(New Object() {Guid.NewGuid, DBNull.Value, _setButtonGuid})

            Return True

        End Function

        ''' <summary>
        ''' Same as the overload above, except that the member row gets the given group Guid and no
        ''' Cpu tag row is added to ButtonPropertyDataSource.
        ''' </summary>
        Public Overridable Function Add(ByVal callPickupGroupGuid As Guid, ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As Boolean
            Dim setButtonDataRow As DataRow
            Dim _setButtonGuid As Guid

            ' The cpu group member. 
            Me.AddRelationships()

            setButtonDataRow = m_confSet.GetSetButton(btnNumber, btnType, 0)
            If setButtonDataRow Is Nothing Then 'new entry
                _setButtonGuid = Guid.NewGuid
                ' create set button record
                m_confSet.SetRecord.Tables(SetButton.TblName).Rows.Add(New Object() {_setButtonGuid, m_confSet.FieldValue(SetMain.Fields.Guid), btnNumber, btnType})
            Else
                _setButtonGuid = CType(setButtonDataRow.Item(SetButton.Fields.Guid.ToString), Guid)
            End If

            m_confSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName).Rows.Add(New Object() {Guid.NewGuid, callPickupGroupGuid, _setButtonGuid})

            Return True
        End Function

        ''' <summary>
        ''' Does nothing unless both tables exist. An existing relation with the same name is
        ''' removed first, because DataRelationCollection.Add throws on a duplicate name. Adding the
        ''' relation also creates a unique constraint on SetButton.Guid and a foreign key on
        ''' SetButtonGUID. IntercomGroup.AddRelationships, by contrast, keeps an existing relation.
        ''' </summary>
        Public Sub AddRelationships()
            If m_confSet.SetRecord.Tables.Contains(SetButton.TblName) AndAlso m_confSet.SetRecord.Tables.Contains(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName) Then
                If m_confSet.SetRecord.Relations.Contains(BtnToCpuGroup) Then
                    m_confSet.SetRecord.Relations.Remove(BtnToCpuGroup)
                End If
                m_confSet.SetRecord.Relations.Add(BtnToCpuGroup, m_confSet.SetRecord.Tables(SetButton.TblName).Columns(SetButton.Fields.Guid.ToString), m_confSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName).Columns(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString))
            End If
        End Sub

        ''' <summary>
        ''' Column names for display: the group Guid, the directory number and the Features custom
        ''' field. It is Overridable so that subclasses can change the list.
        ''' </summary>
        Public Overridable Function GetCpuFieldsToShow() As List(Of String)
            Dim fieldList As List(Of String)

            fieldList = New List(Of String)
            fieldList.Add(Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString())
            fieldList.Add(Schema.DirectoryLine.Fields.DirectoryNumber.ToString())
            fieldList.Add(CustomFields.Features.ToString())

            Return fieldList
        End Function
        Public Function GetCpuRow(ByVal ba As ButtonAppearance) As DataRow
            Return Me.GetCpuRow(ba.ButtonNumber, ba.ButtonType)
        End Function

        ''' <summary>
        ''' Finds the member row with a Select on the SetButtonGUID text rather than through
        ''' BtnToCpuGroup, so it works even when the relation is absent. It returns Nothing when the
        ''' button has no channel-0 SetButton row or no member row.
        ''' </summary>
        Public Function GetCpuRow(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As DataRow
            Dim row As DataRow
            row = m_confSet.GetSetButton(btnNumber, btnType, 0)
            If Not row Is Nothing Then
                Dim btnGuid As Guid = CType(row.Item("GUID"), Guid)
                Dim cpug As DataTable = ConfSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName)
                Dim rs As DataRow() = cpug.Select(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.SetButtonGUID.ToString + "='" + btnGuid.ToString() + "'")
                If rs.Length > 0 Then
                    Return rs(0)
                End If
            End If
            Return Nothing
        End Function

        ''' <summary>
        ''' Counts every row, including ones marked Deleted, so a table whose members were all
        ''' deleted but not yet accepted still returns True.
        ''' </summary>
        Public Function HasCpuGroup() As Boolean
            If m_confSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.TblName).Rows.Count > 0 Then
                Return True
            End If
            Return False
        End Function

        Public Function IsCpuKey(ByVal ba As ButtonAppearance) As Boolean
            Return Me.IsCpuKey(ba.ButtonNumber, ba.ButtonType)
        End Function

        ''' <summary>
        ''' Same tag lookup as IsNumberButton, but without a channel condition, so the first tag row
        ''' for any channel with this number and type decides the result.
        ''' </summary>
        Public Function IsCpuKey(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As Boolean
            Dim setButtonRows As DataRow() = m_confSet.ButtonPropertyDataSource.Select(SetButton.Fields.Number.ToString + "=" + btnNumber.ToString + " AND " + SetButton.Fields.ButtonType.ToString + "=" + CInt(btnType).ToString)
            If setButtonRows.Length > 0 Then
                If CInt(setButtonRows(0).Item(CustomFields.ConfSetButtonType.ToString)) = ConfiguredSetButtonType.Cpu Then
                    Return True
                End If
                Return False
            End If
            Return False
        End Function

        Public Overridable Function Remove(ByVal ba As ButtonAppearance) As Boolean
            Return Me.Remove(ba.ButtonNumber, ba.ButtonType)
        End Function

        ''' <summary>
        ''' A button tagged Number on channel 0 keeps its SetButton row, and only its pickup member
        ''' row is deleted, after its group Guid is saved in m_CPUDelete. Any other button loses its
        ''' SetButton row and its first matching tag row. Both paths return True.
        ''' </summary>
        Public Overridable Function Remove(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As Boolean
            Dim row As DataRow
            If m_confSet.Buttons.IsNumberButton(btnNumber, btnType, 0) = True Then
                row = Me.GetCpuRow(btnNumber, btnType)
                m_CPUDelete = CType(row(Unique.CAIRS.Common.Schema.CallPickUpGroupMember.Fields.CallPickUpGroupGUID.ToString), Guid)
                row.Delete()
            Else
                row = m_confSet.GetSetButton(btnNumber, btnType, 0)
                ' If the foreign key created with BtnToCpuGroup is present, its default cascade
                ' rule also deletes the member rows of this SetButton.
                row.Delete()
                Dim btnIndex As Integer
                ' Returning at the first match keeps the index loop safe, since deleting an Added
                ' row removes it from Rows.
                For btnIndex = 0 To m_confSet.ButtonPropertyDataSource.Rows.Count - 1
                    If m_confSet.ButtonPropertyDataSource.Rows(btnIndex).RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    If CInt(m_confSet.ButtonPropertyDataSource.Rows(btnIndex).Item(SetButton.Fields.Number.ToString)) = btnNumber AndAlso CInt(m_confSet.ButtonPropertyDataSource.Rows(btnIndex).Item(SetButton.Fields.ButtonType.ToString)) = btnType Then
                        m_confSet.ButtonPropertyDataSource.Rows(btnIndex).Delete()
                        Return True
                    End If
                Next
            End If
            Return True
        End Function

        Protected ReadOnly Property ConfSet() As ConfiguredSet
            Get
                Return m_confSet
            End Get
        End Property
        ''' <summary>
        ''' Default property for reading or writing a CallPickUpGroupMember column of the button's
        ''' first member row.
        ''' </summary>
        Default Public Property FieldValue(ByVal ba As ButtonAppearance, ByVal fieldName As CallPickUpGroupMember.Fields) As Object
            Get
                Return Me.FieldValue(ba.ButtonNumber, ba.ButtonType, fieldName)
            End Get
            Set(ByVal value As Object)
                Me.FieldValue(ba.ButtonNumber, ba.ButtonType, fieldName) = value
            End Set
        End Property

        ''' <summary>
        ''' The getter gives DBNull.Value when the member table is empty or the button has no child
        ''' rows through BtnToCpuGroup. The relation must have been added first, because
        ''' GetChildRows by name needs it.
        ''' </summary>
        Default Public Property FieldValue(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType, ByVal fieldName As CallPickUpGroupMember.Fields) As Object
            Get
                Dim row As DataRow
                Dim cpuRows As DataRow()
                Dim intercomMember As DataRow
                If HasCpuGroup() Then
                    row = m_confSet.GetSetButton(btnNumber, btnType, 0)
                    cpuRows = row.GetChildRows(BtnToCpuGroup)
                    If cpuRows.Length > 0 Then
                        intercomMember = row.GetChildRows(BtnToCpuGroup)(0)

                        If Not intercomMember Is Nothing Then
                            Return intercomMember.Item(fieldName.ToString)
                        Else
                            Return Nothing
                        End If
                    Else
                        Return DBNull.Value
                    End If
                Else
                    Return DBNull.Value
                End If
            End Get
            Set(ByVal value As Object)
                ' The setter indexes the first child row directly, so the button must already have
                ' a SetButton row and at least one pickup member row.
                Dim row As DataRow
                row = m_confSet.GetSetButton(btnNumber, btnType, 0)
                Dim cpuRow As DataRow = row.GetChildRows(BtnToCpuGroup)(0)
                If Not cpuRow Is Nothing Then
                    cpuRow.Item(fieldName.ToString) = value
                End If
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Read-only view of the device data for the set, taken from the shared SetDevice view table.
    ''' </summary>
    Public Class Device

        Private m_confSet As ConfiguredSet

        Public Sub New(ByVal confSet As ConfiguredSet)
            m_confSet = confSet

        End Sub
        ''' <summary>
        ''' Always reads the first row of the shared view; a missing view or an empty view gives
        ''' DBNull.Value.
        ''' </summary>
        Default Public ReadOnly Property FieldValue(ByVal fieldName As View.SetDevice.Fields) As Object
            Get
                If m_confSet.SetRecord.Tables.Contains(View.SetDevice.ViewNameShared) Then
                    If m_confSet.SetRecord.Tables(View.SetDevice.ViewNameShared).Rows.Count > 0 Then
                        Return m_confSet.SetRecord.Tables(View.SetDevice.ViewNameShared).Rows(0).Item(fieldName.ToString)
                    Else
                        Return DBNull.Value
                    End If
                Else
                    Return DBNull.Value
                End If
            End Get
        End Property
        ''' <summary>
        ''' Gets the primary key for a device. Used when ims digitals need
        ''' a number assigned to them.
        ''' </summary>
        ''' <value>The primary key.</value>
        ''' <remarks></remarks>
        Public ReadOnly Property PrimaryKey() As Integer
            Get
                ' Returns 0 when there is no virtual button table. For IntecomMatrix it returns
                ' GlobalPrimaryKey from the first SetMain row, or 1 when that is null. Otherwise
                ' it returns the smallest Virtual_Button_Number among live Standard rows, starting
                ' from 1.
                Dim dtb As DataTable
                Dim smallestNumber As Integer
                ' make sure we have a virtual type button table.
                If Not m_confSet.SetRecord.Tables.Contains(SetTypeVirtualButton.TblName) Then
                    Return 0
                End If

                dtb = m_confSet.SetRecord.Tables(SetTypeVirtualButton.TblName)
                ' set small numberr to 1.
                smallestNumber = 1
                ' this is for things that only have one primary key of 1 for 
                ' all cards of a certain type of digital.
                If m_confSet.SwitchType = DTO.Table.Switch.SwitchType.IntecomMatrix Then
                    Dim row As DataRow = m_confSet.SetRecord.Tables(SetMain.TblName).Rows(0)
                    If Not row.Item(SetMain.Fields.GlobalPrimaryKey.ToString) Is DBNull.Value Then
                        smallestNumber = CInt(row.Item(SetMain.Fields.GlobalPrimaryKey.ToString))
                    Else
                        smallestNumber = 1
                    End If
                    Return smallestNumber
                End If
                ' find the smallest primary key
                For Each dr As DataRow In dtb.Rows
                    ' skip deleted rows.
                    If dr.RowState = DataRowState.Deleted Then
                        Continue For
                    End If
                    ' is this a virtual button, or some type of appearance entry.
                    If CByte(dr.Item(SetTypeVirtualButton.Fields.Button_Type.ToString)) = Unique.DTO.Table.SetTypeButton.ButtonType.Standard Then
                        Dim currentButtonPK As Integer = CInt(dr.Item(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString))
                        If currentButtonPK < smallestNumber Then
                            smallestNumber = CInt(dr.Item(SetTypeVirtualButton.Fields.Virtual_Button_Number.ToString))
                        End If
                    End If
                Next
                Return smallestNumber
            End Get
        End Property

        ''' <summary>
        ''' With considerHybrid set and the set's Hybrid flag true, HybridCts wins over the device
        ''' category. Otherwise SetTypeCategoryID is converted through Byte to the enum, so a stored
        ''' 3 becomes the category whose value is 3, and a null becomes None.
        ''' </summary>
        Public ReadOnly Property SetType(Optional ByVal considerHybrid As Boolean = False) As Schema.SetType.CategoryType
            Get
                If considerHybrid AndAlso Not Me.m_confSet.FieldValue(SetMain.Fields.Hybrid) Is DBNull.Value AndAlso CBool(Me.m_confSet.FieldValue(SetMain.Fields.Hybrid)) Then
                    Return Schema.SetType.CategoryType.HybridCts
                Else
                    If Me.FieldValue(View.SetDevice.Fields.SetTypeCategoryID) Is DBNull.Value OrElse Me.FieldValue(View.SetDevice.Fields.SetTypeCategoryID) Is Nothing Then
                        Return Schema.SetType.CategoryType.None
                    Else
                        Return CType(CType(Me.FieldValue(View.SetDevice.Fields.SetTypeCategoryID), Byte), Schema.SetType.CategoryType)
                    End If
                End If
            End Get
        End Property
    End Class

    ''' <summary>
    ''' A class used to manage multiple instances of ConfiguredSet.IntercomGroup.Member objects.
    ''' </summary>
    ''' <remarks></remarks>
    Partial Public Class IntercomGroup
        ''' <summary>
        ''' Owning set whose SetButton and IntercomGroupMember tables this class edits.
        ''' </summary>
        Private m_confSet As ConfiguredSet


        ''' <summary>
        ''' Relation name used by AddRelationships and GetIntercomMemberRow for child row lookups.
        ''' </summary>
        Public Const BtnToIntercomGroup As String = "BtnToIntercomGroup"

        ''' <summary>
        ''' Always creates a new SetButton row with a fresh Guid and never reuses an existing one,
        ''' so calling it twice for the same button adds two SetButton rows with the same number and
        ''' type. Each call also adds an Intercom tag row and a member row with no group.
        ''' </summary>
        Public Sub Add(ByVal ba As ButtonAppearance)
            Dim setButtonGuid As Guid
            ' The intercom group member.
            ' Add the relationship between the new member and the SetButton table if not already
            Me.AddRelationships()
            ' generate a new setbutton guid.
            setButtonGuid = Guid.NewGuid

            ' create set button record
            m_confSet.SetRecord.Tables(SetButton.TblName).Rows.Add(New Object() {setButtonGuid, m_confSet.FieldValue(SetMain.Fields.Guid), ba.ButtonNumber, ba.ButtonType})
            m_confSet.ButtonPropertyDataSource.Rows.Add(New Object() {ConfiguredSetButtonType.Intercom, ba.ButtonNumber, ba.ButtonType})
            ' create or modify intercom group record.
            m_confSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName).Rows.Add(New Object() {Guid.NewGuid, DBNull.Value, setButtonGuid})
        End Sub

        ''' <summary>
        ''' Adds BtnToIntercomGroup only when both tables exist and the relation is missing, which
        ''' keeps any relation already added. Its creation also adds a foreign key from member
        ''' SetButtonGUID to SetButton.Guid.
        ''' </summary>
        Public Sub AddRelationships()
            If m_confSet.SetRecord.Tables.Contains(SetButton.TblName) AndAlso m_confSet.SetRecord.Tables.Contains(Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName) Then
                If Not m_confSet.SetRecord.Relations.Contains(BtnToIntercomGroup) Then
                    m_confSet.SetRecord.Relations.Add(BtnToIntercomGroup, m_confSet.SetRecord.Tables(SetButton.TblName).Columns(SetButton.Fields.Guid.ToString), m_confSet.SetRecord.Tables(Unique.CAIRS.Common.Schema.IntercomGroupMember.TblName).Columns(Unique.CAIRS.Common.Schema.IntercomGroupMember.Fields.SetButtonGUID.ToString))
                End If
            End If
        End Sub

        ''' <summary>
        ''' Display column list for intercom buttons; it currently holds only the Features custom
        ''' field.
        ''' </summary>
        Public Overridable Function GetIntercomFieldsToShow() As List(Of String)
            Dim fieldList As List(Of String)
            fieldList = New List(Of String)
            fieldList.Add(CustomFields.Features.ToString())
            Return fieldList
        End Function

        Public Function GetIntercomMemberRow(ByVal ba As ButtonAppearance) As DataRow
            Return Me.GetIntercomMemberRow(ba.ButtonNumber, ba.ButtonType)
        End Function

        ''' <summary>
        ''' Uses BtnToIntercomGroup to return the first child member row of the channel-0 SetButton
        ''' row, so AddRelationships must have run first. When the button has no member rows,
        ''' Nothing is returned.
        ''' </summary>
        Public Function GetIntercomMemberRow(ByVal btnNumber As Integer, ByVal btnType As DTO.Table.SetTypeButton.ButtonType) As DataRow
            Dim setButtonRow As DataRow
            setButtonRow = m_confSet.GetSetButton(btnNumber, btnType, 0)
            If Not setButtonRow Is Nothing Then
                If Not setButtonRow.GetChildRows(BtnToIntercomGroup) Is Nothing AndAlso setButtonRow.GetChildRows(BtnToIntercomGroup).Length > 0 Then
                    Return setButtonRow.GetChildRows(BtnToIntercomGroup)(0)
                Else
                    Return Nothing
                End If
            End If
        End Function
    End Class

End Class

' Nested helper classes of ConfiguredSet give typed access to the tables of its SetRecord DataSet.
' They cover intercom group rows hung off set buttons, the speed dial group and its members, the
' switch hunt group and its member, and the specialized switch fields. Each helper keeps the
' ConfiguredSet it was built with and reads or writes columns by the name of a schema enum member,
' so a field's enum member name must match its column name. The single-record helpers work on row
' 0 of their table, while the speed dial and intercom helpers find rows by position, GUID or
' button number and type, skipping rows marked deleted. The enums at the end give the button kinds
' held in a button's ConfSetButtonType column and the mode passed to GetSetButton.
Imports System.Runtime.InteropServices
Imports System.Data
Imports System.Xml.Serialization
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Constants
Imports DTO_Common = Unique.DTO.Common
Imports DTO_SetContents = Unique.DTO.Table.SetContents
Imports DTOSetTypeButton = Unique.DTO.Table.SetTypeButton
Imports DTONumber = Unique.DTO.Table.Number
Imports Unique.Collections

Partial Public Class ConfiguredSet
    Implements IDisposable

#Region " Nested Classes "

    Partial Public Class IntercomGroup

#Region "Private and Friend Variables"

        'Relationship names

#End Region

#Region "Properties"

        Private m_btnNumber As Integer = -1
        Public Property ButtonNumber() As Integer
            Get
                Return m_btnNumber
            End Get
            Private Set(ByVal Value As Integer)
                m_btnNumber = Value
            End Set
        End Property

        ''' <summary>
        ''' Forwards to the number-and-type indexer below, so a ButtonAppearance and an explicit
        ''' button number and type reach the same intercom group row.
        ''' </summary>
        Default Public Property FieldValue(ByVal ba As ButtonAppearance, _
                               ByVal fieldName As Schema.IntercomGroupMember.Fields) As Object

            Get
                Return Me(ba.ButtonNumber, ba.ButtonType, fieldName)
            End Get
            Set(ByVal value As Object)
                Me(ba.ButtonNumber, ba.ButtonType, fieldName) = value
            End Set
        End Property 'FieldValue

        Default Public Property FieldValue(ByVal btnNumber As Integer, _
                               ByVal btnType As DTOSetTypeButton.ButtonType, ByVal fieldName As Schema.IntercomGroupMember.Fields) As Object

            Get

                ' Looks up the button row without creating one, then follows the
                ' BtnToIntercomGroup relation to its child rows. Only the first child row is read,
                ' and a button with no child row gives Nothing.
                Dim dr As DataRow = m_confSet.GetSetButton(btnNumber, btnType, CheckButtonExists.DoNotCreate)
                Dim childRows() As DataRow = dr.GetChildRows(BtnToIntercomGroup)
                If childRows.Length = 0 Then
                    Return Nothing
                Else
                    Dim drIntercomGroup As DataRow = childRows(0)
                    If drIntercomGroup IsNot Nothing Then
                        Return drIntercomGroup(fieldName.ToString)
                    Else
                        Return Nothing
                    End If
                End If
            End Get
            Set(ByVal Value As Object)

                ' The setter mirrors the getter: it writes only into an existing first child row
                ' and does nothing when the button has no intercom group row, so it never adds
                ' one.
                Dim dr As DataRow = m_confSet.GetSetButton(btnNumber, btnType, CheckButtonExists.DoNotCreate)
                Dim childRows() As DataRow = dr.GetChildRows(BtnToIntercomGroup)
                If childRows.Length > 0 Then
                    Dim drIntercomGroup As DataRow = childRows(0)
                    If drIntercomGroup IsNot Nothing Then
                        drIntercomGroup(fieldName.ToString) = Value
                    End If
                End If

            End Set
        End Property 'FieldValue

        Public Function HasIntercomGroup() As Boolean
            ' Counts every live row in the IntercomGroupMember table, whichever button it belongs to.
            ' Rows marked deleted are not counted.
            If m_confSet.SetRecord.Tables("IntercomGroupMember").Select().Length > 0 Then
                Return True
            Else
                Return False
            End If
        End Function

        ''' <summary>
        ''' Tests whether the Button passed in is an Intercom Key.
        ''' </summary>
        Public Function IsIntercomGroupKey(ByVal ba As ButtonAppearance) As Boolean

            Return IsIntercomGroupKey(ba.ButtonNumber, ba.ButtonType)

        End Function

        ''' <summary>
        ''' Tests whether the Button passed in is an Intercom Key.
        ''' </summary>
        Public Function IsIntercomGroupKey(ByVal btnNumber As Integer, ByVal btnType As DTOSetTypeButton.ButtonType) As Boolean

            ' Builds a DataTable.Select filter from the enum member names. For example, button 5
            ' whose type has Byte value 1 gives "BtnNumber=5 AND BtnType=1"; the type is written
            ' as its Byte value rather than its enum name.
            Dim dr As DataRow() = m_confSet.ButtonPropertyDataSource. _
                Select(Schema.SetButton.Fields.BtnNumber.ToString & "=" & btnNumber.ToString & " AND " & _
                       Schema.SetButton.Fields.BtnType.ToString & "=" & CType(btnType, Byte).ToString)

            If dr.Length > 0 Then
                ' Only the first matching row is checked. Its ConfSetButtonType column is cast to
                ' ConfiguredSetButtonType, and the key counts as intercom only when that column
                ' holds Intercom (2).
                If CType(dr(0)(ConfiguredSet.CustomFields.ConfSetButtonType.ToString), ConfiguredSetButtonType) = ConfiguredSetButtonType.Intercom Then
                    Return True
                Else
                    'not an intercom key
                    Return False
                End If
            Else
                'No Button record exists, just return false
                Return False
            End If

        End Function

#End Region

#Region " Contructor "

        Public Sub New(ByVal confSet As ConfiguredSet)
            Me.m_confSet = confSet
            Me.AddRelationships()
        End Sub

#End Region

#Region " Public Functions "

        Public Sub Remove(ByVal ba As ButtonAppearance)
            Remove(ba.ButtonNumber, ba.ButtonType)
        End Sub

        Public Sub Remove(ByVal btnNumber As Integer, ByVal btnType As DTOSetTypeButton.ButtonType)
            ' Deletes the button's own row first, with GetSetButton told not to create one. It
            ' then removes the matching entry from ButtonPropertyDataSource, so the button's
            ' property row goes with it.
            Dim dr As DataRow = m_confSet.GetSetButton(btnNumber, btnType, CheckButtonExists.DoNotCreate)
            dr.Delete()

            For intRow As Integer = 0 To m_confSet.ButtonPropertyDataSource.Rows.Count - 1
                ' Rows already marked deleted are skipped because reading a field of a deleted
                ' DataRow throws. The loop stops after the first live match, so at most one
                ' property row per number and type is deleted.
                If m_confSet.ButtonPropertyDataSource.Rows(intRow).RowState = DataRowState.Deleted Then Continue For
                If CInt(m_confSet.ButtonPropertyDataSource.Rows(intRow)(Schema.SetButton.Fields.BtnNumber.ToString)) = btnNumber AndAlso _
                   CInt(m_confSet.ButtonPropertyDataSource.Rows(intRow)(Schema.SetButton.Fields.BtnType.ToString)) = CByte(btnType) Then
                    m_confSet.ButtonPropertyDataSource.Rows(intRow).Delete()
                    Exit For
                End If
            Next

        End Sub

        Public Sub RemoveRelationships()
            ' Relationship removal is handed to the set's Buttons object rather than done here.
            m_confSet.Buttons.RemoveRelationships()
        End Sub

#End Region

    End Class

    Public Class SpecialSwitchFields

#Region " Private variables "

        Private m_confSet As ConfiguredSet

#End Region

#Region " Property "

        Default Public Property FieldValue(ByVal fieldName As Schema.SpecializedSwitchFields.Fields) As Object
            Get
                ' The specialized switch fields live in a single record, row 0 of the table.
                ' Reading or writing when that table has no rows raises an index error.
                Return Me.m_confSet.SetRecord.Tables("SpecializedSwitchFields").Rows(0)(fieldName.ToString)
            End Get
            Set(ByVal value As Object)
                Me.m_confSet.SetRecord.Tables("SpecializedSwitchFields").Rows(0)(fieldName.ToString) = value
            End Set
        End Property

#End Region

#Region " Constructor "

        Public Sub New(ByVal confSet As ConfiguredSet)
            Me.m_confSet = confSet
        End Sub

#End Region

    End Class

    Public Class SpeedDialGroup

#Region "Private Variables"

        Private m_confSet As ConfiguredSet

        ''' <summary>
        ''' Name under which the group-to-member DataRelation is registered in the SetRecord's
        ''' Relations. It is checked before adding, so the relation is created only once.
        ''' </summary>
        Private Const GroupToMember As String = "GroupToMember"

#End Region

#Region "Property Procedures"

        Default Public Property FieldValue(ByVal fieldName As Schema.SpeedDialGroup.Fields) As Object
            Get
                ' The speed dial group is a single record: row 0 of its table holds the group,
                ' including the GUID that member rows point at.
                Return m_confSet.SetRecord.Tables(Schema.SpeedDialGroup.TblName).Rows(0)(fieldName.ToString)
            End Get
            Set(ByVal Value As Object)
                m_confSet.SetRecord.Tables(Schema.SpeedDialGroup.TblName).Rows(0)(fieldName.ToString) = Value
            End Set
        End Property

        ''' <summary>
        ''' Members are addressed by their Position column. When no live member has that position,
        ''' the getter returns Nothing and the setter writes nothing.
        ''' </summary>
        Public Property MemberFieldValue(ByVal position As Integer, ByVal fieldName As Schema.SpeedDialGroupMember.Fields) As Object
            Get
                Dim dr As DataRow = GetMemberRow(position)
                If dr IsNot Nothing Then
                    Return dr(fieldName.ToString)
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal Value As Object)
                Dim dr As DataRow = GetMemberRow(position)
                If dr IsNot Nothing Then
                    dr(fieldName.ToString) = Value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Same contract as the position overload, but the member is found by its GUID column, the
        ''' value AddMember returns.
        ''' </summary>
        Public Property MemberFieldValue(ByVal memGuid As Guid, ByVal fieldName As Schema.SpeedDialGroupMember.Fields) As Object
            Get
                Dim dr As DataRow = GetMemberRow(memGuid)
                If dr IsNot Nothing Then
                    Return dr(fieldName.ToString)
                Else
                    Return Nothing
                End If
            End Get
            Set(ByVal Value As Object)
                Dim dr As DataRow = GetMemberRow(memGuid)
                If dr IsNot Nothing Then
                    dr(fieldName.ToString) = Value
                End If
            End Set
        End Property

#End Region

#Region "Public Functions"

        Public Function AddMember() As Guid
            Dim guidLocal As Guid = Guid.NewGuid
            ' The object array fills the member table's columns in order, so it must match that
            ' table's column layout. The order is: the new member GUID, the owning group's GUID
            ' taken from row 0, then 0 and an empty string. With the GroupToMember relation in
            ' place, that group GUID has to exist in the group table.
            m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows.Add(New Object() {guidLocal, Me(Schema.SpeedDialGroup.Fields.GUID), 0, String.Empty})

            Return guidLocal
        End Function

#End Region

#Region " Public sub "

        Public Sub AddRelationships()
            ' The relation is added only when both tables are in the DataSet and no relation of
            ' that name exists yet, so a repeated call adds nothing. Adding it also puts a unique
            ' constraint on the group GUID and a foreign key on the member's SpeedDialGroupGuid.
            If m_confSet.SetRecord.Tables.Contains(Schema.SpeedDialGroup.TblName) AndAlso m_confSet.SetRecord.Tables.Contains(Schema.SpeedDialGroupMember.TblName) Then
                If Not m_confSet.SetRecord.Relations.Contains(GroupToMember) Then
                    m_confSet.SetRecord.Relations.Add(GroupToMember, _
                        m_confSet.SetRecord.Tables(Schema.SpeedDialGroup.TblName).Columns(Schema.SpeedDialGroup.Fields.GUID.ToString), _
                        m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Columns(Schema.SpeedDialGroupMember.Fields.SpeedDialGroupGuid.ToString))
                End If
            End If
        End Sub

        Public Sub DeleteMember(ByVal position As Integer)
            Dim dr As DataRow = GetMemberRow(position)
            If dr IsNot Nothing Then
                ' Delete only marks the row: it stays in Rows with state Deleted, which is why
                ' every lookup in this class skips such rows.
                dr.Delete()
            End If
        End Sub

        Public Sub DeleteMember(ByVal memGuid As Guid)
            Dim dr As DataRow = GetMemberRow(memGuid)
            If dr IsNot Nothing Then
                dr.Delete()
            End If
        End Sub


#End Region

#Region "Private Functions"

        Private Function GetMemberRow(ByVal position As Integer) As DataRow
            ' Scans from the last row back to the first, so when two live members share a position
            ' the one at the higher index wins. For example, rows 2 and 5 both at Position 3
            ' return row 5.
            For intRow As Integer = m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows.Count - 1 To 0 Step -1
                If m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows(intRow).RowState = DataRowState.Deleted Then Continue For
                If position = CInt(m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows(intRow)(Schema.SpeedDialGroupMember.Fields.Position.ToString)) Then
                    Return m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows(intRow)
                End If
            Next
            Return Nothing
        End Function

        Public Function GetHighestPosition() As Integer
            ' Starts at 0, so an empty table, or one whose live positions are all 0 or below,
            ' gives 0. Live positions 1, 4 and 2 give 4.
            Dim intPosition As Integer = 0
            For Each dr As DataRow In m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows
                If dr.RowState = DataRowState.Deleted Then Continue For
                Dim intPos As Integer = CInt(dr(Schema.SpeedDialGroupMember.Fields.Position.ToString))
                If intPos > intPosition Then intPosition = intPos
            Next
            Return intPosition
        End Function

        Public Function GetMemberRow(ByVal memGuid As Guid) As DataRow
            ' Same backward scan as the position lookup, skipping deleted rows and matching on the
            ' member's GUID column instead.
            For intRow As Integer = m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows.Count - 1 To 0 Step -1
                If m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows(intRow).RowState = DataRowState.Deleted Then Continue For
                If memGuid = CType(m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows(intRow)(Schema.SpeedDialGroupMember.Fields.GUID.ToString), Guid) Then
                    Return m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Rows(intRow)
                End If
            Next
            Return Nothing
        End Function

#End Region

#Region "Constructor"

        Public Sub New(ByVal confSet As ConfiguredSet)
            m_confSet = confSet
            AddRelationships()
        End Sub

#End Region

#Region " Data Object Methods "

        Public Sub RemoveRelationships()

            ' The member table is cleared before the group table because its foreign key depends
            ' on the unique constraint on the group GUID.
            m_confSet.SetRecord.Tables(Schema.SpeedDialGroupMember.TblName).Constraints.Clear()
            m_confSet.SetRecord.Tables(Schema.SpeedDialGroup.TblName).Constraints.Clear()

        End Sub

#End Region
    End Class

    Public Class SwitchHuntGroup

#Region "Private Variables"

        Private m_confSet As ConfiguredSet

#End Region

#Region "Properties"

        Default Public Property FieldValue(ByVal fieldName As Schema.SwitchHuntGroup.Fields) As Object
            Get
                ' The getter copes with an empty table by returning DBNull.Value, so callers test
                ' for DBNull rather than Nothing. The setter still needs row 0 to exist.
                If m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows.Count > 0 Then
                    Return m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows(0)(fieldName.ToString)
                Else
                    Return System.DBNull.Value
                End If
            End Get
            Set(ByVal Value As Object)
                m_confSet.SetRecord.Tables("SwitchHuntGroup").Rows(0)(fieldName.ToString) = Value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New(ByVal confSet As ConfiguredSet)
            Me.m_confSet = confSet
        End Sub

#End Region

    End Class

    Public Class SwitchHuntGroupMember

#Region "Private Variables"

        Private m_confSet As ConfiguredSet

#End Region

#Region "Properties"

        Default Public Property FieldValue(ByVal fieldName As Schema.SwitchHuntGroupMember.Fields) As Object
            Get
                ' A single hunt group member is held, in row 0 of the table; every read and write
                ' goes to that row.
                Return m_confSet.SetRecord.Tables("SwitchHuntGroupMember").Rows(0)(fieldName.ToString)
            End Get
            Set(ByVal Value As Object)
                m_confSet.SetRecord.Tables("SwitchHuntGroupMember").Rows(0)(fieldName.ToString) = Value
            End Set
        End Property

        ''' <summary>
        ''' Held only on this object; nothing in this class writes it to the SwitchHuntGroupMember
        ''' table.
        ''' </summary>
        Private m_primaryMember As Boolean
        Public Property PrimaryMember() As Boolean
            Get
                Return Me.m_primaryMember
            End Get
            Set(ByVal value As Boolean)
                m_primaryMember = value
            End Set
        End Property

#End Region

#Region "Constructor"

        Public Sub New(ByVal confSet As ConfiguredSet)
            Me.m_confSet = confSet
        End Sub

#End Region

    End Class

    ''' <summary>
    ''' Values found in a button row's ConfSetButtonType column; IsIntercomGroupKey compares that
    ''' column against Intercom.
    ''' </summary>
    Friend Enum ConfiguredSetButtonType As Integer
        Number = 0
        Feature = 1
        Intercom = 2
        Cpu = 3
    End Enum

    ''' <summary>
    ''' Member names double as custom column names through ToString. For example, ConfSetButtonType
    ''' is the column IsIntercomGroupKey reads.
    ''' </summary>
    Friend Enum CustomFields As Integer
        Features = 0
        ConfSetButtonType = 1
        ' Named by ConfiguredSet.Numbers.GetNewNumberRow (the appearance of a new number row); the next free value.
        Numbers = 2
    End Enum

    ''' <summary>
    ''' What GetSetButton does when the button has no row: DoNotCreate (the only choice the callers
    ''' name) returns Nothing and adds nothing.
    ''' </summary>
    Public Enum CheckButtonExists As Integer
        DoNotCreate = 0
    End Enum

#End Region

End Class

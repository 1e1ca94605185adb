' Provides two typed row helpers built on one pattern: SingleDetail over the TollTicketDetail
' schema and ConferenceDetail over ConferenceCallTicketDetail. Each class resolves schema field
' names to column ordinals once, in a nested FieldPositionClass created by its
' AfterTableInitialized override. Each nested FieldValueClass reads and writes one DataRow by
' those ordinals. Setting CurrentRow rebuilds the wrapper exposed by Values, while GetRowValues
' and GetAllRowValues wrap other rows of the same layout with the same cached ordinals. The two
' classes share no state, and each column type has its own rule for turning DBNull into an
' in-memory default and back.
#Region " Option Statements "

Option Explicit On
Option Strict On

#End Region

Namespace Helpers.Table.TollTicket

    Public Class SingleDetail : Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.TollTicketDetail)

#Region " Constructors "

        ''' <summary>
        ''' Chains through the row-and-table constructor with the row's own table. A Nothing row
        ''' throws NullReferenceException when p_drData.Table is evaluated.
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow)
            Me.New(p_drData, p_drData.Table)
        End Sub
        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub
        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub
        ''' <summary>
        ''' Table setup through Me.New(p_dtData) comes before the row is assigned, so the CurrentRow
        ''' setter builds its wrapper after the base has received the table.
        ''' </summary>
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            Me.New(p_dtData)

            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As Unique.CAIRS.Common.Schema.TollTicketDetail, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        ''' <summary>
        ''' Builds nothing. m_pos stays Nothing until AfterTableInitialized runs, so a wrapper
        ''' created before that would hold no ordinal cache.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Replaces the ordinal cache each time the hook runs. Wrappers already handed out keep the
        ''' FieldPositionClass they were constructed with.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

#End Region

#Region " Current Row Handling "

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal p_drData As DataRow)
                ' The base row is set before the wrapper is built. A Nothing row clears m_values,
                ' so Values returns Nothing instead of a wrapper without a row.
                MyBase.CurrentRow = p_drData

                If (p_drData Is Nothing) Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, p_drData)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Reflects only the last row given to CurrentRow. Callers must check for Nothing when no
        ''' row is selected.
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

#End Region

#Region " Get Values For DataRow "

        ''' <summary>
        ''' Wraps any row without touching CurrentRow. The row's columns must sit at the same
        ''' ordinals as in the helper's table, because only m_pos is used to address them.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        ''' <summary>
        ''' Builds one wrapper per row of Me.Table in Rows order, all sharing m_pos. An empty table
        ''' yields an empty list, and setters on the wrappers write straight into those rows.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim __lstRet As New List(Of FieldValueClass)

            Dim __dr As DataRow
            For Each __dr In Me.Table.Rows
                __lstRet.Add(GetRowValues(__dr))
            Next

            Return __lstRet
        End Function

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' m_pos is shared by reference with every FieldValueClass this helper creates. m_values is
        ''' rebuilt only by the CurrentRow setter.
        ''' </summary>
        Private m_pos As FieldPositionClass
        Private m_values As FieldValueClass

#End Region

#Region " Position Class "

        ''' <summary>
        ''' Caches the ordinals of the ten TollTicketDetail columns used by FieldValueClass, filled
        ''' through the base GetColumnPosition when the helper builds this object.
        ''' </summary>
        Public Class FieldPositionClass : Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of SingleDetail)

#Region " Constructors "

            Friend Sub New(ByVal p_parent As SingleDetail)
                MyBase.New(p_parent)

                Me.SetPositionValues()
            End Sub


#End Region

#Region " Position Values "

            Private m_posGUID As Integer
            Private Sub SetPositionValues()
                ' Without a table every ordinal keeps Integer's default of 0, so all properties of
                ' a wrapper would then address the first column.
                If (Me.Parent.Table Is Nothing) Then Return

                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.TollTicketDetail.Fields.GUID))
                m_posTTMainGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.TollTicketDetail.Fields.TTMainGUID))
                m_posFromNumber = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.From_Number))
                m_posCalledNumber = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.Called_Number))
                m_posCallingParty = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.Calling_Party))
                m_posCalledParty = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.Called_Party))
                m_posCalledPartyLocation = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.Called_Party_Location))
                m_posConnectionMadeTimeStamp = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.Connection_Made_TimeStamp))
                m_posUTCConnectionMadeTimeStamp = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.UTC_Connection_Made_TimeStamp))
                m_posCallRecordGUID = GetColumnPosition(Parent.SchemaRef().Fn(Unique.CAIRS.Common.Schema.TollTicketDetail.Fields.CallRecordGUID))
            End Sub

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posTTMainGUID As Integer
            Public ReadOnly Property PosTTMainGUID() As Integer
                Get
                    Return m_posTTMainGUID
                End Get
            End Property

            Private m_posFromNumber As Integer
            Public ReadOnly Property PosFromNumber() As Integer
                Get
                    Return m_posFromNumber
                End Get
            End Property

            Private m_posCalledNumber As Integer
            Public ReadOnly Property PosCalledNumber() As Integer
                Get
                    Return m_posCalledNumber
                End Get
            End Property

            Private m_posCallingParty As Integer
            Public ReadOnly Property PosCallingParty() As Integer
                Get
                    Return m_posCallingParty
                End Get
            End Property

            Private m_posCalledParty As Integer
            Public ReadOnly Property PosCalledParty() As Integer
                Get
                    Return m_posCalledParty
                End Get
            End Property

            Private m_posCalledPartyLocation As Integer
            Public ReadOnly Property PosCalledPartyLocation() As Integer
                Get
                    Return m_posCalledPartyLocation
                End Get
            End Property

            Private m_posConnectionMadeTimeStamp As Integer
            Public ReadOnly Property PosConnectionMadeTimeStamp() As Integer
                Get
                    Return m_posConnectionMadeTimeStamp
                End Get
            End Property

            Private m_posUTCConnectionMadeTimeStamp As Integer
            Public ReadOnly Property PosUTCConnectionMadeTimeStamp() As Integer
                Get
                    Return m_posUTCConnectionMadeTimeStamp
                End Get
            End Property

            Private m_posCallRecordGUID As Integer
            Public ReadOnly Property PosCallRecordGUID() As Integer
                Get
                    Return m_posCallRecordGUID
                End Get
            End Property
#End Region

        End Class

#End Region

#Region " Value Class "

        Public Class FieldValueClass

#Region " Constructors "

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

#End Region

#Region " Position Values "

            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow

            Public Property GUID() As Guid
                Get
                    ' Has no DBNull check. A null cell makes CType throw InvalidCastException, so
                    ' GUID must be filled before it is read.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property TTMainGUID() As Guid
                Get
                    ' Like GUID, this is read without a null check and written as given, with no
                    ' Guid.Empty mapping.
                    Return CType(m_drCurrent(m_pos.PosTTMainGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosTTMainGUID) = value
                End Set
            End Property

            Public Property FromNumber() As String
                Get
                    ' DBNull reads as String.Empty. The setter stores whatever it receives, so
                    ' writing an empty string keeps an empty string in the cell rather than
                    ' DBNull. The other string columns of this class follow the same rule.
                    If (m_drCurrent.IsNull(m_pos.PosFromNumber)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosFromNumber).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosFromNumber) = Value
                End Set
            End Property

            Public Property CalledNumber() As String
                Get
                    If (m_drCurrent.IsNull(m_pos.PosCalledNumber)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosCalledNumber).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosCalledNumber) = Value
                End Set
            End Property

            Public Property CallingParty() As String
                Get
                    If (m_drCurrent.IsNull(m_pos.PosCallingParty)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosCallingParty).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosCallingParty) = Value
                End Set
            End Property

            Public Property CalledParty() As String
                Get
                    If (m_drCurrent.IsNull(m_pos.PosCalledParty)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosCalledParty).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosCalledParty) = Value
                End Set
            End Property

            Public Property CalledPartyLocation() As String
                Get
                    If (m_drCurrent.IsNull(m_pos.PosCalledPartyLocation)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosCalledPartyLocation).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosCalledPartyLocation) = Value
                End Set
            End Property

            Public Property ConnectionMadeTimeStamp() As Nullable(Of DateTime)
                Get
                    ' A DBNull cell yields a Nullable with HasValue False. The setter turns that
                    ' back into DBNull, so reading and writing the value back leaves a null cell
                    ' null.
                    If (m_drCurrent.IsNull(m_pos.PosConnectionMadeTimeStamp)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosConnectionMadeTimeStamp), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosConnectionMadeTimeStamp) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosConnectionMadeTimeStamp) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property UTCConnectionMadeTimeStamp() As Nullable(Of DateTime)
                Get
                    ' The UTC column is read and written on its own. Nothing here derives it from
                    ' ConnectionMadeTimeStamp or the reverse, so each one must be set separately.
                    If (m_drCurrent.IsNull(m_pos.PosUTCConnectionMadeTimeStamp)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosUTCConnectionMadeTimeStamp), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosUTCConnectionMadeTimeStamp) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosUTCConnectionMadeTimeStamp) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property CallRecordGUID() As Guid
                Get
                    ' Guid.Empty stands for no value in both directions: DBNull reads as
                    ' Guid.Empty, and writing Guid.Empty stores DBNull. For example, after setting
                    ' Guid.Empty the cell holds DBNull, and reading it returns Guid.Empty again.
                    If (m_drCurrent.IsNull(m_pos.PosCallRecordGUID)) Then Return Guid.Empty
                    Return CType(m_drCurrent(m_pos.PosCallRecordGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    If (value = Guid.Empty) Then
                        m_drCurrent(m_pos.PosCallRecordGUID) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosCallRecordGUID) = value
                    End If
                End Set
            End Property
#End Region

        End Class

#End Region

    End Class

    ''' <summary>
    ''' Applies the SingleDetail pattern to ConferenceCallTicketDetail rows, with its own
    ''' FieldPositionClass and FieldValueClass. No instance state is shared with SingleDetail.
    ''' </summary>
    Public Class ConferenceDetail : Inherits TableHelperBase(Of Unique.CAIRS.Common.Schema.ConferenceCallTicketDetail)

#Region " Constructors "

        Public Sub New(ByVal p_drData As DataRow)
            ' Passes the row's own table on. A Nothing row fails with NullReferenceException when
            ' p_drData.Table is evaluated.
            Me.New(p_drData, p_drData.Table)
        End Sub
        Public Sub New(ByVal p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub
        Public Sub New(ByVal p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub
        Public Sub New(ByVal p_drData As DataRow, ByVal p_dtData As DataTable)
            ' Assigns the row only after Me.New(p_dtData) has handed the table to the base, so the
            ' wrapper built in the CurrentRow setter comes after table setup.
            Me.New(p_dtData)

            Me.CurrentRow = p_drData
        End Sub
        Public Sub New(ByVal p_sch As Unique.CAIRS.Common.Schema.ConferenceCallTicketDetail, ByVal p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        ''' <summary>
        ''' m_pos and m_values remain Nothing until the hook builds the cache and a row is set.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Builds a fresh ordinal cache for ConferenceCallTicketDetail each time the hook runs.
        ''' Wrappers made earlier keep the cache they were given.
        ''' </summary>
        Protected Overrides Sub AfterTableInitialized()
            m_pos = New FieldPositionClass(Me)
        End Sub

#End Region

#Region " Current Row Handling "

        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal p_drData As DataRow)
                ' Keeps Values in step with the base row: each assignment creates a new wrapper
                ' over the given row, and Nothing clears it.
                MyBase.CurrentRow = p_drData

                If (p_drData Is Nothing) Then
                    m_values = Nothing
                Else
                    m_values = New FieldValueClass(m_pos, p_drData)
                End If
            End Set
        End Property

        ''' <summary>
        ''' Returns Nothing whenever no current row is set.
        ''' </summary>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

#End Region

#Region " Get Values For DataRow "

        ''' <summary>
        ''' The row need not be CurrentRow, but its columns must sit at the ordinals cached from the
        ''' helper's table.
        ''' </summary>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        ''' <summary>
        ''' Builds one wrapper per row of Me.Table in Rows order. An empty table returns an empty
        ''' list.
        ''' </summary>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim __lstRet As New List(Of FieldValueClass)

            Dim __dr As DataRow
            For Each __dr In Me.Table.Rows
                __lstRet.Add(GetRowValues(__dr))
            Next

            Return __lstRet
        End Function

#End Region

#Region " Member Variables "

        ''' <summary>
        ''' Both fields are written only inside this class: m_pos by AfterTableInitialized and
        ''' m_values by the CurrentRow setter.
        ''' </summary>
        Private m_pos As FieldPositionClass
        Private m_values As FieldValueClass

#End Region

#Region " Position Class "

        ''' <summary>
        ''' Caches the ordinals of the eleven ConferenceCallTicketDetail columns that
        ''' FieldValueClass reads and writes.
        ''' </summary>
        Public Class FieldPositionClass : Inherits TableHelperGenericBase(Of Unique.Utilities.IClsDataDefinition).PositionBase(Of ConferenceDetail)

#Region " Constructors "

            Friend Sub New(ByVal p_parent As ConferenceDetail)
                MyBase.New(p_parent)

                Me.SetPositionValues()
            End Sub


#End Region

#Region " Position Values "

            Private m_posGUID As Integer
            Private Sub SetPositionValues()
                ' With no table, all eleven ordinals stay 0, so wrappers would address column 0
                ' for every field.
                If (Me.Parent.Table Is Nothing) Then Return

                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.GUID))
                m_posTTMainGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.TTMainGUID))
                m_posRequestorPhoneNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Requestor_Phone_Number))
                m_posRequestor = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Requestor))
                m_posRequestorDutyLocation = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Requestor_Duty_Location))
                m_posScheduledDateTime = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Scheduled_Date_Time))
                m_posReminderDateTime = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Reminder_Date_Time))
                m_posCallRecordGUIDForRequestor = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.CallRecordGUIDForRequestor))
                m_posParticipantsCallRecordStatus = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Participants_Call_Record_Status))
                m_posConnectionToRequestorMadeTimeStamp = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.Connection_To_Requestor_Made_TimeStamp))
                m_posUTCConnectionToRequestorMadeTimeStamp = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallTicketDetail.Fields.UTC_Connection_To_Requestor_Made_TimeStamp))

            End Sub

            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posTTMainGUID As Integer
            Public ReadOnly Property PosTTMainGUID() As Integer
                Get
                    Return m_posTTMainGUID
                End Get
            End Property

            Private m_posRequestorPhoneNumber As Integer
            Public ReadOnly Property PosRequestorPhoneNumber() As Integer
                Get
                    Return m_posRequestorPhoneNumber
                End Get
            End Property

            Private m_posRequestor As Integer
            Public ReadOnly Property PosRequestor() As Integer
                Get
                    Return m_posRequestor
                End Get
            End Property

            Private m_posRequestorDutyLocation As Integer
            Public ReadOnly Property PosRequestorDutyLocation() As Integer
                Get
                    Return m_posRequestorDutyLocation
                End Get
            End Property

            Private m_posScheduledDateTime As Integer
            Public ReadOnly Property PosScheduledDateTime() As Integer
                Get
                    Return m_posScheduledDateTime
                End Get
            End Property

            Private m_posReminderDateTime As Integer
            Public ReadOnly Property PosReminderDateTime() As Integer
                Get
                    Return m_posReminderDateTime
                End Get
            End Property

            Private m_posCallRecordGUIDForRequestor As Integer
            Public ReadOnly Property PosCallRecordGUIDForRequestor() As Integer
                Get
                    Return m_posCallRecordGUIDForRequestor
                End Get
            End Property

            Private m_posParticipantsCallRecordStatus As Integer
            Public ReadOnly Property PosParticipantsCallRecordStatus() As Integer 'TINY INT
                Get
                    Return m_posParticipantsCallRecordStatus
                End Get
            End Property

            Private m_posConnectionToRequestorMadeTimeStamp As Integer
            Public ReadOnly Property PosConnectionToRequestorMadeTimeStamp() As Integer
                Get
                    Return m_posConnectionToRequestorMadeTimeStamp
                End Get
            End Property

            Private m_posUTCConnectionToRequestorMadeTimeStamp As Integer
            Public ReadOnly Property PosUTCConnectionToRequestorMadeTimeStamp() As Integer
                Get
                    Return m_posUTCConnectionToRequestorMadeTimeStamp
                End Get
            End Property
#End Region

        End Class

#End Region

#Region " Value Class "

        Public Class FieldValueClass

#Region " Constructors "

            Friend Sub New(ByVal p_pos As FieldPositionClass, ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent
            End Sub

#End Region

#Region " Position Values "

            Private ReadOnly m_pos As FieldPositionClass
            Private ReadOnly m_drCurrent As DataRow

            Public Property GUID() As Guid
                Get
                    ' GUID and TTMainGUID have no DBNull check, so a null cell throws
                    ' InvalidCastException on read. Both setters store the Guid as given.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosGUID) = value
                End Set
            End Property

            Public Property TTMainGUID() As Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosTTMainGUID), Guid)
                End Get
                Set(ByVal value As Guid)
                    m_drCurrent(m_pos.PosTTMainGUID) = value
                End Set
            End Property

            Public Property RequestorPhoneNumber() As String
                Get
                    ' Empty strings are stored as given here and in Requestor, while
                    ' RequestorDutyLocation turns them into DBNull. All three read a null cell as
                    ' String.Empty.
                    If (m_drCurrent.IsNull(m_pos.PosRequestorPhoneNumber)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosRequestorPhoneNumber).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosRequestorPhoneNumber) = Value
                End Set
            End Property

            Public Property Requestor() As String
                Get
                    If (m_drCurrent.IsNull(m_pos.PosRequestor)) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosRequestor).ToString
                End Get
                Set(ByVal Value As String)
                    m_drCurrent(m_pos.PosRequestor) = Value
                End Set
            End Property

            Public Property RequestorDutyLocation() As String
                Get
                    If m_drCurrent.IsNull(m_pos.PosRequestorDutyLocation) Then Return String.Empty
                    Return m_drCurrent(m_pos.PosRequestorDutyLocation).ToString
                End Get
                Set(ByVal Value As String)
                    ' An empty string becomes DBNull. For example, setting "" then reading returns
                    ' "" even though the cell now holds DBNull.
                    If Value <> String.Empty Then m_drCurrent(m_pos.PosRequestorDutyLocation) = Value Else m_drCurrent(m_pos.PosRequestorDutyLocation) = DBNull.Value
                End Set
            End Property

            Public Property ScheduledDateTime() As Nullable(Of DateTime)
                Get
                    ' A missing date reads as a Nullable without a value, and the setter writes
                    ' DBNull for that case. ReminderDateTime follows the same mapping, and nothing
                    ' here compares it with ScheduledDateTime.
                    If (m_drCurrent.IsNull(m_pos.PosScheduledDateTime)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosScheduledDateTime), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosScheduledDateTime) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosScheduledDateTime) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property ReminderDateTime() As Nullable(Of DateTime)
                Get
                    If (m_drCurrent.IsNull(m_pos.PosReminderDateTime)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosReminderDateTime), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosReminderDateTime) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosReminderDateTime) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property CallRecordGUIDForRequestor() As Guid
                Get
                    ' Guid.Empty and DBNull stand for each other here, as in
                    ' SingleDetail.CallRecordGUID: reading DBNull gives Guid.Empty, and writing
                    ' Guid.Empty stores DBNull.
                    If (m_drCurrent.IsNull(m_pos.PosCallRecordGUIDForRequestor)) Then Return Guid.Empty
                    Return CType(m_drCurrent(m_pos.PosCallRecordGUIDForRequestor), Guid)
                End Get
                Set(ByVal value As Guid)
                    If (value = Guid.Empty) Then
                        m_drCurrent(m_pos.PosCallRecordGUIDForRequestor) = DBNull.Value
                    Else
                        m_drCurrent(m_pos.PosCallRecordGUIDForRequestor) = value
                    End If
                End Set
            End Property

            Public Property ParticipantsCallRecordStatus() As Unique.DTO.Table.ConferenceCallTicketDetail.ParticipantsCallRecordStatus
                Get
                    ' A null cell reads as Incomplete, so an unset status and one stored as
                    ' Incomplete look the same to callers.
                    If (m_drCurrent.IsNull(m_pos.PosParticipantsCallRecordStatus)) Then Return Unique.DTO.Table.ConferenceCallTicketDetail.ParticipantsCallRecordStatus.Incomplete
                    Return CType(m_drCurrent(m_pos.PosParticipantsCallRecordStatus), Unique.DTO.Table.ConferenceCallTicketDetail.ParticipantsCallRecordStatus)
                End Get
                Set(ByVal value As Unique.DTO.Table.ConferenceCallTicketDetail.ParticipantsCallRecordStatus)
                    ' Stored through CByte, which throws OverflowException for enum values outside
                    ' 0 to 255. The getter casts the stored number back to the enum.
                    m_drCurrent(m_pos.PosParticipantsCallRecordStatus) = CByte(value)
                End Set
            End Property

            Public Property ConnectionToRequestorMadeTimeStamp() As Nullable(Of DateTime)
                Get
                    If (m_drCurrent.IsNull(m_pos.PosConnectionToRequestorMadeTimeStamp)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosConnectionToRequestorMadeTimeStamp), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosConnectionToRequestorMadeTimeStamp) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosConnectionToRequestorMadeTimeStamp) = DBNull.Value
                    End If
                End Set
            End Property

            ''' <summary>
            ''' Stored independently of ConnectionToRequestorMadeTimeStamp, and no conversion
            ''' between the two happens here.
            ''' </summary>
            Public Property UTCConnectionToRequestorMadeTimeStamp() As Nullable(Of DateTime)
                Get
                    If (m_drCurrent.IsNull(m_pos.PosUTCConnectionToRequestorMadeTimeStamp)) Then Return Nothing

                    Return New Nullable(Of DateTime)(CType(m_drCurrent(m_pos.PosUTCConnectionToRequestorMadeTimeStamp), DateTime))
                End Get
                Set(ByVal Value As Nullable(Of DateTime))
                    If Value.HasValue Then
                        m_drCurrent(m_pos.PosUTCConnectionToRequestorMadeTimeStamp) = Value.Value
                    Else
                        m_drCurrent(m_pos.PosUTCConnectionToRequestorMadeTimeStamp) = DBNull.Value
                    End If
                End Set
            End Property

#End Region

        End Class

#End Region

    End Class

End Namespace

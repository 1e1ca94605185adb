' Wraps a DataTable of conference call participant assignments so callers read and write its
' columns through typed properties instead of column ordinals. AfterTableInitialized builds a
' FieldPositionClass that resolves each schema field name to a column ordinal once. Every
' FieldValueClass then indexes its DataRow with those cached ordinals. Assigning CurrentRow wraps
' that row in a fresh FieldValueClass exposed as Values. GetRowValues and GetAllRowValues wrap
' other rows without moving CurrentRow. Positions must be resolved before any row is wrapped,
' because each FieldValueClass keeps the FieldPositionClass it was given.
Imports System.Data
Imports System.Collections.Generic

Namespace Helpers.Table.TollTicket
    '*****************************************************************************
    ' <CHANGE Date="20150427" Issue="CAIR2-295">Conference Call</CHANGE>
    '*****************************************************************************
    Public Class ConferenceCallActiveParticipants
        Inherits TableHelperBase(Of Schema.ConferenceCallParticipantAssignment)
#Region "Constructors"
        Public Sub New(p_drData As DataRow)
            ' Takes the table from the row itself, so ordinals are resolved against the columns
            ' this row actually carries.
            Me.new(p_drData, p_drData.Table)
        End Sub

        Public Sub New(p_dtData As DataTable)
            MyBase.New(p_dtData)
        End Sub

        Public Sub New(p_ds As DataSet)
            MyBase.New(p_ds)
        End Sub

        Public Sub New(p_drData As DataRow, p_dtData As DataTable)
            ' The table constructor runs before CurrentRow is assigned. The setter wraps the row
            ' with m_pos, and only AfterTableInitialized fills that field in, so swapping these
            ' steps would wrap the row with no positions.
            Me.New(p_dtData)
            CurrentRow = p_drData
        End Sub

        Public Sub New(p_sch As Schema.ConferenceCallParticipantAssignment, p_dtData As DataTable)
            MyBase.New(p_sch, p_dtData)
        End Sub
        ''' <summary>
        ''' No table is given, so m_pos is not created here and Values stays Nothing.
        ''' </summary>
        Public Sub New()
            ' required for samples
        End Sub
#End Region
#Region "Column and Field Position Values"

        ''' <summary>
        ''' Column ordinals shared by every FieldValueClass this helper creates.
        ''' </summary>
        Private m_pos As FieldPositionClass

        Protected Overrides Sub AfterTableInitialized()
            ' Rebuilds the ordinal cache. Rows wrapped earlier keep the FieldPositionClass they
            ' were handed and do not see this one.
            m_pos = New FieldPositionClass(Me)
        End Sub

        ''' <summary>
        ''' Caches one column ordinal per schema field, so value accessors index the DataRow by
        ''' Integer rather than looking up a name on each get or set.
        ''' </summary>
        Public Class FieldPositionClass
            Inherits TableHelperGenericBase(Of Global.Unique.Utilities.IClsDataDefinition).PositionBase(Of ConferenceCallActiveParticipants)

            Friend Sub New(p_parent As ConferenceCallActiveParticipants)
                MyBase.New(p_parent)
                SetPositionValues()
            End Sub

            Private Sub SetPositionValues()
                ' With no table there is nothing to look up. Every ordinal keeps its Integer
                ' default of 0, so every accessor would then address the first column.
                If Parent.Table Is Nothing Then Exit Sub
                ' Each line maps a schema field to its column name through SchemaRef.Fn, then to
                ' that column's ordinal in Parent.Table.
                m_posGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.GUID))
                m_posConferenceCallDetailGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Conference_Call_Detail_GUID))
                m_posParticipantGUID = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.ParticipantGUID))
                m_posParticipant_Name = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Participant_Name))
                m_posPhoneNumber = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Participant_Phone_Number))
                m_posNotAvailable = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Not_Available))
                m_posConnectDateTime = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.Connect_Date_Time))
                m_posNoAnswer = GetColumnPosition(Parent.SchemaRef.Fn(Schema.ConferenceCallParticipantAssignment.Fields.No_Answer))
            End Sub

            Private m_posGUID As Integer
            Public ReadOnly Property PosGUID() As Integer
                Get
                    Return m_posGUID
                End Get
            End Property

            Private m_posConferenceCallDetailGUID As Integer
            Public ReadOnly Property PosConferenceCallDetailGUID() As Integer
                Get
                    Return m_posConferenceCallDetailGUID
                End Get
            End Property

            Private m_posParticipantGUID As Integer
            Public ReadOnly Property PosParticipantGUID() As Integer
                Get
                    Return m_posParticipantGUID
                End Get
            End Property

            Private m_posParticipant_Name As Integer
            Public ReadOnly Property PosParticipantName() As Integer
                Get
                    Return m_posParticipant_Name
                End Get
            End Property

            Private m_posPhoneNumber As Integer
            Public ReadOnly Property PosPhoneNumber() As Integer
                Get
                    Return m_posPhoneNumber
                End Get
            End Property

            Private m_posNotAvailable As Integer
            Public ReadOnly Property PosNotAvailable() As Integer
                Get
                    Return m_posNotAvailable
                End Get
            End Property

            Private m_posConnectDateTime As Integer
            Public ReadOnly Property PosConnectDateTime() As Integer
                Get
                    Return m_posConnectDateTime
                End Get
            End Property

            Private m_posNoAnswer As Integer
            Public ReadOnly Property PosNoAnswer() As Integer
                Get
                    Return m_posNoAnswer
                End Get
            End Property

        End Class
#End Region
#Region "Current Row"
        ''' <summary>
        ''' Gets or sets the current row being managed by this helper.
        ''' </summary>
        ''' <value>A DataRow object that is the current row.</value>
        ''' <returns>A DataRow object that is the current row.</returns>
        ''' <remarks>
        ''' Data is setup after the AfterstartInitialized event is run.
        ''' </remarks>
        Public Overrides Property CurrentRow() As DataRow
            Get
                Return MyBase.CurrentRow
            End Get
            Set(ByVal value As DataRow)
                ' The base row is updated first, then Values is rebuilt so the two always describe
                ' the same row.
                MyBase.CurrentRow = value
                If value Is Nothing Then
                    m_values = Nothing
                Else
                    ' A new wrapper is built on each assignment. A Values reference taken earlier
                    ' still points at the previous row.
                    m_values = New FieldValueClass(m_pos, value)
                End If
            End Set
        End Property

        Private m_values As FieldValueClass
        ''' <summary>
        ''' Contains the current column values for the row in the table based on what is set as the CurrentRow
        ''' </summary>
        ''' <value>A FieldValueClass object that contains the values in the current row</value>
        ''' <returns>A FieldValueClass object that contains the values in the current row</returns>
        ''' <remarks>Returns Nothing when current row is set to Nothing.</remarks>
        Public ReadOnly Property Values() As FieldValueClass
            Get
                Return m_values
            End Get
        End Property

        ''' <summary>
        ''' Returns the field values from a row of the this table.  This method should be used when
        ''' you need to read values from multiple rows in the same table. 
        ''' </summary>
        ''' <param name="p_drData">The DataRow object that contains the data to read.</param>
        ''' <returns>A FieldValueClass object contains the column values from the data row defined by p_drData</returns>
        Public Function GetRowValues(ByVal p_drData As DataRow) As FieldValueClass
            ' The wrapper holds p_drData itself, so its setters write straight into that row.
            ' CurrentRow and Values are left untouched, which lets several rows be handled side by
            ' side.
            Return New FieldValueClass(m_pos, p_drData)
        End Function
        ''' <summary>
        ''' Reads all rows in the table and returns a list of their values.
        ''' </summary>
        ''' <returns>A list of FieldValueClass objects - one for each row of the table.</returns>
        ''' <remarks>The current row should not be changed until all rows have been read from the table.</remarks>
        Public Function GetAllRowValues() As List(Of FieldValueClass)
            Dim returnList As New List(Of FieldValueClass)
            ' Walks Table.Rows in collection order, so an empty table gives an empty list. Each
            ' entry is a live view of its row, so edits made through it change the table.
            For Each drData As DataRow In Table.Rows
                returnList.Add(GetRowValues(drData))
            Next
            Return returnList
        End Function
#End Region
#Region "Field Values Class"
        ''' <summary>
        ''' Typed view over one DataRow that reads and writes by the ordinals of the
        ''' FieldPositionClass it was built with. It copies no values out of the row.
        ''' </summary>
        Public Class FieldValueClass
            Friend Sub New(ByVal p_pos As FieldPositionClass, _
                            ByVal p_drCurrent As DataRow)
                m_pos = p_pos
                m_drCurrent = p_drCurrent

            End Sub

            Public Property GUID() As Guid
                Get
                    ' CType of DBNull to Guid throws InvalidCastException. GUID,
                    ' ConferenceCallDetailGUID and ParticipantGUID therefore need a value in their
                    ' columns before they are read.
                    Return CType(m_drCurrent(m_pos.PosGUID), Guid)
                End Get
                Set(ByVal p_GUID As Guid)
                    m_drCurrent(m_pos.PosGUID) = p_GUID
                End Set
            End Property

            Public Property ConferenceCallDetailGUID() As Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosConferenceCallDetailGUID), Guid)
                End Get
                Set(ByVal p_ConferenceCallDetailGUID As Guid)
                    m_drCurrent(m_pos.PosConferenceCallDetailGUID) = p_ConferenceCallDetailGUID
                End Set
            End Property


            Public Property ParticipantGUID() As Guid
                Get
                    Return CType(m_drCurrent(m_pos.PosParticipantGUID), Guid)
                End Get
                Set(ByVal ParticipantGUID As Guid)
                    m_drCurrent(m_pos.PosParticipantGUID) = ParticipantGUID
                End Set
            End Property

            Public Property ParticipantName() As String
                Get
                    ' DirectCast needs an actual String, so a DBNull here, or in PhoneNumber,
                    ' throws InvalidCastException. NotAvailable and NoAnswer instead map DBNull to
                    ' False.
                    Return DirectCast(m_drCurrent(m_pos.PosParticipantName), String)
                End Get
                Set(ByVal p_LongValue As String)
                    m_drCurrent(m_pos.PosParticipantName) = p_LongValue
                End Set
            End Property

            Public Property PhoneNumber() As String
                Get
                    Return DirectCast(m_drCurrent(m_pos.PosPhoneNumber), String)
                End Get
                Set(ByVal p_LongValue As String)
                    m_drCurrent(m_pos.PosPhoneNumber) = p_LongValue
                End Set
            End Property

            Public Property NotAvailable() As Boolean
                Get
                    ' A null is read as False, so a never-set flag and an explicit False look the
                    ' same. The setter always stores a real Boolean.
                    If m_drCurrent.IsNull(m_pos.PosNotAvailable) Then Return False
                    Return DirectCast(m_drCurrent(m_pos.PosNotAvailable), Boolean)
                End Get
                Set(ByVal p_LongValue As Boolean)
                    m_drCurrent(m_pos.PosNotAvailable) = p_LongValue
                End Set
            End Property

            ''' <summary>
            ''' DBNull reads as Nothing, and a stored DateTime widens to DateTime? on return. The
            ''' setter does the reverse, writing DBNull.Value when the nullable has no value, so
            ''' Nothing round-trips through the row.
            ''' </summary>
            Public Property ConnectDateTime() As DateTime?
                Get
                    If m_drCurrent.IsNull(m_pos.PosConnectDateTime) Then Return CType(Nothing, DateTime?)
                    Return DirectCast(m_drCurrent(m_pos.PosConnectDateTime), DateTime)
                End Get
                Set(ByVal value As DateTime?)
                    If value.HasValue Then
                        m_drCurrent(m_pos.PosConnectDateTime) = value.Value
                    Else
                        m_drCurrent(m_pos.PosConnectDateTime) = DBNull.Value
                    End If
                End Set
            End Property

            Public Property NoAnswer() As Boolean
                Get
                    ' Follows the same DBNull-as-False rule as NotAvailable.
                    If m_drCurrent.IsNull(m_pos.PosNoAnswer) Then Return False
                    Return DirectCast(m_drCurrent(m_pos.PosNoAnswer), Boolean)
                End Get
                Set(ByVal p_LongValue As Boolean)
                    m_drCurrent(m_pos.PosNoAnswer) = p_LongValue
                End Set
            End Property


            Private ReadOnly m_pos As FieldPositionClass
            ''' <summary>
            ''' The live row. Every get and set goes straight to it, so changes appear in the
            ''' DataTable immediately and affect the row's RowState.
            ''' </summary>
            Private ReadOnly m_drCurrent As DataRow

        End Class
#End Region

    End Class
End Namespace

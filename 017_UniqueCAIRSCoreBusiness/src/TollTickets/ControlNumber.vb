' Drives the toll ticket control number workflow. Each method builds a GeneralCommandBase named by
' a command string, puts its inputs into the command's ModelState hashtable, runs it with
' PerformActionNow and reads any results back from that same hashtable. A command failure is
' rethrown as a System.Exception with a message naming the step and the original error as the
' inner exception. GetVIPControlNumber fills ControlNumber and Validated, and AssignControlNumber
' reads ControlNumber. A caller must therefore set ControlNumber, directly or through
' GetVIPControlNumber, before assigning it to a toll ticket.
Option Strict On
Imports Unique.CAIRS.Common

Namespace TollTickets
    <Serializable()> Public Class ControlNumber
#Region "Members"
        Private schControlNumber As New Schema.TollTicketControlNumbers
        Private mValidated As Boolean
        Private mControlNumber As String
        Private mControlNumberTCO As String
        Private mControlNumberGUID As Guid
        Private mAssignedControlNumberGUID As Guid
        Private WithEvents m_baseAction As CoreBase.Root.GeneralCommandBase
        ''' <summary>
        ''' Result carrier for Validate and GetVIPControlNumber: an empty ValidationErrorMessage
        ''' means success, and TCOGroupName is set to String.Empty on every failure path.
        ''' </summary>
        Public Class ValidateValues
            Property ValidationErrorMessage As String
            Property TCOGroupName As String
            Property TCOGuid As Guid
        End Class
#End Region


#Region "Properties"
        ''' <summary>
        ''' Indicates to user of class if ControlNumber value is county supplied by validating control number.
        ''' </summary>
        ''' <remarks>This property is initialized to False.
        ''' Validation occurs if process obtains control number assigned to County.
        ''' </remarks>
        Public Property Validated() As Boolean
            Set(ByVal Value As Boolean)
                mValidated = Value
            End Set
            Get
                Return mValidated
            End Get
        End Property

        Public Property ControlNumber() As String
            Set(ByVal Value As String)
                mControlNumber = Value
            End Set
            Get
                Return mControlNumber
            End Get
        End Property

        Public Property TCOAssignedToControlNumber() As String
            Set(ByVal Value As String)
                mControlNumberTCO = Value
            End Set
            Get
                Return mControlNumberTCO
            End Get
        End Property

        Public Property ControlNumberGUID() As Guid
            Set(ByVal Value As Guid)
                mControlNumberGUID = Value
            End Set
            Get
                Return mControlNumberGUID
            End Get
        End Property

        Public Property AssignedControlNumberGUID() As Guid
            Set(ByVal Value As Guid)
                mAssignedControlNumberGUID = Value
            End Set
            Get
                Return mAssignedControlNumberGUID
            End Get
        End Property

#End Region


        ''' <summary>
        ''' Sends the control number to the delete command; nothing is returned, and a command
        ''' failure surfaces only as the wrapped exception.
        ''' </summary>
        Public Sub DeleteVIPControlNumber(ByVal p_controlNumber As String)
            Dim schemaTollTicketControlNumber As New Schema.TollTicketControlNumbers
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("TollTicketControlNumbers.DELETE.DeleteVIPControlNumber", _
            "Delete a VIP Control Number")
            ' The key is the schema field name of Control_Number, the name the handler reads.
            gCommand.ModelState.HashTable(schemaTollTicketControlNumber.Fn(Schema.TollTicketControlNumbers.Fields.Control_Number)) = p_controlNumber
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                Throw New System.Exception("Failed to Delete VIP control number", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Runs the list command with no inputs and returns the first row of the DataTable stored
        ''' under the DataTable key. An empty table makes Rows(0) throw, and because that access
        ''' sits outside the Try, the error is not wrapped.
        ''' </summary>
        Public Function GetVIP_TCO_Record() As DataRow
            Dim schemaTCOMain As New Schema.TollTicketControlNumbers
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("TCOMain.LIST.GetVIP_TCO", _
                  "Get the TCO VIP record for comparison.")
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                Throw New System.Exception("Failed to gt the one record for the TCO VIP, maybe it doesn't exist.", ex)
            End Try
            Return DirectCast(gCommand.ModelState.HashTable("DataTable"), DataTable).Rows(0)
        End Function

        ''' <summary>
        ''' The parameter named ControlNumber hides the ControlNumber property here, so the lookup
        ''' uses the argument and not the stored value. The result is the first row of the first
        ''' table in the returned DataSet, and a number with no match makes Rows(0) throw outside
        ''' the Try.
        ''' </summary>
        Function GetControlNumberRecord(ControlNumber As String) As DataRow
            Dim schControlNumberStatus As New Schema.View.TollTicketControlNumbersStatus
            Dim gcTCNS As New CoreBase.Root.GeneralCommandBase("TollTicketControlNumbers.LIST.ListOfControlNumbersOfVariousTypes", "Get just one record from the Control Numbers table")
            gcTCNS.ModelState.HashTable(schControlNumberStatus.Fn(Schema.View.TollTicketControlNumbersStatus.Fields.Control_Number)) = ControlNumber
            Try
                gcTCNS.PerformActionNow()
            Catch ex As Exception
                Throw New Exception("Failed to get that one record from Control Records table: ", ex)
            End Try
            Return DirectCast(gcTCNS.ModelState.HashTable("DataSet"), DataSet).Tables(0).Rows(0)
        End Function

        ''' <summary>
        ''' Sends the same three inputs as ChangeControlNumber, differing only in the command name.
        ''' The inputs are the control number, the status enum value under StatusCode, and the toll
        ''' ticket GUID keyed by the TTMainGUID enum member's ToString text.
        ''' </summary>
        Public Sub ReopenTollTicket(ByVal p_controlNumber As String, ByVal ControlNumberStatus As DTO.Table.TollTicketControlNumbers.Status, ByVal TTMainGuid As Guid)
            Dim schemaTollTicketControlNumber As New Schema.TollTicketControlNumbers
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("ReopenTollTicket.UPDATE", _
            "Need to reopen the Toll Ticket, but only the Chief Operator should be able to do this!")
            gCommand.ModelState.HashTable(schemaTollTicketControlNumber.Fn(Schema.TollTicketControlNumbers.Fields.Control_Number)) = p_controlNumber
            gCommand.ModelState.HashTable("StatusCode") = ControlNumberStatus
            gCommand.ModelState.HashTable(Schema.ControlNumbersAssigned.Fields.TTMainGUID.ToString) = TTMainGuid
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                Throw New System.Exception("Failed to change the control number status", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Updates the status of one control number for the given toll ticket; the status goes into
        ''' the hashtable as the enum value itself, not as text.
        ''' </summary>
        Public Sub ChangeControlNumber(ByVal p_controlNumber As String, ByVal ControlNumberStatus As DTO.Table.TollTicketControlNumbers.Status, ByVal TTMainGUID As Guid)
            Dim schemaTollTicketControlNumber As New Schema.TollTicketControlNumbers
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("TollTicketControlNumbers.UPDATE.ChangeControlNumberStatus", _
            "Need to change the control number status; just need to!")
            gCommand.ModelState.HashTable(schemaTollTicketControlNumber.Fn(Schema.TollTicketControlNumbers.Fields.Control_Number)) = p_controlNumber
            gCommand.ModelState.HashTable("StatusCode") = ControlNumberStatus
            gCommand.ModelState.HashTable(Schema.ControlNumbersAssigned.Fields.TTMainGUID.ToString) = TTMainGUID
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                Throw New System.Exception("Failed to change the control number status", ex)
            End Try
        End Sub

        ''' <summary>
        ''' Asks the validation command about p_controlNumber and turns its ReturnValue string into
        ''' the result: an empty string means valid, and the TCO group data is then read from
        ''' SecondaryDataTable.
        ''' </summary>
        Function Validate(ByRef p_controlNumber As String) As ValidateValues
            Dim rValues As New ValidateValues
            Dim schemaTollTicketControlNumber As New Schema.TollTicketControlNumbers
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("TollTicketControlNumbers.SELECT.ValidateControlNumber", _
            "Validating Toll Ticket Control Number.")
            gCommand.ModelState.HashTable.Add(schemaTollTicketControlNumber.Fn(Schema.TollTicketControlNumbers.Fields.Control_Number), p_controlNumber)
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                Throw New System.Exception("Failed to validate the control number. ", ex)
            End Try
            rValues.ValidationErrorMessage = CType(gCommand.ModelState.HashTable("ReturnValue"), String)
            ' A missing ReturnValue casts to Nothing, and VB's = treats Nothing as equal to
            ' String.Empty, so that case also takes the success branch and needs
            ' SecondaryDataTable to hold a row.
            If rValues.ValidationErrorMessage = String.Empty Then
                Dim dtTCOMain As DataTable = CType(gCommand.ModelState.HashTable("SecondaryDataTable"), DataTable)
                ' Columns are read by position: index 0 becomes TCOGuid through
                ' GuidHelper.ObjectToGuid and index 1 is cast to the group name, so the command's
                ' column order must stay fixed.
                Dim drTCOMain As DataRow = dtTCOMain.Rows(0)
                rValues.TCOGroupName = CType(drTCOMain(1), String)
                rValues.TCOGuid = Unique.Utilities.GuidHelper.ObjectToGuid(drTCOMain(0))
            Else
                ' On failure TCOGuid is never assigned and keeps its default, Guid.Empty.
                rValues.TCOGroupName = String.Empty
            End If

            Return rValues
        End Function


        ''' <summary>
        ''' Has the command produce a VIP control number, stores it in ControlNumber and sets
        ''' Validated from whether it is blank; that is the state AssignControlNumber later reads.
        ''' </summary>
        Function GetVIPControlNumber() As ValidateValues
            Dim schemaTollTicketControlNumber As New Schema.TollTicketControlNumbers
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("TollTicketControlNumbers.SELECT.CreateVIPControlNumber", _
            "Create VIP Control Number.")
            Dim rValues As New ValidateValues
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                ' Validated is cleared before rethrowing, so a failed call does not leave True
                ' behind from an earlier successful run.
                Me.Validated = False
                Throw New System.Exception("Failed to create VIP Control number. ", ex)
            End Try
            Me.ControlNumber = CType(gCommand.ModelState.HashTable(schemaTollTicketControlNumber.Fn(Schema.TollTicketControlNumbers.Fields.Control_Number)), String)
            ' Trimming means a number made only of spaces counts as blank: for example "  " gives
            ' Validated = False and takes the error message branch below.
            If (Me.ControlNumber.Trim <> String.Empty) Then
                Me.Validated = True 'Tells process that there is a County # and should be validated.
            Else
                Me.Validated = False
            End If

            If Me.Validated Then
                rValues.ValidationErrorMessage = String.Empty
                ' On success the group name is read from the hashtable under the
                ' Telephone_Control_Officer_Group field name; TCOGuid is not set here and stays
                ' Guid.Empty.
                rValues.TCOGroupName = CType(gCommand.ModelState.HashTable(Schema.TCOMain.Fields.Telephone_Control_Officer_Group.ToString), String)
            Else
                rValues.ValidationErrorMessage = "Error in VIP Control Number validation process."
                rValues.TCOGroupName = String.Empty
            End If
            Return rValues
        End Function

        ''' <summary>
        ''' Links the number currently held in ControlNumber to the toll ticket p_TTMainGUID. A
        ''' failure throws rather than returning False, so callers never receive False.
        ''' </summary>
        Function AssignControlNumber(ByVal p_TTMainGUID As Guid) As Boolean
            Dim schemaTollTicketControlNumbers As New Schema.TollTicketControlNumbers
            Dim schemaControlNumbersAssigned As New Schema.ControlNumbersAssigned
            Dim gCommand As New CoreBase.Root.GeneralCommandBase("TollTicketControlNumbers.UPDATE.SaveControlNumberAssignedRecord", _
            "Assign Control Number to toll ticket.")
            gCommand.ModelState.HashTable.Add(schemaTollTicketControlNumbers.Fn(Schema.TollTicketControlNumbers.Fields.Control_Number), Me.ControlNumber)
            gCommand.ModelState.HashTable.Add(schemaControlNumbersAssigned.Fn(Schema.ControlNumbersAssigned.Fields.TTMainGUID), p_TTMainGUID)
            Try
                gCommand.PerformActionNow()
            Catch ex As System.Exception
                Throw New System.Exception("Failed to assign control number.  Check with system administrators. ", ex)
            End Try
            Return True
        End Function
    End Class
End Namespace

' The switch drop-downs of the TDM to VoIP project view (View.CallPickupGroups.vb,
' View.TdmToVoipProjectToSwitch): the switch a project converts from lists the TDM switches, the
' switch it converts to lists the VoIP switches. The VoIP switch types are the conversion targets
' of the TDM to VoIP framework (Unique.Framework.TdmToVoip: Unified Communications Manager and
' AS5300).
Imports Unique.Utilities
Imports Unique.Utilities.Search

Namespace Schema.Customization

    ''' <summary>
    ''' Lists the switches a set can be converted from: every switch whose type is not a VoIP type.
    ''' </summary>
    Public Class TdmSwitchDropdown
        Inherits SwitchByConversionSideDropdown

        Public Sub New()
            MyBase.New(False)
        End Sub
    End Class

    ''' <summary>
    ''' Lists the switches a set can be converted to: the switches of a VoIP type.
    ''' </summary>
    Public Class VoipSwitchDropdown
        Inherits SwitchByConversionSideDropdown

        Public Sub New()
            MyBase.New(True)
        End Sub
    End Class

    ''' <summary>
    ''' Switch drop-down filtered on the switch type: the VoIP types, or every type but those.
    ''' Returns the GUID as ValueKEY and the switch name as DataVALUE, ordered by name.
    ''' </summary>
    Public MustInherit Class SwitchByConversionSideDropdown
        Inherits DBField.DropdownManagerClass

        ''' <summary>
        ''' The switch types a TDM set can be converted to.
        ''' </summary>
        Public Shared ReadOnly VoipSwitchTypes As DTO.Table.Switch.SwitchType() = {
            DTO.Table.Switch.SwitchType.Unified_Communications_Manager,
            DTO.Table.Switch.SwitchType.AS5300}

        Private ReadOnly m_listVoipSwitches As Boolean

        Protected Sub New(ByVal listVoipSwitches As Boolean)
            m_hasCustomDropdown = True
            m_listVoipSwitches = listVoipSwitches
        End Sub

        Public Overrides Function CustomDropdown(ByVal dropArgs As DBField.CustomDropdownArgs) As DataTable
            Dim schSwitch As New Switch
            Dim typeField As String = schSwitch.Fn(Switch.Fields.Switch_Type)
            Dim guidField As String = schSwitch.Fn(Switch.Fields.GUID)
            Dim nameField As String = schSwitch.Fn(Switch.Fields.Switch_Name)

            ' VoIP: the type is one of them. TDM: the type is none of them.
            Dim searchGroup As New Group(If(m_listVoipSwitches, SearchOperator.OR, SearchOperator.AND))
            For index As Integer = 0 To VoipSwitchTypes.Length - 1
                searchGroup.AddItemToSearch(New Item(typeField, If(m_listVoipSwitches, "=", "<>"), typeField & index.ToString,
                                                     CByte(VoipSwitchTypes(index)), DbType.Byte))
            Next

            Dim fillArgs As New FillTableArgs With {
                .SearchGroup = searchGroup,
                .SelectFromClause = String.Format("SELECT [{0}], [{1}] FROM {2}", guidField, nameField, schSwitch.TableName),
                .OrderByClause = " ORDER BY " & nameField}

            Dim switchTable As DataTable = dropArgs.FillTablePointer(fillArgs)
            switchTable.Columns(guidField).ColumnName = "ValueKEY"
            switchTable.Columns(nameField).ColumnName = "DataVALUE"
            Return switchTable
        End Function
    End Class

End Namespace

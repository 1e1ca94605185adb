Option Explicit On
Option Strict On
Option Infer Off

Imports Unique.CAIRS.Common
Imports Unique.CoreBase.Root.DAOCore.DAODataCommand
Imports Unique.DTO.Table.CircuitAlternateName
Imports Unique.Utilities

''' <summary>
''' Data access for alternate circuit names, with no site association.
''' </summary>
Public Class CircuitAlternateName
#Region " Instance specific overrides "
    Inherits DAOBase

    Public Sub New()
        MyBase.New(GetSettings)
    End Sub

    Private Shared Function GetSettings() As DAOBaseHelper
        Dim o As New DAOBaseHelper("Circuit Alternate Names", DAOBaseHelper.Options.None)

        ' Sorting for general lists: by name type, then by circuit name.
        o.PrimarySortField = Schema.View.CircuitAlternateNameList.Fields.Alternate_Name.ToString
        o.SecondarySortField = Schema.View.CircuitAlternateNameList.Fields.Circuit_Name.ToString

        o.SourceSchema = New Schema.CircuitAlternateName

        o.Actions.SelectKey = "CircuitAlternateName.SELECT"
        o.Actions.InsertBeginKey = "CircuitAlternateName.INSERT.BEGIN"
        o.Actions.InsertKey = "CircuitAlternateName.INSERT"
        o.Actions.DeleteKey = "CircuitAlternateName.DELETE"
        o.Actions.UpdateKey = "CircuitAlternateName.UPDATE"
        o.Actions.ListKey = "CircuitAlternateName.LIST"

        o.Displays.InsertUpdate = "CircuitAlternateName.InsertUpdate"
        o.Displays.List = "CircuitAlternateName.List"

        Return o
    End Function

#End Region
    ''' <summary>
    ''' Lists the names under one parent circuit, filtered by CircuitGUID, instead of
    ''' selecting a single record.
    ''' </summary>
    Protected Overrides Sub DoSelect(ByVal p_modelState As ModelState)
        'Ok so the default settings say that we should order by the circuit name. However, let's sort by the
        'alternate circuit name type guid since this selection is only used get within the context of a unique parent 
        'circuit.  It would be silly to list the names by circuit name because that would be an unnecessary, repeating
        'piece of information given the tier 2 info needs.
        m_settings.PrimarySortField = Schema.CircuitAlternateName.Fields.AlternateCircuitNameType.ToString
        ' The secondary sort is cleared so circuit name is not used. These changes apply to
        ' the instance settings, so later calls on this instance keep the new sort.
        m_settings.SecondarySortField = String.Empty
        MyBase.DoList(p_modelState, "CircuitAlternateName.InsertUpdate", Schema.CircuitAlternateName.Fields.CircuitGUID.ToString, DoList_OrderByClause)
    End Sub
End Class

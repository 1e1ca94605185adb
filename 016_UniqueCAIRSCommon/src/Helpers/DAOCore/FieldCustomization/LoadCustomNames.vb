' Turns database field names into display captions using the FieldCustomization table. The
' constructor prepares one parameterized query for Custom_Field_Name. LookupFieldName rebinds only
' the original field name and runs the query on each call, and DoDispose releases the command. One
' instance therefore serves many lookups and should be disposed afterwards.
Namespace Helpers.DAOCore.FieldCustomization
Public Class LoadCustomNames
    Inherits Unique.Utilities.BaseClass.DisposableBase

    Private Property DAOManager() As Unique.CoreBase.Root.DAOCore.IDAOManager
    Private Property PosOriginalFieldName() As Integer
    Private Property CmdLookupName() As System.Data.Common.DbCommand


    Public Sub New()
        DAOManager = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Dim cmdBuilder As Unique.CoreBase.Root.DAOCore.ICommandBuilder = DAOManager.CreateCommandBuilder
        Dim lst As New List(Of Unique.CoreBase.Root.DAOCore.DAODataCommand.ISelectField)
        lst.Add(Unique.CoreBase.Root.DAOCore.DAODataCommand.SelectField.CreateMatching("Custom_Field_Name", Utilities.SQLAggregateFunction.None))
        cmdBuilder.AddSelectFromTableWithFieldList(lst, "FieldCustomization", False)
        cmdBuilder.AddWhereClause()
        cmdBuilder.AddSQLExpression("Table_Name", "=", String.Empty, System.Data.DbType.String)
        cmdBuilder.AddAndClause()
        ' Only this parameter's position is kept; the Table_Name parameter keeps the value bound
        ' here for every lookup.
        PosOriginalFieldName = cmdBuilder.AddSQLExpression("Original_Field_Name", "=", String.Empty, System.Data.DbType.String).Value

        CmdLookupName = cmdBuilder.BuildDbCommand(True)
    End Sub

    ''' <summary>
    ''' Returns fieldName if no conversion exists.
    ''' </summary>
    ''' <param name="fieldName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Function LookupFieldName(ByVal fieldName As String) As String
        ' Example: if no row gives a custom name for "Due_Date", the caption falls back to
        ' RemoveUnderscoresFromText("Due_Date"). A null or empty custom name falls back the same
        ' way.
        CmdLookupName.Parameters(PosOriginalFieldName).Value = fieldName
        Dim ret As String = Utilities.StringManip.ObjectToString( _
            DAOManager.ExecutionManager.ExecuteScalar(CmdLookupName))
        If String.IsNullOrEmpty(ret) Then
            ret = Utilities.StringManip.RemoveUnderscoresFromText(fieldName)
        End If
        Return ret

    End Function


    Protected Overrides Sub DoDispose()
        Utilities.ObjectHelper.DisposeExistingObject(CmdLookupName)
        CmdLookupName = Nothing
    End Sub

End Class
End Namespace

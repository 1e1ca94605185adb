Imports System.Reflection

''' <summary>
''' A new record's row as the record editor adds it for an INSERT.BEGIN holds DBNull in its fields: the windows that read
''' them as a new record opens (switch sync projects, 911 templates, financial summaries, set types) open it.
''' </summary>
Public Class NewRecordEmptyFieldsTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>An INSERT.BEGIN's DataSet: the record's table with these not-null columns and no row.</summary>
    Private Shared Function InsertBegin(tableName As String, ParamArray columns() As Object) As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add(tableName)
        t.Columns.Add("GUID", GetType(Guid)).AllowDBNull = False
        For i As Integer = 0 To columns.Length - 1 Step 2
            t.Columns.Add(CStr(columns(i)), DirectCast(columns(i + 1), Type)).AllowDBNull = False
        Next
        Return ds
    End Function

    ''' <summary>The record editor of a details form (Friend in the client).</summary>
    Private Shared Function Amc(form As Object, Optional name As String = "amcDetails") As CAIRS.AddModifyDisplayControl
        Return DirectCast(form.GetType().GetProperty(name, Any).GetValue(form), CAIRS.AddModifyDisplayControl)
    End Function

    ''' <summary>The details form of a record window, as its ShowForm makes it.</summary>
    Private Shared Function Details(main As CAIRS.FrmGenericEditMain) As CAIRS.FrmGenericEditDetails
        Return DirectCast(GetType(CAIRS.FrmGenericEditMain).GetMethod("EnsureDetailsForm", Any).Invoke(main, Nothing), CAIRS.FrmGenericEditDetails)
    End Function

    <Fact>
    Public Sub ANewSwitchSyncProjectShowsWithItsActionUnsetAtZero()
        Using main As New CAIRS.Frm_SwitchSyncProjectMain(Nothing, 0, Nothing, Nothing)
            Dim record As CAIRS.AddModifyDisplayControl = Amc(Details(main))
            record.Initialize(InsertBegin("SwitchSyncProject", "ProjectName", GetType(String), "SwitchType", GetType(Integer), "Action", GetType(Integer),
                                          "End_Of_Line_Characters", GetType(Byte), "DataFilter", GetType(String), "ScriptDisplayAdvancedOptions", GetType(Boolean)), 0, False)
            ' The window's steps after NewRecord (ShowForm_LoadData, ShowForm_Show): the default values, then the details shown.
            GetType(CAIRS.Frm_SwitchSyncProjectMain).GetMethod("ShowForm_SetOtherDefaultFieldValues", Any).Invoke(main, Nothing)
            GetType(CAIRS.Frm_SwitchSyncProjectMain).GetMethod("ShowFormAfterDetailsLoadedSuccessfully", Any).Invoke(main, Nothing)
            Assert.Equal(0, record.CurrentFieldValue("Action"))
            Assert.Equal(CByte(Unique.DTO.Table.SwitchSyncProject.EndOfLineCharacters.CRLF), record.CurrentFieldValue("End_Of_Line_Characters"))
            Assert.Equal(DBNull.Value, record.CurrentFieldValue("ProjectName"))
        End Using
    End Sub

    <Fact>
    Public Sub ANewTemplatesEmptyFormatIsLeftForTheSavesCheck()
        Using main As New CAIRS.Frm_911TemplateMain(Nothing, 0, Nothing)
            Dim record As CAIRS.AddModifyDisplayControl = Amc(Details(main))
            record.Initialize(InsertBegin("Interface911", "Template_Name", GetType(String), "Format_911", GetType(Byte), "Initialize_or_Change", GetType(Byte)), 0, False)
            record.CurrentFieldValue("Template_Name") = "T911"
            CAIRS.DisplayMessage.SuppressMessages = True
            Try
                ' The ribbon's Save with no format chosen: the record editor's check refuses it.
                Assert.False(CBool(GetType(CAIRS.Frm_911TemplateMain).GetMethod("SaveAll", Any).Invoke(main, New Object() {False})))
            Finally
                CAIRS.DisplayMessage.SuppressMessages = False
            End Try
            Assert.Equal(DBNull.Value, record.CurrentFieldValue("Format_911"))
        End Using
    End Sub

    <Fact>
    Public Sub ANewFinancialSummarysRangeReadsAsToday()
        Dim detailType As Type = GetType(CAIRS.FrmGenericEditMain).Assembly.GetType("CAIRS.FrmBillingFinancialSummaryDetail")
        Using form = DirectCast(Activator.CreateInstance(detailType, New Object() {Nothing}), CAIRS.FrmGenericEditDetails)
            Amc(form, "amcSubFormDerived").Initialize(InsertBegin("UFSummaryProject", "Project_Name", GetType(String), "Total_Record", GetType(Integer), "Total_Cost", GetType(Decimal),
                                                                  "Bill_To_Date_Range_From", GetType(Date), "Bill_To_Date_Range_To", GetType(Date)), 0, False)
            Assert.Equal(Today, detailType.GetProperty("FromDate").GetValue(form))
            Assert.Equal(Today.AddDays(1).AddTicks(-1), detailType.GetProperty("ToDate").GetValue(form))
        End Using
    End Sub

    <Fact>
    Public Sub ANewSetTypesRequiredCountsStartAtZero()
        Dim ds As DataSet = InsertBegin("SetType", "Set_Type_Name", GetType(String), "Set_Category", GetType(Byte), "Total_Standard_Groups", GetType(Byte), "Hidden", GetType(Boolean))
        For Each name In {"SuppressOperatingSystemRestart", "OperatingSystemByte", "SupervisorPassword"}
            ds.Tables(0).Columns.Add(name, GetType(String))
        Next
        ' The definition as its constructor has it once SetType.INSERT.BEGIN answered, before it adds the new row.
        Dim definition = DirectCast(Runtime.Serialization.FormatterServices.GetUninitializedObject(GetType(CAIRS.clsSetTypeDefinition)), CAIRS.clsSetTypeDefinition)
        Dim state As New Unique.Utilities.ModelState("SetType.INSERT.BEGIN")
        state.HashTable("DataSet") = ds
        GetType(CAIRS.clsSetTypeDefinition).GetField("ms_SetType", Any).SetValue(definition, state)
        GetType(CAIRS.clsSetTypeDefinition).GetMethod("SetNewGUID", Any).Invoke(definition, Nothing)
        Dim row As DataRow = ds.Tables(0).Rows(0)
        Assert.Equal(CByte(0), row("Total_Standard_Groups"))
        Assert.Equal(False, row("Hidden"))
        Assert.Equal("", row("Set_Type_Name"))
    End Sub

End Class

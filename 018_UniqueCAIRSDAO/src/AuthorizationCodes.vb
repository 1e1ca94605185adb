' Manages authorization code records on top of the shared DAOBase machinery. Custom action keys
' are routed to list, switch-flag update and switch GUID lookup handlers, and the insert and
' delete paths are extended. On insert, the code field of the first row is rewritten before the
' display builder stores it: the literal value Auto takes the next auto-number, and a
' prefix-plus-count pattern becomes random digits after the prefix, drawn from one static
' cryptographic generator and checked against the table. On delete, the record is reselected and
' copied into an archive table, with dropdown keys turned into display text, and that archive row
' is written only after the base delete returns.
Imports Unique.Utilities
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Display
Imports Unique.CAIRS.Common.Schema
Imports Unique.Framework.AutoNumber.Data
Imports System.Text
Imports System.Data.Common
Imports System.Security.Cryptography

Public Class AuthorizationCodes
    Inherits DAOBase

    ''' <summary>
    ''' Shared by every instance; GenerateAuthCode draws single bytes from it, one digit at a time.
    ''' </summary>
    Private Shared ReadOnly authCodeRandom As RandomNumberGenerator = RandomNumberGenerator.Create()

    ''' <summary>
    ''' Schema and physical field names are resolved once per instance and reused by the switch-flag
    ''' updates and VerifySwitchGUID when building SQL.
    ''' </summary>
    Private schAuthCode As New Common.Schema.AuthorizationCode
    Private fldGUID As String = schAuthCode.Fn(AuthorizationCode.Fields.GUID)
    Private fldSent As String = schAuthCode.Fn(AuthorizationCode.Fields.Sent_To_Switch)
    Private fldWithdraw As String = schAuthCode.Fn(AuthorizationCode.Fields.Withdraw_From_Switch)
    Private fldSwitchGUID As String = schAuthCode.Fn(AuthorizationCode.Fields.SwitchGUID)

    Public Sub New()
        MyBase.New(GetSettings())
    End Sub

    ''' <summary>
    ''' Configures the base DAO with the action set, display title, source schema, a sort on the
    ''' code field, and the insert/update and list display keys.
    ''' </summary>
    Private Shared Function GetSettings() As DAOBase.DAOBaseHelper
        Dim theSettings As New DAOBase.DAOBaseHelper(New CAIRS.Common.Actions.AuthorizationCodes, "Authorization Codes")
        theSettings.SourceSchema = New Common.Schema.AuthorizationCode()
        theSettings.PrimarySortField = AuthorizationCode.Fields.Authorization_Code.ToString
        theSettings.Displays.InsertUpdate = "AuthorizationCode.InsertUpdate"
        theSettings.Displays.List = "AuthorizationCode.List"
        Return theSettings
    End Function


    ''' <summary>
    ''' Five custom action keys are dispatched here; any other key falls through to the base class
    ''' handler.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "AuthorizationCodes.LIST.AuthToBillingAccount"
                ListAuthToBillingAccount(p_modelState)

            Case "AuthorizationCodes.LIST.AuthToSubscriber"
                ListAuthToSubscriber(p_modelState)

            Case "AuthorizationCodes.LIST.VerifySwitchGUID"
                VerifySwitchGUID(p_modelState)

            Case "AuthorizationCodes.UPDATE.SetSentToSwitch"
                SetAuthCodeSwitchStatus(p_modelState)

            Case "AuthorizationCodes.LIST.Deleted"
                Do_ListDeleted(p_modelState)

            Case Else
                MyBase.ManageCustomActionKey(p_modelState)

        End Select
    End Sub

    ''' <summary>
    ''' Runs the base setup first so the DataSet entry exists. When an import caller is flagged, the
    ''' organization column is captioned as a name, which assumes the dataset already holds the
    ''' authorization code table.
    ''' </summary>
    Protected Overrides Sub DoInsertBegin(p_modelState As ModelState)
        MyBase.DoInsertBegin(p_modelState)
        If p_modelState.HashTable.Contains("ImportExternalData.IsCaller") AndAlso p_modelState.HashTable.Contains("ImportExternalData.IsCaller") Then
            CType(p_modelState.HashTable("DataSet"), DataSet).Tables(AuthorizationCode.TblName).Columns(AuthorizationCode.Fields.OrganizationGUID.ToString).Caption = "Organization Name"
        End If
    End Sub

    ''' <summary>
    ''' The code field must be final before InsertDataForDisplay stores the row, so generation runs
    ''' first. Work order, assignment and order package handling follow, and ReturnValue carries
    ''' InsertDataForDisplay's result.
    ''' </summary>
    Protected Overrides Sub DoInsert(ByVal p_modelState As ModelState)
        Dim dispUp As New DisplayBuilderHelper(p_modelState, Nothing, Nothing, Nothing)
        Dim mySet As DataSet = p_modelState.HashTable("DataSet")
        ' Only the first row of the first table is considered; an empty dataset skips code
        ' generation entirely.
        If ADOMod.IsDatasetWithRows(mySet) Then
            Dim drAdd As DataRow = mySet.Tables(0).Rows(0)
            DoInsert_ManageRandomAuthCode(drAdd)
        End If
        Dim altDisplayKey As String = Me.GetAlternateDisplayKeyFromModelState(p_modelState, m_settings.Displays.InsertUpdate)
        Dim inserted As Boolean = dispUp.InsertDataForDisplay(mySet, altDisplayKey)
        DoInsert_ManageWorkOrderGUID(p_modelState, mySet)
        DoInsert_ManageAssignmentGUID(p_modelState, mySet)
        p_modelState.HashTable("ReturnValue") = inserted

        'Work Package Insertions.  Insert the new order package record.  
        Me.DoInsert_ManageOrderPackageComponentAssoc(p_modelState, String.Empty, WorkPackage.Fields.OrderPackageGUID, False)
    End Sub

    ''' <summary>
    ''' There are three outcomes: the exact value Auto takes the next auto-number, a value
    ''' containing the letter a becomes a random code, and anything else is left unchanged. For
    ''' example, XYa4 gives prefix XY and four digits, such as XY0173, while XYa0 gives a count of 0
    ''' and falls back to 8 minus the prefix length, which is six digits.
    ''' </summary>
    Private Sub DoInsert_ManageRandomAuthCode(ByVal drAdd As DataRow)
        Dim schAuthCode As New AuthorizationCode
        Dim codeField As String = schAuthCode.Fn(AuthorizationCode.Fields.Authorization_Code)
        Dim codeValue As String = drAdd.Item(codeField).ToString
        If codeValue = "Auto" Then
            Using autoNumberManager As New Generator
                drAdd.Item(codeField) = autoNumberManager.GenerateNumber(Unique.DTO.Table.AutoNumberSchema.Component.Auth_Code)
            End Using
        Else
            ' The search ignores case, so the first a or A splits the value; a prefix that itself
            ' contains an A would split there instead.
            Dim aInd As Integer = InStr(codeValue, "a", CompareMethod.Text)
            If aInd > 0 Then
                Dim prefix As String = Left(codeValue, aInd - 1)
                Dim digitsAfterText As String = Mid(codeValue, aInd + 1) 'text specifying number of digits after 'a'
                Dim maxlen As Integer = schAuthCode.DBFieldItem(AuthorizationCode.Fields.Authorization_Code).MaxLength
                ' The requested count is capped by the room left in the column after the prefix; a
                ' prefix at or beyond the column length drives it to zero or below.
                Dim digitsAfter As Integer = Math.Min(ConvHelper.TryByte(digitsAfterText, 0), maxlen - prefix.Length)
                If digitsAfter <= 0 Then
                    'use max possible length
                    digitsAfter = Math.Max(0, 8 - prefix.Length)
                End If
                ' With a prefix of eight or more characters and no usable count, the fallback is
                ' zero and the field keeps its original text.
                If digitsAfter > 0 Then
                    Dim authCode As String = FindAvailableAuthCode(prefix, digitsAfter)
                    drAdd.Item(codeField) = authCode
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Builds one parameterized lookup of GUID by code and reuses it for up to 100 random
    ''' candidates. It returns the first candidate for which the lookup yields Guid.Empty, and after
    ''' 100 hits it throws ApplicationException.
    ''' </summary>
    Private Function FindAvailableAuthCode(ByVal prefix As String, ByVal digitsAfter As Integer) As String

        Dim dao = Unique.CoreBase.Root.DAOCore.DAOFactory.CreateGeneralDAOManager(Nothing)
        Using connMgr = dao.CreateConnectionManager(Unique.CoreBase.Root.DAOCore.ConnectionInitializationBehavior.OpenConnection)

            Dim builder = connMgr.CreateCommandBuilder()

            builder.AddRawSQLText("SELECT ")
            builder.AddRawSQLText("GUID")
            builder.AddRawSQLText(" FROM ")
            builder.AddRawSQLText(Unique.CAIRS.Common.Schema.AuthorizationCode.TblName)
            builder.AddWhereClause()
            ' The parameter index is kept so each attempt only swaps the value; the empty string
            ' placed here is never executed.
            Dim prefixParamIndex As Integer = builder.AddSQLExpression(AuthorizationCode.Fields.Authorization_Code.ToString, "=", String.Empty, System.Data.DbType.String).Value
            Using dbc = builder.BuildDbCommand(True)

                Dim attemptCount As Integer = 0
                Dim match As Guid
                ' The test sits at the bottom, so at least one candidate is always tried;
                ' attemptCount runs from 1 to 100.
                Do
                    attemptCount += 1
                    Dim nextCode As String = GenerateAuthCode(prefix, digitsAfter)
                    dbc.Parameters(prefixParamIndex).Value = nextCode
                    match = GuidHelper.ObjectToGuid(dao.ExecutionManager.ExecuteScalar(dbc))
                    'did not match existing code so success to return this next code that we just tried
                    If match = Guid.Empty Then Return nextCode
                Loop While attemptCount < 100

            End Using
        End Using

        '100 random attempts failed.
        Throw New ApplicationException("After 100 attempts, the system was not able to find an available authorization code matching the given criteria.  Please change your criteria or try again.")

    End Function

    ''' <summary>
    ''' Bytes 250 to 255 are redrawn, so the remaining 250 values map evenly, 25 each, onto digits 0
    ''' to 9 through Mod 10. For example, byte 137 yields 7 while 253 is discarded. The prefix is
    ''' prepended unchanged.
    ''' </summary>
    Private Function GenerateAuthCode(ByVal prefix As String, ByVal digitsAfter As Integer) As String
        Dim digits As New StringBuilder(digitsAfter)
        Dim randomByte(0) As Byte
        For i As Integer = 1 To digitsAfter
            Do
                authCodeRandom.GetBytes(randomByte)
            Loop While randomByte(0) >= 250
            digits.Append(randomByte(0) Mod 10)
        Next
        Return prefix & digits.ToString
    End Function

    ''' <summary>
    ''' The list variants differ only in the display key passed to DoList.
    ''' </summary>
    Private Sub ListAuthToBillingAccount(ByVal p_modelState As ModelState)
        DoList(p_modelState, "AuthorizationCode.List.ByBillingAccount", Nothing, Nothing)
    End Sub

    Private Sub ListAuthToSubscriber(ByVal p_modelState As ModelState)
        DoList(p_modelState, "AuthorizationCode.List.BySubscriber", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Reads GUID, AuthCodeSent and AuthCodeWithDraw from the model state, and CBool turns a
    ''' missing flag into False. The sent flag is written only when True, so False leaves the stored
    ''' value as it was, while the withdraw flag is always written.
    ''' </summary>
    Private Sub SetAuthCodeSwitchStatus(ByVal p_modelstate As ModelState)

        Dim authCodeGUID As Guid = GuidHelper.ObjectToGuid(p_modelstate.HashTable("GUID"))
        Dim sentSwitch As Boolean = CBool(p_modelstate.HashTable("AuthCodeSent"))
        Dim withdrawnSwitch As Boolean = CBool(p_modelstate.HashTable("AuthCodeWithDraw"))

        If sentSwitch Then SetSentToSwitch(authCodeGUID, sentSwitch)
        SetWithdrawFrmSwitch(authCodeGUID, withdrawnSwitch)
    End Sub

    ''' <summary>
    ''' Issues a single parameterized UPDATE of the sent column for the row with the given GUID.
    ''' SetWithdrawFrmSwitch mirrors it for the withdraw column, and the two run as separate
    ''' commands.
    ''' </summary>
    Private Sub SetSentToSwitch(ByVal p_authCodeGUID As Guid, ByVal p_IsSent As Boolean)
        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Using idbcon As DbConnection = daoHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("UPDATE " & schAuthCode.TableName & " SET ")
        builder.AddSQLExpression(fldSent, "=", p_IsSent, DbType.Boolean)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldGUID, "=", p_authCodeGUID, DbType.Guid)
        Using dbc As DbCommand = builder.BuildDbCommand(True)
        dbc.CommandTimeout = DisplayBuilder.CommandTimeout
        daoHelper.DB.ExecuteNonQuery(dbc)
        End Using
        End Using
        End Using
    End Sub

    Private Sub SetWithdrawFrmSwitch(ByVal p_authCodeGUID As Guid, ByVal p_IsWithdraw As Boolean)
        Using daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        Using idbcon As DbConnection = daoHelper.DB.CreateConnection
        Dim builder As New DAOHelper.DAOCommandBuilder(daoHelper)
        builder.AddRawSQLText("UPDATE " & schAuthCode.TableName & " SET ")
        builder.AddSQLExpression(fldWithdraw, "=", p_IsWithdraw, DbType.Boolean)
        builder.AddRawSQLText(" WHERE ")
        builder.AddSQLExpression(fldGUID, "=", p_authCodeGUID, DbType.Guid)
        Using dbc As DbCommand = builder.BuildDbCommand(True)
        dbc.CommandTimeout = DisplayBuilder.CommandTimeout
        daoHelper.DB.ExecuteNonQuery(dbc)
        End Using
        End Using
        End Using
    End Sub

    ''' <summary>
    ''' Looks up the record by GUID and copies its switch GUID into the model state; when no row
    ''' matches, SwitchGUID is left untouched.
    ''' </summary>
    Private Sub VerifySwitchGUID(ByVal p_modelstate As ModelState)
        Dim authCodeGuid As Guid = GuidHelper.ObjectToGuid(p_modelstate.HashTable("GUID"))
        Dim srchFlds As New Search.Item("GUID", "=", authCodeGuid, DbType.Guid, "", Search.SimpleSqlFunctionType.None)
        Dim dt As DataTable = MyBase.DoSelectWithoutDisplay(schAuthCode.TableName, srchFlds, True, Nothing, 0, "*", Nothing, False)
        If dt.Rows.Count > 0 Then
            p_modelstate.HashTable("SwitchGUID") = GuidHelper.ObjectToGuid(dt.Rows(0).Item(fldSwitchGUID))
        End If
    End Sub

    Private Sub Do_ListDeleted(ByVal modState As ModelState)
        DoList(modState, "AuthorizationCode.List.Deleted", Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' Builds an empty table shaped like the deleted-codes schema, loads the record if the caller
    ''' supplied no DataSet, reselects it by GUID, copies each column, and adds the user and time.
    ''' The archive write follows the base delete, so it is skipped if that delete throws.
    ''' </summary>
    Protected Overrides Sub DoDelete(ByVal p_ModelState As ModelState)
        Dim schDeleted As New AuthorizationCodeDeleted
        Dim schBase As New AuthorizationCode
        Dim delDt As New DataTable(schDeleted.TableName)
        For Each itm As DBField In schDeleted.DBFields
            delDt.Columns.Add(itm.PermName, itm.DataType)
        Next

        If Not p_ModelState.HashTable.Contains("DataSet") Then
            Dim guidId As Guid = p_ModelState.HashTable("GUID")
            Dim daoH As New DisplayBuilderHelper(p_ModelState, Nothing, Nothing, Nothing)
            Dim selectModelState As New ModelState("AuthorizationCodes.SELECT")
            Dim dsSelect As DataSet = DoSelect_Execute(guidId, daoH, selectModelState, "GUID", Nothing)
            p_ModelState.HashTable.Add("DataSet", dsSelect)
        End If

        Dim dsFull As DataSet = p_ModelState.HashTable("DataSet")
        Dim dtBase As DataTable = dsFull.Tables(schBase.TableName)
        Dim dr As DataRow
        dr = delDt.NewRow
        'just delete the current row - there should be only one
        Dim deletedGUID As Object = dtBase.Rows(0)("GUID", DataRowVersion.Original)

        Dim selMs As New ModelState("AuthorizationCodes.SELECT")
        selMs.HashTable("GUID") = deletedGUID
        ' Values are copied from this fresh select, together with its dropdown tables, not from
        ' the caller's dataset.
        DoSelect(selMs)
        Dim delDs As DataSet = selMs.HashTable("DataSet")

        Dim dtFrom As DataTable = delDs.Tables(schBase.TableName)
        Dim drFrom As DataRow = dtFrom.Rows(0)
        Dim col As DataColumn
        ' Columns are matched by ordinal, so the deleted schema's columns must line up with the
        ' base table's column order.
        For Each col In dtBase.Columns
            If drFrom(col.Ordinal) Is DBNull.Value Then
                dr(col.Ordinal) = DBNull.Value
            ElseIf col.ColumnName = "GUID" Then
                ' The archive row gets its own new key rather than reusing the deleted record's
                ' GUID.
                dr("GUID") = Guid.NewGuid
            ElseIf Display.Properties.ColumnIsDropdown(col) Then
                'don't know guid of the record but case # in drop down is always alphabetically related so don't need it
                Dim ddName As String = Display.Properties.DropDownTableName(col.ColumnName)
                Dim drpDt As DataTable = delDs.Tables(ddName)
                ' The stored key is compared with each ValueKEY in the dropdown table and replaced
                ' by the matching DataVALUE; with no match the column stays DBNull.
                Dim dataKey As IComparable = drFrom(col.Ordinal)
                Dim drMatch As DataRow
                For Each drMatch In drpDt.Rows
                    If dataKey.CompareTo(drMatch.Item("ValueKEY")) = 0 Then
                        dr(col.Ordinal) = drMatch.Item("DataVALUE")
                        Exit For
                    End If
                Next
            Else
                dr(col.Ordinal) = drFrom(col.Ordinal)
            End If
        Next
        dr(schDeleted.Fn(AuthorizationCodeDeleted.Fields.User_Name)) = Me.m_UserPrivs.UserName
        ' Delete_Date takes local time from Now.
        dr(schDeleted.Fn(AuthorizationCodeDeleted.Fields.Delete_Date)) = Now
        delDt.Rows.Add(dr)
        MyBase.DoDelete(p_ModelState)
        Using dao As New DAOHelper(Nothing, Nothing, Nothing)
            dao.UpdateDataTable(delDt, DAOHelper.StandardData.GetCommandFromSchema(dao, schDeleted, Nothing))
        End Using


    End Sub
End Class

' Provides data access for set type button records and a repair routine for set button numbering.
' SetTypeButton gives DAOBase its schema, key and display names, and routes extra action keys. It
' lists rows by physical button number and submits updates in three passes by row state. The
' repair action runs two passes in order. The first raises a set's standard buttons by one when
' its lowest button number has no virtual button in the set type's template for the switch's type.
' The second renumbers buttons whose number pair matches no template entry, sending each change
' through the SetButton DAO's update action.
Imports System.Linq
Imports Unique.CAIRS.Common
Imports Unique.CAIRS.Common.Actions
Imports Unique.CAIRS.Common.Schema
Imports Unique.CAIRS.Common.Schema.View
Imports Unique.CAIRS.Core.Business
Imports Unique.CoreBase.ActionBase
Imports Unique.DTO.Table.Switch
Imports Unique.DTO.Table.SetTypeButton
Imports Unique.Utilities
Imports Unique.Utilities.Search

''' <summary>
''' Derives from DAOBase, so the standard actions run in the base class; this class supplies the
''' settings and overrides select, update and the custom action dispatch.
''' </summary>
Public Class SetTypeButton
    Inherits DAOBase

    ''' <summary>
    ''' Settings is Shared because the MyBase.New call must come first in a constructor, and its
    ''' argument cannot use instance members.
    ''' </summary>
    Public Sub New()
        MyBase.New(Settings())
    End Sub

    ''' <summary>
    ''' Builds the helper DAOBase is constructed with: a new SetTypeButton action object, the label
    ''' "Set Type Button", the SetTypeButton schema, SetTypeGUID as the key field name, and display
    ''' names. A new helper is made for each instance, so instances share no settings object.
    ''' </summary>
    Private Shared Function Settings() As Unique.CAIRS.DAO.DAOBase.DAOBaseHelper
        Dim v_settings As New DAOBaseHelper(New Actions.SetTypeButton(), "Set Type Button")
        With v_settings
            .SourceSchema = New Schema.SetTypeButton()
            ' DoSelect passes the same SetTypeGUID field name as its key column; changing one
            ' without the other gives the two paths different keys.
            .PrimaryKeyName = Schema.SetTypeButton.Fields.SetTypeGUID.ToString()
            .UpdateActionAllowsAllChanges = True
            .Displays.InsertUpdate = "SetTypeButton.InsertUpdate"
            ' The list display is given the same name as the insert/update display.
            .Displays.List = "SetTypeButton.InsertUpdate"
        End With
        Return v_settings
    End Function

    ''' <summary>
    ''' Dispatches on an exact match of the full action key string. Any key not listed here goes to
    ''' the base class, so a new custom action needs a Case here before it can run.
    ''' </summary>
    Protected Overrides Sub ManageCustomActionKey(ByVal p_modelState As ModelState)
        Select Case p_modelState.ActionKey
            Case "SetTypeButton.LIST.ExportData"
                Do_ExportData(p_modelState)
            Case "SetTypeButton.SELECT.SwitchKeyAssocition"
                Do_SwitchKeyAssignment(p_modelState)
            ' This key runs both repair passes, the shift and then the realignment, through
            ' Do_FixSetButtonNumbers.
            Case "SetTypeButton.UPDATE.FixIncorrectSetTypeButtonZero"
                Do_FixSetButtonNumbers(p_modelState)
            Case Else
                MyBase.ManageCustomActionKey(p_modelState)
        End Select
    End Sub

    ''' <summary>
    ''' Reads SetTypeButton rows sorted by Physical_Button_Number. A new, empty DataSet is placed
    ''' under the "DataSet" key before the base select runs. DoSelectWithoutDisplay receives the
    ''' table name, the SetTypeGUID key field, the ORDER BY text and "*".
    ''' </summary>
    Protected Overrides Sub DoSelect(p_modelState As ModelState)
        Dim v_orderBy As String = " ORDER BY " & Schema.SetTypeButton.Fields.Physical_Button_Number.ToString()
        p_modelState.HashTable.Add("DataSet", New DataSet())
        MyBase.DoSelectWithoutDisplay(p_modelState, "SetTypeButton", Schema.SetTypeButton.Fields.SetTypeGUID.ToString(), True, v_orderBy, 0, "*", Nothing, False)
    End Sub

    Private Sub Do_SwitchKeyAssignment(p_modelState As ModelState)

    End Sub

    ''' <summary>
    ''' Runs the two repair passes in a fixed order. The shift pass finishes, and its command bundle
    ''' is disposed, before the realignment pass starts. The realignment pass reads the database
    ''' afresh, so it sees the numbers the shift pass has just written.
    ''' </summary>
    Private Sub Do_FixSetButtonNumbers(ByVal p_modelState As ModelState)
        Using myCmdFix As New FixIncorrectSetTypeCommands
            FixIncorrectSetTypeButtonZero(p_modelState, myCmdFix)
        End Using
        FixMisalignedButtonNumbers()
    End Sub

    ''' <summary>
    ''' Shift pass: for each SetMain row with a set type, finds the switch type, then the
    ''' SetTypeBySwitchType entry for that set type and switch type. It lists the set's standard
    ''' buttons, takes the lowest Button_Number, and asks whether the template holds a virtual
    ''' button with that number. Only when none is found are all listed buttons raised by one, along
    ''' with the primary number. For example, buttons 0, 1, 2 with no template button 0 become 1, 2,
    ''' 3.
    ''' </summary>
    Private Sub FixIncorrectSetTypeButtonZero(ByVal p_modelState As ModelState, ByVal myCmdFix As FixIncorrectSetTypeCommands)
        Dim v_dsSetMain = myCmdFix.ListSetMain.ExecuteDataSet()
        ' With no SetMain rows the pass does nothing; the commands are still built and then
        ' disposed by the caller's Using block.
        If v_dsSetMain.Tables(0).Rows.Count > 0 Then
            Dim v_schSetMain As New Schema.SetMain
            Dim v_schSetButton As New Schema.SetButton
            For Each v_rowSetMain As DataRow In v_dsSetMain.Tables(0).Rows
                Dim v_setMainGUID As Guid
                Dim v_switchGUID As Guid
                Dim v_setTypeGUID As Guid
                Dim v_primaryButtonNumber As Integer? = Nothing

                v_setMainGUID = GuidHelper.ObjectToGuid(v_rowSetMain.Item(v_schSetMain.Fn(Schema.SetMain.Fields.GUID, False)))
                v_switchGUID = GuidHelper.ObjectToGuid(v_rowSetMain.Item(v_schSetMain.Fn(Schema.SetMain.Fields.SwitchGUID, False)))
                v_setTypeGUID = GuidHelper.ObjectToGuid(v_rowSetMain.Item(v_schSetMain.Fn(Schema.SetMain.Fields.SetTypeGUID, False)))
                ' Primary_Number_Button may be null. The nullable keeps that apart from a real 0,
                ' so the primary number is only moved when it holds a value.
                If Not IsDBNull(v_rowSetMain.Item(v_schSetMain.Fn(Schema.SetMain.Fields.Primary_Number_Button, False))) Then
                    v_primaryButtonNumber = v_rowSetMain.Item(v_schSetMain.Fn(Schema.SetMain.Fields.Primary_Number_Button, False))
                End If

                If v_setTypeGUID = Guid.Empty Then
                    Continue For
                End If

                ' The command objects are reused for every set. Each run rewrites the parameter
                ' values first, so a set never queries with values left from the set before.
                myCmdFix.FindSwitchType.SwitchGUID = v_switchGUID
                ' If the query yields Nothing, as with no matching Switch row, the conversion
                ' gives the enum's zero value, and the next lookup runs with that switch type.
                Dim v_switchType = CType(myCmdFix.FindSwitchType.ExecuteScalar(), SwitchType)
                myCmdFix.FindSetTypeBySwitchType.SetTypeGUID = v_setTypeGUID
                myCmdFix.FindSetTypeBySwitchType.SwitchType = v_switchType
                Dim v_setTypeBySwitchTypeGUID = GuidHelper.ObjectToGuid(myCmdFix.FindSetTypeBySwitchType.ExecuteScalar())
                ' No SetTypeBySwitchType entry means there is no template to compare with, so the
                ' set is left unchanged.
                If v_setTypeBySwitchTypeGUID = Guid.Empty Then
                    Continue For
                End If

                'Get the set main buttons for the set type
                myCmdFix.ListSetButton.SetGUID = v_setMainGUID
                ' Buttons come back in descending Button_Number order, which the next lines rely
                ' on.
                Dim v_dsSetButton = myCmdFix.ListSetButton.ExecuteDataSet()
                If v_dsSetButton.Tables(0).Rows.Count > 0 Then
                    ' With descending order, the last row holds the lowest button number. For
                    ' numbers 3, 2, 1, 0 it is row index 3, holding 0. A set with no standard
                    ' buttons skips the check and keeps its primary number.
                    Dim v_setButtonVirtualNumber As Byte = v_dsSetButton.Tables(0).Rows(v_dsSetButton.Tables(0).Rows.Count - 1).Item(v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False))

                    'Find the set type at the same button number as the bottom most button on the set
                    myCmdFix.FindSetTypeVirtualButtonList.SetTypeGUID = v_setTypeGUID
                    ' The ButtonType parameter is never assigned, so it keeps ButtonType.Standard
                    ' from construction.
                    myCmdFix.FindSetTypeVirtualButtonList.SwitchType = v_switchType
                    ' The lowest physical button number is looked up as a Virtual_Button_Number in
                    ' the template view, under the set type and switch type set just above.
                    myCmdFix.FindSetTypeVirtualButtonList.VirtualButtonNumber = v_setButtonVirtualNumber
                    ' Only whether a value comes back matters. A Nothing result, as from no
                    ' matching row, marks the set for shifting.
                    Dim v_objVirtualButtonNumber = myCmdFix.FindSetTypeVirtualButtonList.ExecuteScalar()
                    If v_objVirtualButtonNumber Is Nothing Then
                        ' Rows are visited from the highest number down, so each button moves onto
                        ' a number that no other listed button holds at that moment. For 2, 1, 0
                        ' the writes are 3, then 2, then 1. Each update runs at once, as one
                        ' statement per button.
                        For Each v_rowSetButton As DataRow In v_dsSetButton.Tables(0).Rows
                            Dim v_setButtonGUID As Guid = GuidHelper.ObjectToGuid(v_rowSetButton.Item(v_schSetButton.Fn(Schema.SetButton.Fields.GUID, False)))
                            Dim v_buttonNumber As Byte = v_rowSetButton.Item(v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False))
                            myCmdFix.UpdateSetButtonNumber.SetButtonGUID = v_setButtonGUID
                            myCmdFix.UpdateSetButtonNumber.ButtonNumber = v_buttonNumber + 1
                            myCmdFix.UpdateSetButtonNumber.UpdateDataTable()
                        Next
                        If v_primaryButtonNumber.HasValue Then
                            myCmdFix.UpdateSetMainPrimaryNumber.setMainGUID = v_setMainGUID
                            ' The primary button number moves up by one with its button;
                            ' for example, 2 when it was 1. Sets whose primary number is
                            ' null are left null.
                            myCmdFix.UpdateSetMainPrimaryNumber.PrimaryButtonNumber = CByte(v_primaryButtonNumber.Value + 1)
                            myCmdFix.UpdateSetMainPrimaryNumber.UpdateDataTable()
                        End If
                    End If
                End If
                v_dsSetButton = Nothing
            Next
        End If
        v_dsSetMain = Nothing
    End Sub

    ''' <summary>
    ''' Realignment pass: one query lists set buttons whose ButtonNumber and VirtualNumber pair
    ''' matches no template entry, and a second lists the full template for each set that has such a
    ''' button. Both lists are grouped per set. The i-th mismatched button in a set takes the
    ''' Virtual_Button_Number of the i-th template row. Each change goes through the SetButton DAO
    ''' as a one-row update, and a set's work stops at the first pair that fails the checks below.
    ''' </summary>
    Private Sub FixMisalignedButtonNumbers()
        Dim v_schSetMain As New Schema.SetMain
        Dim v_schSwitch As New Schema.Switch
        Dim v_schSetTypeVirtualButton As New Schema.SetTypeVirtualButton
        Dim v_schSetTypeBySwitchType As New Schema.SetTypeBySwitchType
        Dim v_schSetButton As New Schema.SetButton
        ' One DAOHelper serves both queries and is disposed at End Using, including on the early
        ' Exit Sub when nothing is mismatched.
        Using v_daoHelper As New DAOHelper(Nothing, Nothing, Nothing)
        ' In both queries, a set whose SwitchGUID names no Switch row gets a null switch type from
        ' the outer apply, so it joins no template. All its buttons are listed as mismatched, the
        ' second query finds no template rows for it, and the pairing loop leaves it unchanged.
        Dim v_cmdBuilder As New DAOHelper.DAOCommandBuilder(v_daoHelper)
        ' Lists mismatched set buttons: those whose ButtonNumber and VirtualNumber equal no
        ' SetTypeVirtualButton ButtonNumber and Group_Number for the set's set type and
        ' switch type. A set with no switch is matched with switch type 0, and sets with no
        ' set type are left out. Placeholder {0} is the GUID column of each table.
        v_cmdBuilder.AddRawSQLText( _
            String.Format("select x.{0} as SetMainGUID, y.{0}, y.{1}, y.{2}, y.{16} " & _
                          "from {3} y " & _
                          "join {4} x on x.{0} = y.{5} " & _
                          " where not exists (select * from " & _
                          "(select t.{0} as SetMainGUID, sv.{0} as SetTypeBySwitchTypeGUID, vb.{6}, vb.{7} " & _
                          "from {8} sv " & _
                          " join (select m.{0}, m.{9},  case when m.{10} is null then 0 else s.{11} end as {11} " & _
                          " from {4} m outer apply (select s.{11} from {12} s where s.{0} = m.{10}) s) t " & _
                          " on sv.{9} = t.{9} and sv.{13} = t.{11} " & _
                          "join {14} vb on sv.{0} = vb.{15} " & _
                          " where(y.{1} = vb.{6} And y.{2} = vb.{7} And x.{0} = t.{0})  ) a" & _
                          ") and x.{9} is not null" & _
                          " order by x.{0}, y.{2}, y.{1}" _
                , "GUID" _
                , v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False) _
                , v_schSetButton.Fn(Schema.SetButton.Fields.VirtualNumber, False) _
                , v_schSetButton.TableName _
                , v_schSetMain.TableName _
                , v_schSetButton.Fn(Schema.SetButton.Fields.SetGUID, False) _
                , v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False) _
                , v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Group_Number, False) _
                , v_schSetTypeBySwitchType.TableName _
                , v_schSetMain.Fn(Schema.SetMain.Fields.SetTypeGUID, False) _
                , v_schSetMain.Fn(Schema.SetMain.Fields.SwitchGUID, False) _
                , v_schSwitch.Fn(Schema.Switch.Fields.Switch_Type, False) _
                , v_schSwitch.TableName _
                , v_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, False) _
                , v_schSetTypeVirtualButton.TableName _
                , v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) _
                , v_schSetButton.Fn(Schema.SetButton.Fields.SetTypeGUID, False)
             ))

        Dim v_dsBadButtons As DataSet
        ' The command is disposed once the DataSet is filled, and the rows stay in memory for the
        ' grouping below. Columns come back as SetMainGUID, the button GUID, Button_Number,
        ' VirtualNumber and the button's SetTypeGUID.
        Using v_cmd = v_cmdBuilder.BuildDbCommand(True)
            v_dsBadButtons = v_daoHelper.DB.ExecuteDataSet(v_cmd)
        End Using
        ' No mismatched buttons means nothing to renumber, so the template query is not run.
        If v_dsBadButtons.Tables(0).Rows.Count = 0 Then
            Exit Sub
        End If

        ' Template query: for each set that has at least one mismatched button, returns every
        ' virtual button of its set type and switch type as the set's GUID (column GUID),
        ' Virtual_Button_Number and Group_Number. The inner not exists test repeats the first
        ' query's mismatch test, so the template list covers no set outside the first list.
        Dim v_cmdButtonList As New DAOHelper.DAOCommandBuilder(v_daoHelper)
        v_cmdButtonList.AddRawSQLText( _
            String.Format("select t.{0}, vb.{1}, vb.{2} " & _
                          "from {3} sv " & _
                          " join (select m.{0}, m.{4}, case when m.{5} is null then 0 else s.{6} end as {6} " & _
                          " from {7} m outer apply (select s.{6} from {8} s where s.{0} = m.{5}) s) t " & _
                          " on sv.{4} = t.{4} and sv.{13} = t.{6} join {9} vb on sv.{0} = vb.{10} " & _
                          " where t.{0} in " & _
                          "(select x.{0} " & _
                          "from {7} x " & _
                          "join {11} y on x.{0} = y.{12} " & _
                          "where not exists " & _
                          "(select * from ( select t.{0}, sv.{0} as {10}, vb.{1}, vb.{2} " & _
                          "from {3} sv " & _
                          " join (select m.{0}, m.{4}, case when m.{5} is null then 0 else s.{6} end as {6} " & _
                          " from {7} m outer apply (select s.{6} from {8} s where s.{0} = m.{5}) s) t " & _
                          " on sv.{4} = t.{4} and sv.{13} = t.{6} " & _
                          "join {9} vb on sv.{0} = vb.{10} " & _
                          " where y.{14} = vb.{1} And y.{15} = vb.{2} And x.{0} = t.{0}" & _
                          ") a)" & _
                          ")" _
                , "GUID" _
                , v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False) _
                , v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Group_Number, False) _
                , v_schSetTypeBySwitchType.TableName _
                , v_schSetMain.Fn(Schema.SetMain.Fields.SetTypeGUID, False) _
                , v_schSetMain.Fn(Schema.SetMain.Fields.SwitchGUID, False) _
                , v_schSwitch.Fn(Schema.Switch.Fields.Switch_Type, False) _
                , v_schSetMain.TableName _
                , v_schSwitch.TableName _
                , v_schSetTypeVirtualButton.TableName _
                , v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.SetTypeBySwitchTypeGUID, False) _
                , v_schSetButton.TableName _
                , v_schSetButton.Fn(Schema.SetButton.Fields.SetGUID, False) _
                , v_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, False) _
                , v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False) _
                , v_schSetButton.Fn(Schema.SetButton.Fields.VirtualNumber, False)
             ))

        Dim v_dsListButtons As DataSet
        ' The second command shares the helper with the first and is disposed right after its
        ' DataSet is filled.
        Using v_cmd = v_cmdButtonList.BuildDbCommand(True)
            v_dsListButtons = v_daoHelper.DB.ExecuteDataSet(v_cmd)
        End Using

        ' Mismatched buttons are grouped per set with the boxed Guid as key. Grouping compares
        ' keys by value, and each group keeps the sort order, so a group's rows run by
        ' VirtualNumber and then Button_Number.
        Dim ienActualButtons = (From r As DataRow In v_dsBadButtons.Tables(0).Select()
                                Order By r.Item("SetMainGUID"),
                                    r.Item(v_schSetButton.Fn(Schema.SetButton.Fields.VirtualNumber, False)),
                                    r.Item(v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False))
                                Select r).GroupBy(Function(v_r) v_r.Item("SetMainGUID"))

        ' Here "GUID" is the set's GUID from the template query. Rows are grouped per set and
        ' ordered by Group_Number, then ButtonNumber.
        Dim ienDestinationButtons = (From r As DataRow In v_dsListButtons.Tables(0).Select()
                                     Order By r.Item("GUID"),
                                         r.Item(v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Group_Number, False)),
                                         r.Item(v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False))
                                     Select r).GroupBy(Function(v_r) v_r.Item("GUID"))

        ' The SetButton DAO's INSERT.BEGIN action runs once to put a DataSet into the model
        ' state's hash table. That DataSet's SetButton table then stages one row per update. The
        ' same model state, switched to the UPDATE key, carries each update, with m_UserPrivs
        ' passed on every call.
        Dim v_ms As New ModelState("SetButton.INSERT.BEGIN")
        Dim v_schtButton As New SetButton()
        v_schtButton.ProcessRequest(v_ms, m_UserPrivs)
        Dim v_ds As DataSet = v_ms.HashTable.Item("DataSet")
        v_ms.ActionKey = "SetButton.UPDATE"
        ' The outer loop goes per set and the inner loop per mismatched button by position. The
        ' Exit For statements below end only the inner loop, so later sets are still processed.
        For Each v_grActualButtons In ienActualButtons
            For i As Integer = 0 To v_grActualButtons.Count() - 1
                ' Pairing is by position within each set. The i-th mismatched button (ordered
                ' by VirtualNumber, then ButtonNumber) takes the i-th template row (ordered by
                ' Group_Number, then ButtonNumber). The template list holds every virtual
                ' button of the set type, not only the unmatched ones. For example, mismatched
                ' virtual numbers 1,2 against sort orders 1,2,3 update both buttons.
                ' Mismatched 2,3 against 1,2,3 stop at the first pair and update none.
                Dim v_rwButtonConfig As DataRow = v_grActualButtons.Skip(i).Take(1).First()
                ' The template group is found by comparing unboxed Guid keys. The query is
                ' deferred, so Count and First each evaluate it again.
                Dim v_setButton = From r In ienDestinationButtons
                                  Where CType(r.Key, Guid) = CType(v_grActualButtons.Key, Guid)
                                  Select r
                ' Stops the set when it has no template rows, or fewer template rows than its
                ' position needs. With three mismatched buttons and two template rows, the first
                ' two are handled and the third is not.
                If v_setButton.Count() = 0 OrElse Not (v_setButton.First().Count() > i) Then
                    Exit For
                End If
                Dim v_setButtonGUID As Guid = CType(v_rwButtonConfig.Item(v_schSetButton.Fn(Schema.SetButton.Fields.GUID, False)), Guid)
                Dim v_setGUID As Guid = CType(v_grActualButtons.Key, Guid)
                Dim v_buttonNumber As Integer = CInt(v_rwButtonConfig(v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False)))
                Dim v_virtualNubmer As Integer = CInt(v_rwButtonConfig(v_schSetButton.Fn(Schema.SetButton.Fields.VirtualNumber, False)))
                ' The button's SetTypeGUID is kept as Object, so a DBNull value passes to the
                ' staged row unchanged.
                Dim v_setButtonSetTypeGUID As Object = v_rwButtonConfig(v_schSetButton.Fn(Schema.SetButton.Fields.SetTypeGUID, False))
                Dim v_rwButtonList As DataRow = v_setButton.First().Skip(i).Take(1).First()
                ' If the paired template's Group_Number differs from the button's
                ' VirtualNumber, work on this set ends and the set's remaining buttons keep
                ' their numbers.
                If CInt(v_rwButtonList.Item(v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Group_Number, False))) <> v_virtualNubmer Then
                    Exit For
                End If
                ' The staged row repeats the button's current values: its GUID, set, set type,
                ' ButtonNumber and VirtualNumber.
                Dim v_rw As DataRow = v_ds.Tables(v_schSetButton.TableName).NewRow()
                v_rw.Item(v_schSetButton.Fn(Schema.SetButton.Fields.GUID, False)) = v_setButtonGUID
                v_rw.Item(v_schSetButton.Fn(Schema.SetButton.Fields.SetGUID, False)) = v_setGUID
                v_rw.Item(v_schSetButton.Fn(Schema.SetButton.Fields.SetTypeGUID, False)) = v_setButtonSetTypeGUID
                v_rw.Item(v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False)) = v_buttonNumber
                v_rw.Item(v_schSetButton.Fn(Schema.SetButton.Fields.VirtualNumber, False)) = v_virtualNubmer
                v_ds.Tables(v_schSetButton.TableName).Rows.Add(v_rw)
                ' AcceptChanges marks the row Unchanged, so its original version holds the current
                ' values. Setting Button_Number next makes it Modified, with the old number as
                ' original and the template's Virtual_Button_Number as new. VirtualNumber is not
                ' changed. Without AcceptChanges the row would stay in the Added state.
                v_rw.AcceptChanges()
                v_rw.Item(v_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False)) = v_rwButtonList(v_schSetTypeVirtualButton.Fn(Schema.SetTypeVirtualButton.Fields.Virtual_Button_Number, False))
                Try
                    ' A failed update is not reported back to the caller, and processing continues
                    ' with the next pair.
                    v_schtButton.ProcessRequest(v_ms, m_UserPrivs)
                Catch ex As Exception
                    'Welp, nothing to do but loop thru them
                End Try
                ' The staging table is emptied after each request, so the next request holds only
                ' the next button's row.
                v_ds.Tables(v_schSetButton.TableName).Rows.Clear()
            Next
        Next
        End Using
    End Sub

    ''' <summary>
    ''' Sends the incoming changes to the base update in three passes, each holding only one row
    ''' state taken by GetChanges: deletions first, then modifications, then additions. GetChanges
    ''' returns Nothing when no row has that state, and that pass is skipped. For example, one
    ''' deleted row and two added rows make two base calls, with one row and then two. A separate
    ''' model state with the SetTypeButton.UPDATE key carries each pass.
    ''' </summary>
    Protected Overrides Sub DoUpdate(ByVal p_modelState As ModelState)
        Dim v_ds As DataSet = p_modelState.HashTable("DataSet")
        Dim v_ms As New ModelState("SetTypeButton.UPDATE")

        Dim changesDataSet As DataSet
        changesDataSet = v_ds.GetChanges(DataRowState.Deleted)
        If Not changesDataSet Is Nothing Then
            ' v_ms is new, so the "DataSet" key is still free for Add here.
            v_ms.HashTable.Add("DataSet", changesDataSet)
            MyBase.DoUpdate(v_ms)
        End If
        changesDataSet = v_ds.GetChanges(DataRowState.Modified)
        If Not changesDataSet Is Nothing Then
            ' The indexer is used because the delete pass may already have stored a DataSet under
            ' this key, where Add would throw; assignment adds the key or replaces its value.
            v_ms.HashTable("DataSet") = changesDataSet
            MyBase.DoUpdate(v_ms)
        End If
        changesDataSet = v_ds.GetChanges(DataRowState.Added)
        If Not changesDataSet Is Nothing Then
            v_ms.HashTable("DataSet") = changesDataSet
            MyBase.DoUpdate(v_ms)
        End If

    End Sub

    ''' <summary>
    ''' Lists SetTypeButton rows for the set types in the DataTable the caller stored under
    ''' "DataTable". Each row's set type GUID becomes one SetTypeGUID equality item in an OR group,
    ''' so a row matches if it belongs to any listed set type; repeated GUIDs only add repeated
    ''' terms. The listed DataSet is stored under "DataSet".
    ''' </summary>
    Private Sub Do_ExportData(p_modelState As ModelState)
        Dim v_DataTable As DataTable = CType(p_modelState.HashTable.Item("DataTable"), DataTable)

        Dim v_groupChartItems As New Group(SearchOperator.[OR])
        For Each v_r As DataRow In v_DataTable.Rows
            ' Each row must have a column named by SetType's GUID field, and its value is passed
            ' as DbType.Guid.
            v_groupChartItems.AddItemToSearch(New Item(Schema.SetTypeButton.Fields.SetTypeGUID.ToString, "=", v_r.Item(Schema.SetType.Fields.GUID.ToString), DbType.Guid, "", SimpleSqlFunctionType.None))
        Next

        Dim v_ds As DataSet
        v_ds = MyBase.DoList_WithSearch(p_modelState, v_groupChartItems)

        p_modelState.HashTable.Add("DataSet", v_ds)
    End Sub

    ''' <summary>
    ''' Holds the seven commands used by the shift pass. Each is built once with its SQL and
    ''' parameters and reused for every set by rewriting parameter values. The caller's Using block
    ''' disposes the bundle, which releases each command together with its own DAOHelper.
    ''' </summary>
    Private Class FixIncorrectSetTypeCommands
        Implements IDisposable

        Private m_ListSetMainCommand As ListSetMainCommand
        Private m_ListSetButtonCommand As ListSetButtonCommand
        Private m_FindSwitchTypeCommand As FindSwitchTypeCommand
        Private m_FindSetTypeBySwitchTypeCommand As FindSetTypeBySwitchTypeCommand
        Private m_FindSetTypeVirtualButtonListCommand As FindSetTypeVirtualButtonListCommand
        Private m_UpdateSetButtonNumberCommand As UpdateSetButtonNumberCommand
        Private m_UpdateSetMainPrimaryNumberCommand As UpdateSetMainPrimaryNumberCommand

        ''' <summary>
        ''' Builds every command up front, so each SQL text is composed once per repair run rather
        ''' than once per set.
        ''' </summary>
        Public Sub New()
            m_ListSetMainCommand = New ListSetMainCommand
            m_ListSetButtonCommand = New ListSetButtonCommand
            m_FindSwitchTypeCommand = New FindSwitchTypeCommand
            m_FindSetTypeBySwitchTypeCommand = New FindSetTypeBySwitchTypeCommand
            m_FindSetTypeVirtualButtonListCommand = New FindSetTypeVirtualButtonListCommand
            m_UpdateSetButtonNumberCommand = New UpdateSetButtonNumberCommand
            m_UpdateSetMainPrimaryNumberCommand = New UpdateSetMainPrimaryNumberCommand
        End Sub

        Public ReadOnly Property ListSetMain As ListSetMainCommand
            Get
                Return m_ListSetMainCommand
            End Get
        End Property

        Public ReadOnly Property ListSetButton As ListSetButtonCommand
            Get
                Return m_ListSetButtonCommand
            End Get
        End Property

        Public ReadOnly Property FindSwitchType As FindSwitchTypeCommand
            Get
                Return m_FindSwitchTypeCommand
            End Get
        End Property

        Public ReadOnly Property FindSetTypeBySwitchType As FindSetTypeBySwitchTypeCommand
            Get
                Return m_FindSetTypeBySwitchTypeCommand
            End Get
        End Property

        Public ReadOnly Property FindSetTypeVirtualButtonList As FindSetTypeVirtualButtonListCommand
            Get
                Return m_FindSetTypeVirtualButtonListCommand
            End Get
        End Property

        Public ReadOnly Property UpdateSetButtonNumber As UpdateSetButtonNumberCommand
            Get
                Return m_UpdateSetButtonNumberCommand
            End Get
        End Property

        Public ReadOnly Property UpdateSetMainPrimaryNumber As UpdateSetMainPrimaryNumberCommand
            Get
                Return m_UpdateSetMainPrimaryNumberCommand
            End Get
        End Property


        ''' <summary>
        ''' Disposes each command that is still set and clears its field; disposedValue turns a
        ''' second call into a no-op. Dispose here passes True as the disposing flag.
        ''' </summary>
        Protected Overridable Sub Dispose(disposing As Boolean)
            If Not disposedValue Then
                If disposing Then
                    If (Not m_ListSetMainCommand Is Nothing) Then
                        m_ListSetMainCommand.Dispose()
                        m_ListSetMainCommand = Nothing
                    End If
                    If (Not m_ListSetButtonCommand Is Nothing) Then
                        m_ListSetButtonCommand.Dispose()
                        m_ListSetButtonCommand = Nothing
                    End If
                    If (Not m_FindSwitchTypeCommand Is Nothing) Then
                        m_FindSwitchTypeCommand.Dispose()
                        m_FindSwitchTypeCommand = Nothing
                    End If
                    If (Not m_FindSetTypeBySwitchTypeCommand Is Nothing) Then
                        m_FindSetTypeBySwitchTypeCommand.Dispose()
                        m_FindSetTypeBySwitchTypeCommand = Nothing
                    End If
                    If (Not m_FindSetTypeVirtualButtonListCommand Is Nothing) Then
                        m_FindSetTypeVirtualButtonListCommand.Dispose()
                        m_FindSetTypeVirtualButtonListCommand = Nothing
                    End If
                    If (Not m_UpdateSetButtonNumberCommand Is Nothing) Then
                        m_UpdateSetButtonNumberCommand.Dispose()
                        m_UpdateSetButtonNumberCommand = Nothing
                    End If
                    If (Not m_UpdateSetMainPrimaryNumberCommand Is Nothing) Then
                        m_UpdateSetMainPrimaryNumberCommand.Dispose()
                        m_UpdateSetMainPrimaryNumberCommand = Nothing
                    End If
                End If
            End If
            disposedValue = True
        End Sub


        Private disposedValue As Boolean = False        ' To detect redundant calls

        ' This code added by Visual Basic to correctly implement the disposable pattern.
        Public Sub Dispose() Implements IDisposable.Dispose
            ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
            Dispose(True)
            GC.SuppressFinalize(Me)
        End Sub

        ''' <summary>
        ''' Looks up the Switch_Type of one Switch row by its GUID. The constructor adds a single
        ''' parameter, so SwitchGUID reads and writes parameter 0, which must be set before
        ''' ExecuteScalar.
        ''' </summary>
        Public Class FindSwitchTypeCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSwitch As Schema.Switch

            Public Sub New()
                m_schSwitch = New Schema.Switch
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                v_builder.AddRawSQLText("SELECT " & m_schSwitch.Fn(Schema.Switch.Fields.Switch_Type, True) & " FROM " & Schema.Switch.TblName)
                v_builder.AddRawSQLText(" WHERE ")
                ' The expression adds the command's only parameter; its initial value stays in the
                ' command until SwitchGUID overwrites it.
                v_builder.AddSQLExpression(m_schSwitch.Fn(Schema.Switch.Fields.GUID, False), "=", Guid.Empty, DbType.Guid)
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSwitch As Schema.Switch
                Get
                    Return m_schSwitch
                End Get
            End Property

            Public Property SwitchGUID As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Returns the first column of the first matching row as an Object; the caller converts
            ''' it to SwitchType.
            ''' </summary>
            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function


            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

        ''' <summary>
        ''' Finds the GUID of the SetTypeBySwitchType row for a set type and switch type. Parameter
        ''' 0 is SetTypeGUID and parameter 1 is SwitchType, in the order the expressions are added.
        ''' The switch type is sent as a byte.
        ''' </summary>
        Public Class FindSetTypeBySwitchTypeCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetTypeBySwitchType As Schema.SetTypeBySwitchType

            Public Sub New()
                m_schSetTypeBySwitchType = New Schema.SetTypeBySwitchType
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                v_builder.AddRawSQLText("SELECT " & m_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.GUID, True) & " FROM " & "SetTypeBySwitchType")
                v_builder.AddRawSQLText(" WHERE ")
                v_builder.AddSQLExpression(m_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SetTypeGUID, False), "=", Guid.Empty, DbType.Guid)
                v_builder.AddRawSQLText(" AND (")
                v_builder.AddSQLExpression(m_schSetTypeBySwitchType.Fn(Schema.SetTypeBySwitchType.Fields.SwitchType, False), "=", SwitchType.Unknown, DbType.Byte)
                v_builder.AddRawSQLText(" )")
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSetTypeBySwitchType As Schema.SetTypeBySwitchType
                Get
                    Return m_schSetTypeBySwitchType
                End Get
            End Property

            Public Property SetTypeGUID As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Reads and writes parameter 1; reordering the AddSQLExpression calls in the
            ''' constructor would change which value this property reaches.
            ''' </summary>
            Public Property SwitchType As SwitchType
                Get
                    Return CType(m_dbCmd.Parameters(1).Value, SwitchType)
                End Get
                Set(value As SwitchType)
                    m_dbCmd.Parameters(1).Value = value
                End Set
            End Property

            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function


            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

        ''' <summary>
        ''' Checks whether a set type's template, for one switch type and button type, has a virtual
        ''' button with a given number, and returns that Virtual_Button_Number. The view's GUID
        ''' column is matched against the SetTypeGUID property.
        ''' </summary>
        Public Class FindSetTypeVirtualButtonListCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetTypeVirtualButtonList As View.SetTypeVirtualButtonList

            Public Sub New()
                m_schSetTypeVirtualButtonList = New View.SetTypeVirtualButtonList
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                ' Parameters are numbered 0 to 3 in the order they are added here. Only the
                ' first three have properties, so the ButtonType filter stays at
                ' ButtonType.Standard.
                v_builder.AddRawSQLText("SELECT " & m_schSetTypeVirtualButtonList.Fn(View.SetTypeVirtualButtonList.Fields.Virtual_Button_Number))
                v_builder.AddRawSQLText(" FROM " & "SetTypeVirtualButtonList")
                v_builder.AddRawSQLText(" WHERE ")
                v_builder.AddSQLExpression(m_schSetTypeVirtualButtonList.Fn(View.SetTypeVirtualButtonList.Fields.GUID), "=", Guid.Empty, DbType.Guid)
                v_builder.AddRawSQLText(" AND (")
                v_builder.AddSQLExpression(m_schSetTypeVirtualButtonList.Fn(View.SetTypeVirtualButtonList.Fields.SwitchType), "=", SwitchType.Unknown, DbType.Byte)
                v_builder.AddRawSQLText(") AND (")
                v_builder.AddSQLExpression(m_schSetTypeVirtualButtonList.Fn(View.SetTypeVirtualButtonList.Fields.Virtual_Button_Number), "=", 0, DbType.Int16)
                v_builder.AddRawSQLText(") AND (")
                v_builder.AddSQLExpression(m_schSetTypeVirtualButtonList.Fn(View.SetTypeVirtualButtonList.Fields.Button_Type), "=", ButtonType.Standard, DbType.Byte)
                v_builder.AddRawSQLText(" )")
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSetTypeVirtualButtonList As View.SetTypeVirtualButtonList
                Get
                    Return m_schSetTypeVirtualButtonList
                End Get
            End Property

            Public Property SetTypeGUID As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Property SwitchType As SwitchType
                Get
                    Return CType(m_dbCmd.Parameters(1).Value, SwitchType)
                End Get
                Set(value As SwitchType)
                    m_dbCmd.Parameters(1).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Short matches the Int16 parameter; the caller passes a Byte, which widens without
            ''' loss.
            ''' </summary>
            Public Property VirtualButtonNumber As Short
                Get
                    Return CType(m_dbCmd.Parameters(2).Value, Short)
                End Get
                Set(value As Short)
                    m_dbCmd.Parameters(2).Value = value
                End Set
            End Property

            ''' <summary>
            ''' FixIncorrectSetTypeButtonZero only tests this result for Nothing and shifts the set
            ''' in that case.
            ''' </summary>
            Public Function ExecuteScalar() As Object
                Return m_daoHelper.DB.ExecuteScalar(m_dbCmd)
            End Function


            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

        ''' <summary>
        ''' Lists every SetMain row with its GUID, SwitchGUID, SetTypeGUID and
        ''' Primary_Number_Button. It has no parameters and no filter, so the shift pass visits all
        ''' sets.
        ''' </summary>
        Public Class ListSetMainCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_SetMain As Schema.SetMain

            Public Sub New()
                m_SetMain = New Schema.SetMain
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                v_builder.AddRawSQLText("SELECT " & m_SetMain.Fn(Schema.SetMain.Fields.GUID, True))
                v_builder.AddRawSQLText("," & m_SetMain.Fn(Schema.SetMain.Fields.SwitchGUID, True))
                v_builder.AddRawSQLText("," & m_SetMain.Fn(Schema.SetMain.Fields.SetTypeGUID, True))
                v_builder.AddRawSQLText("," & m_SetMain.Fn(Schema.SetMain.Fields.Primary_Number_Button, True))
                v_builder.AddRawSQLText(" FROM SetMain")
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSetMain As Schema.SetMain
                Get
                    Return m_SetMain
                End Get
            End Property

            Public Function ExecuteDataSet() As DataSet
                Return m_daoHelper.DB.ExecuteDataSet(m_dbCmd)
            End Function

            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

        ''' <summary>
        ''' Lists a set's standard buttons, GUID and Button_Number, by descending Button_Number. The
        ''' shift pass depends on this order: its last row holds the lowest number, and its updates
        ''' run from the highest down. Parameter 0 is the set GUID and parameter 1 the button type.
        ''' </summary>
        Public Class ListSetButtonCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetButton As Schema.SetButton

            Public Sub New()
                m_schSetButton = New Schema.SetButton
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                v_builder.AddRawSQLText("SELECT " & m_schSetButton.Fn(Schema.SetButton.Fields.GUID, True))
                v_builder.AddRawSQLText("," & m_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, True))
                v_builder.AddRawSQLText(" FROM SetButton")
                v_builder.AddRawSQLText(" WHERE ")
                v_builder.AddSQLExpression(m_schSetButton.Fn(Schema.SetButton.Fields.SetGUID, False), "=", Guid.Empty, DbType.Guid)
                v_builder.AddRawSQLText(" AND (")
                ' Only buttons whose Button_Type equals ButtonType.Standard are listed, and no
                ' property changes this value.
                v_builder.AddSQLExpression(m_schSetButton.Fn(Schema.SetButton.Fields.Button_Type, False), "=", ButtonType.Standard, DbType.Byte)
                v_builder.AddRawSQLText(" )")
                v_builder.AddRawSQLText(" ORDER BY " & m_schSetButton.Fn(Schema.SetButton.Fields.Button_Number, False) & " DESC ")
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSetButton As Schema.SetButton
                Get
                    Return m_schSetButton
                End Get
            End Property

            ''' <summary>
            ''' Writes parameter 0, the set filter. It must be set before each ExecuteDataSet, since
            ''' the command otherwise keeps the previous set's value.
            ''' </summary>
            Public Property SetGUID As Guid
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Guid)
                End Get
                Set(value As Guid)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Function ExecuteDataSet() As DataSet
                Return m_daoHelper.DB.ExecuteDataSet(m_dbCmd)
            End Function


            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

        ''' <summary>
        ''' Writes one SetButton row's Button_Number, found by its GUID. Parameter 0 is the new
        ''' number as a byte and parameter 1 the GUID, in the order they are added. The statement
        ''' does not filter on button type or set.
        ''' </summary>
        Public Class UpdateSetButtonNumberCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetButton As Schema.SetButton

            Public Sub New()
                m_schSetButton = New Schema.SetButton
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                v_builder.AddRawSQLText("UPDATE SetButton SET ")
                v_builder.AddRawSQLText(Schema.SetButton.Fields.Button_Number.ToString() & "=")
                v_builder.AddSQLParameter(Schema.SetButton.Fields.Button_Number.ToString, 0, DbType.Byte)
                v_builder.AddRawSQLText(" WHERE ")
                v_builder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSetButton As Schema.SetButton
                Get
                    Return m_schSetButton
                End Get
            End Property

            ''' <summary>
            ''' Byte limits the number to the range 0 through 255.
            ''' </summary>
            Public Property ButtonNumber As Byte
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Byte)
                End Get
                Set(value As Byte)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Property SetButtonGUID As Guid
                Get
                    Return CType(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(value As Guid)
                    m_dbCmd.Parameters(1).Value = value
                End Set
            End Property

            ''' <summary>
            ''' Runs the statement at once without reading a result; a GUID that matches no row
            ''' changes nothing and raises no error here.
            ''' </summary>
            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub


            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

        ''' <summary>
        ''' Writes one SetMain row's Primary_Number_Button, found by its GUID. Parameter 0 is the
        ''' number as Int32 and parameter 1 the GUID; the caller's Byte value widens to Integer.
        ''' </summary>
        Public Class UpdateSetMainPrimaryNumberCommand
            Implements IDisposable

            Private m_dbCmd As System.Data.Common.DbCommand
            Private m_daoHelper As DAOHelper
            Private m_schSetMain As Schema.SetMain

            Public Sub New()
                m_schSetMain = New Schema.SetMain
                m_daoHelper = New DAOHelper(Nothing, Nothing, Nothing)
                Dim v_builder As New Unique.CAIRS.DAO.DAOHelper.DAOCommandBuilder(m_daoHelper)
                v_builder.AddRawSQLText("UPDATE SetMain SET ")
                v_builder.AddRawSQLText(Schema.SetMain.Fields.Primary_Number_Button.ToString() & "=")
                v_builder.AddSQLParameter(Schema.SetMain.Fields.Primary_Number_Button.ToString, 0, DbType.Int32)
                v_builder.AddRawSQLText(" WHERE ")
                v_builder.AddSQLExpression("GUID", "=", Guid.Empty, DbType.Guid)
                m_dbCmd = v_builder.BuildDbCommand(True)
            End Sub

            Public ReadOnly Property SchSetMain As Schema.SetMain
                Get
                    Return m_schSetMain
                End Get
            End Property

            ''' <summary>
            ''' Typed Integer to match the Int32 parameter; the shift pass sets it to the old
            ''' primary number plus one.
            ''' </summary>
            Public Property PrimaryButtonNumber As Integer
                Get
                    Return CType(m_dbCmd.Parameters(0).Value, Integer)
                End Get
                Set(value As Integer)
                    m_dbCmd.Parameters(0).Value = value
                End Set
            End Property

            Public Property setMainGUID As Guid
                Get
                    Return CType(m_dbCmd.Parameters(1).Value, Guid)
                End Get
                Set(value As Guid)
                    m_dbCmd.Parameters(1).Value = value
                End Set
            End Property

            Public Sub UpdateDataTable()
                m_daoHelper.DB.ExecuteNonQuery(m_dbCmd)
            End Sub


            Protected Overridable Sub Dispose(disposing As Boolean)
                If Not disposedValue Then
                    If disposing Then
                        If (Not m_daoHelper Is Nothing) Then
                            m_daoHelper.Dispose()
                            m_daoHelper = Nothing
                        End If
                        If (Not m_dbCmd Is Nothing) Then
                            m_dbCmd.Dispose()
                            m_dbCmd = Nothing
                        End If
                    End If
                End If
                disposedValue = True
            End Sub


            Private disposedValue As Boolean = False        ' To detect redundant calls

            ' This code added by Visual Basic to correctly implement the disposable pattern.
            Public Sub Dispose() Implements IDisposable.Dispose
                ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
                Dispose(True)
                GC.SuppressFinalize(Me)
            End Sub

        End Class

    End Class
End Class

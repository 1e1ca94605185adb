Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' The set type window's buttons (clsPhysicalButtons) keep one number each of their type as they
''' are deleted and added, since they are saved to their rows by number and type.
''' </summary>
<Collection("WinForms")>
Public Class SetTypeWindowTests

    Private Const Any As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' Buttons 1, 2 and 3 of one type: the user deletes button 2 (Delete key), adds a button of the
    ''' type and moves it; the buttons are saved to the set type's rows.
    ''' </summary>
    <Fact>
    Public Sub ANewButtonAfterADeletedMiddleOneGetsItsOwnNumberAndRow()
        Dim tables As New DataSet
        Unique.CAIRS.Common.Schema.Utility.TableCreationManagement.CreateAllCAIRSTablesInDataset(tables, Nothing, Nothing)
        Dim ds As New DataSet
        Dim rows As DataTable = tables.Tables("SetTypeButton").Clone()
        ds.Tables.Add(rows)
        Dim setType As Guid = Guid.NewGuid
        For number As Integer = 1 To 3
            rows.Rows.Add(Guid.NewGuid, setType, CByte(number), CByte(Unique.DTO.Table.SetTypeButton.ButtonType.Standard), number * 30, 0, 20, 10, 0, CShort(32))
        Next
        rows.AcceptChanges()
        Dim third As Guid = CType(rows.Rows(2)("GUID"), Guid)

        Using picture As New PictureBox
            Dim buttons As New CAIRS.clsPhysicalButtons(setType, ds, picture)
            Dim second As CAIRS.ctlButton = picture.Controls.OfType(Of CAIRS.ctlButton).Single(Function(b) b.Name = "2")
            second.DeleteButtonPressed(second, New KeyEventArgs(Keys.Delete))
            Dim added = DirectCast(GetType(CAIRS.clsPhysicalButtons).GetMethod("AddButton", Any).Invoke(buttons, New Object() {CByte(Unique.DTO.Table.SetTypeButton.ButtonType.Standard), 20, 10, New Drawing.Point(0, 40)}), CAIRS.ctlButton)
            added.Location = New Drawing.Point(200, 40)
            GetType(CAIRS.clsPhysicalButtons).GetMethod("SaveButtonPropsToDataset", Any).Invoke(buttons, Nothing)

            Dim live = rows.Rows.Cast(Of DataRow).Where(Function(r) r.RowState <> DataRowState.Deleted).ToList
            Assert.Equal({1, 2, 3}, live.Select(Function(r) CInt(r("Physical_Button_Number"))).OrderBy(Function(n) n))
            Assert.Equal(90, live.Single(Function(r) CType(r("GUID"), Guid) = third)("LeftPosition"))
            Assert.Equal(200, live.Single(Function(r) CType(r("GUID"), Guid) = added.ButtonGuid)("LeftPosition"))
        End Using
    End Sub

End Class

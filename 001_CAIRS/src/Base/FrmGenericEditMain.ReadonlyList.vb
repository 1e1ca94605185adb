Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' Shows the rows an action returned in its model state (for example the conflicts a merge
''' reports) in a read-only list window. ShowDatasetInReadonlyList does all steps; forms that show
''' the rows in a list form of their own (one that opens the listed records) call the steps.
''' </summary>
Partial Public Class FrmGenericEditMain

    ''' <summary>
    ''' Shows the model state's DataSet in a read-only CAIRSDetailsListForm. Nothing is shown when
    ''' the DataSet holds no rows, or when the user declines the question.
    ''' </summary>
    Public Sub ShowDatasetInReadonlyList(ByVal modelState As Unique.Utilities.ModelState, ByVal askUser As Boolean, ByVal question As String, ByVal caption As String)
        If Not ShowDatasetInReadonlyList_ShouldShowList(modelState, askUser, question, caption) Then Return
        Dim listForm As New CAIRSDetailsListForm(ShowDatasetInReadonlyList_CreateHelper(Nothing, True, caption))
        ShowDatasetInReadonlyList_LoadAndShowForm(listForm, modelState)
    End Sub

    ''' <summary>
    ''' True when the model state's DataSet has at least one row and, if askUser is set, the user
    ''' answers Yes to the question.
    ''' </summary>
    Protected Function ShowDatasetInReadonlyList_ShouldShowList(ByVal modelState As Unique.Utilities.ModelState, ByVal askUser As Boolean, ByVal question As String, ByVal caption As String) As Boolean
        If modelState Is Nothing Then Return False
        Dim ds As DataSet = TryCast(modelState.HashTable(Unique.Utilities.ModelState.Key_DataSet), DataSet)
        If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 Then Return False
        If Not askUser Then Return True
        Return DisplayMessage.Show(question, caption, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Settings of the list window: its banner image, caption and read-only flag. The list runs no
    ''' action, so no action keys are set.
    ''' </summary>
    Protected Function ShowDatasetInReadonlyList_CreateHelper(ByVal bannerImage As Image, ByVal isReadOnly As Boolean, ByVal caption As String) As CAIRSDetailsListForm.TabListHelper
        Dim helper As New CAIRSDetailsListForm.TabListHelper
        helper.BannerImage = bannerImage
        helper.Caption = caption
        helper.IsReadOnly = isReadOnly
        Return helper
    End Function

    ''' <summary>
    ''' Binds the model state's DataSet to the list window's grid and search box and shows the
    ''' window beside this one.
    ''' </summary>
    Protected Sub ShowDatasetInReadonlyList_LoadAndShowForm(ByVal listForm As CAIRSDetailsListForm, ByVal modelState As Unique.Utilities.ModelState)
        Dim ds As DataSet = TryCast(modelState.HashTable(Unique.Utilities.ModelState.Key_DataSet), DataSet)
        listForm.GridControl1.InitControl(ds, False, 0, True)
        listForm.GridSearchControl1.InitControl(listForm.GridControl1, "", True, True)
        listForm.Show(Me)
    End Sub

End Class

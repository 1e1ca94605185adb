' A control that lists the parts of a MaskBuilder in LstParts and lets each row move its part up,
' move it down, or delete it. Each button finds its part through its DataContext and changes
' LstPart in place. It then raises MaskUpdated so listeners can rebuild the mask. MaskBuilder must
' be set before any button is clicked, because the handlers dereference m_maskBuilder.
Imports System.Windows.Controls
Imports System.Windows

Namespace UserControl.AutoNumber
Public Class MaskPartList
    ''' <summary>
    ''' Raised after each move that changes the order and after each delete.
    ''' </summary>
    Public Event MaskUpdated(sender As Object, e As EventArgs)

    Private Sub OnMaskUpdated()
        RaiseEvent MaskUpdated(Me, EventArgs.Empty)
    End Sub

    Private m_maskBuilder As Framework.AutoNumber.Model.MaskBuilder

    Public Property MaskBuilder As Framework.AutoNumber.Model.MaskBuilder
        Get
            Return m_maskBuilder
        End Get
        Set(value As Framework.AutoNumber.Model.MaskBuilder)
            m_maskBuilder = value
            If value IsNot Nothing Then
                LstParts.ItemsSource = m_maskBuilder.LstPart
            Else
                LstParts.ItemsSource = Nothing
            End If
        End Set
    End Property
#Region " Mask Part List "
    Private Sub btnMoveUp_Click(sender As Object, e As RoutedEventArgs)
        Dim partToMove As Framework.AutoNumber.Model.Parts.IMaskPart = GetDataFromSender(sender)
        ' IndexOf gives -1 for a part not in the list, so index > 0 skips both that case and the
        ' first part. For example, index 2 is removed and reinserted at 1, swapping places with
        ' its upper neighbour.
        Dim index As Integer = m_maskBuilder.LstPart.IndexOf(partToMove)

        If index > 0 Then
            m_maskBuilder.LstPart.Remove(partToMove)
            m_maskBuilder.LstPart.Insert(index - 1, partToMove)
            OnMaskUpdated()
        End If

    End Sub

    Private Sub btnMoveDown_Click(sender As Object, e As RoutedEventArgs)
        Dim partToMove As Framework.AutoNumber.Model.Parts.IMaskPart = GetDataFromSender(sender)
        Dim index As Integer = m_maskBuilder.LstPart.IndexOf(partToMove)
        If index = -1 Then
            Return
        End If
        Dim countOfPart As Integer = m_maskBuilder.LstPart.Count
        ' The last part cannot move down. With 3 parts, index 2 returns here.
        If index = (countOfPart - 1) Then
            Return
        End If
        ' After Remove the list is one shorter, so inserting at index+1 lands after the former
        ' next part. Moving A in A,B,C gives B,C and then B,A,C.
        m_maskBuilder.LstPart.Remove(partToMove)
        m_maskBuilder.LstPart.Insert(index + 1, partToMove)
        OnMaskUpdated()
    End Sub

    Private Sub DeleteButton_Click(sender As Object, e As RoutedEventArgs)
        Dim partToDelete As Framework.AutoNumber.Model.Parts.IMaskPart = GetDataFromSender(sender)
        ' MaskUpdated is raised even when the part was not in the list and Remove changed nothing.
        m_maskBuilder.LstPart.Remove(partToDelete)
        OnMaskUpdated()
    End Sub

    Private Function GetDataFromSender(sender As Object) As Framework.AutoNumber.Model.Parts.IMaskPart
        ' DirectCast fails if sender is not a FrameworkElement, while TryCast yields Nothing when
        ' the DataContext is not an IMaskPart.
        Return TryCast(DirectCast(sender, FrameworkElement).DataContext, Framework.AutoNumber.Model.Parts.IMaskPart)
    End Function
#End Region

End Class
End Namespace

' Models a three-level test tree: a Category holds Groups, each Group holds Items, and each Item
' is a runnable test that reports failures as Result objects. Setting the flag on a Category
' pushes that value down to all of its Groups, and each Group pushes it down to all of its Items,
' so one toggle selects or clears a whole branch. Every level raises PropertyChanged for its own
' flag, so a bound view can refresh. Items run sub-tests through helpers that turn exceptions into
' failed Results appended to a list the caller supplies.
Namespace Testing

    Public Class Category
        Implements ITestCategory
        Implements System.ComponentModel.INotifyPropertyChanged

        Dim m_name As String
        Dim m_testThisGroup As Boolean?
        Dim m_lstGroups As List(Of Group)

        Public Sub New(ByVal p_name As String)
            m_name = p_name
            m_lstGroups = New List(Of Group)
            Test_This_Category = True
        End Sub
        ''' <summary>
        ''' Leaves the name and group list as Nothing and the flag unset, so Groups returns Nothing
        ''' and Test_This_Category reads False; the setter's null check covers this case.
        ''' </summary>
        Public Sub New()
        End Sub

        Public ReadOnly Property Test_Category_Name As String Implements ITestCategory.Test_Category_Name
            Get
                Return m_name
            End Get
        End Property

        Public Property Test_This_Category As Boolean Implements ITestCategory.Test_This_Category
            Get
                Return m_testThisGroup.GetValueOrDefault(False)
            End Get
            Set(ByVal value As Boolean)
                ' Cascades even when the value is unchanged: every group, and through it every
                ' test, is reassigned, and the event is raised each time.
                m_testThisGroup = value
                'Update all groups
                If Groups IsNot Nothing Then
                    For Each grp In Groups
                        grp.Test_This_Group = value
                    Next
                End If
                OnPropertyChanged("Test_This_Category")
            End Set
        End Property

        Public ReadOnly Property Groups As List(Of Group) Implements ITestCategory.Groups
            Get
                Return m_lstGroups
            End Get
        End Property


        Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        Private Sub OnPropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

    End Class
    Public MustInherit Class Group
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        Private Sub OnPropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

        Dim m_testThisGroup As Boolean?
        Dim m_lstTest As List(Of Item)

        Public Sub New()
            m_lstTest = New List(Of Item)
            ' The test list is created first because the setter loops over Tests; it is still
            ' empty here, so this only stores True and raises the event.
            Test_This_Group = True
        End Sub

        Public Property Test_This_Group As Boolean
            Get
                Return m_testThisGroup.GetValueOrDefault(False)
            End Get
            Set(ByVal value As Boolean)
                m_testThisGroup = value
                'Update all tests
                For Each test In Tests
                    test.Run_This_Test = value
                Next
                OnPropertyChanged("Test_This_Group")
            End Set
        End Property

        Public MustOverride ReadOnly Property Group_Name As String
        Public ReadOnly Property Tests As List(Of Item)
            Get
                Return m_lstTest
            End Get
        End Property

    End Class

    Public MustInherit Class Item
        Implements System.ComponentModel.INotifyPropertyChanged

        Public Event PropertyChanged(ByVal sender As Object, ByVal e As System.ComponentModel.PropertyChangedEventArgs) Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        Private Sub OnPropertyChanged(ByVal propertyName As String)
            RaiseEvent PropertyChanged(Me, New ComponentModel.PropertyChangedEventArgs(propertyName))
        End Sub

        Dim m_runThisTest As Boolean
        Public Sub New()
            Run_This_Test = True
        End Sub

        Public Property Run_This_Test As Boolean
            Get
                Return m_runThisTest
            End Get
            Set(ByVal value As Boolean)
                ' Unlike the Category and Group setters, this one skips unchanged values, so
                ' PropertyChanged fires only on a real change; a new Item starts False, so the
                ' constructor's True does fire it.
                If m_runThisTest = value Then Exit Property
                m_runThisTest = value
                OnPropertyChanged("Run_This_Test")
            End Set
        End Property
        Public MustOverride ReadOnly Property Test_Name As String
        Public Delegate Sub SubTestMethod()
        ''' <summary>
        ''' Implementations return the list their sub-test helpers filled; a sub-test that completes
        ''' adds nothing, so the list holds only failures.
        ''' </summary>
        Public MustOverride Function RunTest() As List(Of Result)

        Public Sub Assert(ByVal condition As Boolean)
            AssertUtility.Assert(condition)
        End Sub
        Public Sub Assert(ByVal condition As Boolean, ByVal message As String)
            AssertUtility.Assert(condition, message)
        End Sub

        ''' <summary>
        ''' Any exception type counts as a failure; a failing Assert surfaces here as
        ''' TestFailedException.
        ''' </summary>
        Public Sub TryRunSubTest(ByVal subTestFunction As SubTestMethod, ByVal subTestName As String, ByVal lstResult As List(Of Result))
            Try
                'Run the subtest
                subTestFunction.Invoke()
            Catch ex As Exception
                'Failed
                lstResult.Add(Result.NewFailedResult(Me, subTestName, ex))
            End Try
        End Sub
        Public Sub TryRunExpectingError(ByVal subTestFunction As SubTestMethod, ByVal subTestName As String, ByVal lstResult As List(Of Result))
            Try
                'Run the subtest
                subTestFunction.Invoke()
                ' Reached only when the sub-test returned normally, so the missing error is
                ' recorded as a failure; any exception, of whatever type, counts as the expected
                ' one.
                lstResult.Add(Result.NewFailedResult(Me, subTestName, New TestFailedException("An expected error did not occur.")))
            Catch ex As Exception
                'Expected.

            End Try
        End Sub

    End Class
End Namespace

' Exercises BusinessBase through Person. Rules are added after Create, by Validate or AddNameRule,
' and later property sets run validation, business rules and PropertyChanged. Error text for each
' property is read through the default indexer, and Save throws ValidationException on an invalid
' object. Person.AllowInsert is shared by all tests, so NewPerson resets it and the test that
' clears it restores it in Finally.
Imports Unique.Base
Imports Unique.Base.Core
Imports Unique.Base.Rules
Imports Unique.Base.Validation
Imports Unique.Utilities.Search

''' <summary>
''' A business object of the tests: a name of 2 to 5 characters, an age from 0 to 150, and a count
''' of the rule calls.
''' </summary>
Public Class Person
    Inherits BusinessBase(Of Person)

    ''' <summary>
    ''' Shared flag that CanInsert returns; while it is False, Create throws SecurityException.
    ''' </summary>
    Public Shared AllowInsert As Boolean = True
    ''' <summary>
    ''' Collects the property name passed to the recording business rule each time that rule fires.
    ''' </summary>
    Public RuleCalls As New List(Of String)

    ''' <summary>
    ''' The lambda names the property; the tests show that rules and the indexer see that name, such
    ''' as "Name".
    ''' </summary>
    Private ReadOnly _name As PropertyDetail(Of String) = RegisterProperty(Function(p) p.Name)
    Private ReadOnly _age As PropertyDetail(Of Integer) = RegisterProperty(Function(p) p.Age)
    Private ReadOnly _nick As PropertyDetail(Of String) = RegisterProperty(Function(p) p.Nick)

    Public Property Name As String
        Get
            Return GetProperty(_name)
        End Get
        Set(value As String)
            SetProperty(_name, value)
        End Set
    End Property

    Public Property Age As Integer
        Get
            Return GetProperty(_age)
        End Get
        Set(value As Integer)
            SetProperty(_age, value)
        End Set
    End Property

    Public Property Nick As String
        Get
            Return GetProperty(_nick)
        End Get
        Set(value As String)
            SetProperty(_nick, value)
        End Set
    End Property

    Public Sub Validate()
        ' The validator enforces a length from 2 to 5 and a required value: "" gives "Field is
        ' required", "A" is too short and "Too long" (8 characters) is too long.
        AddValidationRule(_name, New StringValidator(2, 5, True))
        ' An age of 151 fails with the message "Input must be between 0 and 150".
        AddValidationRule(_age, New IntegerValidator(0, 150))
    End Sub

    Public Sub AddNameRule(dir As Direction)
        ' The first rule records which property fired it. The second links Nick to Name in the
        ' given direction. With Both, setting Name fires the rule for Name; with ChildToParent,
        ' only setting Nick fires it, reported as Nick.
        AddBusinessRule(_name, Sub(prop) RuleCalls.Add(prop.PropertyName))
        AddBusinessRule(_name, _nick, dir)
    End Sub

    Public Sub AddChildWithoutRule()
        ' Age has no rule of its own, so linking Nick to it throws InvalidOperationException.
        AddBusinessRule(_age, _nick, Direction.Both)
    End Sub

    Public Overrides Function CanInsert() As Boolean
        Return AllowInsert
    End Function

    ''' <summary>
    ''' Left empty, so a created Person starts with default property values.
    ''' </summary>
    Protected Overrides Sub CreateObject(search As ISearchCriteria)
    End Sub
End Class

Public Class BusinessBaseTests

    Private Shared Function NewPerson() As Person
        Person.AllowInsert = True
        Dim p As Person = Person.Create()
        p.Validate()
        Return p
    End Function

    <Fact>
    Public Sub ValidValuesMakeAValidObject()
        Dim p = NewPerson()
        p.Name = "Ann"
        p.Age = 30
        Assert.True(p.Valid)
        Assert.True(p.IsNew)
        Assert.True(p.IsEdited)
    End Sub

    <Fact>
    Public Sub TooShortNameIsReportedForThatProperty()
        Dim p = NewPerson()
        p.Name = "A"
        Assert.False(p.Valid)
        Assert.Equal("Input must be at least 2 characters in length", p("Name"))
        ' A property with no errors reads as String.Empty through the indexer.
        Assert.Equal(String.Empty, p("Nick"))
    End Sub

    <Fact>
    Public Sub MissingRequiredNameFails()
        Dim p = NewPerson()
        p.Name = ""
        Assert.Equal("Field is required", p("Name"))
    End Sub

    <Fact>
    Public Sub AgeOutsideTheBoundsFails()
        Dim p = NewPerson()
        p.Name = "Ann"
        p.Age = 151
        Assert.Equal("Input must be between 0 and 150", p("Age"))
    End Sub

    <Fact>
    Public Sub SavingAnInvalidObjectThrowsValidationException()
        Dim p = NewPerson()
        p.Name = "Too long"
        Dim ex = Assert.Throws(Of ValidationException)(Function() p.Save())
        Assert.Contains("no more than 5 characters", ex.Message)
    End Sub

    <Fact>
    Public Sub CreatingWithoutInsertRightThrows()
        Person.AllowInsert = False
        Try
            Assert.Throws(Of System.Security.SecurityException)(Function() Person.Create())
        Finally
            Person.AllowInsert = True
        End Try
    End Sub

    <Fact>
    Public Sub RuleFiresWhenItsParentChanges()
        Dim p = NewPerson()
        p.AddNameRule(Direction.Both)
        p.Name = "Bob"
        Assert.Equal({"Name"}, p.RuleCalls)
    End Sub

    <Fact>
    Public Sub ChildToParentRuleFiresOnTheChildOnly()
        Dim p = NewPerson()
        p.AddNameRule(Direction.ChildToParent)
        p.Name = "Bob"
        p.Nick = "B"
        Assert.Equal({"Nick"}, p.RuleCalls)
    End Sub

    <Fact>
    Public Sub EveryPropertyChangedListenerIsNotified()
        Dim p = NewPerson()
        Dim first As New List(Of String)
        Dim second As New List(Of String)
        ' Two handlers on one object; both must receive the change.
        AddHandler p.PropertyChanged, Sub(s, e) first.Add(e.PropertyName)
        AddHandler p.PropertyChanged, Sub(s, e) second.Add(e.PropertyName)
        p.Name = "Bob"
        Assert.Equal({"Name"}, first)
        Assert.Equal({"Name"}, second)
    End Sub

    <Fact>
    Public Sub DependantWithoutParentRuleThrows()
        Dim p = NewPerson()
        Assert.Throws(Of InvalidOperationException)(Sub() p.AddChildWithoutRule())
    End Sub

End Class

Imports System.ComponentModel
Imports System.Reflection

''' <summary>
''' Detaches the event handlers an object holds, so a form or control that is being closed no
''' longer keeps its subscribers (or is kept alive by them). Callers run it on a control just
''' before disposing it.
''' </summary>
Public Class EventHelper

    ''' <summary>
    ''' Removes every handler attached to <paramref name="target"/>'s events: the handlers stored
    ''' in a component's EventHandlerList (the Windows Forms events) and the delegate fields that
    ''' back the events declared in its own classes. Nothing happens for Nothing.
    ''' </summary>
    Public Shared Sub RemoveAllEventHandlers(ByVal target As Object)
        If target Is Nothing Then Return

        ' Component events (Click, TextChanged, ...) live in the protected Events list;
        ' disposing the list drops all of its entries.
        If TypeOf target Is Component Then
            Dim eventsProperty As PropertyInfo = GetType(Component).GetProperty("Events", BindingFlags.Instance Or BindingFlags.NonPublic)
            Dim handlers As EventHandlerList = TryCast(eventsProperty?.GetValue(target, Nothing), EventHandlerList)
            If handlers IsNot Nothing Then handlers.Dispose()
        End If

        ' Events declared with a delegate type keep their handlers in a field of that type, on
        ' the class that declares them; clear those fields up the inheritance chain.
        Dim t As Type = target.GetType()
        While t IsNot Nothing AndAlso t IsNot GetType(Object)
            For Each ev As EventInfo In t.GetEvents(BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic Or BindingFlags.DeclaredOnly)
                Dim backing As FieldInfo = FindBackingField(t, ev)
                If backing IsNot Nothing Then backing.SetValue(target, Nothing)
            Next
            t = t.BaseType
        End While
    End Sub

    ''' <summary>
    ''' The delegate field behind <paramref name="ev"/>: C# names it after the event, VB after the
    ''' event with "Event" appended. Nothing for events with custom add/remove accessors.
    ''' </summary>
    Private Shared Function FindBackingField(ByVal declaringType As Type, ByVal ev As EventInfo) As FieldInfo
        Const flags As BindingFlags = BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.DeclaredOnly
        For Each name As String In {ev.Name & "Event", ev.Name}
            Dim field As FieldInfo = declaringType.GetField(name, flags)
            If field IsNot Nothing AndAlso GetType([Delegate]).IsAssignableFrom(field.FieldType) Then Return field
        Next
        Return Nothing
    End Function

End Class

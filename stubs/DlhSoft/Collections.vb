' Stand-in for the outside project-management library, which can't be had. Written from the
' program's calls: the lists of tasks, resources, assignments, dependencies and a day's time
' intervals. Each tells its owner when an item comes or goes, so the schedule is placed again.
Imports System.Collections.ObjectModel

Namespace DlhSoft.ProjectManagement.Framework

    Public MustInherit Class OwnedCollection(Of T)
        Inherits Collection(Of T)

        Protected MustOverride Sub Attach(ByVal item As T, ByVal attached As Boolean)

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As T)
            MyBase.InsertItem(index, item)
            Attach(item, True)
        End Sub

        Protected Overrides Sub SetItem(ByVal index As Integer, ByVal item As T)
            Dim old As T = Me(index)
            MyBase.SetItem(index, item)
            Attach(old, False)
            Attach(item, True)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            Dim old As T = Me(index)
            MyBase.RemoveItem(index)
            Attach(old, False)
        End Sub

        Protected Overrides Sub ClearItems()
            Dim old As New List(Of T)(Me)
            MyBase.ClearItems()
            For Each item As T In old
                Attach(item, False)
            Next
        End Sub
    End Class

    Public Class TaskCollection
        Inherits OwnedCollection(Of Task)
        Private ReadOnly _owner As Project

        Public Property RaiseItemChangeEvents As Boolean

        Friend Sub New(ByVal owner As Project)
            _owner = owner
        End Sub

        Public Function AddNew() As Task
            Dim t As New Task()
            Add(t)
            Return t
        End Function

        Protected Overrides Sub Attach(ByVal item As Task, ByVal attached As Boolean)
            If item Is Nothing Then Return
            item._project = If(attached, _owner, Nothing)
            If Not attached Then
                ' Links to a removed task go with it.
                For Each t As Task In Me
                    For k As Integer = t.Dependencies.Count - 1 To 0 Step -1
                        If t.Dependencies(k).DependentOfTask Is item Then t.Dependencies.RemoveAt(k)
                    Next
                Next
            End If
            _owner.Touch()
        End Sub
    End Class

    Public Class ResourceCollection
        Inherits OwnedCollection(Of Resource)
        Private ReadOnly _owner As Project

        Friend Sub New(ByVal owner As Project)
            _owner = owner
        End Sub

        Public Function AddNew() As Resource
            Dim r As New Resource("")
            Add(r)
            Return r
        End Function

        Protected Overrides Sub Attach(ByVal item As Resource, ByVal attached As Boolean)
            If item Is Nothing Then Return
            item._project = If(attached, _owner, Nothing)
            _owner.Touch()
        End Sub
    End Class

    Public Class AssignmentCollection
        Inherits OwnedCollection(Of Assignment)
        Private ReadOnly _owner As Task

        Friend Sub New(ByVal owner As Task)
            _owner = owner
        End Sub

        Public Function AddNew() As Assignment
            Dim a As New Assignment(Nothing)
            Add(a)
            Return a
        End Function

        Protected Overrides Sub Attach(ByVal item As Assignment, ByVal attached As Boolean)
            If item IsNot Nothing Then item._task = If(attached, _owner, Nothing)
            _owner.Changed()
        End Sub
    End Class

    Public Class DependencyCollection
        Inherits OwnedCollection(Of Dependency)
        Private ReadOnly _owner As Task

        Friend Sub New(ByVal owner As Task)
            _owner = owner
        End Sub

        Protected Overrides Sub Attach(ByVal item As Dependency, ByVal attached As Boolean)
            _owner.Changed()
        End Sub
    End Class

    Public Class TimeIntervalCollection
        Inherits OwnedCollection(Of TimeInterval)
        Private ReadOnly _owner As DateSchedule

        Friend Sub New(ByVal owner As DateSchedule)
            _owner = owner
        End Sub

        Protected Overrides Sub Attach(ByVal item As TimeInterval, ByVal attached As Boolean)
            If item IsNot Nothing Then item.Owner = If(attached, _owner, Nothing)
            _owner.MarkEdited()
        End Sub

        ''' <summary>Sets the day's morning and afternoon intervals without marking it edited.</summary>
        Friend Sub Reset(ByVal morningStart As Double, ByVal morning As Double, ByVal afternoonStart As Double, ByVal afternoon As Double)
            Items.Clear()
            Items.Add(New TimeInterval(morningStart, morning) With {.Owner = _owner})
            Items.Add(New TimeInterval(afternoonStart, afternoon) With {.Owner = _owner})
        End Sub

        ''' <summary>Adds an interval read from a file without marking the day edited.</summary>
        Friend Sub Load(ByVal item As TimeInterval)
            item.Owner = _owner
            Items.Add(item)
        End Sub
    End Class

End Namespace

' Stand-in for the outside skinning component Sunisoft.IrisSkin.SkinEngine, which can't be had.
' Written from the program's calls in 016_jaltavan (main form): it keeps the skin settings the
' form gives it and draws nothing; no skin renderer is rebuilt, so forms keep the system look.
Imports System.ComponentModel
Imports System.IO

Namespace Sunisoft.IrisSkin

    Public Class SkinEngine
        Inherits Component

        Public Property SerialNumber As String
        Public Property SkinFile As String
        Public Property SkinStreamMain As Stream
        Public Property Active As Boolean
        Public Property BuiltIn As Boolean
        Public Property SkinAllForm As Boolean
        Public Property SkinDialogs As Boolean
        Public Property SkinScrollBar As Boolean

        ''' <summary>
        ''' owner is the form the skin belongs to; nothing is drawn on it.
        ''' </summary>
        Public Sub New(ByVal owner As Component)
        End Sub

        ''' <summary>
        ''' Leaves frm out of the skinning. No form is skinned here, so there is nothing to undo.
        ''' </summary>
        Public Sub RemoveForm(ByVal frm As Form, ByVal bRemove As Boolean)
        End Sub
    End Class

End Namespace

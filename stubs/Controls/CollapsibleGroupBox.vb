' Stand-in for the outside control Indigo.CollapsibleGroupBox, which can't be had. Written from the
' program's uses in 004_jaltavancp and 016_jaltavan, which set only the usual group box members: a
' group box whose caption line, when clicked, folds it to that line or opens it again.

Namespace Indigo

    Public Class CollapsibleGroupBox
        Inherits GroupBox

        Private m_nFullHeight As Integer
        Private m_bCollapsed As Boolean

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor, True)
        End Sub

        Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            If e.Button <> MouseButtons.Left OrElse e.Y > Font.Height Then Return
            If m_bCollapsed Then
                Height = m_nFullHeight
            Else
                m_nFullHeight = Height
                Height = Font.Height + 4
            End If
            m_bCollapsed = Not m_bCollapsed
        End Sub
    End Class

End Namespace

' Stand-in for the outside control EConTech.Windows.MACUI.MACTrackBar, which can't be had. Written
' from the program's calls in 012_jaltavanSummary: the system track bar, raising ValueChanged with
' the sender and the new value as a Decimal. The look settings are kept as plain properties.

Namespace EConTech.Windows.MACUI

    Public Enum MACBorderStyle
        RoundCorner
    End Enum

    Public Class MACTrackBar
        Inherits TrackBar

        Public Shadows Event ValueChanged(ByVal sender As Object, ByVal value As Decimal)

        Public Property BorderColor As Color
        Public Property BorderStyle As MACBorderStyle
        Public Property IndentHeight As Integer
        Public Property TextTickStyle As TickStyle
        Public Property TickColor As Color
        Public Property TickHeight As Integer
        Public Property TrackerColor As Color
        Public Property TrackerSize As Size
        Public Property TrackLineColor As Color
        Public Property TrackLineHeight As Integer

        Public Sub New()
            ' Mono raises the base event without calling OnValueChanged, so listen to the event.
            AddHandler MyBase.ValueChanged, AddressOf TrackBar_ValueChanged
        End Sub

        Private Sub TrackBar_ValueChanged(ByVal sender As Object, ByVal e As EventArgs)
            RaiseEvent ValueChanged(Me, CDec(Value))
        End Sub
    End Class

End Namespace

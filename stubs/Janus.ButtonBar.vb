' STAND-IN for the Janus ButtonBar, CalendarCombo and MaskEdit controls and the XP gradient panel
' (mdobler.XPCommonControls), which no registry serves. Only what the program uses, on plain
' Windows Forms controls.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Namespace Janus.Windows.ButtonBar

    ''' <summary>
    ''' A bar that shows its first group's caption on top and that group's container below it.
    ''' </summary>
    Public Class ButtonBar
        Inherits Panel
        Implements ISupportInitialize

        Public ReadOnly Property Groups As New List(Of ButtonBarGroup)

        Public Sub New()
            Padding = New Padding(2, 24, 2, 2)
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            For Each g As ButtonBarGroup In Groups
                If g.ContainerControl IsNot Nothing Then g.ContainerControl.Dock = DockStyle.Fill
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            If Groups.Count = 0 Then Return
            Dim r As New Rectangle(0, 0, Width, 22)
            Using b As New LinearGradientBrush(r, Color.White, Color.LightSteelBlue, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, r)
            End Using
            TextRenderer.DrawText(e.Graphics, Groups(0).Text, Font, r, Color.Black, TextFormatFlags.VerticalCenter)
        End Sub
    End Class

    Public Class ButtonBarGroup
        Public Property Key As String
        Public Property Text As String
        Public Property Container As Boolean
        Public Property ContainerControl As ButtonBarContainerControl
    End Class

    Public Class ButtonBarContainerControl
        Inherits Panel
    End Class

End Namespace

Namespace Janus.Windows.CalendarCombo
    Public Class CalendarCombo
        Inherits DateTimePicker
    End Class
End Namespace

Namespace Janus.Windows.GridEX.EditControls
    Public Class MaskEdit
        Inherits TextBox
    End Class
End Namespace

Namespace mdobler.XPCommonControls

    ''' <summary>
    ''' A panel whose background runs from StartColor at the top to EndColor at the bottom.
    ''' </summary>
    Public Class XPGradientPanel
        Inherits Panel

        Private _start As Color = Color.White, _end As Color = Color.LightSkyBlue

        Public Sub New()
            DoubleBuffered = True
            ResizeRedraw = True
        End Sub

        Public Property StartColor As Color
            Get
                Return _start
            End Get
            Set(value As Color)
                _start = value
                Invalidate()
            End Set
        End Property

        Public Property EndColor As Color
            Get
                Return _end
            End Get
            Set(value As Color)
                _end = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnPaintBackground(e As PaintEventArgs)
            If Width = 0 OrElse Height = 0 Then Return
            Using b As New LinearGradientBrush(ClientRectangle, _start, _end, LinearGradientMode.Vertical)
                e.Graphics.FillRectangle(b, ClientRectangle)
            End Using
        End Sub
    End Class

End Namespace

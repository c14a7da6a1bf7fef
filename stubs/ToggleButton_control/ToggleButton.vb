' Stand-in for the ToggleButton control library (a separate control assembly that no registry
' serves): only the members bi_setup.Designer.vb and bi_setup.vb use. A click flips ToggleState;
' each change of ToggleState (click or code) raises ButtonStateChanged just before it takes effect
' (bi_setup.vb's handlers read the old state).
' ACTIVE = 1 (True), INACTIVE = 0 (False), as bi_setup.vb converts the state to Boolean.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Global.ToggleButton_control

    Public Class ToggleButton
        Inherits Control

        Public Enum ToggleButtonState
            INACTIVE = 0
            ACTIVE = 1
        End Enum

        Public Enum ToggleButtonStyle
            ACTIVE = 0
        End Enum

        Public Class ToggleButtonStateEventArgs
            Inherits EventArgs
        End Class

        Public Event ButtonStateChanged(sender As Object, e As ToggleButtonStateEventArgs)

        Private _state As ToggleButtonState = ToggleButtonState.INACTIVE

        Public Property ToggleStyle As ToggleButtonStyle = ToggleButtonStyle.ACTIVE
        Public Property ActiveColor As Color = Color.Gray
        Public Property InActiveColor As Color = Color.Gray
        Public Property SliderColor As Color = Color.Black
        Public Property TextColor As Color = Color.White
        Public Property ActiveText As String = ""
        Public Property InActiveText As String = ""
        Public Property SlidingAngle As Integer

        Public Sub New()
            SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        End Sub

        Public Property ToggleState As ToggleButtonState
            Get
                Return _state
            End Get
            Set(value As ToggleButtonState)
                If value <> _state Then RaiseEvent ButtonStateChanged(Me, New ToggleButtonStateEventArgs())
                _state = value
                Invalidate()
            End Set
        End Property

        Protected Overrides Sub OnClick(e As EventArgs)
            MyBase.OnClick(e)
            ToggleState = If(_state = ToggleButtonState.ACTIVE, ToggleButtonState.INACTIVE, ToggleButtonState.ACTIVE)
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            Dim attivo As Boolean = (_state = ToggleButtonState.ACTIVE)
            Dim r As Rectangle = ClientRectangle
            Using fondo As New SolidBrush(If(attivo, ActiveColor, InActiveColor))
                e.Graphics.FillRectangle(fondo, r)
            End Using
            Dim larghezza As Integer = r.Width \ 3
            Dim cursore As New Rectangle(If(attivo, r.Right - larghezza, r.Left), r.Top, larghezza, r.Height)
            Using slider As New SolidBrush(SliderColor)
                e.Graphics.FillRectangle(slider, cursore)
            End Using
            Dim testo As New Rectangle(If(attivo, r.Left, r.Left + larghezza), r.Top, r.Width - larghezza, r.Height)
            TextRenderer.DrawText(e.Graphics, If(attivo, ActiveText, InActiveText), Font, testo, TextColor,
                                  TextFormatFlags.HorizontalCenter Or TextFormatFlags.VerticalCenter)
        End Sub

    End Class

End Namespace

''' <summary>
''' The skinned alert popup that Notifier shows: a borderless, topmost window outside the taskbar
''' that rises at the bottom right of the working area, stays, sinks back and then closes.
''' </summary>
Public Class TaskBarNotifier
    Inherits Form

    ''' <summary>
    ''' Raised once the popup has disappeared and closed.
    ''' </summary>
    Public Event PopupClosed()

    Public TitleRectangle As Rectangle
    Public TextRectangle As Rectangle
    Public NormalContentFont As Font = SystemFonts.DefaultFont
    Public HoverContentFont As Font = SystemFonts.DefaultFont
    Public HoverContentColor As Color = Color.Blue
    ''' <summary>
    ''' Shows a close button in the top right corner that closes the popup when clicked.
    ''' </summary>
    Public CloseButtonClickEnabled As Boolean
    ''' <summary>
    ''' A click on the title, or on the text, closes the popup.
    ''' </summary>
    Public TitleClickEnabled As Boolean
    Public TextClickEnabled As Boolean
    ''' <summary>
    ''' Draws a focus rectangle around the text while the mouse is over it.
    ''' </summary>
    Public DrawTextFocusRect As Boolean
    ''' <summary>
    ''' The popup does not start to disappear while the mouse is over it.
    ''' </summary>
    Public KeepVisibleOnMouseOver As Boolean
    ''' <summary>
    ''' The mouse over a disappearing popup shows it whole again.
    ''' </summary>
    Public ReShowOnMouseOver As Boolean

    Private Enum PopupState
        Appearing
        Visible
        Disappearing
    End Enum

    Private WithEvents m_Timer As New System.Windows.Forms.Timer
    Private m_State As PopupState
    Private m_StateStart As Date
    Private m_Skin As Bitmap
    Private m_Title As String = ""
    Private m_Text As String = ""
    Private m_TimeToShow As Integer
    Private m_TimeToStay As Integer
    Private m_TimeToHide As Integer
    Private m_MouseOver As Boolean
    Private m_MouseOverText As Boolean

    Public Sub New()
        FormBorderStyle = FormBorderStyle.None
        TopMost = True
        ShowInTaskbar = False
        StartPosition = FormStartPosition.Manual
        m_Timer.Interval = 10
    End Sub

    Protected Overrides ReadOnly Property ShowWithoutActivation() As Boolean
        Get
            Return True
        End Get
    End Property

    Private ReadOnly Property CloseRectangle() As Rectangle
        Get
            Return New Rectangle(Width - 18, 4, 14, 14)
        End Get
    End Property

    ''' <summary>
    ''' The popup takes the size of the skin, and the skin's pixels of transparencyColor are left
    ''' out of the window.
    ''' </summary>
    Public Sub SetBackgroundBitmap(ByVal skin As Image, ByVal transparencyColor As Color)
        m_Skin = New Bitmap(skin)
        Size = m_Skin.Size
        Dim shape As New Region(Rectangle.Empty)
        For y As Integer = 0 To m_Skin.Height - 1
            Dim x As Integer = 0
            Do While x < m_Skin.Width
                Dim start As Integer = x
                Do While x < m_Skin.Width AndAlso m_Skin.GetPixel(x, y).ToArgb <> transparencyColor.ToArgb
                    x += 1
                Loop
                If x > start Then shape.Union(New Rectangle(start, y, x - start, 1))
                x += 1
            Loop
        Next
        Region = shape
    End Sub

    ''' <summary>
    ''' Shows the popup over timeToShow ms, keeps it for timeToStay ms and hides it over
    ''' timeToHide ms.
    ''' </summary>
    Public Overloads Sub Show(ByVal title As String, ByVal text As String, ByVal timeToShow As Integer, ByVal timeToStay As Integer, ByVal timeToHide As Integer)
        m_Title = title
        m_Text = text
        m_TimeToShow = timeToShow
        m_TimeToStay = timeToStay
        m_TimeToHide = timeToHide
        Dim area As Rectangle = Screen.PrimaryScreen.WorkingArea
        Location = New Point(area.Right - Width, area.Bottom)
        SetState(PopupState.Appearing)
        MyBase.Show()
        m_Timer.Start()
    End Sub

    Private Sub SetState(ByVal state As PopupState)
        m_State = state
        m_StateStart = Now
    End Sub

    ''' <summary>
    ''' Part of the popup above the bottom of the working area, from 0 to 1.
    ''' </summary>
    Private Sub SetShownPart(ByVal part As Double)
        Top = Screen.PrimaryScreen.WorkingArea.Bottom - CInt(Height * Math.Max(0, Math.Min(1, part)))
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_Timer.Tick
        Dim elapsed As Double = (Now - m_StateStart).TotalMilliseconds
        Select Case m_State
            Case PopupState.Appearing
                SetShownPart(elapsed / Math.Max(1, m_TimeToShow))
                If elapsed >= m_TimeToShow Then SetState(PopupState.Visible)
            Case PopupState.Visible
                If KeepVisibleOnMouseOver AndAlso m_MouseOver Then
                    SetState(PopupState.Visible)
                ElseIf elapsed >= m_TimeToStay Then
                    SetState(PopupState.Disappearing)
                End If
            Case PopupState.Disappearing
                If ReShowOnMouseOver AndAlso m_MouseOver Then
                    SetShownPart(1)
                    SetState(PopupState.Visible)
                Else
                    SetShownPart(1 - elapsed / Math.Max(1, m_TimeToHide))
                    If elapsed >= m_TimeToHide Then Close()
                End If
        End Select
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        If m_Skin IsNot Nothing Then e.Graphics.DrawImage(m_Skin, 0, 0, m_Skin.Width, m_Skin.Height)
        e.Graphics.DrawString(m_Title, NormalContentFont, Brushes.Black, TitleRectangle)
        If m_MouseOverText Then
            Using brush As New SolidBrush(HoverContentColor)
                e.Graphics.DrawString(m_Text, HoverContentFont, brush, TextRectangle)
            End Using
            If DrawTextFocusRect Then ControlPaint.DrawFocusRectangle(e.Graphics, TextRectangle)
        Else
            e.Graphics.DrawString(m_Text, NormalContentFont, Brushes.Black, TextRectangle)
        End If
        If CloseButtonClickEnabled Then e.Graphics.DrawString("x", NormalContentFont, Brushes.Black, CloseRectangle)
    End Sub

    Protected Overrides Sub OnMouseMove(ByVal e As MouseEventArgs)
        MyBase.OnMouseMove(e)
        m_MouseOver = True
        If TextRectangle.Contains(e.Location) <> m_MouseOverText Then
            m_MouseOverText = Not m_MouseOverText
            Invalidate()
        End If
    End Sub

    Protected Overrides Sub OnMouseLeave(ByVal e As EventArgs)
        MyBase.OnMouseLeave(e)
        m_MouseOver = False
        m_MouseOverText = False
        Invalidate()
    End Sub

    Protected Overrides Sub OnMouseUp(ByVal e As MouseEventArgs)
        MyBase.OnMouseUp(e)
        If (CloseButtonClickEnabled AndAlso CloseRectangle.Contains(e.Location)) OrElse _
           (TitleClickEnabled AndAlso TitleRectangle.Contains(e.Location)) OrElse _
           (TextClickEnabled AndAlso TextRectangle.Contains(e.Location)) Then Close()
    End Sub

    Protected Overrides Sub OnFormClosed(ByVal e As FormClosedEventArgs)
        m_Timer.Stop()
        MyBase.OnFormClosed(e)
        RaiseEvent PopupClosed()
    End Sub

End Class

''' <summary>
''' Shows a skinned taskbar popup whose background depends on the error or information type fixed in
''' the constructor. Both show methods call buildPopup first to apply the skin, text areas and
''' fonts, then call Show with the popup timings. ShowNotifierOnThread also disables most click
''' handling and runs its own message loop. When the popup raises PopupClosed, its form is disposed.
''' </summary>
Public Class Notifier

    Private WithEvents popup As TaskBarNotifier

    Public Sub New(ByVal type As Common.NotifyPopupType)
        popup = New TaskBarNotifier

        Me.PopupType = type
    End Sub

    Private m_Type As Common.NotifyPopupType
    Private Property PopupType() As Common.NotifyPopupType
        Get
            Return m_Type
        End Get
        Set(ByVal value As Common.NotifyPopupType)
            m_Type = value
        End Set
    End Property

    Private Sub buildPopup()
        'buildphase1 'set the background bitmap
        Select Case Me.PopupType
            Case Common.NotifyPopupType.Errore
                popup.SetBackgroundBitmap(New Bitmap(Me.GetType, "popup_skin_error.jpg"), Color.FromArgb(255, 0, 255))
            Case Common.NotifyPopupType.Informazione
                popup.SetBackgroundBitmap(New Bitmap(Me.GetType, "popup_skin.jpg"), Color.FromArgb(255, 0, 255))
        End Select

        popup.TitleRectangle = New Rectangle(40, 9, 70, 25)
        popup.TextRectangle = New Rectangle(10, 40, 140, 68)

        'buildphase2 'specify our own fonts
        popup.NormalContentFont = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)
        popup.HoverContentFont = New System.Drawing.Font("Verdana", 8, FontStyle.Regular)

        popup.HoverContentColor = Color.Blue

    End Sub


    Public Sub ShowNotifierOnThread(ByVal Title As String, ByVal Message As String)
        buildPopup()

        'buildphase3 'different settings for every popupwindow
        With popup
            .CloseButtonClickEnabled = False
            .TitleClickEnabled = False
            .TextClickEnabled = True
            .DrawTextFocusRect = False
            .KeepVisibleOnMouseOver = False
            .ReShowOnMouseOver = False

            'show popup
            .Show(Title, Message, 500, 3000, 500)
        End With

        ' Application.Run starts a message loop on the calling thread and blocks until the popup
        ' form closes. That is why this variant suits a thread that has no loop of its own.
        Application.Run(popup)
    End Sub

    ''' <summary>
    ''' No message loop is started here, so this call returns at once. It relies on the caller's
    ''' thread already pumping messages.
    ''' </summary>
    Public Sub ShowNotifier(ByVal Title As String, ByVal Message As String)
        buildPopup()

        With popup
            'show popup
            .Show(Title, Message, 500, 3000, 500)
        End With
    End Sub

    Private Sub popup_PopupClosed() Handles popup.PopupClosed
        If Not popup Is Nothing Then popup.Dispose()
    End Sub

End Class

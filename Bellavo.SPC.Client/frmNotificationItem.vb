''' <summary>
''' Displays one notification row taken from the owner form's message list, with Previous and Next
''' buttons that move the owner's list selection by one and redraw it. The owner must be a frmMain,
''' its list needs a selected item, and CurrItem should be set before the form loads.
''' </summary>
Public Class frmNotificationItem

    ''' <summary>
    ''' Row currently displayed, replaced on each navigation step.
    ''' </summary>
    Private m_CurrItem As DataRow
    Public Property CurrItem() As DataRow
        Get
            Return m_CurrItem
        End Get
        Set(ByVal value As DataRow)
            m_CurrItem = value
        End Set
    End Property

    Private Sub frmNotificationItem_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        showItem()
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Dim main As frmMain = CType(Me.Owner, frmMain)
        ' Index 0 of SelectedIndices requires at least one selected item in the owner's list.
        Dim ind As Integer = main.lswMessages.SelectedIndices(0)
        If ind > 0 Then
            ' Clearing before adding leaves a single selection, so the row read back from the
            ' owner is the new neighbour.
            main.lswMessages.SelectedIndices.Clear()
            main.lswMessages.SelectedIndices.Add(ind - 1)
            Me.CurrItem = main.GetSelectedMessage()
            showItem()
        End If
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Dim main As frmMain = CType(Me.Owner, frmMain)
        Dim ind As Integer = main.lswMessages.SelectedIndices(0)
        ' With 5 items the last index is 4, so Next at index 4 does nothing.
        If ind < main.lswMessages.Items.Count - 1 Then
            main.lswMessages.SelectedIndices.Clear()
            main.lswMessages.SelectedIndices.Add(ind + 1)
            Me.CurrItem = main.GetSelectedMessage()
            showItem()
        End If
    End Sub

    Private Sub showItem()
        If Not Me.CurrItem Is Nothing Then
            ' A Tipo value matching no case leaves lblTipo showing the previous message's type.
            Select Case CInt(Me.CurrItem("Tipo"))
                Case Report.TipoMessaggio.Informazione
                    Me.lblTipo.Text = "Informazione"
                Case Report.TipoMessaggio.Warning
                    Me.lblTipo.Text = "Warning"
                Case Report.TipoMessaggio.Errore
                    Me.lblTipo.Text = "Errore"
            End Select
            Me.lblData.Text = CDate(Me.CurrItem("Data")).ToString("dd/MM/yyyy")
            Me.lblOra.Text = CDate(Me.CurrItem("Data")).ToString("HH:mm")
            Me.txtDescrizione.Text = Me.CurrItem("Titolo")
            ' The DBNull test comes first so AndAlso skips the string comparison for null details;
            ' pipe characters become line breaks.
            If Me.CurrItem("Descrizione") IsNot DBNull.Value AndAlso Me.CurrItem("Descrizione") <> "" Then
                Me.txtDettagli.Text = CStr(Me.CurrItem("Descrizione")).Replace("|", Environment.NewLine)
            Else
                ' A message without details clears those of the message shown before it.
                Me.txtDettagli.Text = ""
            End If
        End If
    End Sub

End Class

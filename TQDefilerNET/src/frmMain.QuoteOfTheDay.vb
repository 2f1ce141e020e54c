Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Scrolls the quote of the day (tmrQOTD.Tag) through lblQOTD, one character a tick; once it has
    ''' gone through, it starts over.
    ''' </summary>
    Private Sub tmrQOTD_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrQOTD.Tick
        intQuotePosition += 1
        If intQuotePosition > Len(tmrQOTD.Tag) Then intQuotePosition = 0
        lblQOTD.Text = Mid(tmrQOTD.Tag, intQuotePosition + 1)
    End Sub

    Private Sub lblQuoteLink_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblQuoteLink.LinkClicked
        ' With no quote link loaded (site down, or a quote without one) there is nothing to open.
        If lblQuoteLink.Tag IsNot Nothing Then OpenWeb(lblQuoteLink.Tag)
    End Sub
End Class

Public Class ResolveURL

    Public Event Resolved(ByVal IP As String)

    Private Sub btnResolve_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResolve.Click
        Resolve()
    End Sub

    ''' <summary>
    ''' Resolved is raised before Close, so handlers run while the dialog is still open. A name that
    ''' does not resolve, or an address the handler refuses, leaves the dialog open.
    ''' </summary>
    Private Sub Resolve()
        Dim IPLookup As New IPFromHost
        Try
            RaiseEvent Resolved(IPLookup.GetIP(txtURL.Text))
            Me.Close()
        Catch
        End Try
    End Sub

    Private Sub txtURL_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtURL.KeyPress
        ' Enter takes the same path as the Resolve button.
        If e.KeyChar = ChrW(Keys.Enter) Then
            Resolve()
        End If
    End Sub
End Class

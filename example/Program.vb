' The host program's part only: a form with one IPAddress control and a button after it in
' tab order. Each event of the control is written to the console.
Module Program

    Private WithEvents Address As New Global.IPAddress.IPAddress

    Sub Main()
        Dim ExampleForm As New Form
        ExampleForm.Text = "IPAddress example"
        Dim NextButton As New Button
        NextButton.Text = "Next"
        NextButton.Top = 40
        Address.TabIndex = 0
        NextButton.TabIndex = 1
        ExampleForm.Controls.Add(Address)
        ExampleForm.Controls.Add(NextButton)
        Application.Run(ExampleForm)
    End Sub

    Private Sub Address_IPChanged() Handles Address.IPChanged
        Console.WriteLine("IPChanged")
    End Sub

    Private Sub Address_IPEntered() Handles Address.IPEntered
        Console.WriteLine("IPEntered")
    End Sub

    Private Sub Address_HostFound(ByVal strHost As String) Handles Address.HostFound
        Console.WriteLine("HostFound '" & strHost & "'")
    End Sub

    Private Sub Address_InvalidIP(ByVal IP As String) Handles Address.InvalidIP
        Console.WriteLine("InvalidIP " & IP)
    End Sub

End Module

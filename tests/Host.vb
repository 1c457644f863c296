''' <summary>
''' A shown form holding one IPAddress control and a button after it in tab order, as a program
''' hosts the control; it records the control's events and types real keys with xdotool.
''' </summary>
Public Class Host
    Implements IDisposable

    Public Const Title As String = "IPAddressTestHost"
    Public ReadOnly HostForm As New Form
    Public ReadOnly Address As New Global.IPAddress.IPAddress
    Public ReadOnly NextButton As New Button
    Private ReadOnly Events As New List(Of String)

    Public Sub New()
        HostForm.Text = Title
        NextButton.Top = 40
        Address.TabIndex = 0
        NextButton.TabIndex = 1
        HostForm.Controls.Add(Address)
        HostForm.Controls.Add(NextButton)
        AddHandler Address.IPChanged, Sub() Record("IPChanged")
        AddHandler Address.IPEntered, Sub() Record("IPEntered")
        AddHandler Address.HostFound, Sub(Name As String) Record(If(Address.InvokeRequired, "HostFound off the UI thread", "HostFound " & Name))
        AddHandler Address.InvalidIP, Sub(IP As String) Record("InvalidIP " & IP)
        HostForm.Show()
        Press("search --sync --name " & Title & " windowfocus --sync")
    End Sub

    Private Sub Record(ByVal Line As String)
        SyncLock Events
            Events.Add(Line)
        End SyncLock
    End Sub

    ''' <summary>How many times the event line has come.</summary>
    Public Function Count(ByVal Line As String) As Integer
        SyncLock Events
            Return Events.FindAll(Function(e) e = Line).Count
        End SyncLock
    End Function

    ''' <summary>The four fields as they show, without reading the IP property.</summary>
    Public Function Fields() As String
        Return String.Join(".", Quad(1).Text, Quad(2).Text, Quad(3).Text, Quad(4).Text)
    End Function

    Public Function Quad(ByVal Index As Integer) As Control
        Return Address.Controls("Quad" & Index)
    End Function

    ''' <summary>
    ''' Runs one xdotool command on the focused window, pumping meanwhile. A key chained after a
    ''' type in the same command can be lost, so each goes in its own.
    ''' </summary>
    Public Sub Press(ByVal Commands As String)
        Dim Tool As Process = Process.Start("xdotool", Commands)
        Pump(Function() Tool.HasExited)
    End Sub

    ''' <summary>Handles window messages until Done holds, for at most ten seconds.</summary>
    Public Sub Pump(ByVal Done As Func(Of Boolean))
        Dim Until As Date = Date.Now.AddSeconds(10)
        While Not Done() And Date.Now < Until
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        SyncLock Events
            Assert.True(Done(), Fields() & " events: " & String.Join(" / ", Events))
        End SyncLock
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        HostForm.Dispose()
    End Sub
End Class

''' <summary>The jobs of the library, each through the control on a shown form.</summary>
Public Class ControlTests

    ''' <summary>
    ''' The expected fields show how typing moves between fields: in "1270.0.3" the fourth digit, 0,
    ''' lands in the second field, and each dot then moves on, giving 127.0.0.3.
    ''' </summary>
    <Fact> Sub TypingAnAddressEndsWithEnterInTheLastField()
        Using Host As New Host
            Host.Press("type 1270.0.3")
            Host.Press("key Return")
            ' HostFound runs after a lookup, so the test pumps messages until it comes; an address
            ' with no label is reported under the address itself, as the GetHost test below shows.
            Host.Pump(Function() Host.Count("HostFound 127.0.0.3") = 1)
            Assert.Equal("127.0.0.3", Host.Fields())
            ' Enter in the last field hands focus on to the next control in tab order, the button
            ' with TabIndex 1.
            Assert.True(Host.NextButton.Focused)
            Assert.Equal("127.0.0.3", Host.Address.UNC)
            ' Enter in the last field once more: one more entry, not an edit.
            Host.Quad(4).Focus()
            Host.Press("key Return")
            Host.Pump(Function() Host.Count("HostFound 127.0.0.3") = 2)
            Host.Pump(Function() Host.NextButton.Focused)
            ' Pressing Enter again without editing raises IPEntered a second time but no second
            ' IPChanged.
            Assert.Equal(1, Host.Count("IPChanged"))
            Assert.Equal(2, Host.Count("IPEntered"))
            Assert.Equal("127.0.0.3", Host.Address.UNC)
        End Using
    End Sub

    <Fact> Sub TypingKeepsDigitsClampsRefillsAndEscRestores()
        Using Host As New Host
            Host.Press("key x 9 9 9 5")
            Host.Press("key BackSpace")
            ' Keys from xdotool arrive through the message loop, so the fields are polled rather
            ' than read at once.
            Host.Pump(Function() Host.Fields() = "255.0.0.1")
            Assert.True(Host.Quad(2).Focused)
            Host.Press("key Escape")
            Host.Pump(Function() Host.Fields() = "127.0.0.1")
            Assert.True(Host.Quad(1).Focused)
        End Using
    End Sub

    <Fact> Sub SettingAndReadingTheAddress()
        Using Host As New Host
            ' Reset clears every field to 0.
            Host.Address.Reset()
            Assert.Equal("0.0.0.0", Host.Fields())
            Host.Address.IP = "127.0.0.1"
            Assert.Equal("127.0.0.1", Host.Address.IP)
            Assert.True(Host.Address.IsIPAddress("127.0.0.1"))
        End Using
    End Sub

    <Fact> Sub IsIPAddressRefusesMalformedAddresses()
        Using Host As New Host
            ' A leading zero, a part over 255, five parts and an empty part are each refused.
            Assert.False(Host.Address.IsIPAddress("127.0.0.01"))
            Assert.False(Host.Address.IsIPAddress("127.0.0.256"))
            Assert.False(Host.Address.IsIPAddress("127.0.0.1.1"))
            Assert.False(Host.Address.IsIPAddress("127..0.1"))
            ' Checking a string alone raises no InvalidIP; the next test shows that the IP setter
            ' does.
            Assert.Equal(0, Host.Count("InvalidIP 127..0.1"))
        End Using
    End Sub

    <Fact> Sub AnInvalidAddressRaisesInvalidIPAndThrowsLeavingTheFields()
        Using Host As New Host
            ' The setter raises InvalidIP once, then throws, and the fields keep the address the
            ' new host showed, 127.0.0.1.
            Assert.ThrowsAny(Of Exception)(Sub() Host.Address.IP = "127.0.0.256")
            Assert.Equal(1, Host.Count("InvalidIP 127.0.0.256"))
            Assert.Equal("127.0.0.1", Host.Fields())
        End Using
    End Sub

    <Fact> Sub TheHostNameIsLookedUpAfterASetAndOnRefresh()
        Using Host As New Host
            ' Of two lookups in a row, only the one for the address shown gives its name.
            Host.Address.IP = "127.0.0.2"
            Host.Address.IP = "127.0.0.3"
            ' The test waits a fixed second because it must see that an event never comes, which
            ' no condition can end early.
            Dim Settled As Date = Date.Now.AddSeconds(1)
            Host.Pump(Function() Date.Now > Settled)
            Assert.Equal(0, Host.Count("HostFound 127.0.0.2"))
            Assert.Equal(1, Host.Count("HostFound 127.0.0.3"))
            Host.Address.IP = "127.0.0.1"
            Host.Pump(Function() Host.Count("HostFound Loopback") = 1)
            Assert.Equal("Loopback", Host.Address.UNC)
            Host.Address.Refresh()
            Host.Pump(Function() Host.Count("HostFound Loopback") = 2)
            ' Host records every HostFound raised where InvokeRequired holds under this line, so
            ' zero proves each was raised on the UI thread.
            Assert.Equal(0, Host.Count("HostFound off the UI thread"))
        End Using
    End Sub

    <Fact> Sub HostHelpersGiveLabelsAndFailOnUnknownNames()
        ' No form is needed: Name returns a label, the address itself, or "Unreachable" for text
        ' that is no address.
        Dim Names As New Global.IPAddress.GetHost
        Assert.Equal("Loopback", Names.Name("127.0.0.1"))
        Assert.Equal("127.0.0.2", Names.Name("127.0.0.2"))
        Assert.Equal("Unreachable", Names.Name("not an address"))
        ' The .invalid top-level domain is reserved and never resolves, so the lookup must fail.
        Assert.ThrowsAny(Of Exception)(Function() New Global.IPAddress.IPFromHost().GetIP("no-such-host.invalid"))
    End Sub

    <Fact> Sub TheAddressComesFromAHostName()
        Using Host As New Host
            Host.Address.Reset()
            Host.Address.IPbyHost("localhost")
            Assert.Equal("127.0.0.1", Host.Fields())
        End Using
    End Sub

    <Fact> Sub TheContextMenuCutsCopiesAndPastesTheShownAddress()
        Using Host As New Host
            ' Items 0, 4 and 5 cut, copy and paste; items 2 and 7 are hidden yet still run through
            ' PerformClick.
            Dim Items As Menu.MenuItemCollection = Host.Address.ContextMenu.MenuItems
            Assert.True(Items(0).Visible And Items(4).Visible And Items(5).Visible)
            Assert.False(Items(2).Visible Or Items(7).Visible)
            Host.Press("type 1270.0.3")
            Host.Pump(Function() Host.Fields() = "127.0.0.3")
            Items(4).PerformClick()
            Assert.Equal("127.0.0.3", Clipboard.GetText())
            Clipboard.Clear()
            Items(0).PerformClick()
            Assert.Equal("0.0.0.0", Host.Fields())
            Assert.Equal("127.0.0.3", Clipboard.GetText())
            Items(5).PerformClick()
            Assert.Equal("127.0.0.3", Host.Fields())
            ' Item 2 is clicked only once the lookup for the pasted address has reported.
            Host.Pump(Function() Host.Count("HostFound 127.0.0.3") = 1)
            Items(2).PerformClick()
            Assert.Equal("127.0.0.3", Clipboard.GetText())
            ' Pasted text that is no address raises InvalidIP, and an empty clipboard pastes nothing.
            Clipboard.SetText("not an address")
            Items(5).PerformClick()
            Assert.Equal(1, Host.Count("InvalidIP not an address"))
            Clipboard.Clear()
            Items(5).PerformClick()
            Assert.Equal("127.0.0.3", Host.Fields())
        End Using
    End Sub

    <Fact> Sub ResolveFromURLSetsTheAddress()
        ' PerformClick on item 7 blocks inside the modal dialog, so a timer ticking on the UI
        ' thread is the only way in to type.
        Using Host As New Host, Opener As New Timer
            Host.Address.Reset()
            ' The dialog is modal: find it and type the host name into it.
            AddHandler Opener.Tick, Sub()
                                        For Each Open As Form In Application.OpenForms
                                            If TypeOf Open Is Global.IPAddress.ResolveURL Then
                                                Opener.Stop()
                                                ' A name that does not resolve leaves the dialog open.
                                                Host.Press("type no-such-host.invalid")
                                                Host.Press("key Return")
                                                ' Twenty backspaces erase "no-such-host.invalid",
                                                ' which is exactly twenty characters long.
                                                Host.Press("key --repeat 20 BackSpace")
                                                Host.Press("type localhost")
                                                Host.Press("key Return")
                                                Exit For
                                            End If
                                        Next
                                    End Sub
            Opener.Start()
            Host.Address.ContextMenu.MenuItems(7).PerformClick()
            Assert.Equal("127.0.0.1", Host.Fields())
            ' Mono disables the form while the dialog is open; each change of Enabled calls the
            ' control's Refresh, and so a lookup, that must end before the form closes.
            Host.Pump(Function() Host.Count("HostFound Loopback") = 3)
        End Using
    End Sub

    <Fact> Sub TheColoursGoToEveryField()
        Using Host As New Host
            ' Both colours set on the control reach the fourth field, and TextColor reads back
            ' what was set.
            Host.Address.TextBackColor = Color.Black
            Host.Address.TextColor = Color.Yellow
            Assert.Equal(Color.Black, Host.Quad(4).BackColor)
            Assert.Equal(Color.Yellow, Host.Quad(4).ForeColor)
            Assert.Equal(Color.Yellow, Host.Address.TextColor)
        End Using
    End Sub

End Class

''' <summary>
''' Edits an IPv4 address in four text boxes, one per quad, and shows the host name found for it as
''' a tooltip on every part of the control. Key and text handlers keep each box to digits 0 to 255
''' and move focus on a dot, Enter or a third digit. Enter, or three digits in the last box, commits
''' the address. The IP setter checks text with IsIPAddress, which raises InvalidIP and throws on a
''' bad address. Each commit starts a background lookup whose result is posted back to the UI
''' thread, and buIP and buHost let Escape and a repeated address reuse the last state.
''' </summary>
Public Class IPAddress

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Declared WithEvents so that the Resolved event of the dialog opened from the menu reaches
    ''' URLResolution_Resolved.
    ''' </summary>
    Private WithEvents URLResolution As ResolveURL

    Private sIP As String = "127.0.0.1"
    ''' <summary>
    ''' The last committed address: set on Enter, on three digits in the last box, or by the setter.
    ''' Escape restores it, and the setter compares against it to decide whether a new lookup is
    ''' needed.
    ''' </summary>
    Private buIP As String = "127.0.0.1" 'back up the previous IP Address
    Private sHost As String
    ''' <summary>
    ''' The name last shown, reused when the setter is given the same address as buIP, so no new
    ''' lookup starts.
    ''' </summary>
    Private buHost As String
    ''' <summary>
    ''' Set on the first key press after a lookup and cleared when a lookup result is applied; UNC
    ''' uses it to decide whether to start a fresh lookup.
    ''' </summary>
    Private bHasChanged As Boolean = False
    ''' <summary>
    ''' Only the most recently started lookup thread is kept here; earlier ones run on unreferenced.
    ''' </summary>
    Private GetHostThread As Threading.Thread

    Public Event InvalidIP(ByVal Address As String)
    Public Event IPEntered()
    Public Event IPChanged()
    ''' <summary>
    ''' Raised from every SetToolTips call, including with an empty name when the tooltips are
    ''' cleared before a lookup.
    ''' </summary>
    Public Event HostFound(ByVal strHost As String)

    ''' <summary>
    ''' Signature used to marshal a finished lookup from the worker thread back to HostLookedUp on
    ''' the UI thread.
    ''' </summary>
    Private Delegate Sub dHostLookedUp(ByVal Address As String, ByVal Name As String)

    Public ReadOnly Property UNC() As String
        Get
            ' After an edit, this restarts the lookup, which first clears the tooltip, so the
            ' value returned is empty until HostFound later reports the name.
            If bHasChanged Then UpdateToolTip()
            Return IPToolTip.GetToolTip(Me)
        End Get
    End Property
    Property IP() As String
        Get
            ' The address is always rebuilt from the four boxes, so sIP is refreshed on each read.
            sIP = Quad1.Text & "."
            sIP = sIP & Quad2.Text & "."
            sIP = sIP & Quad3.Text & "."
            sIP = sIP & Quad4.Text
            Return sIP
        End Get
        Set(ByVal Value As String)
            Dim stringQuad(3) As String

            ' With AllowError left at True, an invalid Value raises InvalidIP and throws here,
            ' leaving the boxes unchanged.
            If IsIPAddress(Value, stringQuad) Then
                sIP = Value
                ' Each assignment runs that box's TextChanged handler, which can move focus; three
                ' digits in Quad4 also commit, setting buIP before the comparison below.
                Quad1.Text = stringQuad(0)
                Quad2.Text = stringQuad(1)
                Quad3.Text = stringQuad(2)
                Quad4.Text = stringQuad(3)

                'check to see if ip address has changed
                If Value <> buIP Then
                    UpdateToolTip()
                    buIP = sIP
                Else
                    ' The same address as before: reuse its stored name instead of starting
                    ' another lookup.
                    sHost = buHost
                    SetToolTips()
                End If
            End If

        End Set
    End Property
    Property TextBackColor() As Color
        Get
            Return Quad1.BackColor
        End Get
        Set(ByVal Value As Color)
            ' Any exception while setting the colour is swallowed; the getter reports only Quad1.
            Try
                Quad1.BackColor = Value
                Quad2.BackColor = Value
                Quad3.BackColor = Value
                Quad4.BackColor = Value
            Catch

            End Try
        End Set
    End Property
    Property TextColor() As Color
        Get
            Return Quad1.ForeColor
        End Get
        Set(ByVal Value As Color)
            Try
                Quad1.ForeColor = Value
                Quad2.ForeColor = Value
                Quad3.ForeColor = Value
                Quad4.ForeColor = Value
            Catch

            End Try
        End Set
    End Property
    Overloads Function IsIPAddress(ByVal IP As String) As Boolean
        Dim sQuad(3) As String
        ' Passes AllowError as False, so a bad address just returns False without raising
        ' InvalidIP or throwing.
        Return IsIPAddress(IP, sQuad, False)
    End Function
    Sub Reset()
        ' buIP is left unchanged, so Escape still brings back the last committed address.
        sIP = "0.0.0.0"
        Quad1.Text = "0"
        Quad2.Text = "0"
        Quad3.Text = "0"
        Quad4.Text = "0"
    End Sub
    Overrides Sub Refresh()
        UpdateToolTip()
    End Sub
    Sub IPbyHost(ByVal Hostname As String)
        Dim IPLookup As New IPFromHost
        ' The lookup result goes through the IP setter, so a value that is not a valid address
        ' raises InvalidIP and throws.
        IP = IPLookup.GetIP(Hostname)
    End Sub
    Private Sub IPAddress_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        ' Any resize is undone, keeping the control at a fixed 121 by 15 pixels.
        Me.Size = New Size(121, 15)
    End Sub
    Private Sub Quad1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Quad1.KeyPress
        ' Each of the first three boxes passes the box after it, so a dot or Enter moves focus
        ' forward.
        ValidateKeys(Quad2, e)
    End Sub
    Private Sub Quad2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Quad2.KeyPress
        ValidateKeys(Quad3, e)
    End Sub
    Private Sub Quad3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Quad3.KeyPress
        ValidateKeys(Quad4, e)
    End Sub
    Private Sub Quad4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Quad4.KeyPress
        ' A dot here raises IPEntered, but ValidateKeys below then swallows the dot, since it is
        ' not a digit.
        If e.KeyChar = "." Then RaiseEvent IPEntered()
        If e.KeyChar = ChrW(Keys.Enter) Then
            e.Handled = True
            ' Enter commits: the current address becomes the one Escape restores, and a host
            ' lookup starts.
            buIP = IP
            RaiseEvent IPEntered()
            UpdateToolTip()
            GoToNextControl()
        Else
            ValidateKeys(e)
        End If
    End Sub
    Private Sub Quad1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad1.TextChanged
        QuadTextChanged(Quad1, Quad2)
    End Sub
    Private Sub Quad2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad2.TextChanged
        QuadTextChanged(Quad2, Quad3)
    End Sub
    Private Sub Quad3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad3.TextChanged
        QuadTextChanged(Quad3, Quad4)
    End Sub
    Private Sub Quad4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad4.TextChanged
        QuadTextChanged(Quad4)
    End Sub
    Private Sub Quad1_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad1.Enter
        ' Selecting the whole text on entry means the first digit typed replaces the quad.
        Quad1.SelectAll()
    End Sub
    Private Sub Quad2_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad2.Enter
        Quad2.SelectAll()
    End Sub
    Private Sub Quad3_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad3.Enter
        Quad3.SelectAll()
    End Sub
    Private Sub Quad4_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Quad4.Enter
        Quad4.SelectAll()
    End Sub
    Private Sub mnuResolve_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuResolve.Click
        URLResolution = New ResolveURL
        URLResolution.ShowDialog()
    End Sub
    Private Sub mnuCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopy.Click
        ' Copies the dotted address as built by the IP getter.
        Windows.Forms.Clipboard.SetDataObject(IP)
    End Sub
    Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuPaste.Click
        Dim dataObj As IDataObject = Windows.Forms.Clipboard.GetDataObject()
        If Not dataObj Is Nothing AndAlso dataObj.GetDataPresent(DataFormats.Text) Then
            Try
                IP = dataObj.GetData(DataFormats.Text).ToString
            Catch
                ' The setter has raised InvalidIP and left the fields as they were.
            End Try
        End If
    End Sub
    Private Sub mnuCut_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCut.Click
        mnuCopy_Click(sender, e)
        Reset()
    End Sub
    Private Sub mnuCopyHost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles mnuCopyHost.Click
        Try
            ' sHost is Nothing until the first lookup or edit; any clipboard exception is
            ' swallowed.
            Windows.Forms.Clipboard.SetDataObject(sHost)
        Catch

        End Try

    End Sub
    Private Sub URLResolution_Resolved(ByVal IP As String) Handles URLResolution.Resolved
        ' The resolved text passes through the IP setter, so an invalid result raises InvalidIP
        ' and throws.
        Me.IP = IP
        GoToNextControl()
    End Sub
    Private Overloads Function IsIPAddress(ByVal IP As String, ByRef sQuad() As String, Optional ByVal AllowError As Boolean = True) As Boolean

        Dim bReturn As Boolean = True
        Dim m As Integer
        Dim arIP(3) As String
        Dim iQuad As Integer = 0

        Try
            arIP(0) = ""

            ' Splits on dots by hand; a fourth dot indexes arIP(4), and the resulting exception is
            ' caught and reported as False.
            For m = 1 To IP.Length
                If Mid(IP, m, 1) = "." Then
                    iQuad += 1
                    arIP(iQuad) = ""
                Else
                    arIP(iQuad) &= Mid(IP, m, 1)
                End If
            Next

            For m = 0 To 3
                ' Rejects text that does not round-trip through Val, such as an empty quad or
                ' leading zeros: for "010", Val gives 10 and "10" differs from "010".
                If arIP(m) <> Val(arIP(m)).ToString Then
                    bReturn = False
                End If
                If Val(arIP(m)) < 0 Or Val(arIP(m)) > 255 Then
                    bReturn = False
                Else
                    sQuad(m) = arIP(m)
                End If
            Next
        Catch
            bReturn = False
        End Try

        'Raise an error if the string is not an Ip address and AllowError is set to True
        If AllowError = True And bReturn = False Then
            RaiseEvent InvalidIP(IP)
            Dim AddressError As New System.Exception
            AddressError.Source = "IP Address"
            Throw AddressError
        End If

        Return bReturn

    End Function
    Private Sub QuadTextChanged(ByRef CurrentQuad As TextBox)

        ' Typing "3", "0", "0" gives 300, which is clamped to "255"; that assignment re-enters
        ' this handler before the length test runs.
        If Val(CurrentQuad.Text) > 255 Then
            CurrentQuad.Text = "255"
        End If
        ' Three digits in the last box commit the address, just as Enter does.
        If CurrentQuad.Text.Length = 3 Then
            buIP = IP
            RaiseEvent IPEntered()
            UpdateToolTip()
        ElseIf CurrentQuad.Text.Length = 0 Then
            ' An emptied box shows "0", selected so the next digit replaces it.
            CurrentQuad.Text = "0"
            CurrentQuad.SelectAll()
        End If
    End Sub
    Private Sub QuadTextChanged(ByRef CurrentQuad As TextBox, ByRef NextQuad As TextBox)

        If Val(CurrentQuad.Text) > 255 Then
            CurrentQuad.Text = "255"
        End If
        If CurrentQuad.Text.Length = 3 Then
            NextQuad.Focus()
        ElseIf CurrentQuad.Text.Length = 0 Then
            CurrentQuad.Text = "0"
            CurrentQuad.SelectAll()
        End If

    End Sub
    Private Overloads Sub ValidateKeys(ByVal e As KeyPressEventArgs)
        ' Only digits and Backspace reach the box; every other key is swallowed.
        If e.KeyChar < "0" Or e.KeyChar > "9" Then
            If e.KeyChar <> ChrW(Keys.Back) Then
                e.Handled = True
                If e.KeyChar = ChrW(Keys.Escape) Then
                    ' Escape restores the last committed address through the setter and returns to
                    ' the first box.
                    IP = buIP
                    Quad1.Focus()
                    Quad1.SelectAll()
                End If
                ' The first key press, other than Backspace, after a lookup marks the address as
                ' changed and clears the shown host name.
                If Not bHasChanged Then
                    IPHasChanged()
                End If
            End If
        Else
            If Not bHasChanged Then IPHasChanged()
        End If
    End Sub
    Private Overloads Sub ValidateKeys(ByRef NextQuad As TextBox, ByVal e As KeyPressEventArgs)
        ' Dot and Enter are swallowed here, so they never appear in the text.
        If e.KeyChar = "." Or e.KeyChar = ChrW(Keys.Enter) Then
            NextQuad.Focus()
            NextQuad.SelectAll()
            e.Handled = True
        Else
            ValidateKeys(e)
        End If
    End Sub
    Private Sub IPHasChanged()
        bHasChanged = True
        ' Clearing the name keeps a tooltip for the old address from staying on an edited one.
        sHost = ""
        SetToolTips()
        RaiseEvent IPChanged()
    End Sub
    Private Sub UpdateToolTip()
        sHost = ""
        SetToolTips()
        ' Each call starts its own thread, so the UI is not blocked while the host name is looked
        ' up; the address is read here, on the UI thread.
        GetHostThread = New Threading.Thread(AddressOf GetHost)
        GetHostThread.Start(IP)
    End Sub
    ''' <summary>
    ''' Runs on the thread started by UpdateToolTip; Address is the IP string passed to Start.
    ''' </summary>
    Private Sub GetHost(ByVal Address As Object)
        Dim GetHostName As New GetHost
        ' The name is posted to the UI thread with BeginInvoke. A control that is closed, or not
        ' shown yet, has no window to take it, and the name is dropped.
        Try
            Me.BeginInvoke(New dHostLookedUp(AddressOf HostLookedUp), Address, GetHostName.Name(Address))
        Catch
        End Try
    End Sub
    Private Sub HostLookedUp(ByVal Address As String, ByVal Name As String)
        ' A name for an address no longer shown is dropped, so an older lookup that ends later
        ' cannot overwrite a newer one.
        If Address <> IP Then Exit Sub
        sHost = Name
        ' A name has now been applied, so the next key press marks the address as changed again.
        bHasChanged = False
        SetToolTips()
    End Sub
    Private Sub SetToolTips()
        IPToolTip.SetToolTip(Quad1, sHost)
        IPToolTip.SetToolTip(Quad2, sHost)
        IPToolTip.SetToolTip(Quad3, sHost)
        IPToolTip.SetToolTip(Quad4, sHost)
        IPToolTip.SetToolTip(Me, sHost)
        IPToolTip.SetToolTip(Label1, sHost)
        IPToolTip.SetToolTip(Label2, sHost)
        IPToolTip.SetToolTip(Label3, sHost)
        ' Stored so that setting the same address again can reuse this name without a lookup.
        buHost = sHost
        RaiseEvent HostFound(sHost)
    End Sub

    Private Sub GoToNextControl()
        Dim ctl As Control
        ' Searches only the parent form's top-level controls for the next tab index; if none is
        ' found, focus goes to the form's first control.
        For Each ctl In Me.ParentForm.Controls()
            If ctl.TabIndex = Me.TabIndex + 1 Then
                ctl.Focus()
                Exit Sub
            End If
        Next
        Me.ParentForm.Controls(0).Focus()
    End Sub
    Private Sub IPAddress_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The host copy and resolve entries start hidden, so their handlers run only if these
        ' items are shown again.
        mnuCopyHost.Visible = False
        mnuResolve.Visible = False
        MenuItem2.Visible = False
        MenuItem3.Visible = False
        MenuItem4.Visible = False
    End Sub
End Class

Imports System.ComponentModel

Public Class GetHost
    Inherits System.ComponentModel.Component


#Region " Component Designer generated code "

    Public Sub New(ByVal Container As System.ComponentModel.IContainer)
        MyClass.New()

        'Required for Windows.Forms Class Composition Designer support
        Container.Add(Me)
    End Sub

    Public Sub New()
        MyBase.New()

        'This call is required by the Component Designer.
        InitializeComponent()

    End Sub

    'Component overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container
    End Sub

#End Region

    ''' <summary>
    ''' Returns the host name for sIP, or one of the labels Unreachable, Localhost, Loopback or
    ''' Network Not Detected.
    ''' </summary>
    Public Function Name(ByVal sIP As String) As String
        Dim sHost As String
        Try
            sHost = System.Net.Dns.GetHostByAddress(sIP).HostName()
        Catch
            sHost = "Unreachable"
        End Try

        ' The test ignores case, so any spelling of localhost skips both lookups and becomes
        ' Loopback.
        If LCase(sHost) <> "localhost" Then
            Try
                If sHost = System.Net.Dns.GetHostByAddress("0.0.0.0").HostName() Then
                    sHost = "Localhost"
                End If
            Catch
                ' A name resolved above is kept.
                If sHost = "Unreachable" Then sHost = "Network Not Detected"
            End Try
            ' This check runs even when the previous one already set a label.
            Try
                If sHost = System.Net.Dns.GetHostByAddress("127.0.0.1").HostName() Then
                    sHost = "Loopback"
                End If
            Catch
                If sHost = "Unreachable" Then sHost = "Network Not Detected"
            End Try
        Else
            sHost = "Loopback"
        End If
        Return sHost
    End Function

End Class

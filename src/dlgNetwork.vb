' Lists the machine's active, non-loopback IPv4 addresses in a dialog, one tab per address. On
' load the form calls the shared GetIPV4, which walks the network interfaces and returns one
' IPProperties record per IPv4 unicast address. The load handler then fills Panel1 with a docked
' TabControl showing address, mask and gateway. If no record comes back, a single notice label is
' shown instead. Escape is routed through ProcessCmdKey to the Close button, which closes with
' DialogResult OK.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Net.Sockets

Public Class dlgNetwork

	''' <summary>
	''' One IPv4 address with its adapter data; SubnetMask and Gateway may stay Nothing, and the
	''' load handler shows them as empty text.
	''' </summary>
	Public Class IPProperties
		Public IP As IPAddress
		Public SubnetMask As IPAddress
		Public Gateway As IPAddress
		Public Name As String
	End Class
    ''' <summary>
    ''' Replaced wholesale by the load handler and only read while the tabs are built.
    ''' </summary>
    Private ip_addresses As New List(Of IPProperties)

    Protected Overrides Function ProcessCmdKey(ByRef msg As System.Windows.Forms.Message, ByVal keyData As System.Windows.Forms.Keys) As Boolean
        ' Only key-down and system-key-down messages are checked, so Escape triggers Close once;
        ' every other key or message falls through to the base handling.
        If ((msg.Msg = &H100) Or (msg.Msg = &H104)) Then
            Select Case keyData
                Case Keys.Escape
                    btn_Close.PerformClick()
                    Return True
            End Select
        End If
        Return MyBase.ProcessCmdKey(msg, keyData)
    End Function

    Private Sub Close_Button_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Close.Click
		Me.DialogResult = Windows.Forms.DialogResult.OK
		Me.Close()
	End Sub

	Private Sub dlgNetwork_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        ip_addresses = GetIPV4()
        ' An empty list covers both "no usable network" and an exception swallowed inside GetIPV4,
        ' so both cases show the same notice.
        If ip_addresses.Count = 0 Then
            Dim lbl As New Label
            lbl.Width = 1000
            lbl.Top = 60
            lbl.Left = 70
            Panel1.Controls.Add(lbl)
            lbl.Text = "No networks found - please check your configuration"
            Return
        End If
        Dim tc As New TabControl
        Panel1.Controls.Add(tc)
        tc.Dock = DockStyle.Fill
        ' The tab title is the Name built in GetIPV4, so an adapter with two IPv4 addresses yields
        ' two tabs with identical titles.
        For Each ip In ip_addresses
            Dim p As New TabPage
            p.Text = ip.Name
            tc.Controls.Add(p)
            ' Captions sit at x=10, 100 wide and right-aligned, so they end at x=110 where the
            ' value labels begin; the rows are at y=30, 60 and 90.
            Dim lb1 As New Label
            With lb1
                .Text = "IP Address:"
                .Left = 10
                .Top = 30
                .Width = 100
                .TextAlign = ContentAlignment.MiddleRight
            End With
            p.Controls.Add(lb1)

            Dim lb2 As New Label
            With lb2
                .Text = "Subnet Mask:"
                .Left = 10
                .Top = 60
                .Width = 100
                .TextAlign = ContentAlignment.MiddleRight
            End With
            p.Controls.Add(lb2)

            Dim lb3 As New Label
            With lb3
                .Text = "Gateway:"
                .Left = 10
                .Top = 90
                .Width = 100
                .TextAlign = ContentAlignment.MiddleRight
            End With
            p.Controls.Add(lb3)

            ' IP is read without a Nothing check because GetIPV4 always sets it from the unicast
            ' address.
            Dim v1 As New Label
            With v1
                .Text = ip.IP.ToString
                .Left = 110
                .Top = 30
                .TextAlign = ContentAlignment.MiddleLeft
                .BorderStyle = BorderStyle.FixedSingle
            End With
            p.Controls.Add(v1)

            Dim v2 As New Label
            With v2
                If ip.SubnetMask IsNot Nothing Then
                    .Text = ip.SubnetMask.ToString
                Else
                    .Text = String.Empty
                End If

                .Left = 110
                .Top = 60
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleLeft
            End With
            p.Controls.Add(v2)

            Dim v3 As New Label
            With v3
                If ip.Gateway IsNot Nothing Then
                    .Text = ip.Gateway.ToString
                Else
                    .Text = String.Empty
                End If
                .Left = 110
                .Top = 90
                .BorderStyle = BorderStyle.FixedSingle
                .TextAlign = ContentAlignment.MiddleLeft

            End With
            p.Controls.Add(v3)
        Next

    End Sub

    ''' <summary>
    ''' Shared, so it can be called without opening the dialog; it returns an empty list rather than
    ''' Nothing.
    ''' </summary>
    Public Shared Function GetIPV4() As List(Of IPProperties)
        Dim result As New List(Of IPProperties)
        Try
            If NetworkInterface.GetIsNetworkAvailable Then
                Dim query = From nic In NetworkInterface.GetAllNetworkInterfaces
                                 Where nic.OperationalStatus = OperationalStatus.Up _
                                           And nic.NetworkInterfaceType <> NetworkInterfaceType.Loopback
                                 Select nic
                For Each adapter In query
                    For Each ip In adapter.GetIPProperties.UnicastAddresses
                        ' Only InterNetwork (IPv4) addresses are kept; IPv6 entries on the same
                        ' adapter are skipped.
                        If ip.Address.AddressFamily = AddressFamily.InterNetwork Then
                            Dim np As New IPProperties
                            ' Gives a title such as "Ethernet [Ethernet]": the adapter name
                            ' followed by its interface type in brackets.
                            np.Name = adapter.Name & " [" & adapter.NetworkInterfaceType.ToString & "]"
                            np.IP = ip.Address

                            ' Only the first gateway is used; an adapter with none leaves Gateway
                            ' as Nothing.
                            If adapter.GetIPProperties.GatewayAddresses.Count > 0 Then
                                np.Gateway = adapter.GetIPProperties.GatewayAddresses(0).Address
                            End If

                            np.SubnetMask = ip.IPv4Mask
                            result.Add(np)
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
        End Try

        ' If an exception stopped the enumeration part way, the records collected before it are
        ' still returned, because the Catch discards the error.
        Return result
    End Function

 End Class

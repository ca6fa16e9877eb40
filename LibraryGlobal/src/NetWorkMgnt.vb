' Reads network adapter details from the system list given by
' NetworkInterface.GetAllNetworkInterfaces and returns them as text or as ArrayLists of strings.
' Most public functions take an index into that array and fetch the array again on each call, so
' the same index names the same adapter only while the system enumerates adapters in the same
' order. Every function wraps its work in Try/Catch, sends failures to ErrorListMgnt.addError as
' "Network- ...|" plus the exception message, and returns whatever it had at that point: Nothing,
' 0, or a list that is empty or partly filled. GetPingTime, GetInterfaceSpeed and
' FormatInterfaceSpeed are private helpers, and the last turns a bits-per-second count into
' Mbits/s text.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Web
Imports System.Management

Module NetWorkMgnt

    Const InfoLabel As String = "Network"

    ''' <summary>
    ''' Picks the first adapter whose status is Up, or keeps the first adapter when none is up. It
    ''' returns that adapter's first DNS-eligible unicast address as text, or Nothing when there is
    ''' none or the lookup fails.
    ''' </summary>
    Public Function GetIPAddress(Optional theHost As String = Nothing) As String
        Dim IPaddress As String = Nothing
        Try
            Dim netInter() As NetworkInterface = NetworkInterface.GetAllNetworkInterfaces
            ' With no adapters at all, indexing element 0 throws; the catch logs it and Nothing is
            ' returned.
            Dim CurrentInterface As NetworkInterface = netInter(0)
            Dim netloop As NetworkInterface

            For Each netloop In netInter
                If netloop.OperationalStatus = OperationalStatus.Up Then
                    CurrentInterface = netloop
                    Exit For
                End If
            Next

            Dim Properties As IPInterfaceProperties = CurrentInterface.GetIPProperties()
            Dim Addresses As UnicastIPAddressInformationCollection = Properties.UnicastAddresses
            Dim ipInfo As IPAddressInformation

            For Each ipInfo In Addresses
                ' Addresses that are not DNS eligible, such as link-local ones, are passed over.
                ' Whether an IPv4 or IPv6 address wins depends only on the order of the
                ' collection.
                If ipInfo.IsDnsEligible Then
                    IPaddress = ipInfo.Address.ToString()
                    Exit For
                End If
            Next

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting IP address operation failed." & "|" & ex.Message, False, False)
        End Try

        Return IPaddress
    End Function

    ''' <summary>
    ''' Sends one echo request with the default Ping settings and returns the round-trip time in
    ''' milliseconds as text, only when the reply status is Success; any other status or an error
    ''' gives Nothing.
    ''' </summary>
    Private Function GetPingTime(ByVal IPaddress As String) As String
        Dim pingTime As String = Nothing
        Dim pingSender As Ping = Nothing
        Dim pingReplay As PingReply
        Dim buffer As String = Nothing

        Try

            ' Len returns 0 for both Nothing and an empty string, so neither of them is pinged and
            ' the result stays Nothing.
            If Len(IPaddress) > 0 Then
                pingSender = New Ping()

                If pingSender IsNot Nothing Then
                    pingReplay = pingSender.Send(IPaddress)
                    If pingReplay.Status = IPStatus.Success Then pingTime = pingReplay.RoundtripTime.ToString()
                End If

            End If

        Catch ex As PingException
            ' The PingException handler comes before the general one, so failures raised by Send
            ' get their own message.
            ErrorListMgnt.addError("Network- unable to ping IP address." & "|" & ex.Message, False, False)
        Catch ex As Exception
            ErrorListMgnt.addError("Network- IP ping operation failed." & "|" & ex.Message, False, False)
        Finally
            ' The Finally block disposes the Ping object on success and on every failure path.
            If pingSender IsNot Nothing Then pingSender.Dispose()
            pingSender = Nothing
        End Try

        Return pingTime
    End Function

    ''' <summary>
    ''' Returns every unicast address of the adapter at index netInterface, IPv4 and IPv6 alike, in
    ''' collection order. An index outside the array is caught and gives an empty list.
    ''' </summary>
    Public Function GetIPinformation(netInterface As Integer) As ArrayList
        Dim ipInformationList As New ArrayList
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface
        Dim Properties As IPInterfaceProperties

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            ' The index is checked only by the array access itself; a negative or too large value
            ' throws and lands in the catch.
            thisNetinterface = allNetInterface(netInterface)
            Properties = thisNetinterface.GetIPProperties()

            Dim Addresses As UnicastIPAddressInformationCollection = Properties.UnicastAddresses
            Dim ipInfo As IPAddressInformation

            For Each ipInfo In Addresses
                ipInformationList.Add(ipInfo.Address.ToString())
            Next

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting IP information operation failed." & "|" & ex.Message, False, False)
        End Try

        Return ipInformationList
    End Function

    ''' <summary>
    ''' Lists the DNS server addresses configured on the chosen adapter; the list is empty when none
    ''' are set or the index is invalid.
    ''' </summary>
    Public Function GetDNSaddresses(netInterface As Integer) As ArrayList
        Dim dnsList As New ArrayList
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface
        Dim Properties As IPInterfaceProperties

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            Properties = thisNetinterface.GetIPProperties()

            Dim dns As IPAddressCollection = Properties.DnsAddresses
            Dim ip As IPAddress

            For Each ip In dns
                dnsList.Add(ip.ToString())
            Next

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting DNS list operation failed." & "|" & ex.Message, False, False)
        End Try

        Return dnsList
    End Function

    ''' <summary>
    ''' Lists the DHCP server addresses known for the chosen adapter; the list is empty when there
    ''' are none or the lookup fails.
    ''' </summary>
    Public Function GetDHCPaddresses(netInterface As Integer) As ArrayList
        Dim dhcpList As New ArrayList

        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface
        Dim Properties As IPInterfaceProperties

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            Properties = thisNetinterface.GetIPProperties()

            Dim dhcp As IPAddressCollection = Properties.DhcpServerAddresses
            Dim ip As IPAddress

            For Each ip In dhcp
                dhcpList.Add(ip.ToString())
            Next

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting DHCP list operation failed." & "|" & ex.Message, False, False)
        End Try

        Return dhcpList
    End Function

    ''' <summary>
    ''' Builds labeled lines in a fixed order: IP, DNS, DHCP, IP Gateway, IP Multicast. For example,
    ''' an adapter with one IPv4 address and one DNS server, without DHCP, starts with "IP: ..." and
    ''' then "DNS: ...", followed by any gateway and multicast lines.
    ''' </summary>
    Public Function GetAllIPinformation(netInterface As Integer) As ArrayList
        Dim ipInformationList As New ArrayList
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface
        Dim Properties As IPInterfaceProperties

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            Properties = thisNetinterface.GetIPProperties()

            Dim Addresses As UnicastIPAddressInformationCollection = Properties.UnicastAddresses
            Dim ipInfo As IPAddressInformation

            For Each ipInfo In Addresses
                ipInformationList.Add("IP: " & ipInfo.Address.ToString())
            Next

            Dim dns As IPAddressCollection = Properties.DnsAddresses
            Dim ip As IPAddress

            For Each ip In dns
                ipInformationList.Add("DNS: " & ip.ToString())
            Next

            ' DHCP lines are added only when IPv4 DHCP is enabled. If reading the IPv4 properties
            ' throws, the catch keeps the IP and DNS lines already added, but no gateway or
            ' multicast lines follow.
            If Properties.GetIPv4Properties.IsDhcpEnabled Then
                Dim dhcp As IPAddressCollection = Properties.DhcpServerAddresses
                Dim dhcpAddress As IPAddress

                For Each dhcpAddress In dhcp
                    ipInformationList.Add("DHCP: " & dhcpAddress.ToString())
                Next
            End If


            Dim gateways As GatewayIPAddressInformationCollection = Properties.GatewayAddresses
            Dim Gateway As GatewayIPAddressInformation

            For Each Gateway In gateways
                ipInformationList.Add("IP Gateway: " & Gateway.Address.ToString())
            Next

            Dim multiCast As MulticastIPAddressInformationCollection = Properties.MulticastAddresses
            Dim multicastAddress As MulticastIPAddressInformation

            For Each multicastAddress In multiCast
                ipInformationList.Add("IP Multicast: " & multicastAddress.Address.ToString())
            Next

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting all IP information operation failed." & "|" & ex.Message, False, False)
        End Try

        Return ipInformationList
    End Function

    ''' <summary>
    ''' Returns the adapter's OperationalStatus enum name, such as "Up" or "Down", or Nothing when
    ''' the index is invalid.
    ''' </summary>
    Public Function GetStatusConnection(netInterface As Integer) As String
        Dim statusConnection As String = Nothing
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            statusConnection = thisNetinterface.OperationalStatus.ToString()

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting status connection operation failed." & "|" & ex.Message, False, False)
        End Try

        Return statusConnection
    End Function

    ''' <summary>
    ''' Speed is in bits per second. A failure returns 0, so callers cannot tell it apart from a
    ''' reported speed of zero.
    ''' </summary>
    Private Function GetInterfaceSpeed(netInterface As Integer) As Long
        Dim inteSpeed As Long = 0
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            inteSpeed = thisNetinterface.Speed

        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting interface speed operation failed." & "|" & ex.Message, False, False)
        End Try

        Return inteSpeed
    End Function

    ''' <summary>
    ''' Common rates map to fixed labels; any other value is divided by 1,000,000 with
    ''' floating-point division. For example, 300000000 gives "300 Mbits/s", and 2500000 gives "2.5
    ''' Mbits/s", with the decimal separator following the current culture.
    ''' </summary>
    Private Function FormatInterfaceSpeed(rawSpeed As Long) As String
        Dim formatedSpeed As String = rawSpeed.ToString
        Try
            Select Case rawSpeed
                Case 10000000 ' 10 megabit
                    formatedSpeed = "10 Mbits/s"
                Case 11000000 ' 11 megabit
                    formatedSpeed = "11 Mbits/s"
                Case 54000000 ' 54 megabit
                    formatedSpeed = "54 Mbits/s"
                Case 100000000 ' 100 megabit
                    formatedSpeed = "100 Mbits/s"
                Case 108000000 ' 108 megabit
                    formatedSpeed = "108 Mbits/s"
                Case 1000000000 ' 1 gigabit
                    formatedSpeed = "1 Gbits/s"
                Case Else
                    ' A 10 gigabit link, 10000000000, falls through to here and reads "10000
                    ' Mbits/s" rather than a Gbits label.
                    formatedSpeed = (rawSpeed / 1000000).ToString & " Mbits/s"
            End Select
        Catch ex As Exception
            ErrorListMgnt.addError("Network- formating interface speed operation failed." & "|" & ex.Message, False, False)
        End Try

        Return formatedSpeed
    End Function

    ''' <summary>
    ''' Converts the adapter's IPv4 bytes-sent counter to kilobytes: the count is divided by 1024,
    ''' rounded, and given the suffix " Ko".
    ''' </summary>
    Public Function GetSendedBYTES(netInterface As Integer) As String
        Dim BytesSended As String = Nothing
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface
        Dim thisStats As IPv4InterfaceStatistics

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            thisStats = thisNetinterface.GetIPv4Statistics()
            ' Math.Round rounds halves to even, so 1536 bytes (1.5) gives "2 Ko" and 2560 bytes
            ' (2.5) also gives "2 Ko".
            If thisStats IsNot Nothing Then BytesSended = Math.Round(thisStats.BytesSent / 1024) & " Ko"
        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting sended bytes operation failed." & "|" & ex.Message, False, False)
        End Try

        Return BytesSended
    End Function

    ''' <summary>
    ''' Works the same way as GetSendedBYTES, but on the IPv4 bytes-received counter, with the same
    ''' divide-by-1024 rounding and " Ko" suffix.
    ''' </summary>
    Public Function GetReceivedBYTES(netInterface As Integer) As String
        Dim bytesReceived As String = Nothing
        Dim allNetInterface() As NetworkInterface
        Dim thisNetinterface As NetworkInterface
        Dim thisStats As IPv4InterfaceStatistics

        Try
            allNetInterface = NetworkInterface.GetAllNetworkInterfaces
            thisNetinterface = allNetInterface(netInterface)
            thisStats = thisNetinterface.GetIPv4Statistics()
            ' There is no Nothing check here, so any failure while reading the statistics goes to
            ' the catch and the result stays Nothing.
            bytesReceived = Math.Round(thisStats.BytesReceived / 1024) & " Ko"
        Catch ex As Exception
            ErrorListMgnt.addError("Network- getting received bytes operation failed." & "|" & ex.Message, False, False)
        End Try

        Return bytesReceived
    End Function

End Module

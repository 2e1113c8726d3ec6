Imports System.Text
Imports System.Net
Imports System.Math

Public Class NotesRx

    Private _Name As String = String.Empty
    Private _Text As String = String.Empty
    Private _Position As Short = 0
    Private _Count As Short = 0
    Private _ShowState As State = State.Connected_No_Show
    Private _Channel As Short = 0
    Private _LastTimeStamp As DateTime
    Private _HasReceived As Boolean = False
    Private _RemoteIP As System.Net.IPAddress = System.Net.IPAddress.Parse("0.0.0.0")
    Private _PreviousIP As System.Net.IPAddress = System.Net.IPAddress.Parse("0.0.0.0")
    Private _PreviousTimeStamp As DateTime
    Private _IPClashes As Integer = 0

    ''' <summary>
    ''' Header layout by byte offset: 0–5 hold the "dNotes" marker, 10 the show state, 12 the
    ''' position, 14 the count, 16 the name length, 18 the text length and 20 the channel. Each of
    ''' these is a 2-byte value in the machine's byte order. Bytes 6–9 and 22–29 are never written,
    ''' so they stay zero.
    ''' </summary>
    Private headerBytes As Byte() = New Byte(29) {}
    Private appnameBytes As Byte() = Encoding.UTF8.GetBytes("dNotes")

    Public Property IPClashes As Integer
        Get
            Return _IPClashes
        End Get
        Set(value As Integer)
            _IPClashes = value
        End Set
    End Property

    Public Property LastResult As ParseResult
    Public ReadOnly Property LastTimeStamp() As DateTime
        Get
            Return _LastTimeStamp
        End Get
    End Property

    Public Property PreviousTimeStamp() As DateTime
        Get
            Return _PreviousTimeStamp
        End Get
        Set(value As DateTime)
            _PreviousTimeStamp = value
        End Set
    End Property

    Public ReadOnly Property HasReceived()
        Get
            Return _HasReceived
        End Get

    End Property

    ''' <summary>
    ''' Marks the note as received now without parsing a packet. ParsePacket sets the same two
    ''' fields when it succeeds.
    ''' </summary>
    Public Sub SetTimeStamp()
        _LastTimeStamp = Now()
        _HasReceived = True
    End Sub

#Region "Properties"

    Public Enum State As Short
        Disconnected = 0
        Connected_No_Show = 1
        Connected_Show = 2
    End Enum

    Public Property Name() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property Text() As String
        Get
            ' Carriage returns become line feeds, so "a" CR LF "b" reads back as "a", LF, LF, "b".
            ' The stored text is left unchanged.
            Return Me._Text.Replace(vbCr, vbLf)
        End Get
        Set(ByVal value As String)
            Me._Text = value
        End Set
    End Property

    Public Property Position() As Short
        Get
            Return _Position
        End Get
        Set(ByVal value As Short)
            _Position = value
        End Set
    End Property

    Public Property Count() As Short
        Get
            Return _Count
        End Get
        Set(ByVal value As Short)
            _Count = value
        End Set
    End Property

    Public Property ShowState() As State
        Get
            Return _ShowState
        End Get
        Set(ByVal value As State)
            _ShowState = value
        End Set
    End Property

    Public Property Channel() As Short
        Get
            Return _Channel
        End Get
        Set(ByVal value As Short)
            _Channel = value
        End Set
    End Property

    Public Property RemoteIP() As System.Net.IPAddress
        Get
            Return _RemoteIP
        End Get
        Set(ByVal value As System.Net.IPAddress)
            _RemoteIP = value
        End Set
    End Property

    Public Property PreviousIP() As System.Net.IPAddress
        Get
            Return _PreviousIP
        End Get
        Set(ByVal value As System.Net.IPAddress)
            _PreviousIP = value
        End Set
    End Property
#End Region

    Public Function CreatePacket() As Byte()

        Buffer.BlockCopy(appnameBytes, 0, headerBytes, 0, appnameBytes.Length)
        Buffer.BlockCopy(BitConverter.GetBytes(CShort(Me._ShowState)), 0, headerBytes, 10, 2)
        Buffer.BlockCopy(BitConverter.GetBytes(Me._Position), 0, headerBytes, 12, 2)
        Buffer.BlockCopy(BitConverter.GetBytes(Me._Count), 0, headerBytes, 14, 2)
        ' Lengths are UTF-8 byte counts rather than character counts, so the parser can slice the
        ' payload. CShort throws OverflowException above 32767 bytes. A name "A" and text "Hi"
        ' give lengths 1 and 2 and a 33-byte packet.
        Buffer.BlockCopy(BitConverter.GetBytes(CShort(Encoding.UTF8.GetBytes(Me._Name).Length)), 0, headerBytes, 16, 2)
        Buffer.BlockCopy(BitConverter.GetBytes(CShort(Encoding.UTF8.GetBytes(Me._Text).Length)), 0, headerBytes, 18, 2)
        Buffer.BlockCopy(BitConverter.GetBytes(Me._Channel), 0, headerBytes, 20, 2)

        Dim byteArray As List(Of Byte()) = New List(Of Byte())()

        byteArray.Add(headerBytes)
        byteArray.Add(Encoding.UTF8.GetBytes(Me._Name))
        byteArray.Add(Encoding.UTF8.GetBytes(Me._Text))

        ' Flattening copies the header into a new array, so the returned packet is not changed
        ' when a later call reuses headerBytes.
        Return byteArray.SelectMany(Function(x) x).ToArray()


    End Function


    Public Enum ParseResult
        Success
        Fail_Packet_Header_Missing
        Fail_Packet_Length_Incorrectly_Reported
        Fail_Packet_Header_Malformed
    End Enum

    Public Function ParsePacket(ByVal rxPacket As Byte(), ByVal rxRemoteIP As IPAddress) As ParseResult

        ' A buffer shorter than the 30-byte header fails before any field is read, so the offsets
        ' 10 to 21 below are always in range.
        If rxPacket.Length >= headerBytes.Length Then
            If Encoding.UTF8.GetString(rxPacket, 0, appnameBytes.Length) = Encoding.UTF8.GetString(appnameBytes) Then
                ' Both lengths are read before the size check and must be non-negative. The packet
                ' may be longer than the header, name and text together, and any extra bytes are
                ' ignored.
                Dim NameLength As Short = BitConverter.ToInt16(rxPacket, 16)
                Dim TextLength As Short = BitConverter.ToInt16(rxPacket, 18)
                'Check packet Header name length & text length match up
                If NameLength >= 0 AndAlso TextLength >= 0 AndAlso rxPacket.Length >= (CInt(NameLength) + CInt(TextLength)) + headerBytes.Length Then
                    'Parse packet 
                    Dim rxName As String = System.Text.Encoding.UTF8.GetString(rxPacket, headerBytes.Length, NameLength)
                    Dim rxText As String = System.Text.Encoding.UTF8.GetString(rxPacket, headerBytes.Length + NameLength, TextLength)
                    ' The short is stored into the enum as it is, so values outside 0 to 2 are
                    ' kept.
                    Me._ShowState = BitConverter.ToInt16(rxPacket, 10)
                    Me._Position = BitConverter.ToInt16(rxPacket, 12)
                    Me._Count = BitConverter.ToInt16(rxPacket, 14)
                    'NameLength : 16
                    'TextLength : 18
                    Me._Channel = BitConverter.ToInt16(rxPacket, 20)
                    Me._Name = rxName
                    Me._Text = rxText
                    Me._LastTimeStamp = Now()
                    Me._HasReceived = True
                    ' Fields change only on success. A failed parse leaves the previous note, time
                    ' and sender in place and updates only LastResult.
                    Me._RemoteIP = rxRemoteIP
                    LastResult = ParseResult.Success
                    Return ParseResult.Success

                Else
                    LastResult = ParseResult.Fail_Packet_Length_Incorrectly_Reported
                    Return ParseResult.Fail_Packet_Length_Incorrectly_Reported
                End If
            Else
                LastResult = ParseResult.Fail_Packet_Header_Malformed
                Return ParseResult.Fail_Packet_Header_Malformed
            End If
        Else
            LastResult = ParseResult.Fail_Packet_Header_Missing
            Return ParseResult.Fail_Packet_Header_Missing
        End If


    End Function


End Class

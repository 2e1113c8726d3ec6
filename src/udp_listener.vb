Imports System
Imports System.Net.Sockets
Imports System.Threading

''' <summary>
''' Runs the receive loop on a BackgroundWorker. Each packet that parses is raised as NewNote_Rx
''' through ProgressChanged, on the context that called RunWorkerAsync.
''' </summary>
Public Class udp_listener_class


    Public ReadOnly Property Port() As Integer
        Get
            Return _localport
        End Get
    End Property

    Dim udp_bgw As New System.ComponentModel.BackgroundWorker
    Dim _localport As Integer

    Public Sub New(ByVal port As Integer)
        udp_bgw.WorkerSupportsCancellation = True
        udp_bgw.WorkerReportsProgress = True

        AddHandler udp_bgw.DoWork, AddressOf udp_bgw_DoWork
        AddHandler udp_bgw.ProgressChanged, AddressOf packet_received
        AddHandler udp_bgw.RunWorkerCompleted, AddressOf udp_bgw_Completed
        _localport = port
        udp_bgw.RunWorkerAsync()
    End Sub

    Public Event NewNote_Rx As DelegateEventHandler


    ''' <summary>
    ''' Only asks the loop to stop. The loop notices within its 200 ms receive timeout and closes
    ''' the socket, and Completed then starts a new run that binds the new port. The 220 ms wait
    ''' outlasts that timeout. A listener that stopped because it could not open its port is
    ''' started again here.
    ''' </summary>
    Public Sub ReStart(ByVal port As Integer)
        _localport = port
        If Not udp_bgw.IsBusy Then
            udp_bgw.RunWorkerAsync()
            Return
        End If
        udp_bgw.CancelAsync()
        Threading.Thread.Sleep(220)
    End Sub

    Private Sub udp_bgw_Completed(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' A run that could not open the port is reported and not repeated, since it would fail
        ' again at once. Every other finished run starts a new one, so the listener keeps going
        ' after each ReStart.
        If e.Error IsNot Nothing Then
            MessageBox.Show("Notes cannot be received on UDP port " & _localport & ": " & e.Error.Message, "dNotes Client", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        udp_bgw.RunWorkerAsync()
    End Sub

    Private Sub udp_bgw_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
        Dim remoteEndPoint As New System.Net.IPEndPoint(Net.IPAddress.Any, _localport)
        Dim udpListener As New Net.Sockets.UdpClient(_localport)
        ' A receive timeout throws and is swallowed by the Catch, so CancellationPending is
        ' checked at least every 200 ms.
        udpListener.Client.ReceiveTimeout = 200

        While udp_bgw.CancellationPending = False
            Try
                Dim receivedResults As Byte() = udpListener.Receive(remoteEndPoint)
                If receivedResults.Length > 0 Then
                    ' Each packet gets its own NotesRx, since the report reaches the handlers later.
                    Dim rxNote As New NotesRx
                    Dim res As NotesRx.ParseResult = rxNote.ParsePacket(receivedResults, remoteEndPoint.Address)
                    If res = NotesRx.ParseResult.Success Then
                        ' The percentage is unused; the note travels in UserState.
                        udp_bgw.ReportProgress(0, rxNote)
                    End If
                End If

            Catch ex As Exception
            End Try


        End While


        udpListener.Close()

    End Sub

    Private Sub packet_received(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs)
        RaiseEvent NewNote_Rx(Me, New NotesEventArgs(e.UserState))
    End Sub

    Public Delegate Sub DelegateEventHandler(ByVal sender As Object, ByVal e As NotesEventArgs)
End Class

Public Class NotesEventArgs
    Inherits EventArgs
    'ShowState, Position, Count, Channel, Name, Text
    Public rxNote As NotesRx

    Public Sub New(ByVal value As NotesRx)
        rxNote = value
    End Sub
End Class

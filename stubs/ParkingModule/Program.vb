' Stand-in for the plate-recognition parking module that the 停车场管理 menu of src/MainForm.vb talks to on
' 127.0.0.1:10001. The program opens a connection, writes one ASCII command ("manage car", "manage device" or
' "data load") with no terminator and closes it. This program accepts each connection, reads until the other side
' closes, and prints the time and the command on one line of its standard output (a connection that sends nothing,
' such as the start script's check that it runs, prints nothing).
' Usage: ParkingModule [port]   (default 10001)
Imports System.Net
Imports System.Net.Sockets

Module Program
    Sub Main(args As String())
        Dim Port = If(args.Length > 0, CInt(args(0)), 10001)
        Dim Listener As New TcpListener(IPAddress.Loopback, Port)
        Listener.Start()
        Console.WriteLine("listening on 127.0.0.1:{0}", Port)
        Do
            Dim Client = Listener.AcceptTcpClient()
            Threading.Tasks.Task.Run(Sub() Receive(Client))
        Loop
    End Sub

    Private Sub Receive(Client As TcpClient)
        Using Data As New IO.MemoryStream
            Client.GetStream().CopyTo(Data)
            If Data.Length > 0 Then Console.WriteLine("{0:yyyy-MM-dd HH:mm:ss} {1}", Date.Now, Text.Encoding.ASCII.GetString(Data.ToArray()))
        End Using
        Client.Close()
    End Sub
End Module

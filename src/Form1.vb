Public Class Form1

    Dim orden As Byte


    Private Sub Button1_Click() Handles Button1.Click
        If ComboBox1.SelectedIndex = -1 Then Exit Sub
        Try
            With SerialPort1
                .PortName = ComboBox1.Items(ComboBox1.SelectedIndex)
                .BaudRate = 9600
                .Parity = IO.Ports.Parity.None
                .DataBits = 8
                .StopBits = IO.Ports.StopBits.One
                .ReadTimeout = 300
                .WriteTimeout = 300
            End With
            SerialPort1.Open()
            Label1.Text = "Conectado"
            Button1.Enabled = False
            ' Sending starts only once the port is open; ticks come every 25 ms, the time that the two
            ' longest frames, 22 bytes, take at 9600 baud.
            Timer1.Enabled = True

        Catch ex As Exception
            Label1.Text = "Error. No Conectado "
            SerialPort1.Close()
            Button1.Enabled = True
            Timer1.Enabled = False
        End Try
    End Sub

    Private Sub Form1_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load

        ' The design-time list is replaced by the ports present on this machine.
        ComboBox1.Items.Clear()
        Dim s As String
        For Each s In My.Computer.Ports.SerialPortNames
            ComboBox1.Items.Add(s)
        Next

    End Sub

    Private Sub Button7_Click(sender As System.Object, e As System.EventArgs) Handles Button7.Click
        SerialPort1.Close()
        Label1.Text = "Desconectado"
        Button1.Enabled = True
        Timer1.Enabled = False
    End Sub

    Private Sub Button8_Click(sender As System.Object, e As System.EventArgs) Handles Button8.Click

        ' 100 is the centre of the 0..200 range.
        TrackBar1.Value = 100 ' el cero es para giro cadera
        TrackBar2.Value = 100 ' el cero es para giro hombro frontal
    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked Then
            TrackBar2.Enabled = True
            TrackBar2.Value = TrackBar1.Value
            TrackBar2.Enabled = False
        Else
            TrackBar2.Enabled = True
        End If

    End Sub

    Private Sub Timer1_Tick(sender As System.Object, e As System.EventArgs) Handles Timer1.Tick

        Dim bytes(64) As Byte
        Dim positionText As String

        ' Str adds a leading space for non-negative values, so 0..200 gives 2 to 4 characters; 100
        ' becomes " 100", and the space is sent too.
        positionText = Str(TrackBar1.Value)
        ' Shown as an offset from the centre 100, from -100 to 100.
        lbl_tb1.Text = TrackBar1.Value - 100
        lbl_tb2.Text = TrackBar2.Value - 100


        Try
            'mensaje para cadera y hombro lateral
            bytes(0) = Len(positionText) + 5
            bytes(1) = 0
            bytes(2) = &H80
            bytes(3) = 9  'Comando de puerto serie
            bytes(4) = 1  'Orden cerrar servo para CADERA y lateral
            ' Payload length counts the characters plus the closing zero; for " 100" it is 5 and
            ' bytes(0) is 9.
            bytes(5) = Len(positionText) + 1
            'ponemos la posicion
            For i As Integer = 1 To Len(positionText)
                bytes(i + 5) = Asc(Mid(positionText, i, 1))
            Next
            ' Six header bytes, the characters and this zero, so 11 bytes are written for " 100".
            bytes(Len(positionText) + 6) = 0
            'escribimos el comando en el puerto serie
            SerialPort1.Write(bytes, 0, Len(positionText) + 7)
        Catch ex As Exception

            ' Sending stops, or every tick would open one more box; Desconectar and Conectar start it again.
            Timer1.Enabled = False
            MsgBox(ex.ToString)

        End Try
        ' mensaje para cadera         

        If CheckBox1.Checked Then
            TrackBar2.Enabled = True
            ' Copied before the second message is built so both servos get the same position in
            ' one tick.
            TrackBar2.Value = TrackBar1.Value
            TrackBar2.Enabled = False
        End If

        Dim bytes2(64) As Byte
        positionText = Str(TrackBar2.Value)
        Try
            'mensaje para hombro frontal
            bytes2(0) = Len(positionText) + 5
            bytes2(1) = 0
            bytes2(2) = &H80
            bytes2(3) = 9  'Comando de puerto serie
            bytes2(4) = 0  'Orden cerrar servo para hombro frontal
            bytes2(5) = Len(positionText) + 1
            'ponemos la posicion
            For i As Integer = 1 To Len(positionText)
                bytes2(i + 5) = Asc(Mid(positionText, i, 1))
            Next
            bytes2(Len(positionText) + 6) = 0
            'escribimos el comando en el puerto serie
            SerialPort1.Write(bytes2, 0, Len(positionText) + 7)

        Catch ex As Exception

            Timer1.Enabled = False
            MsgBox(ex.ToString)

        End Try
        ' mensaje para hombro frontal
    End Sub
End Class

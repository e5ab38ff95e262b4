' Drives a USB-to-I2C adapter through I2cNative from form controls: band radio buttons, an
' attenuation list, a filter list and two 12-bit voltage scroll bars. Each control change runs the
' sequence setSlavesAddress, startI2C, send1Byte or send2Bytes, then stopI2C. Each step opens the
' device with open(), writes one command frame through write/W, and on success closes it again
' with cerrar, so no handle stays open between steps. The shared handles and the prueba flag carry
' the connection state; USBDisconnected sets prueba and zeroes hOut. The four slave addresses are
' read from slavesaddress.txt on load and written back on close.
Option Explicit On
Imports System.IO
Imports System.Threading

Public Class Form1
    Shared r As Integer
    ''' <summary>
    ''' Handle state shared by all steps. open() treats hOut &gt; 0 as already connected. It sets
    ''' hIn and hOut to 1 rather than to the openIO result, and cerrar zeroes all three.
    ''' </summary>
    Shared hUSB As Integer
    Shared hIn As Integer
    Shared hOut As Integer
    Dim wrSilent As Boolean
    Dim timeOut As Integer = 1000
    ''' <summary>
    ''' Set by every disconnect and cleared only by a successful open(). While it is True, W and
    ''' readThread report the full length without any I/O, so each command checks it right after
    ''' open().
    ''' </summary>
    Shared prueba As Boolean
    Dim pEP As String = Chr(0) + Chr(0)
    Dim t As System.Threading.Thread
    Dim rbBands(11) As RadioButton
    ''' <summary>
    ''' Output word for the slave8575 device. The high byte holds one bit per band 0–7. The low
    ''' byte's bits 0–3 hold bands 8–11 and its bits 4–7 hold the attenuation step.
    ''' </summary>
    Dim val8575 As Integer
    Dim val8574 As Integer
    ''' <summary>
    ''' Defaults only. openTxt replaces them from the file, and the upDwn spinner handlers keep them
    ''' in sync after that.
    ''' </summary>
    Dim slave8575 As Integer = 66
    Dim slave8574 As Integer = 68
    Dim slave5321LO As Integer = 28
    Dim slave5331bias As Integer = 26
    Dim nomTxt As String = "slavesaddress.txt"

    ''' <summary>
    ''' Reads one line of four space-separated integers in the order slave8575, slave8574,
    ''' slave5321LO, slave5331bias. OpenOrCreate makes the file exist so guardaTxt can later open it
    ''' with FileMode.Open. A missing or unparsable value is swallowed by the empty Catch: fields
    ''' parsed before the failure keep their new values and the rest keep their defaults.
    ''' </summary>
    Sub openTxt()
        Dim txtSplt() As String
        Dim fs As FileStream
        fs = New FileStream(nomTxt, FileMode.OpenOrCreate)

        Dim sr As StreamReader
        sr = New StreamReader(fs)
        Try
            txtSplt = Split(sr.ReadLine, " ")
            slave8575 = txtSplt(0)
            slave8574 = txtSplt(1)
            slave5321LO = txtSplt(2)
            slave5331bias = txtSplt(3)
        Catch ex As Exception
        Finally
            sr.Close()
            fs.Close()
            ' These assignments are outside the Catch, so each value must lie within its spinner's
            ' range. Setting a spinner fires its ValueChanged handler, which copies the same value
            ' back into the field.
            upDwnBands.Value = slave8575
            upDwnFilter.Value = slave8574
            UpDwnLO.Value = slave5321LO
            UpDwnMixerBias.Value = slave5331bias
        End Try
    End Sub

    ''' <summary>
    ''' Writes the four addresses back in the order openTxt reads them. Any exception, such as a
    ''' missing file, is swallowed so closing the form is never blocked.
    ''' </summary>
    Sub guardaTxt()
        Try
            Dim fs As New FileStream(nomTxt, FileMode.Open, FileAccess.Write)
            Dim sw As New StreamWriter(fs)
            Dim txCab() As String = {slave8575.ToString, slave8574.ToString, slave5321LO.ToString, slave5331bias.ToString}
            sw.WriteLine(Join(txCab, " "))
            sw.Close()
            fs.Close()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Makes up to four attempts and returns True at once if hOut already marks an open device. On
    ''' success it clears prueba and the status text, sets both handles and pumps 50 rounds of
    ''' events before returning. After four failed openIO calls it returns False.
    ''' </summary>
    Function open() As Boolean
        For n As Integer = 1 To 4
            If hOut > 0 Then Return True
            hUSB = I2cNative.openIO()
            If hUSB > 0 Then

                prueba = False
                StatusLabel1.Text = ""
                hIn = 1 : hOut = 1

                'esperar un poco
                For m As Integer = 1 To 50
                    Thread.Sleep(0)
                    Application.DoEvents()
                Next
                nAvisos = 0

                Return True
            End If
            nAvisos = nAvisos + 1
            ' nAvisos is never negative at this point, so every failed attempt calls
            ' USBDisconnected(False) and shows "USB disconnected.".
            If nAvisos >= 0 Then USBDisconnected(False)
        Next
        Return False
    End Function

    ''' <summary>
    ''' Closes through cerrar, then puts the form into the prueba state. That state is what every
    ''' command's prueba check after open() detects.
    ''' </summary>
    Sub USBDisconnected(ByVal bTimeout As Boolean)
        cerrar()
        prueba = True
        hOut = 0
        StatusLabel1.ForeColor = Color.Red
        If bTimeout Then StatusLabel1.Text = "USB timeout." Else StatusLabel1.Text = "USB disconnected."
    End Sub

    ''' <summary>
    ''' wrSilent is read only by writeThread's short-count check; W ignores it.
    ''' </summary>
    Private Function writeSilent(ByVal b() As Byte) As Integer
        wrSilent = True
        Dim n As Integer = write(b)
        wrSilent = False
        Return n
    End Function

    Private Function write(ByVal b() As Byte) As Integer
        Return W(b)
    End Function
#Region "Write"
    ''' <summary>
    ''' Retry loop that opens first. On a short write, unless wrSilent is set, it closes, reopens
    ''' with openIO and tries again; after five attempts it closes the form. It returns 0 for
    ''' success and 1 for failure, unlike W, which returns a byte count.
    ''' </summary>
    Private Function writeThread(ByVal b() As Byte) As Integer
        Dim nEsc, n, k As Integer
        Dim intentos As Integer = 0
        open()
        While True
            If timeOut = 0 Then timeOut = 10000
            If Not prueba AndAlso hOut < 1 Then
                USBDisconnected(True)
                Return 1
            End If
            If Not prueba Then
                If b.Length <= 256 Then
                    n = 0
                    For pos As Integer = 0 To b.Length - 1
                        r = I2cNative.write(hOut, b(pos), 1, k, msec)
                        If r = 0 Then
                            'error
                            USBDisconnected(True)
                            Return 1
                        Else
                            n = n + k
                        End If
                    Next
                Else
                    For pos As Integer = 0 To b.Length - 1 Step 256
                        If pos + 256 <= b.Length Then
                            r = I2cNative.write(hOut, b(pos), 256, nEsc, msec)
                        Else
                            r = I2cNative.write(hOut, b(pos), b.Length - pos, nEsc, msec)
                        End If
                        If r = 0 Then
                            'error
                            USBDisconnected(True)
                            Return 1
                        Else
                            n = n + nEsc
                        End If
                    Next
                End If

                If Not wrSilent And n <> b.Length Then
                    intentos = intentos + 1
                    I2cNative.close()
                    USBDisconnected(True)
                    If intentos >= 5 Then
                        timeOut = 10000
                        Close()
                        Return 1
                    Else
                        I2cNative.openIO()
                        Continue While
                    End If
                End If
            End If
            timeOut = 10000
            Application.DoEvents()
            Return 0
        End While
    End Function

    Shared us As New Globalization.CultureInfo("en-US")
    Shared vpid As String = "vid_6017&pid_2623"
    Shared out_pipe As String = "PIPE00"
    Shared in_pipe() As Char = "PIPE01"
    Shared msec As Integer = 350
    ''' <summary>
    ''' Returns the number of bytes written, or 0 on any failure, and callers compare that count
    ''' with the frame length. A native call that returns 0 or a total that differs from b.Length
    ''' disconnects. In the prueba state it returns b.Length without writing.
    ''' </summary>
    Private Function W(ByVal b() As Byte) As Integer
        Dim n As Integer
        If Not prueba Then
            Dim nEsc, m, rc As Integer
            ' Frames of up to 256 bytes go out one byte per native call. Longer buffers go in
            ' 256-byte chunks plus the remainder; for example, 600 bytes are sent as 256, 256 and
            ' 88.
            If b.Length <= 256 Then
                n = 0
                For pos As Integer = 0 To b.Length - 1
                    rc = I2cNative.write(hOut, b(pos), 1, m, msec)
                    If rc = 0 Then
                        'error
                        USBDisconnected(True)
                        Return 0
                    Else
                        n = n + m
                    End If
                Next
            Else
                For pos As Integer = 0 To b.Length - 1 Step 256
                    If pos + 256 <= b.Length Then
                        rc = I2cNative.write(hOut, b(pos), 256, nEsc, msec)
                    Else
                        rc = I2cNative.write(hOut, b(pos), b.Length - pos, nEsc, msec)
                    End If
                    If rc = 0 Then
                        'error
                        USBDisconnected(True)
                        Return 0
                    Else
                        n = n + nEsc
                    End If
                Next
            End If

            If n <> b.Length Then
                'error
                cerrar()
                USBDisconnected(True)
                Return 0
            End If
        Else
            n = b.Length
        End If
        Application.DoEvents()
        Return n
    End Function
#End Region

#Region "read"
    ''' <summary>
    ''' Wraps the buffer in a C_Read so readThread can return the count through cRd.Length. The data
    ''' lands in b itself, since cRd.Data refers to the same array.
    ''' </summary>
    Private Function read(ByRef b() As Byte) As Integer
        Dim cRd As New C_Read
        cRd.Data = b
        readThread(cRd)
        Return cRd.Length
    End Function
    Sub readThread(ByRef cRd As C_Read)
        Dim ln As Integer
        Dim b() As Byte = cRd.Data
        If Not prueba Then
            Dim r As Integer : ln = 0
            ' Reads into the buffer starting at b(0) for up to b.Length bytes, and the count
            ' arrives in ln. A zero result disconnects, but the count read so far is still
            ' returned.
            r = I2cNative.read_dev_async(hIn, b(0), b.Length, ln, msec)
            Application.DoEvents()
            If r = 0 Then
                cerrar()
                USBDisconnected(True)
            End If
        Else
            cRd.Length = b.Length
            Return
        End If
        cRd.Length = ln
    End Sub
#End Region

    ''' <summary>
    ''' For an Integer, comparing with Nothing compares with 0, so the native close runs only while
    ''' hUSB is nonzero. Any close exception is ignored so the handles are still zeroed.
    ''' </summary>
    Private Sub cerrar()
        If Not hUSB = Nothing Then
            Try
                I2cNative.close()
            Catch ex As Exception
            End Try
            hIn = 0 : hOut = 0 : hUSB = 0
        End If
    End Sub

    ''' <summary>
    ''' Counts failed openIO attempts; a successful open() resets it to 0.
    ''' </summary>
    Shared nAvisos As Integer = 0

    Sub msgClear()
        StatusLabel1.Text = ""
    End Sub

    Sub msgOk(ByVal txt As String)
        StatusLabel1.ForeColor = Color.Black
        StatusLabel1.Text = txt
    End Sub

    Sub msgRed(ByVal txt As String)
        StatusLabel1.ForeColor = Color.Red
        StatusLabel1.Text = txt
    End Sub

    Private Sub Form1_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        guardaTxt()
    End Sub

    ''' <summary>
    ''' Order matters here. Setting cbAtten's index runs its handler while val8575 is still 0, and
    ''' checking rbBands(0) then sends the band word. The filter index and both scroll-bar values
    ''' also reach the device during load.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        openTxt()
        Dim n As Integer
        ' Produces 16 entries from "0 dB" to "30 dB" in 2 dB steps. That is the 0–15 range
        ' cbAtten_SelectedIndexChanged packs into four bits.
        For n = 0 To 30 Step 2
            cbAtten.Items.Add(n.ToString + " dB")
        Next
        cbAtten.Text = ""
        cbAtten.SelectedIndex = 0

        Dim strBands() As String = New String() {"160m", "80m", "40m", "30m", "20m", "17m", "15m", "12m", "10m", "6m", "Spare1", "Spare2"}
        For n = 0 To rbBands.Length - 1
            rbBands(n) = New RadioButton : rbBands(n).Location = RadioButton1.Location
            ' Stacks the generated buttons 20 pixels apart, starting at RadioButton1's position.
            If Not n = 0 Then rbBands(n).Top = rbBands(n - 1).Location.Y + 20
            ' RadioButton_CheckedChanged recovers the band index from the characters after "rb",
            ' so this name format must stay in step with the handler.
            rbBands(n).Name = "rb" + n.ToString
            rbBands(n).Text = strBands(n)
            GroupBox1.Controls.Add(rbBands(n))
            AddHandler rbBands(n).CheckedChanged, AddressOf RadioButton_CheckedChanged
        Next

        rbBands(0).Checked = True
        cbFilter.Text = ""
        cbFilter.SelectedIndex = 0
        ' 2.5 V maps to 2048, the midpoint of the 0–4096 scale.
        HScrollBar1.Value = votaje2decimal(2.5)
        HScrollBar2.Value = votaje2decimal(2.5)
    End Sub

    Private Sub btnSetSlaveAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetSlaveAddress.Click
        setSlavesAddress(upDwnSlaveAddress.Value)
    End Sub

    ''' <summary>
    ''' Sends the frame {8, address}. A value outside 0–255 cannot reach it, because the parameter
    ''' is a Byte. The device is closed on success, so the following startI2C reopens it.
    ''' </summary>
    Function setSlavesAddress(ByVal value As Byte) As Boolean
        Try
            msgClear()
            If open() Then
                'Slave address
                If prueba Then
                    msgRed("Could not open device.")
                    Exit Function
                End If
                Dim dat() As Byte = {8, value}
                If write(dat) = dat.Length Then
                    cerrar()
                    msgOk("Ok")
                    Return True
                End If
                msgRed("Couldn't set slave's address.")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' Sends 9 followed by the spinner value, with no count byte, unlike send1Byte's {9, 1, value}.
    ''' </summary>
    Private Sub btnData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            msgClear()
            If open() Then
                If prueba Then
                    msgRed("Could not open device.")
                    Exit Sub
                End If
                Dim dat() As Byte = {9, upDwnSlaveAddress.Value}
                If write(dat) = dat.Length Then
                    cerrar()
                    msgOk("Ok")
                Else
                    msgRed("Couldn't set data value.")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub

    Private Sub btnStartI2C_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStartI2C.Click
        startI2C()
    End Sub

    ''' <summary>
    ''' Sends the one-byte frame {2}; stopI2C sends {4} the same way.
    ''' </summary>
    Function startI2C() As Boolean
        'Start
        Try
            msgClear()
            If open() Then
                If prueba Then
                    msgRed("Could not open device.")
                    Exit Function
                End If
                Dim dat() As Byte = {2}

                If write(dat) = dat.Length Then
                    cerrar()
                    msgOk("Ok")
                    Return True
                End If
                msgRed("Could not start I2C.")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return False
    End Function

    Private Sub btnSendData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendData.Click
        Try
            ' CByte throws for values above 255, and the Catch reports the error in a message box.
            send1Byte(CByte(upDwnData.Value))
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try
    End Sub


    ''' <summary>
    ''' Sends 9, the count 2, and then the two bytes. The default order is low byte first, and
    ''' bReverse = False sends high byte first. Example: value 528 gives d2 = 2 and d1 = 16, so the
    ''' frame is 9, 2, 16, 2 by default or 9, 2, 2, 16 reversed. A value above 65535 makes d2 exceed
    ''' a byte and throw, which the Catch reports.
    ''' </summary>
    Function send2Bytes(ByVal value As Integer, Optional bReverse As Boolean = True) As Boolean
        Try
            msgClear()
            If open() Then
                If prueba Then
                    msgRed("Could not open device.")
                    Exit Function
                End If
                Dim d2, d1 As Integer
                d2 = Math.Floor(value / 256)
                d1 = value Mod 256
                Dim dat() As Byte = {9, 2, d1, d2}
                If Not bReverse Then
                    dat = {9, 2, d2, d1}
                End If

                If write(dat) = dat.Length Then
                    cerrar()
                    msgOk("Ok")
                    Return True
                End If
                msgRed("Could not send data to I2C.")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return False
    End Function

    ''' <summary>
    ''' A value outside 0–255 throws while the Byte array is built and is reported by the Catch.
    ''' </summary>
    Function send1Byte(ByVal value As Integer) As Boolean
        ' Send data
        Try
            msgClear()
            If open() Then
                If prueba Then
                    msgRed("Could not open device.")
                    Exit Function
                End If
                Dim dat() As Byte = {9, 1, value}

                If write(dat) = dat.Length Then

                    cerrar()
                    msgOk("Ok")
                    Return True
                Else
                    msgRed("Could not send data to I2C.")
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return False
    End Function

    Private Sub btnStop_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnStop.Click
        stopI2C()
    End Sub

    Function stopI2C() As Boolean
        'End I2C
        Try
            msgClear()
            If open() Then
                If prueba Then
                    msgRed("Could not open device.")
                    Exit Function
                End If
                Dim dat() As Byte = {4}
                If write(dat) = dat.Length Then
                    cerrar()
                    msgOk("Ok")
                    Return True
                End If
                msgRed("Could not send STOP to I2C.")
            End If
        Catch ex As Exception
            MsgBox(ex.ToString)
        End Try

        Return False
    End Function


    Private Sub RadioButton_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' Reentrancy guard. open() and W call Application.DoEvents, so this handler can fire again
        ' before the current I2C sequence has finished. The button checked meanwhile is kept and
        ' sent when the current sequence ends.
        Static busy As Boolean
        Static pending As RadioButton
        If busy Then
            ' Only a checked sender is recorded. The event from the button being unchecked
            ' therefore cannot overwrite the pending choice.
            If sender.Checked Then pending = sender
            Return
        End If
        busy = True
        Try
            Dim rb As RadioButton = sender
            ' Each band change raises this event twice, once for the button losing its check, and
            ' that call only clears the guard.
            If Not rb.Checked Then Exit Sub

            If Not setSlavesAddress(slave8575) Then GoTo fin

            If Not startI2C() Then GoTo fin

            Dim nRb As Integer = Integer.Parse(Mid(rb.Name, 3))

            Dim valH As Integer = 0
            Dim valL As Integer = 0
            ' Exactly one band bit is set. Example: band 3 gives valH = 8, and band 10 gives valL
            ' = 4 before the attenuation bits are added.
            If nRb < 8 Then
                valH = 2 ^ nRb
            Else
                valL = 2 ^ (nRb - 8)
            End If
            ' Keeps the attenuation bits (4–7) of the low byte and drops the old band 8–11 bits.
            ' Example: with low byte 0x50 and band 3, val8575 becomes 0x0850 and goes out as 9, 2,
            ' 8, 0x50.
            valL = valL + (&HF0 And val8575)
            val8575 = valH * 256 + valL
            If Not send2Bytes(val8575, False) Then GoTo fin
            stopI2C()
fin:
        Catch ex As Exception
        Finally
            busy = False
            ' Replays the last button checked while busy. This runs after busy is cleared, so the
            ' replay is not itself deferred.
            If pending IsNot Nothing Then sender = pending : pending = Nothing : RadioButton_CheckedChanged(sender, e)
        End Try
    End Sub

    Private Sub cbAtten_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAtten.SelectedIndexChanged
        ' A change that comes while the last one is still being sent is sent when that one ends.
        Static busy, again As Boolean
        If busy Then again = True : Return
        busy = True
        Try
            If cbAtten.SelectedItem Is Nothing Then Exit Sub

            If Not setSlavesAddress(slave8575) Then GoTo fin

            If Not startI2C() Then GoTo fin


            Dim High As Integer = Math.Floor(val8575 / 256)
            ' Mod binds tighter than And, so this keeps bits 0–3 of the low byte, which are the
            ' band 8–11 bits.
            Dim valL As Integer = val8575 Mod 256 And &HF
            Dim txtVal As String = Split(CStr(cbAtten.SelectedItem), " ")(0)
            ' The dB value halved gives the 4-bit step. Example: "6 dB" gives 3, so with val8575 =
            ' 0x0400 the new word is 0x0430, sent as 9, 2, 4, 0x30.
            Dim v2 As Integer = Int32.Parse(txtVal) / 2

            val8575 = High * 256 + (v2 * 16 + valL)

            If Not send2Bytes(val8575, False) Then GoTo fin

            stopI2C()
fin:
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            busy = False
            If again Then again = False : cbAtten_SelectedIndexChanged(sender, e)
        End Try
    End Sub

    Private Sub cbFilter_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbFilter.SelectedIndexChanged
        ' A change that comes while the last one is still being sent is sent when that one ends.
        Static busy, again As Boolean
        If busy Then again = True : Return
        busy = True
        Try

            If cbFilter.SelectedItem Is Nothing Then Exit Sub

            If Not setSlavesAddress(slave8574) Then GoTo fin

            If Not startI2C() Then GoTo fin

            ' The list index itself is the data byte, so the item order in cbFilter defines what
            ' is written to slave8574.
            If Not send1Byte(cbFilter.SelectedIndex) Then GoTo fin

            stopI2C()
fin:
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            busy = False
            If again Then again = False : cbFilter_SelectedIndexChanged(sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Scales 0–5 V onto 0–4096 counts, and decimal2Voltage is the inverse. Example: 1.0 V gives
    ''' 819.2, stored as 819, which reads back as about 0.9998 V.
    ''' </summary>
    Function votaje2decimal(ByVal val As Double) As Integer
        Return val * 4096 / 5
    End Function

    Function decimal2Voltage(ByVal val As Integer) As Double
        Return 5 * val / 4096
    End Function

    Delegate Sub lblLOTxtDel(ByVal txt As String)
    Sub lblLOTxt(ByVal txt As String)
        If lblLO.InvokeRequired Then
            Dim d As New lblLOTxtDel(AddressOf lblLOTxt)
            d.Invoke(txt)
        Else
            lblLO.Text = txt
        End If
    End Sub

    Private Sub HScrollBar1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar1.ValueChanged
        ' A change that comes while the last one is still being sent is sent when that one ends.
        Static busy, again As Boolean
        If busy Then again = True : Return
        busy = True
        Try
            ' Formatting with en-US keeps the decimal point as "." whatever the system culture.
            lblLOTxt(String.Format(us, " {0:0.#### V}", decimal2Voltage(HScrollBar1.Value)))

            If Not setSlavesAddress(slave5321LO) Then GoTo fin

            If Not startI2C() Then GoTo fin


            Dim val As Integer = HScrollBar1.Value
            Dim High As Integer = Math.Floor(val / 256)
            Dim Low As Integer = val Mod 256
            ' The byte swap here cancels the swap that send2Bytes(..., True) makes, so the 12-bit
            ' value goes out high byte first. Example: 2.5 V gives 2048, so High = 8 and Low = 0;
            ' val becomes 8, and the bytes sent are 9, 2, 8, 0.
            val = Low * 256 + High

            If Not send2Bytes(val, True) Then GoTo fin

            stopI2C()
fin:
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            busy = False
            If again Then again = False : HScrollBar1_ValueChanged(sender, e)
        End Try
    End Sub

    Delegate Sub lblMixBiasTxtDel(ByVal txt As String)
    Private Sub lblMixBiasTxt(ByVal txt As String)
        If lblMixerBias.InvokeRequired Then
            Dim d As New lblMixBiasTxtDel(AddressOf lblMixBiasTxt)
            d.Invoke(txt)
        Else
            lblMixerBias.Text = txt
        End If
    End Sub


    Private Sub HScrollBar2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HScrollBar2.ValueChanged
        ' A change that comes while the last one is still being sent is sent when that one ends.
        Static busy, again As Boolean
        If busy Then again = True : Return
        busy = True
        Try
            lblMixBiasTxt(String.Format(us, " {0:0.#### V}", decimal2Voltage(HScrollBar2.Value)))

            If Not setSlavesAddress(slave5331bias) Then GoTo fin

            If Not startI2C() Then GoTo fin


            Dim val As Integer = HScrollBar2.Value
            Dim High As Integer = Math.Floor(val / 256)
            Dim Low As Integer = val Mod 256
            ' Same swap as in HScrollBar1_ValueChanged. Example: 819 = 0x333 gives High = 3 and
            ' Low = 0x33, so val = 0x3303 and send2Bytes sends 9, 2, 3, 0x33.
            val = Low * 256 + High

            If Not send2Bytes(val, True) Then GoTo fin

            stopI2C()
fin:
        Catch ex As Exception
            MsgBox(ex.ToString)
        Finally
            busy = False
            If again Then again = False : HScrollBar2_ValueChanged(sender, e)
        End Try
    End Sub

    ''' <summary>
    ''' Prepends one character per bit, so bit 15 ends up leftmost. The space is appended once bits
    ''' 0–7 are in place; for example, 5 gives "0000000000000101 ".
    ''' </summary>
    Function value2strBits(ByVal value As Integer) As String
        Dim txt As String
        txt = ""
        For n As Integer = 0 To 15
            If (value And (2 ^ n)) Then
                txt = "1" + txt
            Else
                txt = "0" + txt
            End If
            If n = 7 Then txt = txt + " "
        Next
        Return txt
    End Function

    Private Sub HScrollBar2_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar2.Scroll

    End Sub

    Private Sub HScrollBar1_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles HScrollBar1.Scroll

    End Sub

    Private Sub upDwnBands_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upDwnBands.ValueChanged
        ' Each spinner writes straight into its slave field. The next send uses the new address,
        ' and guardaTxt saves it when the form closes.
        slave8575 = sender.value
    End Sub

    Private Sub upDwnfilter_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles upDwnFilter.ValueChanged
        slave8574 = sender.value
    End Sub

    Private Sub upDwnLO_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDwnLO.ValueChanged
        slave5321LO = sender.value
    End Sub

    Private Sub upDwnMixerBias_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UpDwnMixerBias.ValueChanged
        slave5331bias = sender.value
    End Sub
End Class

Imports DeviceStub

''' <summary>Issue: firmware update (Software Update tab) against the device stand-in.</summary>
Public Class FirmwareTests
    ''' <summary>
    ''' A .cod file for the stand-in's loader: packets of 16 data bytes (length, three address bytes,
    ''' data, CRC), a packet of length 0, then device type, loader, firmware and hardware versions.
    ''' </summary>
    Private Shared Function Fayl(ByVal s As Stend, ByVal dannye() As Byte, Optional ByVal tip As Byte = 52, Optional ByVal zagruzchik As Byte = 20, Optional ByVal apparat As Byte = 20) As String
        ' The whole file is built in memory first. Each packet is its header, its data bytes and a
        ' CRC that Pribor.CRC computes over the header and data together, and the four trailer
        ' bytes follow the last packet.
        Dim f As New List(Of Byte)
        ' The upper bound is inclusive. When the length is a multiple of 16, as both sizes used
        ' here are, the last step has n = 0 and yields the empty end packet; 64 bytes give a = 0,
        ' 16, 32, 48 and 64.
        For a As Integer = 0 To dannye.Length Step 16
            Dim n As Integer = Math.Min(16, dannye.Length - a)
            ' The header is length, address low byte, address high byte, then zero; for a = 512
            ' with a full packet that is 16, 0, 2, 0.
            Dim paket As New List(Of Byte) From {CByte(n), CByte(a And &HFF), CByte(a >> 8), 0}
            paket.AddRange(dannye.Skip(a).Take(n))
            paket.Add(Pribor.CRC(paket, paket.Count))
            f.AddRange(paket)
        Next
        ' The trailer order is device type, loader, the fixed byte 16, then hardware; the mismatch
        ' test varies the three parameters.
        f.AddRange({tip, zagruzchik, CByte(16), apparat})
        Dim put As String = Path.Combine(s.Papka, "firmware.cod")
        File.WriteAllBytes(put, f.ToArray())
        Return put
    End Function

    ''' <summary>
    ''' The values 3, 6 … 192 stay below 256, so CByte does not overflow; 64 bytes make four full
    ''' packets plus the empty one.
    ''' </summary>
    Private Shared ReadOnly Dannye() As Byte = Enumerable.Range(1, 64).Select(Function(i) CByte(i * 3)).ToArray()

    <Fact>
    Public Sub SendsThePacketsWithProgress_ResendsOnE_AndKeepsTheConfiguration()
        Dim p As New Pribor With {.OshibkaPaketa = 2}
        ' This byte is marked so it can be checked after the update, showing that a plain update
        ' leaves the configuration alone.
        p.Pamyat(2104) = 9
        Using s As New Stend(p)
            s.Prochital()
            Dim put As String = Fayl(s, Dannye)
            s.Nazhat(s.Forma.btnUpdate)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.ProgressBar1.Value > 0)
            ' The maximum equals the file size in bytes: four packets of 4 + 16 + 1 = 21 bytes,
            ' plus the 5-byte empty packet and 4 trailer bytes, give 93.
            Assert.Equal(CInt(New FileInfo(put).Length), s.Ui(Function() s.Forma.ProgressBar1.Maximum))
            s.Zhdat(Function() s.Forma.rtbTemp.Text.Contains("Updating has passed successfully."), 60)
            ' Every data byte must arrive even with OshibkaPaketa set, so the image has to match
            ' byte for byte.
            Assert.Equal(Dannye, Enumerable.Range(0, 64).Select(Function(a) p.Proshivka(a)).ToArray())
            Dim log As String = s.Ui(Function() s.Forma.rtbTemp.Text)
            Assert.Contains("Loader: 3.0", log)
            Assert.Contains("Firmware Version: 2.6", log)
            Assert.Equal(9, p.Pamyat(2104))
            ' The update ends with the program reading the device again: the button comes back and
            ' the serial number label is filled.
            s.Zhdat(Function() s.Forma.btnUpdate.Enabled AndAlso s.Forma.lbSerNomer.Text.StartsWith("Serial Numder: 52"))
        End Using
    End Sub

    <Fact>
    Public Sub EraseConfiguration_SendsTheEraseCommand_AndTheDeviceHoldsItsFactoryImage()
        Dim p As New Pribor With {.ZagruzchikA6 = True}
        p.Pamyat(2104) = 9
        Using s As New Stend(p)
            s.Prochital()
            ' With this box checked, the same update must end with memory equal to the factory
            ' image, so the marked byte is gone.
            s.Ui(Sub() s.Forma.cbResetKonfig.Checked = True)
            Dim put As String = Fayl(s, Dannye)
            s.Nazhat(s.Forma.btnUpdate)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.rtbTemp.Text.Contains("Updating has passed successfully."), 60)
            Assert.Contains("Loader: 3.1", s.Ui(Function() s.Forma.rtbTemp.Text))
            Assert.Equal(Pribor.ZavodskoyObraz(), p.Pamyat)
        End Using
    End Sub

    <Fact>
    Public Sub AFileThatDoesNotFit_GetsItsMessage_AndNothingIsSent()
        ' Each case changes one of type, loader or hardware from the defaults 52, 20, 20 and names
        ' the message it must produce.
        Dim sluchai = {(New Byte() {52, 20, 21}, "Error! Hardware Version does not Match! Unplug the Appliance!"),
                       (New Byte() {53, 20, 20}, "Error! Device Type does not Match! Unplug the Appliance!"),
                       (New Byte() {52, 21, 20}, "Error! Boot Version does not Match! Unplug the Appliance!")}
        For Each sluchay In sluchai
            Dim p As New Pribor()
            Using s As New Stend(p)
                s.Prochital()
                Dim put As String = Fayl(s, Dannye, sluchay.Item1(0), sluchay.Item1(1), sluchay.Item1(2))
                s.Nazhat(s.Forma.btnUpdate)
                s.Fayl(put)
                Assert.Equal(sluchay.Item2, s.Soobshenie())
                ' A refused file touches nothing: no firmware bytes arrive, memory stays at the
                ' factory image, and the button is usable again.
                Assert.Empty(p.Proshivka)
                Assert.Equal(Pribor.ZavodskoyObraz(), p.Pamyat)
                Assert.True(s.Ui(Function() s.Forma.btnUpdate.Enabled))
            End Using
        Next
    End Sub

    <Fact>
    Public Sub AShortFileOrACancelledDialog_DoesNothing()
        Using s As New Stend(New Pribor())
            s.Prochital()
            Dim put As String = Path.Combine(s.Papka, "short.cod")
            ' Three bytes are fewer than the four trailer bytes alone.
            File.WriteAllBytes(put, {1, 2, 3})
            s.Nazhat(s.Forma.btnUpdate)
            s.Fayl(put)
            s.Nazhat(s.Forma.btnUpdate)
            s.Fayl(Nothing)
            ' Nothing should happen, so there is no state to wait for; a fixed pause gives any
            ' wrong reaction time to show.
            Threading.Thread.Sleep(1000)
            s.Ui(Sub()
                     Assert.True(s.Forma.btnUpdate.Enabled)
                     Assert.Equal("", s.Forma.rtbTemp.Text)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub NoAnswerFor300Ticks_GetsTheNotFinishedMessage()
        Dim p As New Pribor()
        Using s As New Stend(p)
            s.Prochital()
            ' 960 bytes make 60 full packets, which is long enough to cut the line while the
            ' transfer is under way.
            Dim put As String = Fayl(s, Enumerable.Range(0, 960).Select(Function(i) CByte(i And &HFF)).ToArray())
            s.Nazhat(s.Forma.btnUpdate)
            s.Fayl(put)
            ' This uses Ozhidat rather than Zhdat, since it polls the device object and not the
            ' form.
            Stend.Ozhidat(Function() p.Proshivka.Count > 0)
            p.Obryv = True
            Assert.Equal("Error! Loading of the Data is not finished! Repeat updating Operation!", s.Soobshenie(sekund:=60))
            Assert.True(s.Ui(Function() s.Forma.btnUpdate.Enabled))
        End Using
    End Sub
End Class

Imports DeviceStub

''' <summary>Issue: find the device, read its configuration and counters (device stand-in).</summary>
Public Class DeviceTests
    <Fact>
    Public Sub FindsAndIdentifiesTheDevice()
        ' SerNom 1234 with the default Tip 52 gives the expected label 52001234: the type followed
        ' by the serial padded to six digits.
        Using s As New Stend(New Pribor With {.SerNom = 1234})
            s.Zhdat(Function() s.Forma.lbSerNomer.Text = "Serial Numder: 52001234")
            s.Ui(Sub()
                     Assert.Equal("Sensor Type: TELVETIA Display CAN", s.Forma.lbTipPrib.Text)
                     Assert.Equal("Configuration version: 1.5", s.Forma.lbVer1.Text)
                     Assert.Equal("Firmware version: 2.5", s.Forma.lbVer2.Text)
                     Assert.Equal("Protocol version: 2.0", s.Forma.lbVer3.Text)
                     Assert.Equal("Hardware version: 3.0", s.Forma.lbVer4.Text)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub UnsupportedType_IsRefusedAndTheWindowCloses()
        ' Tip 50 is neither 52 nor 53, so the &H80 answer carries the raw code 50 in its type
        ' byte.
        Using s As New Stend(New Pribor With {.Tip = 50})
            Assert.Equal("The device is not supported by this software!", s.Soobshenie())
            Stend.Ozhidat(Function() s.Forma.IsDisposed, 10)
        End Using
    End Sub

    <Fact>
    Public Sub ReadsTheConfigurationOnEveryTab_AndAgainOnReadData()
        Using s As New Stend(New Pribor())
            s.Zagruzil()
            s.Ui(Sub()
                     Dim f As Global.TorroRa.TorroRa = s.Forma
                     ' The expected values come from ZavodskoyObraz: 19200 and 9600 at indices
                     ' 2096 and 2100, date bytes 1, 1 and 2026 low and high at 2820..2823, 8000.0F
                     ' at 2124, and 1000 and 10000 at 2316 and 2324.
                     Assert.True(f.rbSummator.Checked)
                     Assert.True(f.rbInternalNetworkKline.Checked And f.cbPodtagkaKline.Checked And f.rbKlineProtocolKline.Checked)
                     Assert.True(f.rbExternalNetworkRS485_1.Checked And f.rbModBUSProtocolRS485_1.Checked)
                     Assert.True(f.rbExternalNetworkRS485_2.Checked And f.rbModBUSProtocolRS485_2.Checked)
                     Assert.Equal("19200", f.cbSpeedRS485_1.Text)
                     Assert.Equal("9600", f.cbSpeedRS485_2.Text)
                     Assert.Equal("1.000", f.cbNormImp.Text)
                     Assert.Equal("100.000", f.cbDifNakr.Text)
                     Assert.Equal("1.0000", f.cbXXKoef.Text)
                     Assert.Equal("Calibration Date: 1.1.2026", f.lbDateKalibr.Text)
                     f.TabControl1.SelectedTab = f.TabPage6
                     ' Row 9 is the last of the ten adder records that the factory loop writes at
                     ' 2144 + i * 16. Its number 10 comes from CUInt(i + 1). Cells are found by
                     ' header text, so column order does not matter.
                     Dim adder As DataGridViewRow = f.DataGridView3.Rows(9)
                     Assert.Equal("10 10 100 0 4095 Dominator", String.Join(" ", {"№", "Address", "Volume, l", "Minimal Value", "Maximal Value", "Device type"}.Select(
                                  Function(h) adder.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.OwningColumn.HeaderText = h).FormattedValue)))
                     ' C0 matches m(3104) = &HC0 in the factory strain-sensor map.
                     Assert.Equal("C0", f.cbSensAdr11Tenzo.Text)
                     Assert.Equal("00", f.cbSensAdr21Tenzo.Text)
                     ' The 1 comes from the 1UI at index 2104, the byte that the end of this test
                     ' rewrites.
                     Assert.Equal("1", f.cbAdrDisplayCAN.Text)
                     Assert.Equal("8000.0", f.cbMaxLoad.Text)
                     Assert.Equal("1", f.cbAxle2.Text)
                     Assert.Equal("9", f.cbCargoPricep.Text)
                     Assert.Equal("1000", f.tbPeridGroup.Text)
                     Assert.Equal("10000", f.tbPorogPeregr.Text)
                     Assert.True(f.cbAutoVydacha.Checked)
                 End Sub)
            Assert.Equal("1 1000 0|2 3000 100", s.Tablica())
            s.Pribor.Pamyat(2104) = 7
            s.Nazhat(s.Forma.btnReReadAll)
            s.Zhdat(Function() s.Forma.cbAdrDisplayCAN.Text = "7")
        End Using
    End Sub

    <Fact>
    Public Sub ShowsTheCountersAndTheirTotals()
        Using s As New Stend(New Pribor())
            s.Prochital()
            s.Ui(Sub()
                     Dim f As Global.TorroRa.TorroRa = s.Forma
                     ' Cheat 1.500 and Idle 4.500 match Schetchiki(0) = 1500000 and Schetchiki(3)
                     ' = 4500000. The Total Volume of 10.500 equals 2.5 + 3.5 + 4.5 from indices
                     ' 1..3, and the Total Time of 9.00 equals 2 + 3 + 4 from indices 5..7, on the
                     ' same scale that turns 360000000 into 1.00.
                     Assert.Equal("Volume in the Mode ""Cheat"": 1.500", f.lbPodNakr.Text)
                     Assert.Equal("Volume in the Mode ""Idle"": 4.500", f.lbPodXX.Text)
                     Assert.Equal("Total Volume: 10.500", f.lbPodSumm.Text)
                     Assert.Equal("Time in the Mode ""Cheat"": 1.00", f.lbPodNakrTime.Text)
                     Assert.Equal("Time in the Mode ""Nominal"": 3.00", f.lbPodNomTime.Text)
                     Assert.Equal("Total Time: 9.00", f.lbPodSummTime.Text)
                     Assert.Equal("Total Volume: 12.000", f.lbWorkObem.Text)
                     Assert.Equal("Total Time of Work: 10.00", f.lbWorkTime.Text)
                 End Sub)
        End Using
    End Sub
End Class

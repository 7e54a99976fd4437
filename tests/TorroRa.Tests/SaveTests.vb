Imports DeviceStub

''' <summary>Issue: save the configuration to the device; reset counters; factory settings.</summary>
Public Class SaveTests
    ''' <summary>A stand-in with no strain sensor, so no sensor answer overlaps the access request.</summary>
    Private Shared Function BezDatchikov(Optional ByVal parol As Integer = &H457) As Pribor
        ' The default password is the one the save tests get through with; the access test passes
        ' a different one.
        Dim p As New Pribor With {.Parol = parol}
        p.Datchiki.Clear()
        Return p
    End Function

    <Fact>
    Public Sub SavesChangesOnEveryTab_AndReadsThemBack_TwiceInARow()
        Using s As New Stend(BezDatchikov())
            s.Zagruzil()
            Dim f As Global.TorroRa.TorroRa = s.Forma
            s.Ui(Sub()
                     f.rbImpulsSensor.Checked = True
                     f.cbSpeedRS485_1.Text = "57600"
                     f.cbMaxLoad.Text = "1234.5"
                     f.cbAxle1.Text = "5"
                     f.tbDelay.Text = "20"
                     f.cbSensAdr21Tenzo.Text = "C3"
                     f.cbAutoVydacha.Checked = False
                     f.cbPasivSummator.Checked = True
                 End Sub)
            ' Yacheyka takes the data table's column index, not the grid's. This 77 is read back
            ' below as a UInt32 from memory, and the 4000 is read back as the second taring row's
            ' value.
            s.Yacheyka(f.DataGridView3, 0, 1, 77)
            s.Yacheyka(f.DataGridView1, 1, 1, 4000)
            ' Sohranit returns only after the write and the read-back that follows it.
            s.Sohranit(f.btnSaveData)

            Dim m() As Byte = s.Pribor.Pamyat
            ' Fields are read from the saved memory at fixed offsets; multi-byte fields are read
            ' by BitConverter in the host's byte order.
            Assert.Equal(&H88, m(2060))
            Assert.Equal(57600UI, BitConverter.ToUInt32(m, 2096))
            Assert.Equal(1234.5F, BitConverter.ToSingle(m, 2124))
            Assert.Equal(77UI, BitConverter.ToUInt32(m, 2144))
            Assert.Equal(&H2, m(2142))
            ' These are joined so that one assertion reports the cbAxle1 value, the tbDelay value
            ' and a third byte together.
            Assert.Equal("5 20 0", String.Join(" ", m(2304), BitConverter.ToUInt32(m, 2320), m(2328)))
            ' Only the low four bits of the first byte count; 195 is hexadecimal C3, the address
            ' typed into cbSensAdr21Tenzo.
            Assert.Equal("1 195", String.Join(" ", m(3164) And &HF, m(3172)))
            Assert.Equal(4000.0F, BitConverter.ToSingle(m, 4096 + 16))
            ' The save writes the current day of the month into memory.
            Assert.Equal(DateTime.Now.Day, m(2820))
            ' After the read-back the controls show the saved values again, which proves the round
            ' trip.
            s.Zhdat(Function() f.rbImpulsSensor.Checked AndAlso f.cbSpeedRS485_1.Text = "57600" AndAlso f.cbSensAdr21Tenzo.Text = "C3" AndAlso f.cbMaxLoad.Text = "1234.5")
            Assert.Equal("1 1000 0|2 4000 100", s.Tablica())

            s.Ui(Sub()
                     f.rbSummator1rashod.Checked = True
                     f.rbModBUSProtocolKline.Checked = True
                 End Sub)
            s.Sohranit(f.btnKonfig1)
            ' Bits outside each mask are left out of the check.
            Assert.Equal(&H13, s.Pribor.Pamyat(2060) And &H1F)
            Assert.Equal(&H10, s.Pribor.Pamyat(2061) And &H1C)
            s.Zhdat(Function() f.rbSummator1rashod.Checked AndAlso f.rbModBUSProtocolKline.Checked AndAlso f.rbModBUSProtocolRS485_1.Checked)
        End Using
    End Sub

    <Fact>
    Public Sub BadTaringTable_IsRefusedWithItsMessage_AndNothingIsWritten()
        Using s As New Stend(BezDatchikov())
            s.Zagruzil()
            ' The memory is cloned so the later comparison is made against the bytes as they were,
            ' not against the same array.
            Dim obraz() As Byte = CType(s.Pribor.Pamyat.Clone(), Byte())
            ' A nonzero volume in the first row breaks the first rule.
            s.Yacheyka(s.Forma.DataGridView1, 0, 2, 5)
            s.Nazhat(s.Forma.btnKalibrTarir)
            Assert.Equal("Erroneous Data Table Taring! Volume in the first row must be 0. Meaning Detector with an empty Tank..", s.Soobshenie())
            s.Yacheyka(s.Forma.DataGridView1, 0, 2, 0)
            ' Row two's value becomes 1000, equal to row one's, which breaks the rising-order
            ' rule.
            s.Yacheyka(s.Forma.DataGridView1, 1, 1, 1000)
            s.Nazhat(s.Forma.btnSaveDataWeight)
            Assert.Equal("Erroneous Data Table Taring! The previous Value of the Detector can not be greater than or equal to the following.", s.Soobshenie())
            ' A refused save must write nothing; the pause gives a wrong write time to land.
            Threading.Thread.Sleep(1000)
            Assert.Equal(obraz, s.Pribor.Pamyat)
        End Using
    End Sub

    <Fact>
    Public Sub RefusedAccess_ShowsAccessDenied_AndNothingIsWritten()
        ' The device password differs from the default, so access is refused.
        Using s As New Stend(BezDatchikov(&H1111))
            s.Zagruzil()
            Dim obraz() As Byte = CType(s.Pribor.Pamyat.Clone(), Byte())
            s.Ui(Sub() s.Forma.cbSpeedRS485_1.Text = "57600")
            s.Nazhat(s.Forma.btnSaveDataDif)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = "Access denied!")
            Assert.Equal(obraz, s.Pribor.Pamyat)
        End Using
    End Sub

    <Fact>
    Public Sub ResetCounters_AfterYes_NotAfterNo()
        Using s As New Stend(BezDatchikov())
            s.Prochital()
            s.Nazhat(s.Forma.btnEreserCounters)
            ' Answering No must leave the counters and the displayed work time as they were.
            Assert.Equal("You want to reset counters?", s.Soobshenie("No"))
            Threading.Thread.Sleep(1000)
            Assert.Equal(36000000UL, s.Pribor.Schetchiki(9))
            Assert.Equal("Total Time of Work: 10.00", s.Ui(Function() s.Forma.lbWorkTime.Text))
            s.Nazhat(s.Forma.btnEreserCounters)
            s.Soobshenie("Yes")
            s.Zhdat(Function() s.Forma.lbWorkTime.Text = "Total Time of Work: 0.00", 60)
            Assert.True(s.Pribor.Schetchiki.All(Function(c) c = 0))
            Assert.Equal("Total Volume: 0.000", s.Ui(Function() s.Forma.lbPodSumm.Text))
        End Using
    End Sub

    <Fact>
    Public Sub FactorySettings_AfterYes_NotAfterNo()
        Dim p As Pribor = BezDatchikov()
        p.Pamyat(2104) = 9
        Using s As New Stend(p)
            ' The constructor does not wait for the first read, so this waits until the marked
            ' byte appears in the form.
            s.Zhdat(Function() s.Forma.cbAdrDisplayCAN.Text = "9", 60)
            s.Nazhat(s.Forma.btnProdactionKonfig)
            Assert.Equal("Set the default settings of the sensor? (Warning! The password will be reset!)", s.Soobshenie("No"))
            Threading.Thread.Sleep(1000)
            Assert.Equal(9, p.Pamyat(2104))
            s.Nazhat(s.Forma.btnProdactionKonfig)
            s.Soobshenie("Yes")
            ' After Yes the box shows 1 and the whole memory equals the factory image.
            s.Zhdat(Function() s.Forma.cbAdrDisplayCAN.Text = "1", 60)
            Assert.Equal(Pribor.ZavodskoyObraz(), p.Pamyat)
        End Using
    End Sub
End Class

' Decodes one received reply frame held in bufferRXWork, where byte 2 is the reply code, and
' applies it to the form's shared state and labels. Identification replies set u32SerNom,
' iTipPribora and the version labels; for an unknown device type they stop both timers and dispose
' the form. Write and read acknowledgements set iKontrolAdresa from iPage or from the echoed
' address, and read-data replies copy payload bytes into bufferFlash while counting 0xFF bytes in
' iKolFF. Counter replies decode little-endian 64-bit values into Decimal and show them scaled,
' and &HC0 replies show the tenzo sensor's status, calibration flags and readings. bufferRXWork
' must reach index 34 for the counter replies.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each reply code is tested by its own If, but the codes are distinct, so at most one block
    ''' runs for a frame. Labels are filled in Russian when tsmRus is checked and in English when
    ''' tsmEng is checked, so with neither checked most labels stay unchanged.
    ''' </summary>
    Public Sub sPriemSoobsheniy() 'подпрограмма обработки строки
        Dim iBufIn16 As Int16
        Dim bytesBufIn16(3) As Byte
        Dim bytesBufIn32(3) As Byte
        Dim uiBufIn32 As UInt32
        Dim dBufIn64 As Decimal
        Dim dBufIn64_2 As Decimal
        Dim bBufIn8(3) As Byte

        If bufferRXWork(2) = &H80 Then


            ' The serial number is a 24-bit little-endian value in bytes 6 to 8. For example,
            ' bytes 6, 7 and 8 holding 0x01, 0x02 and 0x03 give 0x030201 = 197121. Format "000000"
            ' pads short numbers, so 1234 shows as 001234.
            uiBufIn32 = bufferRXWork(8)
            uiBufIn32 <<= 8
            uiBufIn32 += bufferRXWork(7)
            uiBufIn32 <<= 8
            uiBufIn32 += bufferRXWork(6)
            u32SerNom = uiBufIn32

            ' Byte 9 selects the device type. &H19 sets type 52 and &H1A sets type 53, and these
            ' codes are the prefix shown before the padded serial number. Any other value ends the
            ' session.
            If bufferRXWork(9) = &H19 Then
                cbTipPribora.Text = "CAN"
                iTipPribora = 52
                tbSerNom.Text = Format(u32SerNom, "000000")

                If tsmRus.Checked Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display CAN"
                    lbSerNomer.Text = "Серийный номер: 52" + Format(u32SerNom, "000000")
                End If
                If tsmEng.Checked Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display CAN"
                    lbSerNomer.Text = "Serial Numder: 52" + Format(u32SerNom, "000000")
                End If
            ElseIf bufferRXWork(9) = &H1A Then
                cbTipPribora.Text = "RS"
                iTipPribora = 53
                tbSerNom.Text = Format(u32SerNom, "000000")
                If tsmRus.Checked Then
                    lbTipPrib.Text = "Тип прибора: TELVETIA Display RS"
                    lbSerNomer.Text = "Серийный номер: 53" + Format(u32SerNom, "000000")
                End If
                If tsmEng.Checked Then
                    lbTipPrib.Text = "Sensor Type: TELVETIA Display RS"
                    lbSerNomer.Text = "Serial Numder: 53" + Format(u32SerNom, "000000")
                End If
                ' These two options stay disabled only for type 53.
                rbTenzoSensors.Enabled = False
                rbSensorsCAN.Enabled = False
            Else
                ' Both timers are stopped before the message box so they cannot fire while it is
                ' open. Exit Sub is needed after Dispose so that no later block touches the
                ' disposed form.
                Timer1.Stop()
                Timer2.Stop()
                If tsmRus.Checked Then
                    MessageBox.Show("Прибор не поддерживается данным ПО!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                If tsmEng.Checked Then
                    MessageBox.Show("The device is not supported by this software!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                Me.Dispose()
                Exit Sub
            End If

            If tsmRus.Checked Then
                ' Each version byte v is shown as (v + 10) / 10 with one decimal. For example, a
                ' byte of 5 shows as 1.5 and a byte of 0 shows as 1.0.
                lbVer1.Text = "Версия конфигурации: " + Format((bufferRXWork(13) + 10) / 10, "0.0")
                lbVer2.Text = "Версия прошивки: " + Format((bufferRXWork(12) + 10) / 10, "0.0")
                lbVer3.Text = "Версия протокола: " + Format((bufferRXWork(11) + 10) / 10, "0.0")
                lbVer4.Text = "Версия аппаратной части: " + Format((bufferRXWork(10) + 10) / 10, "0.0")
            End If

            If tsmEng.Checked Then
                lbVer1.Text = "Configuration version: " + Format((bufferRXWork(13) + 10) / 10, "0.0")
                lbVer2.Text = "Firmware version: " + Format((bufferRXWork(12) + 10) / 10, "0.0")
                lbVer3.Text = "Protocol version: " + Format((bufferRXWork(11) + 10) / 10, "0.0")
                lbVer4.Text = "Hardware version: " + Format((bufferRXWork(10) + 10) / 10, "0.0")
            End If



            ' The raw firmware and protocol bytes are kept for use outside this method. They are
            ' stored before any offset is added.
            iVerFirmWare = bufferRXWork(12)
            iVerProtokol = bufferRXWork(11)


            ' The identification reply and every &HC0 sub-reply handled below set iKontrolAdresa
            ' to this same value.
            iKontrolAdresa = 100000
        End If

        '** Запись данных в прибор
        If bufferRXWork(2) = &H81 Then
            ' After a write acknowledgement, zero bytes 7 and 8 advance iKontrolAdresa to the next
            ' page. Any non-zero value leaves it at the current page.
            If bufferRXWork(7) = 0 And bufferRXWork(8) = 0 Then
                iKontrolAdresa = iPage + 1
            Else
                iKontrolAdresa = iPage
            End If
        End If


        ' Same rule as &H81, but only status byte 3 is checked.
        If bufferRXWork(2) = &H78 Then
            If bufferRXWork(3) = 0 Then
                iKontrolAdresa = iPage + 1
            Else
                iKontrolAdresa = iPage
            End If
        End If


        '** Чтение с прибора
        If bufferRXWork(2) = &H91 Then
            ' The echoed address is little-endian in bytes 3 and 4. For example, 0x10 and 0xE0
            ' give 0xE010 = 57360. Decimal holds this value exactly.
            dBufIn64 = bufferRXWork(4)
            dBufIn64 *= &H100
            dBufIn64 += bufferRXWork(3)
            iKontrolAdresa = dBufIn64
        End If
        If bufferRXWork(2) = &H92 Then
            dBufIn64 = bufferRXWork(4)
            dBufIn64 *= &H100
            dBufIn64 += bufferRXWork(3)
            iKontrolAdresa = dBufIn64
        End If


        ' iKontrolAdresa takes the unadjusted address. Only the bufferFlash offset is shifted for
        ' device types 52 and 53, so with the same bytes 0xE010 minus &HE000 gives offset 16.
        If bufferRXWork(2) = &H90 Then
            dBufIn64 = bufferRXWork(4)
            dBufIn64 *= &H100
            dBufIn64 += bufferRXWork(3)
            iKontrolAdresa = dBufIn64
            If iTipPribora = 53 Or iTipPribora = 52 Then
                dBufIn64 -= &HE000
            End If

            'Обработка
            iKolFF = 0
            ' Byte 5 is the payload length, and the payload starts at byte 6. A length of 0 gives
            ' the range 0 To -1, so nothing is copied and iKolFF stays 0.
            For n = 0 To bufferRXWork(5) - 1
                ' The copy stops at the first index that falls outside bufferFlash or outside the
                ' received frame. Any bytes already copied are kept.
                If dBufIn64 + n < 0 Or dBufIn64 + n > UBound(bufferFlash) Or 6 + n > UBound(bufferRXWork) Then
                    Exit For
                End If
                bufferFlash(dBufIn64 + n) = bufferRXWork(6 + n)
                ' iKolFF counts the 0xFF bytes copied from this reply only, because it is reset
                ' before the loop.
                If bufferFlash(dBufIn64 + n) = &HFF Then
                    iKolFF += 1
                End If
            Next

        End If

        If bufferRXWork(2) = &H71 Then

            ' New Decimal is zero. dBufIn64_2 accumulates the total for this reply.
            dBufIn64_2 = New Decimal

            ' Four 8-byte little-endian counters start at bytes 3, 11, 19 and 27, and each byte is
            ' weighted by 256 to the power of its position. Decimal holds the full unsigned 64-bit
            ' range without overflow.
            dBufIn64 = bufferRXWork(3) + bufferRXWork(4) * 256D + bufferRXWork(5) * 65536D + bufferRXWork(6) * 16777216D +
             bufferRXWork(7) * 4294967296D + bufferRXWork(8) * 1099511627776D + bufferRXWork(9) * 281474976710656D +
             bufferRXWork(10) * 72057594037927936D

            If tsmRus.Checked Then
                ' Volumes are shown divided by 1000000 with three decimals. For example, a raw
                ' value of 2500000 shows as 2.500.
                lbPodNakr.Text = "Объем в режиме ""Накрутка"": " + Format(dBufIn64 / 1000000, "0.000")
                dBufIn64 = bufferRXWork(11) + bufferRXWork(12) * 256D + bufferRXWork(13) * 65536D + bufferRXWork(14) * 16777216D +
                bufferRXWork(15) * 4294967296D + bufferRXWork(16) * 1099511627776D + bufferRXWork(17) * 281474976710656D +
                bufferRXWork(18) * 72057594037927936D

                ' The total starts from the second counter, so the first counter is displayed but
                ' not included in the sum.
                dBufIn64_2 += dBufIn64
                lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": " + Format(dBufIn64 / 1000000, "0.000")

                dBufIn64 = bufferRXWork(19) + bufferRXWork(20) * 256D + bufferRXWork(21) * 65536D + bufferRXWork(22) * 16777216D +
                bufferRXWork(23) * 4294967296D + bufferRXWork(24) * 1099511627776D + bufferRXWork(25) * 281474976710656D +
                bufferRXWork(26) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodNom.Text = "Объем в режиме ""Номинальный"": " + Format(dBufIn64 / 1000000, "0.000")

                dBufIn64 = bufferRXWork(27) + bufferRXWork(28) * 256D + bufferRXWork(29) * 65536D + bufferRXWork(30) * 16777216D +
                bufferRXWork(31) * 4294967296D + bufferRXWork(32) * 1099511627776D + bufferRXWork(33) * 281474976710656D +
                bufferRXWork(34) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodXX.Text = "Объем в режиме ""Холостой ход"": " + Format(dBufIn64 / 1000000, "0.000")
                lbPodSumm.Text = "Суммарный объем: " + Format(dBufIn64_2 / 1000000, "0.000")
            End If

            If tsmEng.Checked Then
                ' dBufIn64 still holds the first counter decoded above, so this branch can display
                ' it before decoding the rest in place.
                lbPodNakr.Text = "Volume in the Mode ""Cheat"": " + Format(dBufIn64 / 1000000, "0.000")
                dBufIn64 = bufferRXWork(11) + bufferRXWork(12) * 256D + bufferRXWork(13) * 65536D + bufferRXWork(14) * 16777216D +
                bufferRXWork(15) * 4294967296D + bufferRXWork(16) * 1099511627776D + bufferRXWork(17) * 281474976710656D +
                bufferRXWork(18) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodPeregr.Text = "Volume in the Mode ""Overload"": " + Format(dBufIn64 / 1000000, "0.000")


                dBufIn64 = bufferRXWork(19) + bufferRXWork(20) * 256D + bufferRXWork(21) * 65536D + bufferRXWork(22) * 16777216D +
                bufferRXWork(23) * 4294967296D + bufferRXWork(24) * 1099511627776D + bufferRXWork(25) * 281474976710656D +
                bufferRXWork(26) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodNom.Text = "Volume in the Mode ""Nominal"": " + Format(dBufIn64 / 1000000, "0.000")

                dBufIn64 = bufferRXWork(27) + bufferRXWork(28) * 256D + bufferRXWork(29) * 65536D + bufferRXWork(30) * 16777216D +
                bufferRXWork(31) * 4294967296D + bufferRXWork(32) * 1099511627776D + bufferRXWork(33) * 281474976710656D +
                bufferRXWork(34) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodXX.Text = "Volume in the Mode ""Idle"": " + Format(dBufIn64 / 1000000, "0.000")
                lbPodSumm.Text = "Total Volume: " + Format(dBufIn64_2 / 1000000, "0.000")
            End If

        End If


        ' Same layout as &H71: four 8-byte counters, with only the last three added to the total.
        If bufferRXWork(2) = &H72 Then
            dBufIn64_2 = New Decimal
            dBufIn64 = bufferRXWork(3) + bufferRXWork(4) * 256D + bufferRXWork(5) * 65536D + bufferRXWork(6) * 16777216D +
             bufferRXWork(7) * 4294967296D + bufferRXWork(8) * 1099511627776D + bufferRXWork(9) * 281474976710656D +
             bufferRXWork(10) * 72057594037927936D
            If tsmRus.Checked Then
                ' Times here are divided by 360000000 with two decimals. For example, a raw value
                ' of 720000000 shows as 2.00.
                lbPodNakrTime.Text = "Время в режиме ""Накрутка"": " + Format(dBufIn64 / 360000000, "0.00")
                dBufIn64 = bufferRXWork(11) + bufferRXWork(12) * 256D + bufferRXWork(13) * 65536D + bufferRXWork(14) * 16777216D +
                bufferRXWork(15) * 4294967296D + bufferRXWork(16) * 1099511627776D + bufferRXWork(17) * 281474976710656D +
                bufferRXWork(18) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": " + Format(dBufIn64 / 360000000, "0.00")

                dBufIn64 = bufferRXWork(19) + bufferRXWork(20) * 256D + bufferRXWork(21) * 65536D + bufferRXWork(22) * 16777216D +
                bufferRXWork(23) * 4294967296D + bufferRXWork(24) * 1099511627776D + bufferRXWork(25) * 281474976710656D +
                bufferRXWork(26) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodNomTime.Text = "Время в режиме ""Номинальный"": " + Format(dBufIn64 / 360000000, "0.00")

                dBufIn64 = bufferRXWork(27) + bufferRXWork(28) * 256D + bufferRXWork(29) * 65536D + bufferRXWork(30) * 16777216D +
                bufferRXWork(31) * 4294967296D + bufferRXWork(32) * 1099511627776D + bufferRXWork(33) * 281474976710656D +
                bufferRXWork(34) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodXXTime.Text = "Время в режиме ""Холостой ход"": " + Format(dBufIn64 / 360000000, "0.00")
                lbPodSummTime.Text = "Общее время: " + Format(dBufIn64_2 / 360000000, "0.00")
            End If

            If tsmEng.Checked Then
                lbPodNakrTime.Text = "Time in the Mode ""Cheat"": " + Format(dBufIn64 / 360000000, "0.00")
                dBufIn64 = bufferRXWork(11) + bufferRXWork(12) * 256D + bufferRXWork(13) * 65536D + bufferRXWork(14) * 16777216D +
                bufferRXWork(15) * 4294967296D + bufferRXWork(16) * 1099511627776D + bufferRXWork(17) * 281474976710656D +
                bufferRXWork(18) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodPeregrTime.Text = "Time in the Mode ""Overload"": " + Format(dBufIn64 / 360000000, "0.00")

                dBufIn64 = bufferRXWork(19) + bufferRXWork(20) * 256D + bufferRXWork(21) * 65536D + bufferRXWork(22) * 16777216D +
                bufferRXWork(23) * 4294967296D + bufferRXWork(24) * 1099511627776D + bufferRXWork(25) * 281474976710656D +
                bufferRXWork(26) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodNomTime.Text = "Time in the Mode ""Nominal"": " + Format(dBufIn64 / 360000000, "0.00")

                dBufIn64 = bufferRXWork(27) + bufferRXWork(28) * 256D + bufferRXWork(29) * 65536D + bufferRXWork(30) * 16777216D +
                bufferRXWork(31) * 4294967296D + bufferRXWork(32) * 1099511627776D + bufferRXWork(33) * 281474976710656D +
                bufferRXWork(34) * 72057594037927936D
                dBufIn64_2 += dBufIn64
                lbPodXXTime.Text = "Time in the Mode ""Idle"": " + Format(dBufIn64 / 360000000, "0.00")
                lbPodSummTime.Text = "Total Time: " + Format(dBufIn64_2 / 360000000, "0.00")
            End If
        End If

        ' Two 8-byte little-endian counters are read, at bytes 3 and 11. No total is computed.
        If bufferRXWork(2) = &H73 Then
            dBufIn64 = bufferRXWork(3) + bufferRXWork(4) * 256D + bufferRXWork(5) * 65536D + bufferRXWork(6) * 16777216D +
             bufferRXWork(7) * 4294967296D + bufferRXWork(8) * 1099511627776D + bufferRXWork(9) * 281474976710656D +
             bufferRXWork(10) * 72057594037927936D
            If tsmRus.Checked Then
                lbWorkObem.Text = "Общий объем: " + Format(dBufIn64 / 1000000, "0.000")
                dBufIn64 = bufferRXWork(11) + bufferRXWork(12) * 256D + bufferRXWork(13) * 65536D + bufferRXWork(14) * 16777216D +
                bufferRXWork(15) * 4294967296D + bufferRXWork(16) * 1099511627776D + bufferRXWork(17) * 281474976710656D +
                bufferRXWork(18) * 72057594037927936D
                ' This divisor is 3600000, unlike the &H72 reply. For example, a raw value of
                ' 7200000 shows as 2.00.
                lbWorkTime.Text = "Общее время работы: " + Format(dBufIn64 / 3600000, "0.00")
            End If

            If tsmEng.Checked Then
                lbWorkObem.Text = "Total Volume: " + Format(dBufIn64 / 1000000, "0.000")
                dBufIn64 = bufferRXWork(11) + bufferRXWork(12) * 256D + bufferRXWork(13) * 65536D + bufferRXWork(14) * 16777216D +
                bufferRXWork(15) * 4294967296D + bufferRXWork(16) * 1099511627776D + bufferRXWork(17) * 281474976710656D +
                bufferRXWork(18) * 72057594037927936D
                lbWorkTime.Text = "Total Time of Work: " + Format(dBufIn64 / 3600000, "0.00")
            End If
        End If

        '** Чтение с тензодатчика
        If bufferRXWork(2) = &HC0 Then
            ' VB's And does not short-circuit, so the address text is parsed as hex for every &HC0
            ' frame. Convert.ToByte throws if the text is not a hex byte. Sub-reply 1 is shown
            ' only when byte 3 matches that address.
            If bufferRXWork(4) = 1 And Convert.ToByte(cbAdrSensTenzo.Text, 16) = bufferRXWork(3) Then
                iKontrolAdresa = 100000
                ' Here Russian is the default whenever English is not checked.
                If Not tsmEng.Checked Then
                    lbStatusTenzo.Text = "Статус: подключен!"
                    lbCalibrTenzo.Text = "Калибровка: "
                    ' Bit 5 of status byte 5 is the empty-calibration flag and bit 6 is the
                    ' full-calibration flag.
                    If (bufferRXWork(5) And (1 << 5)) <> 0 Then
                        lbCalibrTenzo.Text += "пустой - да,"
                    Else
                        lbCalibrTenzo.Text += "пустой - нет,"
                    End If
                    If (bufferRXWork(5) And (1 << 6)) <> 0 Then
                        lbCalibrTenzo.Text += " полный - да"
                    Else
                        lbCalibrTenzo.Text += " полный - нет"
                    End If
                Else
                    lbStatusTenzo.Text = "Status: connected!"
                    lbCalibrTenzo.Text = "Calibration: "
                    If (bufferRXWork(5) And (1 << 5)) <> 0 Then
                        lbCalibrTenzo.Text += "empty - yes,"
                    Else
                        lbCalibrTenzo.Text += "empty - no,"
                    End If
                    If (bufferRXWork(5) And (1 << 6)) <> 0 Then
                        lbCalibrTenzo.Text += " full - yes"
                    Else
                        lbCalibrTenzo.Text += " full - no"
                    End If
                End If

                rbModeWorkTenzo.Enabled = True
                rbModeCalibrTenzo.Enabled = True
                lbCalibrTenzo.Enabled = True
                lbCodADC.Enabled = True
                lbVoltTempTenzo.Enabled = True

                ' Bit 0 of the status byte chooses the working-mode readout. A clear bit chooses
                ' calibration mode, which enables the calibration controls. The radio buttons
                ' follow the device only while iMode is 0.
                If (bufferRXWork(5) And &H1) <> 0 Then
                    If iMode = 0 Then
                        rbModeWorkTenzo.Checked = True
                        rbModeCalibrTenzo.Checked = False
                    End If

                    lbValueTenzo.Enabled = False
                    tbLoadTenzo.Enabled = False
                    btnEmptyTenzo.Enabled = False
                    btnRefTenzo.Enabled = False
                    ' The load arrives high byte first in bytes 7 and 8, so it is reversed before
                    ' BitConverter reads it little-endian. For example, 0x01 then 0x2C gives
                    ' 0x012C = 300.
                    bytesBufIn16(0) = bufferRXWork(8)
                    bytesBufIn16(1) = bufferRXWork(7)
                    iBufIn16 = BitConverter.ToInt16(bytesBufIn16, 0)

                    If Not tsmEng.Checked Then
                        lbCodADC.Text = "Нагрузка, кг: " + iBufIn16.ToString()
                        lbVoltTempTenzo.Text = "Значение температуры: " + bufferRXWork(10).ToString()
                    Else
                        lbCodADC.Text = "Load, kg: " + iBufIn16.ToString()
                        lbVoltTempTenzo.Text = "Temperature value: " + bufferRXWork(10).ToString()
                    End If
                Else
                    lbValueTenzo.Enabled = True
                    tbLoadTenzo.Enabled = True
                    btnEmptyTenzo.Enabled = True
                    btnRefTenzo.Enabled = True
                    If iMode = 0 Then
                        rbModeWorkTenzo.Checked = False
                        rbModeCalibrTenzo.Checked = True
                    End If
                    ' The 24-bit ADC code arrives high byte first in bytes 6 to 8. Element 3 of
                    ' the new local array is zero, so the result is unsigned. For example, 0x01,
                    ' 0x00 and 0x02 give 0x010002 = 65538.
                    bytesBufIn32(0) = bufferRXWork(8)
                    bytesBufIn32(1) = bufferRXWork(7)
                    bytesBufIn32(2) = bufferRXWork(6)
                    uiBufIn32 = BitConverter.ToUInt32(bytesBufIn32, 0)

                    ' Unlike the load, this value is low byte first, with byte 9 low and byte 10
                    ' high. For example, 0x10 then 0x00 gives 16.
                    bytesBufIn16(0) = bufferRXWork(9)
                    bytesBufIn16(1) = bufferRXWork(10)
                    iBufIn16 = BitConverter.ToInt16(bytesBufIn16, 0)


                    If Not tsmEng.Checked Then
                        lbCodADC.Text = "Код АЦП: " + uiBufIn32.ToString()
                        lbVoltTempTenzo.Text = "Значение напряжения дат. температуры: " + iBufIn16.ToString()
                    Else
                        lbCodADC.Text = "ADC code: " + uiBufIn32.ToString()
                        lbVoltTempTenzo.Text = "Temperature voltage: " + iBufIn16.ToString()
                    End If
                End If
            End If

            '** Калибровка пустого тензодатчика
            If bufferRXWork(4) = 3 Then
                ' This sub-reply and the ones after it do not compare byte 3 with the selected
                ' sensor address.
                iKontrolAdresa = 100000

            End If

            '** Калибровка полного тензодатчика
            If bufferRXWork(4) = 4 Then
                iKontrolAdresa = 100000

            End If

            If bufferRXWork(4) = &HFF Then
                iKontrolAdresa = 100000
                ' Only sub-reply &HFF stores the responding sensor's address from byte 3.
                bAdrResp = bufferRXWork(3)
            End If

            If bufferRXWork(4) = 2 Then
                iKontrolAdresa = 100000
            End If

            If bufferRXWork(4) = &H10 Then
                iKontrolAdresa = 100000
            End If

            If bufferRXWork(4) = &H11 Then
                iKontrolAdresa = 100000
            End If
        End If


    End Sub

End Class

' Decodes a raw settings image read from the device into this form's controls and three data
' tables. sRazborFlashRS handles one byte layout, with settings near offsets 2060–2328 and a
' coefficient table from 4096. sRazborFlash handles another layout, with settings near 1036–1134
' and the table from 2048. Both rebuild DTSumm from ten 16-byte summator records and DTKoef/DTDate
' from 8-byte coefficient entries that end at a 1000000 sentinel, and both may call psKalibrovka.
' Multi-byte fields are copied into a 4-byte scratch array and converted with BitConverter, so
' they are read in the host's byte order. On close, the form stops both timers and then closes the
' serial port.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The buffer must hold at least 6144 bytes, because the coefficient loop can read up to offset
    ''' 6143; a shorter buffer throws IndexOutOfRangeException. The buffer is only read here.
    ''' bytesConv is reused for every field, so a 2-byte read leaves stale values in bytesConv(2)
    ''' and bytesConv(3), but ToUInt16 ignores them.
    ''' </summary>
    Public Sub sRazborFlashRS(ByRef bufferFlash() As Byte)
        Dim uIntConv As UInt32
        Dim bytesConv(3) As Byte
        Dim sloPerem As Single
        Dim i, i1 As Integer

        ' Day is at 2820 and month at 2821. The year is byte 2822 plus byte 2823 times 256. The
        ' label is written only for the checked language item, so if neither is checked the label
        ' keeps its old text.
        if tsmRus.Checked = true Then lbDateKalibr.Text = "Дата калибровки: " + bufferFlash(2820).ToString + "." + bufferFlash(2821).ToString + "." + (bufferFlash(2822) + bufferFlash(2823) * 256).ToString
        if tsmEng.Checked = true Then lbDateKalibr.Text = "Calibration Date: " + bufferFlash(2820).ToString + "." + bufferFlash(2821).ToString + "." + (bufferFlash(2822) + bufferFlash(2823) * 256).ToString

        ClearCheck(gbMode, true)
        ' This runs before the mode is decoded, so a stored mode of 0 or 9 on this device type
        ' still checks a disabled button.
        if iTipPribora = 53 Then
            rbSensorsCAN.Enabled = false
            rbTenzoSensors.Enabled = false
        End If
        ClearCheck(gbInterfaces, true)
        'Выбранный тип измерения
        If (bufferFlash(2060) And &HF) = 0 Then
            rbSensorsCAN.Checked = true
        Else If (bufferFlash(2060) And &HF) = 1 Then
            rbCalibratorDUT.Checked = true
        Else If (bufferFlash(2060) And &HF) = 2 Then
            rbSummator.Checked = true
        Else If (bufferFlash(2060) And &HF) = 3 Then
            rbSummator1rashod.Checked = true
        Else If (bufferFlash(2060) And &HF) = 4 Then
            rbDifference01.Checked = true
        Else If (bufferFlash(2060) And &HF) = 5 Then
            rbDifference02.Checked = true
        Else If (bufferFlash(2060) And &HF) = 6 Then
            rbAnalogSensor.Checked = true
        Else If (bufferFlash(2060) And &HF) = 7 Then
            rbChastotnSensor.Checked = true
        Else If (bufferFlash(2060) And &HF) = 8 Then
            rbImpulsSensor.Checked = true
        Else If (bufferFlash(2060) And &HF) = 9 Then
            rbTenzoSensors.Checked = true
        Else If (bufferFlash(2060) And &HF) = 10 Then
            rbSystemWeight.Checked = true
        End If

        ' The input source is taken from the first set bit in this order: 2060 bits 4–7, then 2061
        ' bit 0. If several bits are set, the earlier one wins.
        if (bufferFlash(2060) And &H10) <> 0 Then
            rbInternalNetworkKline.Checked = true
        Else if (bufferFlash(2060) And &H20) <> 0 Then
            rbExternalNetworkKline.Checked = true
        Else if (bufferFlash(2060) And &H40) <> 0 Then
            rbAnalogInput.Checked = true
        Else if (bufferFlash(2060) And &H80) <> 0 Then
            rbImpulsInput.Checked = true
        Else if (bufferFlash(2061) And &H1) <> 0 Then
            rbChastotnInput.Checked = true
        End If

        ' This only sets the checkbox; a clear bit does not uncheck it here.
        if (bufferFlash(2061) And &H2) <> 0 Then cbPodtagkaKline.Checked = true

        ' The K-line protocol comes from 2061 bits 2, 3 and 4, with the lower bit taking priority.
        if (bufferFlash(2061) And &H4) <> 0 Then
            rbKlineProtocolKline.Checked = true
        Else if (bufferFlash(2061) And &H8) <> 0 Then
            rbOmnicommProtocolKline.Checked = true
        Else if (bufferFlash(2061) And &H10) <> 0 Then
            rbModBUSProtocolKline.Checked = true
        End If

        ' The analog offset is a 4-byte float at 2136, shown with four decimals.
        bytesConv(0) = bufferFlash(2136)
        bytesConv(1) = bufferFlash(2137)
        bytesConv(2) = bufferFlash(2138)
        bytesConv(3) = bufferFlash(2139)
        sloPerem = BitConverter.ToSingle(bytesConv, 0)
        cbSmeschenieAnalog.Text = Format(sloPerem, "0.0000")

        ' The RS485_1 network is read from 2061 bit 7 first, then from 2062 bit 0.
        if (bufferFlash(2061) And &H80) <> 0 Then
            rbInternalNetworkRS485_1.Checked = true
        Else if (bufferFlash(2062) And &H1) <> 0 Then
            rbExternalNetworkRS485_1.Checked = true
        End If

        if (bufferFlash(2062) And &H2) <> 0 Then cbPodtagkaRS485_1.Checked = true
        if (bufferFlash(2062) And &H4) <> 0 Then cbTerminatorRS485_1.Checked = true

        if (bufferFlash(2062) And &H8) <> 0 Then
            rbKlineProtocolRS485_1.Checked = true
        Else if (bufferFlash(2062) And &H10) <> 0 Then
            rbOmnicommProtocolRS485_1.Checked = true
        Else if (bufferFlash(2062) And &H20) <> 0 Then
            rbModBUSProtocolRS485_1.Checked = true
        End If

        ' The RS485_1 speed is an unsigned 32-bit value at 2096, shown as a whole number.
        bytesConv(0) = bufferFlash(2096)
        bytesConv(1) = bufferFlash(2097)
        bytesConv(2) = bufferFlash(2098)
        bytesConv(3) = bufferFlash(2099)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbSpeedRS485_1.Text = Format(uIntConv, "0")

        ' Bits 0 and 1 of 2063 are tested before the CAN bit (2062 bit 7), so CAN is chosen only
        ' when neither RS485_2 network bit is set.
        if (bufferFlash(2063) And &H1) <> 0 Then
            rbInternalNetworkRS485_2.Checked = true
        Else if (bufferFlash(2063) And &H2) <> 0 Then
            rbExternalNetworkRS485_2.Checked = true
        Else if (bufferFlash(2062) And &H80) <> 0 Then
            rbCAN.Checked = True
        End If

        if (bufferFlash(2063) And &H4) <> 0 Then cbPodtuagkaRS485_2_CAN.Checked = true
        ' Unlike the pull-up above it, the terminator is cleared explicitly when its bit is zero.
        if (bufferFlash(2063) And &H8) <> 0 Then
            cbTerminatorRS485_2_CAN.Checked = true
        else
            cbTerminatorRS485_2_CAN.Checked = false
        End If

        ' Bits 5, 6 and 7 are tested before bit 4, so J1939 is selected only when none of the
        ' other three protocol bits is set.
        if (bufferFlash(2063) And &H20) <> 0 Then
            rbKlineProtocolRS485_2.Checked = true
        Else if (bufferFlash(2063) And &H40) <> 0 Then
            rbOmnicmmProtocolRS485_2.Checked = true
        Else if (bufferFlash(2063) And &H80) <> 0 Then
            rbModBUSProtocolRS485_2.Checked = true
        Else if (bufferFlash(2063) And &H10) <> 0 Then
            rbJ1939Protocol.Checked = True
        End If

        bytesConv(0) = bufferFlash(2100)
        bytesConv(1) = bufferFlash(2101)
        bytesConv(2) = bufferFlash(2102)
        bytesConv(3) = bufferFlash(2103)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbSpeedRS485_2.Text = Format(uIntConv, "0")

        ' The four 32-bit values at 2064–2079 are stored in thousandths. For example, a raw 12500
        ' becomes 12.5 and is shown as "12.500".
        bytesConv(0) = bufferFlash(2064)
        bytesConv(1) = bufferFlash(2065)
        bytesConv(2) = bufferFlash(2066)
        bytesConv(3) = bufferFlash(2067)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbNormImp.Text = Format(uIntConv / 1000, "0.000")

        bytesConv(0) = bufferFlash(2068)
        bytesConv(1) = bufferFlash(2069)
        bytesConv(2) = bufferFlash(2070)
        bytesConv(3) = bufferFlash(2071)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbDifXX.Text = Format(uIntConv / 1000, "0.000")

        bytesConv(0) = bufferFlash(2072)
        bytesConv(1) = bufferFlash(2073)
        bytesConv(2) = bufferFlash(2074)
        bytesConv(3) = bufferFlash(2075)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbDifPeregryz.Text = Format(uIntConv / 1000, "0.000")

        bytesConv(0) = bufferFlash(2076)
        bytesConv(1) = bufferFlash(2077)
        bytesConv(2) = bufferFlash(2078)
        bytesConv(3) = bufferFlash(2079)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbDifNakr.Text = Format(uIntConv / 1000, "0.000")

        bytesConv(0) = bufferFlash(2080)
        bytesConv(1) = bufferFlash(2081)
        bytesConv(2) = bufferFlash(2082)
        bytesConv(3) = bufferFlash(2083)
        ' The three coefficients at 2080–2091 are 4-byte floats shown with four decimals.
        sloPerem = BitConverter.ToSingle(bytesConv, 0)
        cbXXKoef.Text = Format(sloPerem, "0.0000")

        bytesConv(0) = bufferFlash(2084)
        bytesConv(1) = bufferFlash(2085)
        bytesConv(2) = bufferFlash(2086)
        bytesConv(3) = bufferFlash(2087)
        sloPerem = BitConverter.ToSingle(bytesConv, 0)
        cbNominKoef.Text = Format(sloPerem, "0.0000")

        bytesConv(0) = bufferFlash(2088)
        bytesConv(1) = bufferFlash(2089)
        bytesConv(2) = bufferFlash(2090)
        bytesConv(3) = bufferFlash(2091)
        sloPerem = BitConverter.ToSingle(bytesConv, 0)
        cbPeregrKoef.Text = Format(sloPerem, "0.0000")

        ' The summator address is 16 bits here, while sRazborFlash reads it as 32 bits.
        bytesConv(0) = bufferFlash(2140)
        bytesConv(1) = bufferFlash(2141)
        cbAddrSumm.Text = BitConverter.ToUInt16(bytesConv, 0)

        'Чтение данных о сумматорах
        DTSumm.Clear()
        ' Each record is 16 bytes starting at 2144. Bytes 0–3 hold column 1, bytes 4–7 hold column
        ' 2 in thousandths, bytes 8–9 feed column 4, bytes 10–11 feed column 3, and byte 12 holds
        ' the type. For record i = 3 the base is 2192. Column 0 gets the row number counting from
        ' 1.
        For i = 0 To 9
            DTSumm.Rows.Add()
            bytesConv(0) = bufferFlash(2144 + i * 16)
            bytesConv(1) = bufferFlash(2145 + i * 16)
            bytesConv(2) = bufferFlash(2146 + i * 16)
            bytesConv(3) = bufferFlash(2147 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(0) = (DTSumm.Rows.Count).ToString
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(1) = BitConverter.ToUInt32(bytesConv, 0)

            bytesConv(0) = bufferFlash(2148 + i * 16)
            bytesConv(1) = bufferFlash(2149 + i * 16)
            bytesConv(2) = bufferFlash(2150 + i * 16)
            bytesConv(3) = bufferFlash(2151 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(2) = BitConverter.ToUInt32(bytesConv, 0) / 1000

            ' Column 5 is addressed by Rows(i), which matches the row just added only because
            ' DTSumm was cleared first. Type nibbles 3–15 leave column 5 empty.
            If (bufferFlash(2156 + i * 16) And &HF) = 0 Then
                DTSumm.Rows(i).Item(5) = "Dominator"
            Else If (bufferFlash(2156 + i * 16) And &HF) = 1 Then
                If (bufferFlash(2156 + i * 16) And &H10) <> 0 Then
                    DTSumm.Rows(i).Item(5) = "Direct Delta -"
                Else
                    DTSumm.Rows(i).Item(5) = "Direct Delta +"
                End If
            Else If (bufferFlash(2156 + i * 16) And &HF) = 2 Then
                DTSumm.Rows(i).Item(5) = "DifferenceT"
            End If


            bytesConv(0) = bufferFlash(2154 + i * 16)
            bytesConv(1) = bufferFlash(2155 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(3) = BitConverter.ToUInt16(bytesConv, 0)

            bytesConv(0) = bufferFlash(2152 + i * 16)
            bytesConv(1) = bufferFlash(2153 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(4) = BitConverter.ToUInt16(bytesConv, 0)
        Next i

        ' Byte 2142 holds two flags: bit 0 for ignoring the summator address and bit 1 for the
        ' passive summator.
        If (bufferFlash(2142) And &H1) <> 0 Then
            cbAddrSummIgnor.Checked = true
        Else
            cbAddrSummIgnor.Checked = false
        End If

        If (bufferFlash(2142) And &H2) <> 0 Then
            cbPasivSummator.Checked = true
        Else
            cbPasivSummator.Checked = false
        End If

        'Чтение таблицы коэфициентов
        i = 4096
        DTKoef.Clear()
        DTDate.Clear()
        While i < 6144
            bytesConv(3) = bufferFlash(i + 7)
            bytesConv(2) = bufferFlash(i + 6)
            bytesConv(1) = bufferFlash(i + 5)
            bytesConv(0) = bufferFlash(i + 4)
            sloPerem = BitConverter.ToSingle(bytesConv, 0)

            bytesConv(3) = bufferFlash(i + 3)
            bytesConv(2) = bufferFlash(i + 2)
            bytesConv(1) = bufferFlash(i + 1)
            bytesConv(0) = bufferFlash(i + 0)
            ' The sentinel entry is still added to DTKoef before the loop exits, so DTKoef ends
            ' with a row whose column 2 is 1000000.
            DTKoef.Rows.Add()
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(0) = (DTKoef.Rows.Count).ToString
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bytesConv, 0)
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(2) = sloPerem

            If sloPerem = 1000000 Then
                ' Plain And evaluates both sides. The calibration item is switched off, and
                ' psKalibrovka is called, only when more than two DTDate rows exist.
                If DTDate.Rows.Count > 2 And tsmKalibrovka.Checked = true Then
                    tsmKalibrovka.Checked = false
                    psKalibrovka
                End If
                Exit While
            End If

            ' DTDate has no row for the first entry. Each later row takes the current first float
            ' and (current first float − previous first float) × current second float. For
            ' example, with a previous value of 10, a current value of 25 and sloPerem 2, column 2
            ' is 30. The subtraction works on Object items through late binding.
            If i > 4096 Then
                DTDate.Rows.Add()
                DTDate.Rows(DTDate.Rows.Count - 1).Item(0) = (DTDate.Rows.Count).ToString
                DTDate.Rows(DTDate.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bytesConv, 0)

                DTDate.Rows(DTDate.Rows.Count - 1).Item(2) = (DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1)) * sloPerem
            End If

            i += 8
        End While

        'Режимы работы выводов КТС
        uIntConv = 0
        ' This builds a 20-bit mask from the low nibble of the first byte in five 12-byte groups
        ' (3096, 3108, … 3144). Nibble i1 lands in bits 4·i1 to 4·i1+3.
        For i1 = 0 To 4
            uIntConv = uIntConv Or ((bufferFlash(3096 + i1 * 12) And &HF) << (i1 * 4))
        Next
        For Each ctlControl As Object In gbTruckTenzo.Controls
            If TypeOf ctlControl Is ComboBox Then
                ' Each combo box's TabIndex selects one mask bit and one value byte in the same
                ' group: 3104 + 12·(TabIndex\4) + TabIndex Mod 4. For example, TabIndex 6 tests
                ' bit 2 of the 3108 nibble and shows byte 3118 as two hex digits. A nonzero And
                ' result counts as True.
                If uIntConv And (1 << CType(ctlControl, ComboBox).TabIndex) Then
                    CType(ctlControl, ComboBox).Text = bufferFlash(3104 + 12 * (ctlControl.TabIndex \ 4) + ctlControl.TabIndex Mod 4).ToString("X2")
                Else
                    CType(ctlControl, ComboBox).Text = "00"
                End If
            End If
        Next

        ' The trailer block works the same way, with flag nibbles starting at 3164 and value bytes
        ' at 3172 + 12·group + position.
        uIntConv = 0
        For i1 = 0 To 4
            uIntConv = uIntConv Or ((bufferFlash(3164 + i1 * 12) And &HF) << (i1 * 4))
        Next
        For Each ctlControl As Object In gbTrailerTenzo.Controls
            If TypeOf ctlControl Is ComboBox Then
                If uIntConv And (1 << CType(ctlControl, ComboBox).TabIndex) Then
                    CType(ctlControl, ComboBox).Text = bufferFlash(3172 + 12 * (ctlControl.TabIndex \ 4) + ctlControl.TabIndex Mod 4).ToString("X2")
                Else
                    CType(ctlControl, ComboBox).Text = "00"
                End If
            End If
        Next

        'Адрес дисплея в сети CAN
        bytesConv(0) = bufferFlash(2104)
        bytesConv(1) = bufferFlash(2105)
        bytesConv(2) = bufferFlash(2106)
        bytesConv(3) = bufferFlash(2107)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        cbAdrDisplayCAN.Text = Format(uIntConv, "0")

        bytesConv(0) = bufferFlash(2124)
        bytesConv(1) = bufferFlash(2125)
        bytesConv(2) = bufferFlash(2126)
        bytesConv(3) = bufferFlash(2127)
        sloPerem = BitConverter.ToSingle(bytesConv, 0)
        ' The "0000.0" format pads to four integer digits, so 12.5 is shown as "0012.5".
        cbMaxLoad.Text = Format(sloPerem, "0000.0")

        'Заполнение настроек работы с LLS
        For Each ctlControl As Object In gbSettingsLLSProtocol.Controls
            If TypeOf ctlControl Is ComboBox Then
                With CType(ctlControl, ComboBox)
                    .Text = bufferFlash(2304 + .TabIndex)
                End With
            End If
        Next

        'Время передачи группы
        bytesConv(0) = bufferFlash(2316)
        bytesConv(1) = bufferFlash(2317)
        bytesConv(2) = bufferFlash(2318)
        bytesConv(3) = bufferFlash(2319)
        ' The group period (2316), delay (2320) and overload threshold (2324) are consecutive
        ' unsigned 32-bit values, each shown as a whole number.
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        tbPeridGroup.Text = Format(uIntConv, "0")

        'Задержка
        bytesConv(0) = bufferFlash(2320)
        bytesConv(1) = bufferFlash(2321)
        bytesConv(2) = bufferFlash(2322)
        bytesConv(3) = bufferFlash(2323)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        tbDelay.Text = Format(uIntConv, "0")

        'Порог перегрузки
        bytesConv(0) = bufferFlash(2324)
        bytesConv(1) = bufferFlash(2325)
        bytesConv(2) = bufferFlash(2326)
        bytesConv(3) = bufferFlash(2327)
        uIntConv = BitConverter.ToUInt32(bytesConv, 0)
        tbPorogPeregr.Text = Format(uIntConv, "0")

        'Автоматическая выдача
        If (bufferFlash(2328) And 1) <> 0 Then
            cbAutoVydacha.Checked = true
        Else
            cbAutoVydacha.Checked = false
        End If
    End Sub

    ''' <summary>
    ''' This reads the other layout and needs a buffer of at least 4096 bytes. It sets only the
    ''' summator flags, calibration date, summator table and coefficient tables; the mode, interface
    ''' and protocol controls are left as they are.
    ''' </summary>
    Public Sub sRazborFlash(ByRef bufferFlash() As Byte)
        Dim bytesConv(3) As Byte
        Dim sloPerem As Single
        Dim i As Integer

        ' The passive-summator flag is bit 0 of 1039, and the address-ignore flag is bit 3 of
        ' 1036, unlike the positions used in sRazborFlashRS.
        If (bufferFlash(1039) And 1) <> 0 Then
            cbPasivSummator.Checked = true
        Else
            cbPasivSummator.Checked = false
        End If

        'Адрес суммы
        If (bufferFlash(1036) And 8) <> 0 Then
            cbAddrSummIgnor.Checked = true
        Else
            cbAddrSummIgnor.Checked = false
        End If

		' The date uses the same format as in sRazborFlashRS, with day, month and a 16-bit year at
		' 1796–1799.
		if tsmRus.Checked = true Then lbDateKalibr.Text = "Дата калибровки: " + bufferFlash(1796).ToString + "." + bufferFlash(1797).ToString + "." + (bufferFlash(1798) + bufferFlash(1799) * 256).ToString
		if tsmEng.Checked = true Then lbDateKalibr.Text = "Calibration Date: " + bufferFlash(1796).ToString + "." + bufferFlash(1797).ToString + "." + (bufferFlash(1798) + bufferFlash(1799) * 256).ToString

        bytesConv(0) = bufferFlash(1116)
        bytesConv(1) = bufferFlash(1117)
        bytesConv(2) = bufferFlash(1118)
        bytesConv(3) = bufferFlash(1119)
        cbAddrSumm.Text = BitConverter.ToUInt32(bytesConv, 0)

        'Чтение данных о сумматорах
        DTSumm.Clear()
        ' Records are 16 bytes from 1120, using the same field order as in sRazborFlashRS, but the
        ' type byte is at offset 14 (1134 + 16·i).
        For i = 0 To 9
            DTSumm.Rows.Add()
            bytesConv(0) = bufferFlash(1120 + i * 16)
            bytesConv(1) = bufferFlash(1121 + i * 16)
            bytesConv(2) = bufferFlash(1122 + i * 16)
            bytesConv(3) = bufferFlash(1123 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(0) = (DTSumm.Rows.Count).ToString
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(1) = BitConverter.ToUInt32(bytesConv, 0)

            bytesConv(0) = bufferFlash(1124 + i * 16)
            bytesConv(1) = bufferFlash(1125 + i * 16)
            bytesConv(2) = bufferFlash(1126 + i * 16)
            bytesConv(3) = bufferFlash(1127 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(2) = BitConverter.ToUInt32(bytesConv, 0) / 1000


            ' Bit 2 selects DifferenceT, and bit 3 adds "(Shift axle)". Otherwise, Direct Delta is
            ' chosen when bit 0 is set or the raw column 2 value is zero; bytesConv still holds
            ' bytes 1124–1127 at this point. Bit 1 gives the minus sign. Every other case is
            ' Dominator, so column 5 is always filled.
            If (bufferFlash(1134 + i * 16) And 4) <> 0 Then
                If (bufferFlash(1134 + i * 16) And 8) <> 0 Then
                    DTSumm.Rows(i).Item(5) = "DifferenceT (Shift axle)"
                Else
                    DTSumm.Rows(i).Item(5) = "DifferenceT"
                End If
            Else If (((bufferFlash(1134 + i * 16) And 1) Or (BitConverter.ToUInt32(bytesConv, 0) = 0))) Then
                If (bufferFlash(1134 + i * 16) And 2) <> 0 Then
                    DTSumm.Rows(i).Item(5) = "Direct Delta -"
                Else
                    DTSumm.Rows(i).Item(5) = "Direct Delta +"
                End If
            Else
                DTSumm.Rows(i).Item(5) = "Dominator"
            End If


            bytesConv(0) = bufferFlash(1130 + i * 16)
            bytesConv(1) = bufferFlash(1131 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(3) = BitConverter.ToUInt16(bytesConv, 0)

            bytesConv(0) = bufferFlash(1128 + i * 16)
            bytesConv(1) = bufferFlash(1129 + i * 16)
            DTSumm.Rows(DTSumm.Rows.Count - 1).Item(4) = BitConverter.ToUInt16(bytesConv, 0)
        Next i

        'Чтение таблицы коэфициентов
        i = 2048
        DTKoef.Clear()
        DTDate.Clear()
        While i < 4096
            bytesConv(3) = bufferFlash(i + 7)
            bytesConv(2) = bufferFlash(i + 6)
            bytesConv(1) = bufferFlash(i + 5)
            bytesConv(0) = bufferFlash(i + 4)
            sloPerem = BitConverter.ToSingle(bytesConv, 0)

            bytesConv(3) = bufferFlash(i + 3)
            bytesConv(2) = bufferFlash(i + 2)
            bytesConv(1) = bufferFlash(i + 1)
            bytesConv(0) = bufferFlash(i + 0)
            DTKoef.Rows.Add()
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(0) = (DTKoef.Rows.Count).ToString
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bytesConv, 0)
            DTKoef.Rows(DTKoef.Rows.Count - 1).Item(2) = sloPerem

            If sloPerem = 1000000 Then
                If DTDate.Rows.Count > 2 And tsmKalibrovka.Checked = true Then
                    tsmKalibrovka.Checked = false
                    psKalibrovka
                End If
                Exit Sub
            End If

            If i > 2048 Then
                DTDate.Rows.Add()
                DTDate.Rows(DTDate.Rows.Count - 1).Item(0) = (DTDate.Rows.Count).ToString
                DTDate.Rows(DTDate.Rows.Count - 1).Item(1) = BitConverter.ToSingle(bytesConv, 0)

                DTDate.Rows(DTDate.Rows.Count - 1).Item(2) = (DTKoef.Rows(DTKoef.Rows.Count - 1).Item(1) - DTKoef.Rows(DTKoef.Rows.Count - 2).Item(1)) * sloPerem
            End If

            i += 8
        End While

    End Sub

    Private Sub TorroRa_FormClosing(sender As System.Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Both timers are disabled before SerialPort1 is closed, so neither raises another Tick
        ' during the close.
        Timer1.Enabled = false
        Timer2.Enabled = false
        SerialPort1.Close
    End Sub
End Class

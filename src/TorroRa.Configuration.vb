' Turns the form's settings and the taring table into a flash image in bufferFlashFile, and saves
' or loads device images as .sav files. psKonfigKalibrTarir and psKonfigCAN each start from a copy
' of bufferFlash and overwrite the fields the form shows. Each then calls sRaschetTablic, which
' checks DTDate and writes the piecewise-linear detector-to-volume table from 2048. psKonfigCAN
' writes through sBitCAN and sZapisCAN, which take final addresses and store them 1024 lower;
' sRaschetTablic shifts that block into place when iTipPribora is 52 or 53. Loading replaces
' bufferFlashFile and hands it to sRazborFlashRS, while saving writes bufferFlash; the row buttons
' either capture empty and full readings in calibration mode or move a table row.
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Builds the layout whose summator fields start at 1116. Bytes the form does not set are
    ''' carried over from bufferFlash, and sRaschetTablic runs last. BitConverter stores multi-byte
    ''' values in the host's byte order, which is low byte first on little-endian machines.
    ''' </summary>
    Private Sub psKonfigKalibrTarir()
        Dim Q As UInt32

        Dim bytes() As Byte = New [Byte](3) {}

        ' Copies 4097 bytes (0 through 4096 inclusive), so both buffers must hold at least that
        ' many.
        For Q = 0 To 4096

            bufferFlashFile(Q) = bufferFlash(Q)

        Next Q

        ' Only the upper 16 bits of u32Password go in: bits 16..23 at 1026 and bits 24..31 at
        ' 1027. The lower half keeps the copied bytes.
        bufferFlashFile(1026) = (u32Password >> 16) Mod 256 'Пароль
        bufferFlashFile(1027) = (u32Password >> 24) Mod 256


        ' Bit 3 (&H8) of byte 1036 follows the checkbox. &HF7 clears just that bit and leaves the
        ' other seven as read.
        If (cbAddrSummIgnor.Checked) = True Then
            bufferFlashFile(1036) = bufferFlashFile(1036) Or &H8
        Else
            bufferFlashFile(1036) = bufferFlashFile(1036) And &HF7
        End If
        Dim delitel As Single
        Dim startZnen As UInt32

        ' startZnen and delitel have no value yet, and VB starts numeric locals at zero. So this
        ' block and the ones through 1115 each write four zero bytes: a UInt32 0 or a Single 0.0.
        bytes = BitConverter.GetBytes(startZnen)
        bufferFlashFile(1072) = bytes(0)
        bufferFlashFile(1073) = bytes(1)
        bufferFlashFile(1074) = bytes(2)
        bufferFlashFile(1075) = bytes(3)

        ' Bit 0 of byte 1039 follows cbPasivSummator. &HFE clears only that bit.
        If (cbPasivSummator.Checked) = True Then
            bufferFlashFile(1039) = bufferFlashFile(1039) Or &H1
        Else
            bufferFlashFile(1039) = bufferFlashFile(1039) And &HFE
        End If
        bytes = BitConverter.GetBytes(startZnen)
        bufferFlashFile(1040) = bytes(0)
        bufferFlashFile(1041) = bytes(1)
        bufferFlashFile(1042) = bytes(2)
        bufferFlashFile(1043) = bytes(3)
        bytes = BitConverter.GetBytes(startZnen)
        bufferFlashFile(1044) = bytes(0)
        bufferFlashFile(1045) = bytes(1)
        bufferFlashFile(1046) = bytes(2)
        bufferFlashFile(1047) = bytes(3)
        bytes = BitConverter.GetBytes(startZnen)
        bufferFlashFile(1048) = bytes(0)
        bufferFlashFile(1049) = bytes(1)
        bufferFlashFile(1050) = bytes(2)
        bufferFlashFile(1051) = bytes(3)
        bytes = BitConverter.GetBytes(startZnen)
        bufferFlashFile(1052) = bytes(0)
        bufferFlashFile(1053) = bytes(1)
        bufferFlashFile(1054) = bytes(2)
        bufferFlashFile(1055) = bytes(3)
        bytes = BitConverter.GetBytes(delitel)
        bufferFlashFile(1056) = bytes(0)
        bufferFlashFile(1057) = bytes(1)
        bufferFlashFile(1058) = bytes(2)
        bufferFlashFile(1059) = bytes(3)
        bytes = BitConverter.GetBytes(delitel)
        bufferFlashFile(1060) = bytes(0)
        bufferFlashFile(1061) = bytes(1)
        bufferFlashFile(1062) = bytes(2)
        bufferFlashFile(1063) = bytes(3)
        bytes = BitConverter.GetBytes(delitel)
        bufferFlashFile(1064) = bytes(0)
        bufferFlashFile(1065) = bytes(1)
        bufferFlashFile(1066) = bytes(2)
        bufferFlashFile(1067) = bytes(3)
        bytes = BitConverter.GetBytes(delitel)
        bufferFlashFile(1100) = bytes(0)
        bufferFlashFile(1101) = bytes(1)
        bufferFlashFile(1102) = bytes(2)
        bufferFlashFile(1103) = bytes(3)
        bytes = BitConverter.GetBytes(delitel)
        bufferFlashFile(1112) = bytes(0)
        bufferFlashFile(1113) = bytes(1)
        bufferFlashFile(1114) = bytes(2)
        bufferFlashFile(1115) = bytes(3)
        ' The summator address is parsed as Decimal first. If that throws, Val reads the leading
        ' numeric part, so "12abc" gives 12.
        Try
            startZnen = Convert.ToUInt32(Convert.ToDecimal(cbAddrSumm.Text))
        Catch ex As Exception
            startZnen = CUInt(Val(cbAddrSumm.Text))

        End Try
        ' Stored as a full four-byte UInt32 at 1116..1119.
        bytes = BitConverter.GetBytes(startZnen)
        bufferFlashFile(1116) = bytes(0)
        bufferFlashFile(1117) = bytes(1)
        bufferFlashFile(1118) = bytes(2)

        bufferFlashFile(1119) = bytes(3)

        ' Ten records of 16 bytes follow from 1120, record Q starting at 1120 + Q*16, so record 9
        ' ends at 1279. The fields are: +0..3 address, +4..7 limit in thousandths, +8..9
        ' coefficient, +10..11 register number and +14 mode bits. Bytes +12, +13 and +15 keep the
        ' bytes from bufferFlash.
        For Q = 0 To 9
            Try
                startZnen = DTSumm.Rows(Q).Item(1) 'Адрес регистрации
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1120 + Q * 16) = bytes(0)
                bufferFlashFile(1121 + Q * 16) = bytes(1)
                bufferFlashFile(1122 + Q * 16) = bytes(2)

                bufferFlashFile(1123 + Q * 16) = bytes(3)
                ' The limit is scaled by 1000 before it becomes a UInt32, so 2.5 is stored as 2500
                ' and 100 as 100000, the value the fallback writes.
                startZnen = DTSumm.Rows(Q).Item(2) * 1000 ' Предел суммирования
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1124 + Q * 16) = bytes(0)
                bufferFlashFile(1125 + Q * 16) = bytes(1)
                bufferFlashFile(1126 + Q * 16) = bytes(2)

                bufferFlashFile(1127 + Q * 16) = bytes(3)
                ' Only the low two bytes of the coefficient and of the register number are stored,
                ' so values above 65535 are kept modulo 65536.
                startZnen = DTSumm.Rows(Q).Item(4) ' Калибровочный коэффициент
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1128 + Q * 16) = bytes(0)

                bufferFlashFile(1129 + Q * 16) = bytes(1)
                startZnen = DTSumm.Rows(Q).Item(3) ' Номер регистра в самом сумматоре, начиная с 1 ,а не с 0
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1130 + Q * 16) = bytes(0)

                bufferFlashFile(1131 + Q * 16) = bytes(1)
            Catch ex As Exception
                startZnen = 0
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1120 + Q * 16) = bytes(0)
                bufferFlashFile(1121 + Q * 16) = bytes(1)
                bufferFlashFile(1122 + Q * 16) = bytes(2)

                bufferFlashFile(1123 + Q * 16) = bytes(3)
                startZnen = 100000 ' Предел суммирования
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1124 + Q * 16) = bytes(0)
                bufferFlashFile(1125 + Q * 16) = bytes(1)
                bufferFlashFile(1126 + Q * 16) = bytes(2)

                bufferFlashFile(1127 + Q * 16) = bytes(3)
                startZnen = 4095 ' Калибровочный коэффициент
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1128 + Q * 16) = bytes(0)

                bufferFlashFile(1129 + Q * 16) = bytes(1)
                startZnen = 1 ' Номер регистра в самом сумматоре, начиная с 1 ,а не с 0
                bytes = BitConverter.GetBytes(startZnen)
                bufferFlashFile(1130 + Q * 16) = bytes(0)

                bufferFlashFile(1131 + Q * 16) = bytes(1)


            End Try
            ' The mode text sets bits in byte +14. "Direct Delta +" sets bit 0 and clears bit 1,
            ' and "Direct Delta -" sets both. "DifferenceT" sets bit 2 and clears bit 3, and the
            ' shift-axle variant sets both. Each of these leaves the other bit pair as it was, and
            ' any other text clears the low nibble. Example: &H00 with "Direct Delta -" becomes
            ' &H03.
            If DTSumm.Rows(Q).Item(5) = "Direct Delta +" Then ' Тип измеряемого параметра
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) Or &H1
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) And &HFD

            ElseIf DTSumm.Rows(Q).Item(5) = "Direct Delta -" Then
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) Or &H3
            ElseIf DTSumm.Rows(Q).Item(5) = "DifferenceT" Then
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) Or &H4
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) And &HF7
            ElseIf DTSumm.Rows(Q).Item(5) = "DifferenceT (Shift axle)" Then
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) Or &HC
            Else
                bufferFlashFile(1134 + Q * 16) = bufferFlashFile(1134 + Q * 16) And &HF0
            End If
        Next Q
        ' If DTDate fails validation this returns early, and the bytes written above stay in
        ' bufferFlashFile without a new table.
        sRaschetTablic()
    End Sub

    ''' <summary>
    ''' The twin of psKonfigKalibrTarir for types 52 and 53. It builds the configuration in the layout
    ''' that sRazborFlashRS reads at 2048..2328, placed 1024 lower so that the move in sRaschetTablic
    ''' puts it in place, and the strain-sensor map at 3096..3231 where it is read. Bytes that the form
    ''' does not show keep what was read from the device.
    ''' </summary>
    Private Sub psKonfigCAN()
        Dim Q As Integer
        Dim bRezhim As Byte

        ' Copies 8193 bytes, then overlays 1024..2047 with the device's 2048..3071. Fields the
        ' form does not set therefore start from what the device holds at their final addresses.
        For Q = 0 To 8192
            bufferFlashFile(Q) = bufferFlash(Q)
        Next Q
        For Q = 0 To 1023
            bufferFlashFile(Q + 1024) = bufferFlash(Q + 2048)
        Next Q

        'Режим работы: номер в младшей тетраде
        Dim rbRezhim() As RadioButton = {rbSensorsCAN, rbCalibratorDUT, rbSummator, rbSummator1rashod, rbDifference01, rbDifference02,
                                         rbAnalogSensor, rbChastotnSensor, rbImpulsSensor, rbTenzoSensors, rbSystemWeight}
        ' The checked button's index in rbRezhim goes into the low nibble of 2060, which is stored
        ' at 1036. Array order defines the code: the 11 buttons give 0..10, and the upper nibble
        ' is kept. Example: rbAnalogSensor (index 6) with &HA3 gives &HA6. If no button is
        ' checked, the nibble keeps the device value.
        For Q = 0 To rbRezhim.Length - 1
            If rbRezhim(Q).Checked Then bufferFlashFile(2060 - 1024) = (bufferFlashFile(2060 - 1024) And &HF0) Or Q
        Next Q

        'Интерфейсы и протоколы
        sBitCAN(2060, &H10, rbInternalNetworkKline.Checked)
        sBitCAN(2060, &H20, rbExternalNetworkKline.Checked)
        sBitCAN(2060, &H40, rbAnalogInput.Checked)
        sBitCAN(2060, &H80, rbImpulsInput.Checked)
        sBitCAN(2061, &H1, rbChastotnInput.Checked)
        sBitCAN(2061, &H2, cbPodtagkaKline.Checked)
        sBitCAN(2061, &H4, rbKlineProtocolKline.Checked)
        sBitCAN(2061, &H8, rbOmnicommProtocolKline.Checked)
        sBitCAN(2061, &H10, rbModBUSProtocolKline.Checked)
        sBitCAN(2061, &H80, rbInternalNetworkRS485_1.Checked)
        sBitCAN(2062, &H1, rbExternalNetworkRS485_1.Checked)
        sBitCAN(2062, &H2, cbPodtagkaRS485_1.Checked)
        sBitCAN(2062, &H4, cbTerminatorRS485_1.Checked)
        sBitCAN(2062, &H8, rbKlineProtocolRS485_1.Checked)
        sBitCAN(2062, &H10, rbOmnicommProtocolRS485_1.Checked)
        sBitCAN(2062, &H20, rbModBUSProtocolRS485_1.Checked)
        sBitCAN(2062, &H80, rbCAN.Checked)
        sBitCAN(2063, &H1, rbInternalNetworkRS485_2.Checked)
        sBitCAN(2063, &H2, rbExternalNetworkRS485_2.Checked)
        sBitCAN(2063, &H4, cbPodtuagkaRS485_2_CAN.Checked)
        sBitCAN(2063, &H8, cbTerminatorRS485_2_CAN.Checked)
        sBitCAN(2063, &H10, rbJ1939Protocol.Checked)
        sBitCAN(2063, &H20, rbKlineProtocolRS485_2.Checked)
        sBitCAN(2063, &H40, rbOmnicmmProtocolRS485_2.Checked)
        sBitCAN(2063, &H80, rbModBUSProtocolRS485_2.Checked)

        'Импульсный вход, пороги (в тысячных) и коэффициенты
        sZapisCAN(2064, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbNormImp.Text) * 1000)))
        sZapisCAN(2068, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbDifXX.Text) * 1000)))
        sZapisCAN(2072, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbDifPeregryz.Text) * 1000)))
        sZapisCAN(2076, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbDifNakr.Text) * 1000)))
        ' The three coefficients are stored unscaled as 4-byte Single values.
        sZapisCAN(2080, BitConverter.GetBytes(Convert.ToSingle(fChislo(cbXXKoef.Text))))
        sZapisCAN(2084, BitConverter.GetBytes(Convert.ToSingle(fChislo(cbNominKoef.Text))))
        sZapisCAN(2088, BitConverter.GetBytes(Convert.ToSingle(fChislo(cbPeregrKoef.Text))))
        'Скорости, адрес дисплея, нагрузка, смещение аналогового входа
        sZapisCAN(2096, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbSpeedRS485_1.Text))))
        sZapisCAN(2100, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbSpeedRS485_2.Text))))
        sZapisCAN(2104, BitConverter.GetBytes(Convert.ToUInt32(fChislo(cbAdrDisplayCAN.Text))))
        sZapisCAN(2124, BitConverter.GetBytes(Convert.ToSingle(fChislo(cbMaxLoad.Text))))
        sZapisCAN(2136, BitConverter.GetBytes(Convert.ToSingle(fChislo(cbSmeschenieAnalog.Text))))

        'Сумматор
        sZapisCAN(2140, BitConverter.GetBytes(Convert.ToUInt16(fChislo(cbAddrSumm.Text))))
        sBitCAN(2142, &H1, cbAddrSummIgnor.Checked)
        sBitCAN(2142, &H2, cbPasivSummator.Checked)
        ' Only existing rows are written, at most 10, so records for missing rows keep the device
        ' bytes. Record Q starts at final address 2144 + Q*16: +0 address, +4 limit in
        ' thousandths, +8 coefficient and +10 register as UInt16, +12 mode byte; +13..15 are
        ' untouched.
        For Q = 0 To Math.Min(DTSumm.Rows.Count, 10) - 1
            With DTSumm.Rows(Q)
                sZapisCAN(2144 + Q * 16, BitConverter.GetBytes(Convert.ToUInt32(fChislo(.Item(1).ToString))))
                sZapisCAN(2148 + Q * 16, BitConverter.GetBytes(Convert.ToUInt32(fChislo(.Item(2).ToString) * 1000)))
                sZapisCAN(2152 + Q * 16, BitConverter.GetBytes(Convert.ToUInt16(fChislo(.Item(4).ToString))))
                sZapisCAN(2154 + Q * 16, BitConverter.GetBytes(Convert.ToUInt16(fChislo(.Item(3).ToString))))
                ' The top three bits are kept and the low five replaced: Dominator 0, Direct Delta
                ' + &H01, Direct Delta - &H11, DifferenceT &H02. Example: &HE7 with "Direct Delta
                ' -" gives &HF1. Other text leaves the byte unchanged. This encoding differs from
                ' the one at 1134 in psKonfigKalibrTarir.
                bRezhim = bufferFlashFile(2156 - 1024 + Q * 16) And &HE0
                Select Case .Item(5).ToString
                    Case "Dominator" : bufferFlashFile(2156 - 1024 + Q * 16) = bRezhim
                    Case "Direct Delta +" : bufferFlashFile(2156 - 1024 + Q * 16) = bRezhim Or &H1
                    Case "Direct Delta -" : bufferFlashFile(2156 - 1024 + Q * 16) = bRezhim Or &H11
                    Case "DifferenceT" : bufferFlashFile(2156 - 1024 + Q * 16) = bRezhim Or &H2
                End Select
            End With
        Next Q

        'Настройки LLS: байт 2304 + TabIndex
        For Each ctlControl As Object In gbSettingsLLSProtocol.Controls
            If TypeOf ctlControl Is ComboBox Then
                bufferFlashFile(2304 - 1024 + ctlControl.TabIndex) = CByte(fChislo(ctlControl.Text))
            End If
        Next
        ' The three text boxes go as UInt32 to 2316, 2320 and 2324, and cbAutoVydacha drives bit 0
        ' of 2328.
        sZapisCAN(2316, BitConverter.GetBytes(Convert.ToUInt32(fChislo(tbPeridGroup.Text))))
        sZapisCAN(2320, BitConverter.GetBytes(Convert.ToUInt32(fChislo(tbDelay.Text))))
        sZapisCAN(2324, BitConverter.GetBytes(Convert.ToUInt32(fChislo(tbPorogPeregr.Text))))
        sBitCAN(2328, &H1, cbAutoVydacha.Checked)

        'Сеть тензодатчиков: бит включения по TabIndex и адрес, на своих местах (выше блока 1024..2047)
        For Each ctlControl As Object In gbTruckTenzo.Controls
            If TypeOf ctlControl Is ComboBox Then sTenzoCAN(3096, 3104, ctlControl)
        Next
        For Each ctlControl As Object In gbTrailerTenzo.Controls
            If TypeOf ctlControl Is ComboBox Then sTenzoCAN(3164, 3172, ctlControl)
        Next

        ' For types 52 and 53 this moves the block built at 1024..2047 up to 2048..3071, after
        ' first saving the table.
        sRaschetTablic()
    End Sub

    ''' <summary>
    ''' Sets the bits of bMaska when bVkl is true and clears them otherwise, in the byte whose final
    ''' address is iAdres, stored 1024 lower.
    ''' </summary>
    Private Sub sBitCAN(ByVal iAdres As Integer, ByVal bMaska As Byte, ByVal bVkl As Boolean)
        If bVkl Then
            bufferFlashFile(iAdres - 1024) = bufferFlashFile(iAdres - 1024) Or bMaska
        Else
            bufferFlashFile(iAdres - 1024) = bufferFlashFile(iAdres - 1024) And (Not bMaska)
        End If
    End Sub

    ''' <summary>
    ''' The array length sets the field width: two bytes for a UInt16, four for a UInt32 or a
    ''' Single. The bytes land 1024 below iAdres.
    ''' </summary>
    Private Sub sZapisCAN(ByVal iAdres As Integer, ByVal bytes() As Byte)
        Array.Copy(bytes, 0, bufferFlashFile, iAdres - 1024, bytes.Length)
    End Sub

    ''' <summary>
    ''' Sensors come in groups of four, 12 bytes per group. TabIndex n selects group n \ 4 and bit n
    ''' Mod 4 of the mask byte at iMaska + 12*group. The address byte is iAdres + 12*group + n Mod
    ''' 4. These addresses are used as given, without the 1024 shift.
    ''' </summary>
    Private Sub sTenzoCAN(ByVal iMaska As Integer, ByVal iAdres As Integer, ByVal cb As ComboBox)
        Dim n As Integer = cb.TabIndex
        ' The text is read as hexadecimal. Example: TabIndex 5 with "1A" in the truck map sets bit
        ' &H02 of 3108 and writes 26 to 3117.
        Dim iAdrTenzo As Integer = CInt(Val("&H" & cb.Text))
        Dim bBit As Byte = 1 << (n Mod 4)
        ' An address of 0 clears the enable bit and leaves the address byte as it was.
        If iAdrTenzo <> 0 Then
            bufferFlashFile(iMaska + 12 * (n \ 4)) = bufferFlashFile(iMaska + 12 * (n \ 4)) Or bBit
            bufferFlashFile(iAdres + 12 * (n \ 4) + n Mod 4) = iAdrTenzo
        Else
            bufferFlashFile(iMaska + 12 * (n \ 4)) = bufferFlashFile(iMaska + 12 * (n \ 4)) And (Not bBit)
        End If
    End Sub

    ''' <summary>
    ''' Reads a number as psKonfigKalibrTarir does: Decimal parsing first, Val as the fallback.
    ''' </summary>
    Private Function fChislo(ByVal strChislo As String) As Decimal
        ' Convert.ToDecimal follows the current culture. When it throws, Val reads the leading
        ' numeric part with a period as decimal point.
        Try
            Return Convert.ToDecimal(strChislo)
        Catch ex As Exception
            Return CDec(Val(strChislo))
        End Try
    End Function

    ''' <summary>
    ''' Checks DTDate, rebuilds DTKoefFile and writes it from 2048, and stores the total volume at
    ''' 1108 and the date at 1796. Column 1 of DTDate is the detector value, and column 2 is the
    ''' volume added since the previous row, as the slope and sum below show.
    ''' </summary>
    Sub sRaschetTablic()
        Dim Q As Integer
        Dim summ As Decimal
        summ = 0
        Dim alfa, koefZ As Single
        Dim bytes() As Byte = New [Byte](3) {}

        'Дата создания
        Dim NowDateTime As System.DateTime = System.DateTime.Now
        ' The year is stored as a 16-bit value, low byte at 1798 and high byte at 1799.
        bufferFlashFile(1796) = NowDateTime.Day
        bufferFlashFile(1797) = NowDateTime.Month
        bufferFlashFile(1798) = (NowDateTime.Year Mod 256) ' Год
        bufferFlashFile(1799) = ((NowDateTime.Year >> 8) Mod 256) ' Год
        Try
            ' Commits a cell still being edited so the checks see its value.
            DataGridView1.EndEdit()
            ' Row 0 must have volume 0, every later row a volume above 0, and detector values must
            ' strictly increase. A value that cannot be compared lands in the Catch below.
            If DTDate.Rows(0).Item(2) <> 0 Then
                If tsmRus.Checked Then
                    MessageBox.Show("Данные таблицы тарировки ошибочны! Объем в первой строке должен быть равен 0. Значение детектора при пустом баке.",
                                "Внимание!")
                    Exit Sub

                ElseIf tsmEng.Checked Then
                    MessageBox.Show("Erroneous Data Table Taring! Volume in the first row must be 0. Meaning Detector with an empty Tank..",
                                "Attention!")
                    Exit Sub
                End If

            End If
            ' Runs to Count - 2 because each step compares row Q with row Q + 1, so a one-row
            ' table has no pair to check.
            For Q = 0 To DTDate.Rows.Count - 2

                If DTDate.Rows(Q + 1).Item(2) <= 0 Then
                    If tsmRus.Checked Then
                        MessageBox.Show("Данные таблицы тарировки ошибочны! Объем во второй и далее строках не должен быть равен 0 или отрицательный.",
                                "Внимание!")
                        Exit Sub

                    ElseIf tsmEng.Checked Then
                        MessageBox.Show("Erroneous Data Table Taring! The volume in the second and further Lines must not be set to 0 or negative.",
                                "Attention!!")
                        Exit Sub
                    End If
                End If

                If DTDate.Rows(Q).Item(1) >= DTDate.Rows(Q + 1).Item(1) Then

                    If tsmRus.Checked Then
                        MessageBox.Show("Данные таблицы тарировки ошибочны! Предыдущее значение детектора не может быть больше либо равно следующему.",
                                "Внимание!")
                        Exit Sub

                    ElseIf tsmEng.Checked Then
                        MessageBox.Show("Erroneous Data Table Taring! The previous Value of the Detector can not be greater than or equal to the following.",
                                "Attention!")
                        Exit Sub
                    End If
                End If
            Next
        Catch ex As Exception

            If tsmRus.Checked Then
                MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.",
                                "Внимание!")
                Exit Sub

            ElseIf tsmEng.Checked Then
                MessageBox.Show("Erroneous Data Table Taring! Error in Format Numbers.",
                                "Attention!")
                Exit Sub
            End If
        End Try

        ' Rebuilt on every call. Column 0 numbers rows from 1, column 1 is the detector
        ' breakpoint, and column 2 the slope in volume per detector unit.
        DTKoefFile.Clear()
        Try
            DTKoefFile.Rows.Add()
            ' Two zero-slope rows come first, at 99% of the empty reading and at the reading
            ' itself. An empty reading of 100 gives breakpoints 99 and 100.
            koefZ = DTDate.Rows(0).Item(1) * 0.99
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = koefZ
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0
            DTKoefFile.Rows.Add()
            koefZ = DTDate.Rows(0).Item(1)
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = koefZ
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 0.0
            ' A row is added only when the slope changes; otherwise the last row's breakpoint
            ' moves up, so collinear steps merge. Example: (100,0), (200,10), (300,10), (400,20)
            ' give slopes 0.1, 0.1 and 0.2. The rows become [99,0], [100,0], [300,0.1], [400,0.2]
            ' and later [404,1000000], with summ 40.
            For Q = 1 To DTDate.Rows.Count - 1

                alfa = DTDate.Rows(Q).Item(2) / (DTDate.Rows(Q).Item(1) - DTDate.Rows(Q - 1).Item(1))
                If alfa <> DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) Then
                    DTKoefFile.Rows.Add()
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
                    DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = alfa
                End If
                koefZ = DTDate.Rows(Q).Item(1)
                DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = koefZ
                summ = summ + DTDate.Rows(Q).Item(2)
            Next

            ' A closing row at 101% of the last reading with slope 1000000 ends the table.
            DTKoefFile.Rows.Add()
            koefZ = DTDate.Rows(DTDate.Rows.Count - 1).Item(1) * 1.01
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(0) = DTKoefFile.Rows.Count
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(1) = koefZ
            DTKoefFile.Rows(DTKoefFile.Rows.Count - 1).Item(2) = 1000.0 * 1000


            ' Each row takes 8 bytes from 2048, the breakpoint and then the slope, both as Single.
            ' The five rows of the example fill 2048..2087.
            For Q = 0 To DTKoefFile.Rows.Count - 1
                koefZ = DTKoefFile.Rows(Q).Item(1)
                bytes = BitConverter.GetBytes(koefZ)
                bufferFlashFile(2048 + Q * 8) = bytes(0)
                bufferFlashFile(2049 + Q * 8) = bytes(1)
                bufferFlashFile(2050 + Q * 8) = bytes(2)
                bufferFlashFile(2051 + Q * 8) = bytes(3)
                alfa = DTKoefFile.Rows(Q).Item(2)
                bytes = BitConverter.GetBytes(alfa)
                bufferFlashFile(2052 + Q * 8) = bytes(0)
                bufferFlashFile(2053 + Q * 8) = bytes(1)
                bufferFlashFile(2054 + Q * 8) = bytes(2)
                bufferFlashFile(2055 + Q * 8) = bytes(3)

            Next Q
            ' The sum of all step volumes, 40 in the example, stored as Single at 1108..1111.
            alfa = Convert.ToSingle(summ)
            bytes = BitConverter.GetBytes(alfa)
            bufferFlashFile(1108) = bytes(0)
            bufferFlashFile(1109) = bytes(1)
            bufferFlashFile(1110) = bytes(2)
            bufferFlashFile(1111) = bytes(3)

            ' These state fields are reset on every successful build; the branch below sets iFaza
            ' to 500 instead.
            iKontrolAdresa = 0
            iPage = 100
            iFaza = 100

            ' Order matters: the table at 2048..3071 is saved to 4096..5119 first, and only then
            ' is 1024..2047 copied over it. This is where fields written 1024 lower by psKonfigCAN
            ' reach their final addresses.
            If iTipPribora = 53 Or iTipPribora = 52 Then 'Двуплатный прибор 
                For Q = 0 To 1023
                    bufferFlashFile(Q + 4096) = bufferFlashFile(Q + 2048)
                Next Q
                For Q = 0 To 1023
                    bufferFlashFile(Q + 2048) = bufferFlashFile(Q + 1024)
                Next Q
                iKontrolAdresa = 0
                iPage = 100
                iFaza = 500
            End If
        Catch ex As Exception

            If tsmRus.Checked Then
                MessageBox.Show("Данные таблицы тарировки ошибочны! Ошибка в формате чисел.",
                                "Внимание!")
            End If
            If tsmEng.Checked Then
                MessageBox.Show("Erroneous data table taring! Error in format numbers.",
                                "Attention!")
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Writes bufferFlash, not bufferFlashFile, so values built from the form are not part of the
    ''' file.
    ''' </summary>
    Private Sub tsmiSaveKonfToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveKonfToFile.Click

        SaveFileDialog1.Filter = "sav files (*.sav)|*.sav"

        ' The default name is the device type, the serial padded to six digits, then
        ' _yyMMdd_HHmmss from the current time. Type 52 with serial 1234 begins "52001234_".
        SaveFileDialog1.FileName = iTipPribora.ToString + Format(u32SerNom, "000000") + "_" + Format((Date.Now.Year Mod 100), "00") + Format((Date.Now.Month), "00") + Format((Date.Now.Day), "00") + "_" + Format((Date.Now.Hour), "00") + Format((Date.Now.Minute), "00") + Format((Date.Now.Second), "00")
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub

        Dim SaveFile As String

        If SaveFileDialog1.FileName > "" Then
            SaveFile = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If

        Try
            ' Append is False, so an existing file is replaced. The result is reported only in the
            ' status bar, in the chosen language.
            My.Computer.FileSystem.WriteAllBytes(SaveFile, bufferFlash, False)
            If tsmRus.Checked Then
                tsslbLoadInd.Text = "Данные сохранены"
            End If
            If tsmEng.Checked Then
                tsslbLoadInd.Text = " Data is saved"
            End If

        Catch ex As Exception
            If tsmRus.Checked Then
                tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            End If
            If tsmEng.Checked Then
                tsslbLoadInd.Text = "Error! Data is not saved!"
            End If

        End Try


    End Sub

    Private Sub tsmiLoadKonfFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadKonfFromFile.Click
        OpenFileDialog1.Filter = "sav files (*.sav)|*.sav"
        ' The dialog result is not checked. Clearing FileName first makes a cancelled dialog leave
        ' it empty, so the handler exits.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        Dim ReadFile As String

        If OpenFileDialog1.FileName > "" Then
            ReadFile = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If

        Try
            ' The array is replaced, so its length becomes the file's length, and sRazborFlashRS
            ' then reads it.
            bufferFlashFile = My.Computer.FileSystem.ReadAllBytes(ReadFile)
            sRazborFlashRS(bufferFlashFile)
            If tsmRus.Checked Then
                tsslbLoadInd.Text = "Данные загружены"
            End If
            If tsmEng.Checked Then
                tsslbLoadInd.Text = "Data is loaded"
            End If
        Catch ex As Exception
            If tsmRus.Checked Then
                tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            End If
            If tsmEng.Checked Then
                tsslbLoadInd.Text = "Error! Data is not loaded!"
            End If
        End Try


    End Sub

    ''' <summary>
    ''' In calibration mode this captures the empty point: row 0 gets the current reading
    ''' uiDetektorTar and volume 0, created if the table is empty. A reading that cannot be stored
    ''' becomes 0. With more than two rows it warns, and the handler returns in every case.
    ''' </summary>
    Private Sub btnAppZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAppZapis.Click

        If tsmKalibrovka.Checked = True Then
            If DTDate.Rows.Count = 0 Then
                DTDate.Rows.Add()
                DTDate.Rows(DTDate.Rows.Count - 1).Item(0) = DTDate.Rows.Count.ToString
            End If
            Try
                DTDate.Rows(0).Item(1) = uiDetektorTar
            Catch ex As Exception
                DTDate.Rows(0).Item(1) = 0
            End Try
            DTDate.Rows(0).Item(2) = 0
            If DTDate.Rows.Count > 2 Then
                If tsmRus.Checked Then
                    MessageBox.Show("Большое количество записей! Удалите лишние записи!", "Внимание!", _
                   MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Exit Sub
                ElseIf tsmEng.Checked Then
                    MessageBox.Show("A large Number of records! Remove unnecessary Entries!", "Attention!", _
                   MessageBoxButtons.OK, MessageBoxIcon.Warning)

                    Exit Sub
                End If
            End If
            Exit Sub

        End If
        ' Otherwise, except for type 70, it swaps the current row with the one above and moves the
        ' selection along. The detector value passes through an Integer and the volume through a
        ' Decimal. Row 0 stays put, and errors such as a missing current row are ignored.
        If iTipPribora = 70 Then
            'если замер по выносному
        Else
            Try
                Dim iStroka As Integer
                iStroka = DataGridView1.CurrentRow.Index
                Dim iZnachenie As Integer
                Dim dObem As Decimal
                If iStroka > 0 Then
                    iZnachenie = DTDate.Rows(iStroka - 1).Item(1)
                    DTDate.Rows(iStroka - 1).Item(1) = DTDate.Rows(iStroka).Item(1)
                    DTDate.Rows(iStroka).Item(1) = iZnachenie
                    dObem = DTDate.Rows(iStroka - 1).Item(2)
                    DTDate.Rows(iStroka - 1).Item(2) = DTDate.Rows(iStroka).Item(2)
                    DTDate.Rows(iStroka).Item(2) = dObem
                    DataGridView1.CurrentCell = DataGridView1.Rows.Item(iStroka - 1).Cells(0)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub

    ''' <summary>
    ''' In calibration mode this captures the full point in row 1 with volume 100, adding rows as
    ''' needed, so the table becomes (empty, 0) and (full, 100). Readings of 50 and 4050 give
    ''' sRaschetTablic a slope of 100/4000 = 0.025.
    ''' </summary>
    Private Sub btnDownZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownZapis.Click
        If tsmKalibrovka.Checked = True Then
            If DTDate.Rows.Count = 0 Then
                DTDate.Rows.Add()
                DTDate.Rows(DTDate.Rows.Count - 1).Item(0) = DTDate.Rows.Count.ToString
            End If
            If DTDate.Rows.Count = 1 Then
                DTDate.Rows.Add()
                DTDate.Rows(DTDate.Rows.Count - 1).Item(0) = DTDate.Rows.Count.ToString
            End If
            Try
                DTDate.Rows(1).Item(1) = uiDetektorTar
            Catch ex As Exception
                DTDate.Rows(1).Item(1) = 0
            End Try
            DTDate.Rows(1).Item(2) = 100
            If DTDate.Rows.Count > 2 Then
                If tsmRus.Checked Then
                    MessageBox.Show("Большое количество записей! Удалите лишние записи!", "Внимание!", _
                       MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
                If tsmEng.Checked Then
                    MessageBox.Show("A large Number of records! Remove unnecessary Entries!", "Attention!", _
                       MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If

            End If
        Else
            ' Otherwise it swaps the current row with the one below, and the last row stays put.
            ' There is no type-70 check here, unlike the up button.
            Try

                Dim iStroka As Integer
                iStroka = DataGridView1.CurrentRow.Index
                Dim iZnachenie As Integer
                Dim dObem As Decimal
                If iStroka < DTDate.Rows.Count - 1 Then
                    iZnachenie = DTDate.Rows(iStroka + 1).Item(1)
                    DTDate.Rows(iStroka + 1).Item(1) = DTDate.Rows(iStroka).Item(1)
                    DTDate.Rows(iStroka).Item(1) = iZnachenie
                    dObem = DTDate.Rows(iStroka + 1).Item(2)
                    DTDate.Rows(iStroka + 1).Item(2) = DTDate.Rows(iStroka).Item(2)
                    DTDate.Rows(iStroka).Item(2) = dObem
                    DataGridView1.CurrentCell = DataGridView1.Rows.Item(iStroka + 1).Cells(0)
                End If
            Catch ex As Exception

            End Try
        End If

    End Sub
End Class

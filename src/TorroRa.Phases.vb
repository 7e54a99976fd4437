Option Strict Off
Option Explicit On

Imports System.IO.Ports
Imports System.Threading.Thread
Imports System.Math
Imports System.Security.Cryptography
Imports System.Convert
Imports System.Array

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Timer1 drives a state machine keyed by iFaza. Each tick sends the request for the current
    ''' phase, and the next tick compares iKontrolAdresa with the awaited value to decide whether to
    ''' advance.
    ''' </summary>
    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick

        Select Case iFaza
            Case 10                                         'Определение типа прибора

                ' The configuration request repeats on every tick until iKontrolAdresa equals
                ' iPage. Types 50 and 52/53 select different flash layouts; any other type leaves
                ' the phase at 10, and later ticks only refresh the label.
                If iKontrolAdresa = iPage Then
                    Timer1.Interval = 150
                    If iTipPribora = 50 Then
                        iFaza = 20
                        iPage = 1024                'Страница буфера считывания
                    End If
                    If iTipPribora = 53 Or iTipPribora = 52 Then
                        iFaza = 420
                        iPage = 59392 'страница буфера DOUT, RS-485
                    End If
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Загрузка конфигурации"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Load Configuration"
                Else
                    sZaprosKonfDOUT()
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Поиск устройства"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Device Search"
                End If

            Case 15

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' Starting from 0, the window jumps from 32 to 256. So only the 32 bytes at 0 and
                ' at 256 are read before 288 ends the phase.
                If iPage = 32 Then
                    iPage = 256
                End If
                If iPage = 288 Then
                    iFaza = 20
                    iPage = 1024 'Идем по адресу буфера
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 20

                ' A window advances only when iKontrolAdresa matches iPage, so an unconfirmed
                ' window is requested again on the next tick rather than skipped.
                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' 1024 to 1760 in steps of 32 is 24 windows. The phase then goes straight to 40,
                ' past phase 30.
                If iPage = 1792 Then
                    iFaza = 40          'прибор
                    iPage = 1792
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 30
                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                If iPage = 1568 Then
                    iFaza = 40
                    iPage = 1792
                Else
                    ' Reads 16 bytes per window while stepping 32, so the second half of each
                    ' window is not read.
                    sReadFlash(iPage, 16)
                End If

            Case 40

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' Phase 40 covers only the one window at 1792.
                If iPage = 1824 Then
                    iFaza = 50
                    iPage = 2048
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 50

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' 2048 to 4064 is 64 windows. iKolFF, the count of empty pages, ends the read
                ' early once it reaches 32.
                If iPage = &H1000 Or iKolFF = 32 Then ' Если  считано 4096 байт
                    iFaza = 55
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Загрузка завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Loading Data is finished"
                    ' An exception from sRazborFlash shows the load as failed; phase 55 follows anyway.
                    Try
                        sRazborFlash(bufferFlash)
                    Catch ex As Exception
                        If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                        If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                    End Try

                Else
                    sReadFlash(iPage, 32)
                End If

            Case 55

                ' The access request is sent without waiting for a reply; phase 59 starts on the
                ' next tick.
                sDostupDOUT(5)
                iFaza = 59

            Case 59
                Timer1.Interval = 300
                ' Sends measurement requests 113, 114 and 115, one per 300 ms tick, then starts
                ' sensor polling.
                If u32NomCommand = 3 Then
                    u32NomCommand = 0
                    iFaza = 60
                    iKontrolAdresa = 0
                Else
                    sZaprosIzmer(113 + u32NomCommand)
                    u32NomCommand += 1
                End If


            Case 60

                Timer1.Interval = 500

                ' 100000 means the sensor answered the previous poll. Any other value clears the
                ' readings and disables the calibration controls.
                If iKontrolAdresa = 100000 Then

                Else
                    lbCalibrTenzo.Text = ""
                    lbCodADC.Text = ""
                    lbVoltTempTenzo.Text = ""
                    rbModeCalibrTenzo.Enabled = False
                    rbModeWorkTenzo.Enabled = False
                    lbValueTenzo.Enabled = False
                    tbLoadTenzo.Enabled = False
                    btnEmptyTenzo.Enabled = False
                    btnRefTenzo.Enabled = False

                    If tsmEng.Checked = False Then
                        lbStatusTenzo.Text = "Статус: отключен!"
                    Else
                        lbStatusTenzo.Text = "Status: disconnected!"
                    End If
                End If

                If iMode = 1 Then
                    ' A 1 ms interval runs the mode switch on the very next tick instead of
                    ' waiting out the poll period.
                    Timer1.Interval = 1
                    iFaza = 70
                    iKontrolAdresa = 0
                ElseIf iMode = 2 Then
                    Timer1.Interval = 1
                    iFaza = 75
                    iKontrolAdresa = 0
                Else
                    ' Zeroed before each poll, so every 500 ms cycle needs a fresh reply to count
                    ' as connected.
                    iKontrolAdresa = 0
                    sZaprosTenzo()
                End If

            Case 70

                Timer1.Interval = 100
                If iKontrolAdresa = 100000 Then
                    iFaza = 60
                    iMode = 0
                    sZaprosTenzo()
                Else
                    ' iKontrolAdresa is set to 100000 before the command, and the next tick treats
                    ' 100000 as done. If the address text is not hex in 00..FF, Convert.ToByte
                    ' throws and nothing is sent, but the next tick still returns to phase 60.
                    iKontrolAdresa = 100000
                    Try
                        sRezhimWork(Convert.ToByte(cbAdrSensTenzo.Text, 16))
                    Catch ex As Exception
                        Exit Sub
                    End Try
                End If

            Case 75
                Timer1.Interval = 100
                If iKontrolAdresa = 100000 Then
                    iMode = 0
                    iFaza = 60
                    sZaprosTenzo()
                Else
                    iKontrolAdresa = 100000
                    Try
                        sRezhimCalibr(Convert.ToByte(cbAdrSensTenzo.Text, 16))
                    Catch ex As Exception
                        Exit Sub
                    End Try
                End If


            Case 80
                Timer1.Interval = 200
                If iKontrolAdresa = 100000 Then
                    ' Timer1 stays off while the modal box is open. The dialog pumps messages, so
                    ' ticks would otherwise re-enter this handler with the phase unchanged.
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Захват нуля произошел успешно!", "Успех!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("Capture zero occurred successfully!", "Successfully!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If
                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                ElseIf iKontrolAdresa = 5000 Then
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка захвата нуля!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Zero Capture Error!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                Else
                    ' 5000 marks the command as sent, and the reply gets one 200 ms tick. At the
                    ' next tick, 100000 means success and a value still at 5000 means failure.
                    iKontrolAdresa = 5000
                    sEmpty()
                End If

            Case 85
                Timer1.Interval = 200
                If iKontrolAdresa = 100000 Then
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Захват эталона произошел успешно!", "Успех!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("Capture pattern has been successful!", "Successfully!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If
                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                ElseIf iKontrolAdresa = 5000 Then
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка захвата эталона!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Error capturing the standard!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                Else
                    iKontrolAdresa = 5000
                    sFull()
                End If

            Case 90
                Timer1.Interval = 200
                sRezhimCalibr(Convert.ToByte(cbAdrTenzo.Text, 16))
                iFaza = 92
                iKontrolAdresa = 0
            Case 92
                Timer1.Interval = 300
                ' Only one 300 ms tick is given for the switch to calibration mode. Anything but
                ' 100000 counts as a failure, and the new address is never sent.
                If iKontrolAdresa = 100000 Then
                    iKontrolAdresa = 0
                    sNewAdr(Convert.ToByte(cbNewAdrTenzo.Text, 16))
                    iFaza = 94
                Else
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка настройки адреса!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Address setting error!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If
                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                End If

            Case 94
                Timer1.Interval = 100
                ' The work-mode command goes to the new address, and its reply is not checked
                ' before the success message.
                If iKontrolAdresa = 100000 Then
                    sRezhimWork(Convert.ToByte(cbNewAdrTenzo.Text, 16))
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Новый адрес назанчен!", "Успех!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    Else
                        MessageBox.Show("New address assigned!", "Success!", MessageBoxButtons.OK, MessageBoxIcon.None)
                    End If
                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                Else
                    Timer1.Enabled = False
                    If tsmEng.Checked = False Then
                        MessageBox.Show("Ошибка настройки адреса!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Else
                        MessageBox.Show("Address setting error!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                    End If

                    Timer1.Enabled = True
                    iFaza = 60
                    sZaprosTenzo()
                End If

            Case 100   'Стирание памяти перед записью

                Timer1.Interval = 150
                ' An address above the expected one means access was refused. The phase drops to
                ' 60 and the tick ends there.
                If iKontrolAdresa > iPage Then                          'Если текущий адрес страницы больше чем адрес записи данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!" 'бода не отвечает или не верный адрес порта
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60 'PC1
                    Exit Sub
                End If

                If iKontrolAdresa = iPage Then          'Если текущий адрес страницы равенадресу записи данных
                    iFaza = 110                         'Переходим на след.этап - стирание (записать адрес страницы)
                    iPage = 1024                        'Адрес первой страницы буфера данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Стирание памяти"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Memory Erasing"
                Else                                    'Если текущий адрес страницы являетс ФФФФ
                    sDostupDOUT(5)                      'Посылаем команду на запрос доступа по адресу DOUT
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запрос доступа"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Request of access"
                    'Останавливаемся и ждем от UART-991 данные с номером или ошибку
                End If


            Case 110 ' Стирание памяти блоками по 1024 байта

                If iKontrolAdresa = iPage Then
                    ' Erases the 1 KB blocks at 1024, 2048 and 3072; reaching 4096 ends erasing.
                    iPage += &H400         'Сдвигаем окно (Увеличиваем адрес на 1024 байта)
                End If
                If iPage = &H1000 Then                      ' При стирании последнего банка(4096 байт)
                    iFaza = 120                                 'Изменяем фазу (сеанс стирания данных завершен)
                    iPage = 1024                                'Адрес первой страницы буфера данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording"
                Else
                    sEraseFlash(iPage)      'Посылаем команду на частичноезатирание по адресу DOUT

                End If

            Case 115

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                If iPage = 32 Then
                    iPage = 256
                End If
                If iPage = 288 Then
                    iFaza = 120
                    iPage = 1024 'Идем по адресу буфера
                Else
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If


            Case 120 ' Запись первого блока   

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' Mirrors the read in phase 20: 24 windows from 1024, then phase 140 for 1792.
                If iPage = 1792 Then
                    iFaza = 140         'По количеству записей
                    iPage = 1792
                Else
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If

            Case 130

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                If iPage = 1568 Then
                    iFaza = 140
                    iPage = 1792
                Else
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If

            Case 140

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                If iPage = 1824 Then
                    iFaza = 150
                    iPage = 2048
                    ' Cleared here so the early stop in phase 150 counts only pages met during
                    ' that phase.
                    iKolFF = 0          'Обнуляем счетчик пустых страниц
                Else
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If

            Case 150

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' Stops after 4064 or once iKolFF reaches 32, as in phase 50.
                If iPage = &H1000 Or iKolFF = 32 Then               'Если все данные были записаны
                    iFaza = 160
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording is finished"
                Else                                            'Если данные небыли записаны
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If


            Case 160                                                     'Запись данных прошла успешно
                ' No page address used here reaches 100000. So phase 10 keeps sending the
                ' configuration request until iKontrolAdresa is set to exactly 100000.
                iPage = 100000                                            'Присваиваем адрес (100000) для завершения цикла
                iKontrolAdresa = 0                                       'Обнуляем адрес для раннего выхода из цикла
                iFaza = 10
                sResetDOUT()                                             'Перезагружаем DOUT


            Case 200  'Загрузка прибора

                ' Drops bytes left from normal polling, so the handshake reply is counted from an
                ' empty buffer.
                SerialPort1.DiscardInBuffer()

                Timer1.Interval = 50
                ' Timer2, which the comments here call the device search, stays off for the whole
                ' upload. Every exit from phase 220 turns it back on.
                Timer2.Enabled = False
                sResetDOUT()                                                            'Перезагружаем DOUT-991
                iFaza = 210

            Case 210

                SerialPort1.DiscardInBuffer()
                bufferTX(0) = &H5A
                SerialPort1.Write(bufferTX, 0, 1)                                       'Посылаем защитную команду "Z"
                iFaza = 220


            Case 220                                                                        'Прошивка устройства

                If SerialPort1.BytesToRead = 0 Then                                         'Если бода пустая
                    ' While iIndexTRX is 0 and nothing has arrived, the 0x5A byte is sent again on
                    ' every tick. This includes the ticks spent waiting for the flash erase.
                    If iIndexTRX = 0 Then
                        Clear(bufferRX, 0, 128)                                             'Чистим буфер приема
                        SerialPort1.DiscardInBuffer()                                       'Чистим буфер приема Буды
                        iKolBaitRX = 5                                              'Присваиваем количество бит из буды
                        bufferTX(0) = &H5A
                        SerialPort1.Write(bufferTX, 0, 1)                                   'Посылаем защитную команду
                        bufferRX(0) = 0
                        iError = 0                                                  'Обнуляем кол-во ошибок
                    End If

                    ' While iIndexTRX is 0, the block above zeroes iError just before this
                    ' increment, so iError never passes 1. The 300-tick limit therefore only
                    ' counts once packets are being sent; the handshake and the flash erase wait
                    ' with no limit.
                    iError += 1
                    If iError > 300 Then                                            'Проверяем на кол-во попыток
                        iPage = 100000                                              'Присваиваем адрес (100000) для завершения цикла
                        iKontrolAdresa = 0                                          'Обнуляем адрес для раннего выхода из цикла
                        iFaza = 10                                                  'Переходим на поиск прибора
                        ProgressBar1.Value = 0                                      'Обнуляем Progress Bar
                        btnUpdate.Enabled = True                                    'Разрешаем обновить ПО
                        iIndexTRXOld = 0                                            'Обнуляем старый индекс передачи
                        iIndexTRX = 0                                                       'Обнуляем индекс передачи
                        iKolBaitRX = 0                                              'Обнуляем количество ожидаемых байт
                        iError = 0                                                  'Обнуляем кол-во ошибок
                        Timer1.Interval = 150                                                'Увеличиваем интервал опроса приборов
                        Timer2.Enabled = True                                               'Разрешаем поиск приборов
                        ' This leaves buffFileCOD empty, and phase 220 indexes into it, so it must
                        ' be filled again before phase 200 is entered.
                        Array.Resize(buffFileCOD, 0)                                        'Обнуляем буфер хранения информации из cod файла
                        If tsmRus.Checked = True Then rtbTemp.Text += "Загрузка данных не закончена! Повторите операцию обновления ПО!" & vbNewLine
                        If tsmEng.Checked = True Then rtbTemp.Text += "Loading of the Data is not finished! Repeat updating Operation!" & vbNewLine
                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()
                        If tsmRus.Checked = True Then MessageBox.Show("Ошибка! Загрузка данных не закончена! Повторите операцию обновления ПО!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        If tsmEng.Checked = True Then MessageBox.Show("Error! Loading of the Data is not finished! Repeat updating Operation!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    End If

                Else                                                                        'Если бода не пустая

                    ' The first byte of each packet is its payload length. Once the packet last
                    ' sent has length 0, the next reply ends the update. At the handshake reply
                    ' iIndexTRXOld is 0, so a file whose first byte is 0 ends here at once.
                    If buffFileCOD(iIndexTRXOld) = 0 Then                       ' Если последний байт передачи = 0 - окончание передачи информации
                        iPage = 100000                                   'Присваиваем адрес (100000) для завершения цикла
                        iKontrolAdresa = 0                                      'Обнуляем адрес для раннего выхода из цикла
                        iFaza = 10                                       'Переходим на поиск прибора
                        ProgressBar1.Value = 0                          'Обнуляем Progress Bar
                        btnUpdate.Enabled = True                        'Разрешаем обновить ПО
                        iIndexTRXOld = 0
                        iIndexTRX = 0                               'Обнуляем индекс передачи
                        iKolBaitRX = 0                                  'Обнуляем количество ожидаемых байт
                        iError = 0                                      'Обнуляем кол-во ошибок
                        Array.Resize(buffFileCOD, 0)                    'Обнуляем буфер хранения информации из cod файла
                        Timer1.Interval = 150                                'Увеличиваем интервал опроса приборов
                        Timer2.Enabled = True                           'Разрешаем поиск приборов
                        If tsmRus.Checked = True Then rtbTemp.Text += "Обновление прошло успешно." & vbNewLine
                        If tsmEng.Checked = True Then rtbTemp.Text += "Updating has passed successfully." & vbNewLine
                        rtbTemp.Select(rtbTemp.Text.Length, 0)
                        rtbTemp.ScrollToCaret()
                    Else
                        ' bufferRX(0) holds the count of bytes received so far, and data starts at
                        ' index 1. So bufferRX(bufferRX(0)) is always the newest byte, and a reply
                        ' split across ticks accumulates until iKolBaitRX bytes are in.
                        bufferRX(0) += SerialPort1.Read(bufferRX, bufferRX(0) + 1, 32)              'Считываем все бода
                        If iKolBaitRX > bufferRX(0) Then Exit Sub                                'Сравнение ожидаемого и фактического количества бит
                        ' A handshake reply is 5 bytes ending in the loader marker. Device type,
                        ' hardware version and loader version sit 3, 2 and 1 bytes before it.
                        If bufferRX(bufferRX(0)) = &HA5 Or bufferRX(bufferRX(0)) = &HA6 Then        'Первый байт должен быть 0xA5 - ГОТОВНОСТЬ
                            If bufferRX(bufferRX(0)) = &HA5 Then
                                rtbTemp.Text += "Loader: 3.0" & vbNewLine
                            End If

                            If bufferRX(bufferRX(0)) = &HA6 Then
                                rtbTemp.Text += "Loader: 3.1" & vbNewLine
                            End If

                            If tsmRus.Checked = True Then
                                rtbTemp.Text += "Тип устройства: " & bufferRX(bufferRX(0) - 3) & vbNewLine
                                ' Versions are shown as (raw + 10) / 10: a raw 20 shows as "3.0",
                                ' a raw 21 as "3.1".
                                rtbTemp.Text += "Версия аппаратной части: " & Format((bufferRX(bufferRX(0) - 2) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Версия загрузчика в устройстве: " & Format((bufferRX(bufferRX(0) - 1) + 10) / 10, "0.0") & vbNewLine
                                ' The file's last four bytes are device type, loader version,
                                ' firmware version and hardware version, in that order. This
                                ' differs from the order in the device reply.
                                rtbTemp.Text += "Прошивка для типа устройства: " & buffFileCOD(buffFileCOD.Length - 4) & vbNewLine
                                rtbTemp.Text += "Прошивка для версии аппаратной части: " & Format((buffFileCOD(buffFileCOD.Length - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Прошивка для версии загрузчика: " & Format((buffFileCOD(buffFileCOD.Length - 3) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Версия загружаемой прошивки: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 10) / 10, "0.0") & vbNewLine          'Версия загружаемой прошивки
                            End If
                            If tsmEng.Checked = True Then
                                rtbTemp.Text += "Device Type: " & bufferRX(bufferRX(0) - 3) & vbNewLine
                                rtbTemp.Text += "Hardware Version: " & Format((bufferRX(bufferRX(0) - 2) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Loader Version in the Device: " & Format((bufferRX(bufferRX(0) - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Firmware for the Device Type: " & buffFileCOD(buffFileCOD.Length - 4) & vbNewLine
                                rtbTemp.Text += "Firmware for the Hardware Version: " & Format((buffFileCOD(buffFileCOD.Length - 1) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Firmware for the Loader Version: " & Format((buffFileCOD(buffFileCOD.Length - 3) + 10) / 10, "0.0") & vbNewLine
                                rtbTemp.Text += "Firmware Version: " & Format((buffFileCOD(buffFileCOD.Length - 2) + 10) / 10, "0.0") & vbNewLine                             'Версия загружаемой прошивки
                            End If

                            rtbTemp.Select(rtbTemp.Text.Length, 0)
                            rtbTemp.ScrollToCaret()

                            ' The checks run hardware, then device type, then loader. Only the
                            ' first mismatch is reported, and nothing more is sent to the device.
                            If bufferRX(bufferRX(0) - 2) <> buffFileCOD(buffFileCOD.Length - 1) Then                'Если версии аппаратного и программного модулей не совпали
                                ' No case in this Select handles phase 0, so this handler does
                                ' nothing until iFaza is set elsewhere.
                                iFaza = 0                                                                   'Включаем опрос прибора для прошивки устройства (в нормальном режиме)
                                ProgressBar1.Value = 0                                                      'Обнуляем Progress Bar
                                btnUpdate.Enabled = True                                                    'Разрешаем обновить ПО
                                iIndexTRXOld = 0
                                iIndexTRX = 0                                                               'Обнуляем индекс передачи
                                iKolBaitRX = 0                                                              'Обнуляем количество ожидаемых байт
                                iError = 0                                                                  'Обнуляем кол-во ошибок
                                Array.Resize(buffFileCOD, 0)                                                'Обнуляем буфер хранения информации из cod файла
                                Timer1.Interval = 100                                                       'Увеличиваем интервал опроса приборов
                                Timer2.Enabled = True                                                       'Разрешаем поиск приборов
                                If tsmRus.Checked = True Then rtbTemp.Text += "Версия аппаратной части не совпадает! Отключите прибор!" & vbNewLine
                                If tsmEng.Checked = True Then rtbTemp.Text += "Hardware Version does not Match! Unplug the Appliance!" & vbNewLine

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                If tsmRus.Checked = True Then MessageBox.Show("Ошибка! Версия аппаратной части не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                If tsmEng.Checked = True Then MessageBox.Show("Error! Hardware Version does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ElseIf bufferRX(bufferRX(0) - 3) <> buffFileCOD(buffFileCOD.Length - 4) Then            'Если тип устройств не совпал
                                iFaza = 0                                                                   'Включаем опрос прибора для прошивки устройства (в нормальном режиме)
                                ProgressBar1.Value = 0                                                      'Обнуляем Progress Bar
                                btnUpdate.Enabled = True                                                    'Разрешаем обновить ПО
                                iIndexTRXOld = 0
                                iIndexTRX = 0                                                               'Обнуляем индекс передачи
                                iKolBaitRX = 0                                                              'Обнуляем количество ожидаемых байт
                                iError = 0                                                                  'Обнуляем кол-во ошибок
                                Array.Resize(buffFileCOD, 0)                                                'Обнуляем буфер хранения информации из cod файла
                                Timer1.Interval = 100                                                       'Увеличиваем интервал опроса приборов
                                Timer2.Enabled = True                                                       'Разрешаем поиск приборов
                                If tsmRus.Checked = True Then rtbTemp.Text += "Тип устройства не совпадает! Отключите прибор!" & vbNewLine
                                If tsmEng.Checked = True Then rtbTemp.Text += "Device Type does not Match! Unplug the Appliance!" & vbNewLine

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                If tsmRus.Checked = True Then MessageBox.Show("Ошибка! Тип устройства не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                If tsmEng.Checked = True Then MessageBox.Show("Error! Device Type does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            ElseIf bufferRX(bufferRX(0) - 1) <> buffFileCOD(buffFileCOD.Length - 3) Then            'Если версия загрузчика не совпала
                                iFaza = 0                                                                    'Включаем опрос прибора для прошивки устройства (в нормальном режиме)
                                ProgressBar1.Value = 0                                                       'Обнуляем Progress Bar
                                btnUpdate.Enabled = True                                                     'Разрешаем обновить ПО
                                iIndexTRXOld = 0
                                iIndexTRX = 0                                                  'Обнуляем индекс передачи
                                iKolBaitRX = 0                                                               'Обнуляем количество ожидаемых байт
                                iError = 0                                                                   'Обнуляем кол-во ошибок
                                Array.Resize(buffFileCOD, 0)                                                 'Обнуляем буфер хранения информации из cod файла
                                Timer1.Interval = 100                                                        'Увеличиваем интервал опроса приборов
                                Timer2.Enabled = True                                                        'Разрешаем поиск приборов
                                If tsmRus.Checked = True Then rtbTemp.Text += "Версия загрузчика не совпадает! Отключите прибор!" & vbNewLine
                                If tsmEng.Checked = True Then rtbTemp.Text += "Boot Version does not Match! Unplug the Appliance!" & vbNewLine

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                If tsmRus.Checked = True Then MessageBox.Show("Ошибка! Версия загрузчика не свпадает! Отключите прибор!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                                If tsmEng.Checked = True Then MessageBox.Show("Error! Boot Version does not Match! Unplug the Appliance!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Else
                                SerialPort1.DiscardInBuffer()
                                If bufferRX(bufferRX(0)) = &HA5 Then                                                     'Если версия загрузчика = 3.0
                                    ' One reply byte is enough after the reset command. Loader 3.0
                                    ' takes the command byte bare; loader 3.1 below takes the same
                                    ' byte at the end of a 4-byte SLIP packet.
                                    iKolBaitRX = 1                                                  'Присваиваем количество бит из буды
                                    If cbResetKonfig.Checked Then
                                        bufferTX(0) = &H37 'Стереть настройки и сбросить пароли
                                    Else
                                        bufferTX(0) = &H36   'Просто сброс
                                    End If
                                    SerialPort1.Write(bufferTX, 0, 1)                                'Посылаем команду сброса устройства

                                End If

                                If bufferRX(bufferRX(0)) = &HA6 Then   ' SLIP-протокол

                                    iKolBaitRX = 1                                      'Присваиваем количество бит из БУДЫ
                                    bufferTX(0) = &H67                                  'Первый знак ESC
                                    bufferTX(1) = &HAA                                  'Второй знак ESC
                                    bufferTX(2) = &HFA                                  'Второй FA
                                    If cbResetKonfig.Checked Then
                                        bufferTX(3) = &H37 'Стереть настройки и сбросить пароли
                                    Else
                                        bufferTX(3) = &H36   'Просто сброс
                                    End If
                                    SerialPort1.Write(bufferTX, 0, 4)             'Посылаем пакет в SLIP-UART очистки Flash-памяти
                                End If

                                Clear(bufferRX, 0, 128)                         'Чистим буфер приема
                                bufferRX(0) = 0
                                iError = 0                                      'Обнуляем кол-во ошибок
                                ' The next tick comes 5 s later to leave time for the erase. The
                                ' interval drops to 10 ms once the first packet goes out.
                                Timer1.Interval = 5000                          'Увеличиваем время выдержки таймера для очистки флеша
                                ' ProgressBar1.Value follows iIndexTRX after each packet. The
                                ' packet lengths must therefore never carry iIndexTRX past the
                                ' file length set here, or setting Value throws.
                                ProgressBar1.Maximum = buffFileCOD.Length       'Присваиваем максимальному значению Progress Bar = длине буфера файла
                                If tsmRus.Checked = True Then rtbTemp.Text += "Внимание идет очистка Flash!" & vbNewLine
                                If tsmEng.Checked = True Then rtbTemp.Text += "Attention is cleaning Flash!" & vbNewLine

                                rtbTemp.Select(rtbTemp.Text.Length, 0)
                                rtbTemp.ScrollToCaret()

                                ' Both indexes are zeroed so the first ':' reply sends the packet
                                ' at offset 0.
                                iIndexTRXOld = 0
                                iIndexTRX = 0                          'Обнуляем индекс передачи

                            End If
                        Else
                            If bufferRX(bufferRX(0)) = &H3A Then                                'Если первый байт ":"
                                ' A ':' preceded by 0x63 and the reset command byte is the first
                                ' reply after the erase. It only adds the log line; the packet at
                                ' iIndexTRX, still 0, is then sent like any other.
                                If bufferRX(bufferRX(0) - 1) = &H63 And (bufferRX(bufferRX(0) - 2) = &H36 Or bufferRX(bufferRX(0) - 2) = &H37) Then   'Если пришло ":" из SLIP то очистка завершена и передаем первое сообщение

                                    If tsmRus.Checked = True Then rtbTemp.Text += "Внимание идет загрузка данных!" & vbNewLine
                                    If tsmEng.Checked = True Then rtbTemp.Text += "Warning! Data is loading!" & vbNewLine

                                    rtbTemp.Select(rtbTemp.Text.Length, 0)
                                    rtbTemp.ScrollToCaret()
                                End If
                                Clear(bufferRX, 0, 128)                 'Чистим буфер приема
                                ' A packet is its length byte n followed by n + 4 more bytes, n +
                                ' 5 in all, and n + 6 received bytes are awaited. With n = 16, 21
                                ' bytes go out and 22 must arrive.
                                SerialPort1.Write(buffFileCOD, iIndexTRX, buffFileCOD(iIndexTRX) + 5) 'Записываем в UART-прибора скомпонованные данные из буфера
                                iKolBaitRX = buffFileCOD(iIndexTRX) + 6
                                iIndexTRXOld = iIndexTRX                        'Сохраняем адрес в старом индексе для повторной передачи в случае ошибки
                                ' iIndexTRXOld keeps the start of the packet just sent so an "E"
                                ' reply can resend it. iIndexTRX already points to the next
                                ' packet.
                                iIndexTRX += buffFileCOD(iIndexTRX) + 5         'УвеличиваемindexTRX - на величину передаваемых БАЙТ!
                                Timer1.Interval = 10                            'Присваиваем интервал времени (10), чтобы БУДА успела обработать данные из буфера приема
                                bufferRX(0) = 0
                                ProgressBar1.Value = iIndexTRX
                                iError = 0                                      'Обнуляем кол-во ошибок
                            ElseIf bufferRX(bufferRX(0)) = &H65 Then                                 'Если первый байт "E", то нужно повторить передачу в BUFFER
                                Clear(bufferRX, 0, 128)                         'Чистим буфер приема
                                SerialPort1.Write(buffFileCOD, iIndexTRXOld, buffFileCOD(iIndexTRXOld) + 5) 'Записываем в UART-прибора скомпонованные данные из буфера
                                iKolBaitRX = buffFileCOD(iIndexTRXOld) + 6                                              'Запоминаем количество байт, которое ожидаем получить
                                Timer1.Interval = 10                            'Присваиваем интервал времени (10), чтобы БУДА успела обработать данные из буфера приема
                                bufferRX(0) = 0
                                iError = 0                                      'Обнуляем кол-во ошибок
                            Else
                            End If
                        End If
                    End If
                End If


            Case 300                                                            'Очищаем флеш-память от настроечных данных

                ' The phase is set before sEraseConfig, so the next tick always moves on to the
                ' reset in phase 310 without waiting for a reply.
                iFaza = 310                                                     'Переход на очистку флэш-памяти от конфигурационных данных
                sEraseConfig()                                                  'Загружаем команду сброса на ноль устройства


            Case 310

                iPage = 100000                                                                          'Присваиваем адрес (100000) для завершения цикла
                iKontrolAdresa = 0                                                                      'Обнуляем адрес для раннего выхода из цикла
                iFaza = 10                                                                              'ПХ фаза поиска прибора
                sResetDOUT()                                                                            'Перезагружаем DOUT-991


            'RS-485 DOUT-55
            'Чтение пароля

            Case 415

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' Starting at 57344, the window jumps from 57376 to 57600. So only two 32-byte
                ' windows are read before 57632 ends the phase.
                If iPage = 57376 Then
                    iPage = 57600
                End If
                If iPage = 57632 Then
                    iFaza = 420
                    iPage = 59392 'Идем по адресу буфера
                Else
                    sReadFlash(iPage, 32)
                End If


            Case 420

                If iKontrolAdresa = iPage Then
                    iPage += 32             'Сдвигаем окно (увеличиваем на 32 байта)
                End If
                ' Reads 59392..59648 (9 windows), then 60160 (1), then 60416..60544 (5): 15
                ' windows in all. Phase 520 skips exactly the same ranges and must stay in step
                ' with this one.
                If iPage = 59680 Then       ' Пропускаем страницу  чтения чувствительности
                    iPage = 60160
                End If
                If iPage = 60192 Then       'Пропускаем пустую область в экспорте токового выхода
                    iPage = 60416           'Максимальное количество ячеек для экспорта токового выхода
                End If

                If iPage = 60576 Then
                    iFaza = 450
                    iPage = 61440 'Идем по адресу буфера
                Else
                    sReadFlash(iPage, 32)
                End If

            Case 450

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно
                End If
                ' 61440 to 63456 is 64 windows. The read stops at 0xF800 or when iKolFF reaches
                ' 32.
                If iPage = &HF800 Or iKolFF = 32 Then
                    iFaza = 55
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Загрузка завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Loading Data is finished"
                    Try
                        sRazborFlashRS(bufferFlash)
                    Catch ex As Exception
                        If tsmRus.Checked = True Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
                        If tsmEng.Checked = True Then tsslbLoadInd.Text = "Error! Data is not loaded!"
                    End Try

                Else
                    sReadFlash(iPage, 32)
                End If

            Case 500   'Стирание памяти перед записью

                Timer1.Interval = 150
                If iKontrolAdresa > iPage Then                          'Если текущий адрес страницы больше чем адрес записи данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!" 'бода не отвечает или не верный адрес порта
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60 'PC1
                    Exit Sub
                End If

                If iKontrolAdresa = iPage Then          'Если текущий адрес страницы равенадресу записи данных
                    iFaza = 510                         'Переходим на след.этап - стирание (записать адрес страницы)
                    iPage = 59392                       'Адрес первой страницы буфера данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Стирание памяти"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Memory Erasing"
                Else                                    'Если текущий адрес страницы являетс ФФФФ
                    sDostupDOUT(5)                      'Посылаем команду на запрос доступа по адресу DOUT
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запрос доступа"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Request of access"
                    'Останавливаемся и ждем от UART-991 данные с номером или ошибку
                End If


            Case 510

                If iKontrolAdresa = iPage Then
                    ' Erases the 2 KB blocks at 59392, 61440 and 63488; 0x10000 ends erasing.
                    iPage += &H800         'Сдвигаем окно (увеличиваем на 2048 байт)
                End If
                If iPage = &H10000 Then
                    iFaza = 520
                    iPage = 59392
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording"
                Else
                    sEraseFlash(iPage)  'Посылаем команду на стирание флэш-памяти
                End If

            Case 515

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно (увеличиваем на 32 байта)
                End If
                If iPage = 57376 Then
                    iPage = 57600
                End If
                If iPage = 57632 Then
                    iFaza = 520
                    iPage = 59392
                Else
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If

            Case 520

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно (увеличиваем на 32 байта)

                End If
                If iPage = 59680 Then       'Пропускаем страницу  чтения чувствительности
                    iPage = 60160
                End If

                If iPage = 60192 Then       'Пропускаем пустую область в экспорте токового выхода
                    iPage = 60416           'Максимальное количество ячеек для экспорта токового выхода
                End If

                If iPage = 60576 Then
                    iFaza = 550
                    iPage = 61440
                    iKolFF = 0          'Обнуляем счетчик пустых страниц
                Else
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If

            Case 550

                If iKontrolAdresa = iPage Then
                    iPage += 32         'Сдвигаем окно (увеличиваем на 32 байта)
                End If
                ' Writing runs up to 0x10000, past the 0xF800 where phase 450 stops reading,
                ' unless iKolFF reaches 32 first.
                If iPage = &H10000 Or iKolFF = 32 Then               'Если все данные были записаны
                    iFaza = 560
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "Запись данных завершена"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Data recording is finished"
                Else                                            'Если данные небыли записаны
                    sWriteFlash(iPage, 32)  'Посылаем команду на запись во флэш-память
                End If


            Case 560                                                     'Запись данных прошла успешно
                iPage = 100000                                            'Присваиваем адрес (100000) для завершения цикла
                iKontrolAdresa = 0                                       'Обнуляем адрес для раннего выхода из цикла
                iFaza = 10
                sResetDOUT()                                             'Перезагружаем DOUT


            Case 600   'Стирание памяти перед записью

                Timer1.Interval = 150
                If iKontrolAdresa > iPage Then                          'Если текущий адрес страницы больше чем адрес записи данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!" 'бода не отвечает или не верный адрес порта
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60 'PC1
                    ' Exit Sub keeps the Else below from sending another access request after a
                    ' refusal.
                    Exit Sub
                End If

                If iKontrolAdresa = iPage Then   'Если текущий адрес страницы равен адресу записи данных
                    iFaza = 610
                    sEraseCounters()
                    iKontrolAdresa = 0
                    ' 100 is the value awaited for the counter erase. Phase 610 resends
                    ' sEraseCounters until iKontrolAdresa equals it and treats a larger value as a
                    ' refusal.
                    iPage = 100
                Else                                    'Если текущий адрес страницы равен ФФФФ
                    sDostupDOUT(5)                      'Посылаем команду на запрос доступа по адресу DOUT
                End If
            Case 610
                If iKontrolAdresa > iPage Then                          'Если текущий адрес страницы больше чем адрес записи данных
                    If tsmRus.Checked = True Then tsslbLoadInd.Text = "В доступе отказано!"
                    If tsmEng.Checked = True Then tsslbLoadInd.Text = "Access denied!"
                    iFaza = 60 'PC1
                    Exit Sub
                End If
                If iKontrolAdresa = iPage Then   'Если текущий адрес страницы равен адресу записи данных
                    iFaza = 10
                    iPage = 100000
                    iKontrolAdresa = 0
                Else                                    'Если текущий адрес страницы равен ФФФФ
                    sEraseCounters()
                End If


        End Select

    End Sub

End Class

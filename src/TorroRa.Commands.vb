Imports System
Imports System.IO.Ports
Imports Microsoft
Imports System.Windows.Forms
Imports System.Threading


Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    Dim iPage As Integer
    Dim DTKoef As DataTable 'Буфер таблицы Коэф MODBUS
    Dim DTKoefFile As DataTable 'Буфер таблицы Коэф из файла
    Dim DTSumm As DataTable 'Буфер таблицы суммарные регистры
    Dim ComboBoxColumn As DataGridViewComboBoxColumn 'Выпадающий список в строке суммарных регистров
    Dim iKontrolAdresa As Integer
    Dim iKolFF As Integer 'Количество байт 'ff'
    Dim uiDetektorTar As UInt32 'Значение детектора тарировки
    Dim iTipPribora As Integer 'Тип прибора
    Dim iVerFirmWare As Integer 'Версия прошивки
    Dim iVerProtokol As Integer 'Версия протокола

    Private Sub TorroRa_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If My.Settings.Language = "Eng" Then 'Прочитать последнюю настройку языка из файла настроек
            tsmEng.Checked = True
        End If
        If My.Settings.Language = "Rus" Then
            tsmRus.Checked = True
        End If

        ' The loop runs 0 To 8192 inclusive, so both buffers need at least 8193 elements. Bytes
        ' never loaded from a file therefore read back as &HFF.
        For i As Integer = 0 To 8192 'Инициализация пустых буферов
            bufferFlash(i) = &HFF
            bufferFlashFile(i) = &HFF
        Next
        ComboBoxColumn = New DataGridViewComboBoxColumn() 'Создаем выпадающий список для таблицы суммирующих аккумуляторов
        ComboBoxColumn.Width = 300  'Cоздание выпадающего списка
        ComboBoxColumn.DropDownWidth = 100  'Cоздание выпадающего списка
        ComboBoxColumn.MaxDropDownItems = 4 'Максимальное число видимых строк
        ComboBoxColumn.FlatStyle = FlatStyle.Flat 'Вид списка
        ' Binds the drop-down to the DATA column, so the chosen item text is what DTSumm stores
        ' there.
        ComboBoxColumn.DataPropertyName = "DATA" 'Привязка к колонке
        ComboBoxColumn.Items.Add("Dominator") 'Элементы списка
        ComboBoxColumn.Items.Add("Direct Delta +") 'Элементы списка
        ComboBoxColumn.Items.Add("Direct Delta -") 'Элементы списка
        ComboBoxColumn.Items.Add("DifferenceT") 'Элементы списка
        ComboBoxColumn.MinimumWidth = 130

        DTSumm = New DataTable("MyDataTable4") 'Задание таблицы суммирующих аккумуляторов
        DTSumm.Columns.Add("№", Type.GetType("System.Int32"))
        ' Columns get names only when tsmRus or tsmEng is checked, so the language must be set
        ' from settings above before the tables are built. With neither checked,
        ' DataGridView1.Columns(1) below does not exist.
        If tsmRus.Checked Then
            DTSumm.Columns.Add("Адрес", Type.GetType("System.Int32")) 'Адрес входного регистра суммирующего аккумулятора
            DTSumm.Columns.Add("Объем, л", Type.GetType("System.Decimal"))
            DTSumm.Columns.Add("Минимальное показание", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Максимальное показание", Type.GetType("System.Int32"))
            ComboBoxColumn.HeaderText = "Тип прибора"
        End If
        If tsmEng.Checked Then
            DTSumm.Columns.Add("Address", Type.GetType("System.Int32")) 'Адрес входного регистра суммирующего аккумулятора
            DTSumm.Columns.Add("Volume, l", Type.GetType("System.Decimal"))
            DTSumm.Columns.Add("Minimal Value", Type.GetType("System.Int32"))
            DTSumm.Columns.Add("Maximal Value", Type.GetType("System.Int32"))
            ComboBoxColumn.HeaderText = "Device type"
        End If
        DTSumm.Columns.Add("DATA")
        DTSumm.Columns("DATA").ColumnMapping = System.Data.MappingType.Hidden 'Сделали второе поле невидимым
        DTKoefFile = New DataTable("MyDataTable2") 'Задание таблицы Коэф из файла
        DTKoefFile.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoefFile.Columns.Add("Otshet", Type.GetType("System.Decimal"))
        DTKoefFile.Columns.Add("Koeff", Type.GetType("System.Decimal"))
        DTKoef = New DataTable("MyDataTable1") 'Задание таблицы коэф тарировки
        DTKoef.Columns.Add("№", Type.GetType("System.Int32"))
        DTKoef.Columns.Add("Otshet", Type.GetType("System.Decimal"))
        DTKoef.Columns.Add("Koeff", Type.GetType("System.Decimal"))

        DTDate = New DataTable(TableName:="MyDataTable") 'Задание таблицы
        DTDate.Columns.Add("№", Type.GetType("System.Int32"))
        If tsmRus.Checked Then
            DTDate.Columns.Add("Значение", Type.GetType("System.Decimal"))
            DTDate.Columns.Add("Объем, л", Type.GetType("System.Decimal"))
        End If
        If tsmEng.Checked Then
            DTDate.Columns.Add("Value", Type.GetType("System.Decimal"))
            DTDate.Columns.Add("Volume, l", Type.GetType("System.Decimal"))
        End If
        DataGridView1.DataSource = DTDate 'Для вывода таблицы на экран
        DataGridView3.DataSource = DTSumm 'Для вывода таблицы на экран
        ' DataSource is set first so the bound columns exist. Inserting at 5 places the drop-down
        ' after the four named columns and ahead of DATA.
        DataGridView3.Columns.Insert(5, ComboBoxColumn) 'Вставляем выпадающий список в 5 столбец
        ' With header sorting off, grid row order stays the same as DTDate row order.
        ' btnDeleteZap_Click relies on this when it uses CurrentRow.Index as the table index.
        DataGridView1.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView1.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView1.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView3.Columns(0).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView3.Columns(1).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView3.Columns(2).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView3.Columns(3).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView3.Columns(4).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам
        DataGridView3.Columns(5).SortMode = DataGridViewColumnSortMode.NotSortable 'Чтобы не сортировалось по колонкам

        DataGridView3.Columns(0).ReadOnly = True 'Защита от редактирования колонок
        cbAddrSumm.Items.Add("1") 'Адреса суммарных аккумуляторов сконфигурировать можно только здесь, необходимо обеспечить сохранение при выходе и считывание при запуске
        cbAddrSumm.Items.Add("2")
        cbAddrSumm.Items.Add("3")
        cbAddrSumm.Items.Add("4")
        cbAddrSumm.Items.Add("5")
        cbAddrSumm.Items.Add("6")
        cbAddrSumm.Items.Add("7")
        cbAddrSumm.Items.Add("8")
        cbAddrSumm.Items.Add("9")
        cbAddrSumm.Items.Add("10")

        tsmKalibrovka.Checked = My.Settings.Kalibrovka 'Тип тарировки: объемная/массовая
        ' Must run after the language items are checked, since it sets texts only for the checked
        ' language.
        psKalibrovka() 'Тип тарировки: объемная/массовая



        GroupBox13.Visible = False 'Строку "тип прибора окрасил в желтый фон, помечая что она скоро пропадет"
        cbTipPribora.Visible = False
        tbSerNom.Visible = False
        Label10.Visible = False

        Me.Text = "TELVETIA DISPLAY CAN(RS) User Configurator v2.0" 'Отобразить версию программы
    End Sub

    ''' <summary>
    ''' Shifts the remaining bytes down to element 1 and lowers the count. iKolDelByte must not
    ''' exceed bufferRX(0), since the count is a Byte and cannot go negative.
    ''' </summary>
    Public Sub sDelBuffRXByte(ByVal iKolDelByte As Integer) 'Удаление из буфера приема iKolDelByte байт
        For i As Integer = (iKolDelByte + 1) To bufferRX(0)
            bufferRX(i - iKolDelByte) = bufferRX(i)
        Next
        bufferRX(0) = bufferRX(0) - iKolDelByte
    End Sub

    ''' <summary>
    ''' Scans bufferRX for one frame: start byte &amp;H45 or &amp;H44, length N below 60, N payload
    ''' bytes, then a CRC byte, N+3 bytes in all. It returns 1, with the frame in bufferRXWork, only
    ''' for &amp;H45. It returns 0 while fewer bytes than a whole frame are buffered.
    ''' </summary>
    Public Function sFormBufRX() As Integer 'Формировать пакет приема из входного потока, возвращает 1 если есть пакет или 0 если пакета нет
        If SerialPort1.BytesToRead() > 0 Then
            Try
                ' New bytes are appended after the ones already counted in bufferRX(0), at most 64
                ' per call. An exception here leaves the count as it was.
                Dim i As Integer = SerialPort1.Read(bufferRX, bufferRX(0) + 1, 64)
                bufferRX(0) += i
            Catch ex As Exception

            End Try
        End If
        While (1 = 1)
            'Ожидаем пакет минимум 4 байта
            If bufferRX(0) < 4 Then
                Return 0
            End If
            ' Any other first byte, a length of 60 or more, or a CRC mismatch drops only one byte.
            ' The scan then resyncs on the next byte instead of skipping a whole frame's worth.
            If bufferRX(1) = &H45 Or bufferRX(1) = &H44 Then
                If (bufferRX(2) < 60) Then
                    If bufferRX(0) >= (bufferRX(2) + 3) Then  'Ожидаем весь пакет
                        If bufferRX(bufferRX(2) + 3) = sCRCRX(bufferRX) Then 'Проверка CRC
                            ' bufferRXWork gets the frame without the count byte: element 0 is the
                            ' start byte and element 1 is the length.
                            For i As Integer = 0 To (bufferRX(2) + 2)       'Перемещаем во временный буфер
                                bufferRXWork(i) = bufferRX(i + 1)
                            Next
                            sDelBuffRXByte(bufferRX(2) + 3)                       'Удаляем пакет из входного буфера
                            ' A valid &H44 frame is consumed whole rather than byte by byte, so an
                            ' &H45 inside its payload is never taken for a frame start. The frame
                            ' is then dropped and the loop looks for the next one.
                            If bufferRXWork(0) = &H45 Then         'Обрабатываем только если ответ
                                Return 1
                            Else
                                Array.Clear(bufferRXWork, 0, bufferRXWork.GetUpperBound(0))
                            End If
                        Else
                            sDelBuffRXByte(1)                           'Сдвиг на начало пакета для проверки
                        End If
                    Else
                        Return 0                                     'Пакета нет
                    End If

                Else
                    sDelBuffRXByte(1)                               'Длина пакета больше максимальной, ошибка пакета, сдвиг начла пакета на 1 для проверки
                End If
            Else
                sDelBuffRXByte(1)                                   'Несуществующая команда , сдвиг начла пакета на 1 для проверки
            End If
        End While
    End Function

    ''' <summary>
    ''' Bitwise CRC-8, least significant bit first, initial value 0. XOR with &amp;H18, then shift,
    ''' then add &amp;H80 is the same as shifting and XORing with &amp;H8C. It covers elements 1 to
    ''' N+2 of a receive buffer, that is the start byte, length and payload, and skips the count in
    ''' element 0.
    ''' </summary>
    Public Function sCRCRX(ByVal Paket() As Byte) As Byte 'Расчет CRC пакета
        Dim BufferCRC As Byte, I, II As Integer  'Байт CRC, счетчик
        I = 0 : II = 0 : sCRCRX = 0   'Начальные значения
        BufferCRC = 0
        Dim Per As Byte = 1   'Переменная сравнения
        Dim Pet As Byte = &H18  'Полином
        For I = 1 To (Paket(2) + 2)               'Выбираем количество байт для расчета суммы 
            BufferCRC = Paket(I)                'Берем байты которые требуется проверить из паке
            For II = 0 To 7
                If (((BufferCRC And Per) Xor (sCRCRX And Per)) <> 0) Then    'Сравниваем первый бит из пакета и первый бит сдвигового регистра
                    sCRCRX = sCRCRX Xor Pet     'Складываем полином и сдвиговый регистр если первые биты были разными
                    sCRCRX = sCRCRX >> 1        'Сдвигаем вправо
                    ' After the right shift bit 7 is clear, so adding &H80 cannot overflow the
                    ' Byte.
                    sCRCRX = sCRCRX + &H80      'Добавляем еденицу
                Else
                    sCRCRX = sCRCRX >> 1        'Если первые биты одинаковы, то просто сдвигаем вправо
                End If
                BufferCRC = BufferCRC >> 1     'Сдвигаем проверяемый байт вправо и берем новый бит
            Next
        Next
        Return sCRCRX                           'Возвращаем результат
    End Function

    ''' <summary>
    ''' Same CRC as sCRCRX, over elements 0 to N+1 of a transmit frame. bufferTX(1) must hold the
    ''' length before this is called. Example: for &amp;H44, 1, &amp;HFF it covers three bytes, and
    ''' the result goes in element 3.
    ''' </summary>
    Public Function sCRCTX(ByVal Paket() As Byte) As Byte 'Расчет CRC пакета
        Dim BufferCRC As Byte, I, II As Integer  'Байт CRC, счетчик
        I = 0 : II = 0 : sCRCTX = 0   'Начальные значения
        BufferCRC = 0
        Dim Per As Byte = 1   'Переменная сравнения
        Dim Pet As Byte = &H18  'Полином
        For I = 0 To (Paket(1) + 1)               'Выбираем количество байт для расчета суммы 
            BufferCRC = Paket(I)                'Берем байты которые требуется проверить из паке
            For II = 0 To 7
                If (((BufferCRC And Per) Xor (sCRCTX And Per)) <> 0) Then    'Сравниваем первый бит из пакета и первый бит сдвигового регистра
                    sCRCTX = sCRCTX Xor Pet     'Складываем полином и сдвиговый регистр если первые биты были разными
                    sCRCTX = sCRCTX >> 1        'Сдвигаем вправо
                    sCRCTX = sCRCTX + &H80      'Добавляем еденицу
                Else
                    sCRCTX = sCRCTX >> 1        'Если первые биты одинаковы, то просто сдвигаем вправо
                End If
                BufferCRC = BufferCRC >> 1     'Сдвигаем проверяемый байт вправо и берем новый бит
            Next
        Next
        Return sCRCTX                           'Возвращаем результат
    End Function

    ''' <summary>
    ''' Drains every complete frame buffered in one tick. An exception in sPriemSoobsheniy is
    ''' swallowed so the remaining frames are still handled.
    ''' </summary>
    Private Sub Timer2_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer2.Tick
        While (sFormBufRX() <> 0)
            Try
                sPriemSoobsheniy() 'Процедура обработки принятой информации
            Catch ex As Exception
            End Try
        End While
    End Sub

    ''' <summary>
    ''' Sends the low three bytes of u32SerNom, low byte first, then the low byte of iKonfig and the
    ''' two upper bytes of u32Password. The two lower password bytes are not sent. Frame length is
    ''' 7, ten bytes on the wire.
    ''' </summary>
    Public Sub sDostupDOUT(ByVal iKonfig As Integer) 'Процедура предоставления доступа
        bufferTX(0) = &H44
        bufferTX(1) = 7
        bufferTX(2) = &H81
        bufferTX(3) = u32SerNom Mod &H100
        bufferTX(4) = (u32SerNom >> 8) Mod &H100
        bufferTX(5) = (u32SerNom >> 16) Mod &H100
        bufferTX(6) = iKonfig Mod &H100
        bufferTX(7) = (u32Password >> 16) Mod &H100
        bufferTX(8) = (u32Password >> 24) Mod &H100
        bufferTX(9) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 10)
    End Sub

    Public Sub sZaprosIzmer(ByVal Command As UInt32) 'Процедура запроса измерений
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 1
        ' The reduction is modulo 255, not 256: values 0 to 254 pass unchanged, and 255 goes out
        ' as 0.
        bufferTX(2) = Command Mod &HFF
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    Public Sub sResetDOUT() 'Процедура пустой буфер данных
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 1
        bufferTX(2) = &HFF
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    Public Sub sZaprosKonfDOUT() 'Запрос описания структуры оперативного буфера
        bufferTX(0) = &H44 ' D
        bufferTX(1) = 1
        bufferTX(2) = &H80
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    ''' <summary>
    ''' The address goes low byte first, and only its low 16 bits are sent. Example: &amp;HE010
    ''' gives &amp;H10, &amp;HE0.
    ''' </summary>
    Public Sub sEraseFlash(ByVal iAdress As Integer) 'стирание FLASH
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 3
        bufferTX(2) = &H91
        bufferTX(3) = iAdress Mod &H100
        bufferTX(4) = (iAdress >> 8) Mod &H100
        bufferTX(5) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 6)
    End Sub

    Public Sub sEraseConfig() 'Стирание конфигурации
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 1
        bufferTX(2) = &H70
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    Public Sub sEraseCounters() 'Стирание счетчиков объёмного расхода
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 1
        bufferTX(2) = &H78
        bufferTX(3) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 4)
    End Sub

    ''' <summary>
    ''' The length byte is 4 + iKolDat (command, two address bytes, count, data), so iKolDat must
    ''' stay at or below 251 to fit a Byte. The frame sent is 7 + iKolDat bytes.
    ''' </summary>
    Public Sub sWriteFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer) 'Запись в флэш
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = (4 + iKolDat)
        bufferTX(2) = &H92
        bufferTX(3) = iAdress Mod &H100
        bufferTX(4) = (iAdress >> 8) Mod &H100
        bufferTX(5) = iKolDat
        iKolFF = 0
        ' Elements 3 and 4 are already set, so the device gets the full address; only the index
        ' into bufferFlashFile is rebased. Example: &HE010 reads bufferFlashFile(&H10). iAdress is
        ' ByVal, so the caller's value is unchanged.
        If iTipPribora = 53 Or iTipPribora = 52 Then 'Для поздних типов приборов
            iAdress = iAdress - &HE000
        End If
        For i As Integer = 0 To iKolDat - 1 'Данные для записи
            bufferTX(6 + i) = bufferFlashFile(iAdress + i)
            ' iKolFF counts the data bytes in this chunk that equal &HFF. It is reset on every
            ' call.
            If bufferTX(6 + i) = &HFF Then
                iKolFF += 1
            End If
        Next
        bufferTX(6 + iKolDat) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 7 + iKolDat)
    End Sub

    Public Sub sReadFlash(ByVal iAdress As Integer, ByVal iKolDat As Integer) 'Чтение флэш
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 4
        bufferTX(2) = &H90
        bufferTX(3) = iAdress Mod &H100
        bufferTX(4) = (iAdress >> 8) Mod &H100
        bufferTX(5) = iKolDat
        bufferTX(6) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 7)
    End Sub

    ''' <summary>
    ''' All &amp;HC0 commands share a 12-byte frame. Element 3 is the sensor address and element 4
    ''' selects the action: 1 here, 2 new address, 3 empty, 4 full, 16 work mode, 17 calibration
    ''' mode, and &amp;HFF with address 0 in sZaprosTenzoOb.
    ''' </summary>
    Public Sub sZaprosTenzo() 'Запрос тензодатчика
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        Try
            ' Address text is parsed as hexadecimal, e.g. "1A" gives 26. Text that does not parse
            ' ends the call with nothing sent.
            bufferTX(3) = Convert.ToByte(cbAdrSensTenzo.Text, 16)
        Catch ex As Exception
            Exit Sub
        End Try

        bufferTX(4) = 1
        bufferTX(5) = 0

        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0

        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Public Sub sRezhimWork(ByVal adr As Byte) 'Режим работы
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        bufferTX(3) = adr
        bufferTX(4) = 16

        bufferTX(5) = 0

        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0

        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Public Sub sRezhimCalibr(ByVal adr As Byte) 'Режим работы
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        bufferTX(3) = adr
        bufferTX(4) = 17

        bufferTX(5) = 0

        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0

        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Public Sub sEmpty() 'Конфигурация ПУСТОЙ
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        Try
            bufferTX(3) = Convert.ToByte(cbAdrSensTenzo.Text, 16)
        Catch ex As Exception
            Exit Sub
        End Try

        bufferTX(4) = 3
        bufferTX(5) = 0

        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0

        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Public Sub sFull() 'Конфигурация ПОЛНЫЙ
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        Try
            bufferTX(3) = Convert.ToByte(cbAdrSensTenzo.Text, 16)
        Catch ex As Exception
            Exit Sub
        End Try

        bufferTX(4) = 4
        bufferTX(5) = 0

        bufferTX(6) = 1
        bufferTX(7) = 1

        Dim uibuffer As UInt16
        ' The load is parsed as decimal into UInt16 and sent high byte first, e.g. 1000 gives
        ' &H03, &HE8. Non-numeric text or a value outside 0 to 65535 throws, since there is no Try
        ' here.
        uibuffer = Convert.ToUInt16(tbLoadTenzo.Text, 10)
        bufferTX(9) = uibuffer And &HFF
        bufferTX(8) = uibuffer >> 8

        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Public Sub sZaprosTenzoOb() 'Запрос диапазона адресов
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        bufferTX(3) = 0
        bufferTX(4) = &HFF
        bufferTX(5) = 0
        bufferTX(6) = 0
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Public Sub sNewAdr(ByVal adr As Byte) 'Задание новой адреса
        bufferTX(0) = &H44 '"D"
        bufferTX(1) = 9
        bufferTX(2) = &HC0
        ' Unlike the other &HC0 senders, bad address text here throws instead of returning
        ' quietly.
        bufferTX(3) = Convert.ToByte(cbAdrTenzo.Text, 16)
        bufferTX(4) = 2

        bufferTX(5) = 0
        bufferTX(6) = adr
        bufferTX(7) = 0
        bufferTX(8) = 0
        bufferTX(9) = 0
        bufferTX(10) = 0
        bufferTX(11) = sCRCTX(bufferTX)
        SerialPort1.Write(bufferTX, 0, 12)
    End Sub

    Private Sub tsmComPort_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmComPort.Click 'Выбрать COM порт
        Dim ArrPortNames As String() 'Буфер в котором храним все имена портов
        ArrPortNames = Ports.SerialPort.GetPortNames() 'Получить имена всех портов
        Dim str, strAllPortNames As String
        str = "" : strAllPortNames = ""
        For Each str In ArrPortNames
            strAllPortNames = (strAllPortNames & str & " ")
        Next
        If tsmRus.Checked = True Then
            str = InputBox("Доступные порты: " & strAllPortNames, "Ввод номера порта", My.Settings.ComPort)
        End If
        If tsmEng.Checked = True Then
            str = InputBox("Available Ports: " & strAllPortNames, "Enter the Port Number", My.Settings.ComPort)
        End If
        ' InputBox returns an empty string on Cancel, so the open port and the timers are left as
        ' they were.
        If str = "" Then
            Exit Sub
        End If
        ' Both timers are stopped before Close so no tick reads the port while it is being
        ' switched.
        Timer1.Enabled = False 'Запрет Таймера чтения
        Timer2.Enabled = False 'Запрет Таймера чтения 
        SerialPort1.Close()    'Закрыть порт
        Try
            SerialPort1.PortName = str 'Задать новое имя порту
            SerialPort1.Open() 'Открыть порт

            iFaza = 10
            iPage = 100000
            iKontrolAdresa = 0

            ' The port name is saved, and the timers restarted, only after Open succeeds. On
            ' failure the port stays closed and the timers stay off.
            My.Settings.ComPort = str 'Запишем в файл настроек
            My.Settings.Save()
            Timer1.Enabled = True 'Разрешение Таймера чтения
            Timer2.Enabled = True
        Catch Exc As Exception 'Ошибка
            If tsmRus.Checked = True Then
                System.Windows.Forms.MessageBox.Show("Ошибка открытия порта: " & SerialPort1.PortName & "! " & "Выберите в настройках действующий COM порт!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
            If tsmEng.Checked = True Then
                System.Windows.Forms.MessageBox.Show("Port open Error: " & SerialPort1.PortName & "! " & "Select from Settings operating COM Port!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Toggles the mode, relabels the tab and buttons, then stores the choice so the next start
    ''' uses it.
    ''' </summary>
    Private Sub tsmKalibrovka_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmKalibrovka.Click 'Калибровка
        If tsmKalibrovka.Checked = True Then
            tsmKalibrovka.Checked = False
        Else
            tsmKalibrovka.Checked = True
        End If
        psKalibrovka()

        My.Settings.Kalibrovka = tsmKalibrovka.Checked
        My.Settings.Save()
    End Sub

    ''' <summary>
    ''' In calibration mode the up and down buttons are relabelled to EMPTY and FULL calibration,
    ''' and new table rows cannot be added.
    ''' </summary>
    Private Sub psKalibrovka()
        If tsmKalibrovka.Checked = False Then
            If tsmRus.Checked = True Then
                TabPage3.Text = "Тарировка"
                btnKalibrTarir.Text = "Сохранить данные"
                btnAppZapis.Text = "Текущую запись на позицию вверх"
                btnDownZapis.Text = "Текущую запись на позицию вниз"
                btnAddZapis.Enabled = True
            End If
            If tsmEng.Checked = True Then
                TabPage3.Text = "Taring"
                btnKalibrTarir.Text = "Save data"
                btnAppZapis.Text = "Current Record Up"
                btnDownZapis.Text = "Current Record Down"
                btnAddZapis.Enabled = True
            End If
        Else
            If tsmRus.Checked = True Then
                TabPage3.Text = "Калибровка"
                btnKalibrTarir.Text = "Сохранить данные"
                btnAppZapis.Text = "Калибровать ""ПУСТОЙ"""
                btnDownZapis.Text = "Калибровать ""ПОЛНЫЙ"""
                btnAddZapis.Enabled = False
            End If
            If tsmEng.Checked = True Then
                TabPage3.Text = "Calibration"
                btnKalibrTarir.Text = "Save data"
                btnAppZapis.Text = "Calibrate ""EMPTY"""
                btnDownZapis.Text = "Calibrate ""FULL"""
                btnAddZapis.Enabled = False
            End If
        End If
    End Sub

    Private Sub btnAddZapis_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddZapis.Click 'Добавить запись в таблицу настраиваемых точек
        DTDate.Rows.Add()
        ' The Int32 column takes the row count as text and stores it as a number, so rows are
        ' numbered from 1.
        DTDate.Rows(DTDate.Rows.Count - 1).Item(0) = DTDate.Rows.Count.ToString

        Try
            ' The new row takes the current value of uiDetektorTar.
            DTDate.Rows(DTDate.Rows.Count - 1).Item(1) = uiDetektorTar
        Catch ex As Exception
            DTDate.Rows(DTDate.Rows.Count - 1).Item(1) = 0
        End Try


        ' Only the first row gets volume 0; later rows are given 10.5.
        If DTDate.Rows.Count > 1 Then
            Try
                DTDate.Rows(DTDate.Rows.Count - 1).Item(2) = 10.5
            Catch ex As Exception
                DTDate.Rows(DTDate.Rows.Count - 1).Item(2) = 0
            End Try
        Else
            DTDate.Rows(DTDate.Rows.Count - 1).Item(2) = 0
        End If


        ' Scrolls so the last seven rows are in view, e.g. with 10 rows the first one shown is row
        ' index 3.
        If DTDate.Rows.Count > 7 Then
            DataGridView1.FirstDisplayedScrollingRowIndex = DTDate.Rows.Count - 7
        Else
            DataGridView1.FirstDisplayedScrollingRowIndex = 0
        End If

    End Sub

    Private Sub btnDeleteZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteZap.Click  'Удалить запись в таблице настраиваемых точек
        Dim dgvR As DataGridViewRow
        Dim ok As DialogResult
        If tsmRus.Checked Then
            ok = MessageBox.Show("Вы хотите удалить текущую запись?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End If
        If tsmEng.Checked Then
            ok = MessageBox.Show("You want to delete current Record?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End If
        If ok = DialogResult.No Then Exit Sub
        dgvR = DataGridView1.CurrentRow
        Try
            DTDate.Rows(dgvR.Index).Delete()  'Удаляем текущую строку
            ' Renumbers column 0 from 1 after a deletion so numbering stays continuous.
            For i As Integer = 0 To DTDate.Rows.Count - 1
                DTDate.Rows(i).Item(0) = i + 1
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnDeleteAllZap_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteAllZap.Click  'Удалить все записи в таблице настраиваемых точек
        Dim ok As DialogResult
        If tsmRus.Checked Then
            ok = MessageBox.Show("Вы хотите удалить все записи?", "Внимание!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End If
        If tsmEng.Checked Then
            ok = MessageBox.Show("You want to delete all Records?", "Attention!", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
        End If
        If ok = DialogResult.No Then Exit Sub
        DTDate.Clear()
    End Sub
End Class

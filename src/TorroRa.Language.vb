' Provides the form's handlers for firmware file selection, the interface-clash check before
' saving configuration, the factory-reset request, port opening on first show, and switching every
' visible caption between Russian and English. None of these handlers talks to the device
' directly: each one sets shared fields such as iFaza, iPage, iKontrolAdresa and the receive
' counters, or enables Timer1 and Timer2. The form's polling code then acts on those fields, so
' the value written to iFaza is the request itself. The language choice is saved in
' My.Settings.Language. psRus and psEng write the same set of control captions and then rename the
' columns of DTDate and DTSumm, ignoring any error from that renaming.
Option Strict Off
Option Explicit On
Imports System.Data.DataTable
Imports System.IO
Imports Microsoft.VisualBasic

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Loads a .cod firmware image into buffFileCOD and arms the update by setting iFaza to 200
    ''' last. Cancelling the dialog, a read error, or a file under 4 bytes all return silently and
    ''' leave the button enabled.
    ''' </summary>
    Private Sub btnUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUpdate.Click

        ' Clearing FileName before showing the dialog matters: ShowDialog's result is not checked,
        ' so an empty FileName afterwards is the only sign that the user cancelled.
        OpenFileDialog1.Filter = "cod files (*.cod)|*.cod" : OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()

        ' This is true only when the dialog returned a path, because the name was cleared just
        ' above.
        If OpenFileDialog1.FileName > "" Then

            Try

                ' The whole file is read into memory in one call. If it throws, the assignment
                ' never happens and the handler exits without a message.
                buffFileCOD = My.Computer.FileSystem.ReadAllBytes(OpenFileDialog1.FileName)

            Catch ex As Exception
                Exit Sub
            End Try

        Else
            Exit Sub
        End If

        ' Files shorter than 4 bytes are rejected before any state changes. The progress bar, the
        ' button and iFaza stay as they were.
        If buffFileCOD.Length < 4 Then Exit Sub

        ' Disabling the button stops a second update from starting over a running one. This
        ' handler never re-enables it.
        rtbTemp.Text = "" : btnUpdate.Enabled = False : ProgressBar1.Value = 0
        ' The receive indices, byte count and error count are zeroed before iFaza is set on the
        ' same line. Whatever reads phase 200 therefore starts from clean counters.
        iIndexTRXOld = 0 : iIndexTRX = 0 : iKolBaitRX = 0 : iError = 0 : iFaza = 200

    End Sub


    ''' <summary>
    ''' Refuses to save when the protocol chosen for RS485_1 matches the one chosen for RS485_2/CAN,
    ''' and otherwise hands off to psKonfigKalibrTarir. Buttons are matched by TabIndex, not by name
    ''' or text. For example, if the checked button in each group has TabIndex 2, the save is
    ''' blocked. Matching protocol buttons in the two groups must therefore keep equal TabIndex
    ''' values.
    ''' </summary>
    Private Sub btnKonfig_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        ' The outer loop finds the checked button in the first group, and the inner loop compares
        ' it with every checked button in the second group. With no button checked in either
        ' group, nothing is compared and the save goes ahead.
        For Each c As Control In gbProtocolRS485_1.Controls
            If TypeOf c Is RadioButton Then
                ' The implicit cast from Control to RadioButton compiles only because Option
                ' Strict is Off. The TypeOf test above guarantees that it succeeds at run time.
                Dim rb As RadioButton = c
                If rb.Checked = True Then
                    For Each d As Control In gbProtocolRS485_2_CAN.Controls
                        If TypeOf d Is RadioButton Then
                            Dim rb1 As RadioButton = d
                            If rb1.Checked = True Then
                                If rb.TabIndex = rb1.TabIndex Then
                                    ' The warning uses whichever language item is checked. The
                                    ' Exit Sub below runs even if neither item is checked, so the
                                    ' save is still refused, just without a message.
                                    If tsmRus.Checked Then MsgBox("Невозможно сохранить конфигурацию! Выбран один и тот же интерфейс для Входа и Выхода", MsgBoxStyle.Exclamation, "Внимание!")
                                    If tsmEng.Checked Then MsgBox("Unable to save configuration! The same interface for Input and Output is selected", MsgBoxStyle.Exclamation, "Attention!")
                                    Exit Sub
                                End If
                            End If
                        End If
                    Next
                End If
            End If
        Next

        ' This is reached only after every pair of checked buttons has passed the TabIndex
        ' comparison.
        psKonfigKalibrTarir()

    End Sub

    ''' <summary>
    ''' Requests a factory reset by setting iFaza to 300, after a firmware-version gate and a Yes/No
    ''' confirmation.
    ''' </summary>
    Private Sub btnProdactionKonfig_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProdactionKonfig.Click
        ' Device type 70 with protocol version below 2 is refused outright. Other device types
        ' pass at any protocol version.
        If iTipPribora = 70 And iVerProtokol < 2 Then
            If tsmRus.Checked Then MessageBox.Show("Функция в данной версии протокола не поддерживается! Обновите ПО датчика!", "Внимание!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            If tsmEng.Checked Then MessageBox.Show("Feature in this Version of the Protocol is not supported! Update the Sensor firmware!", "Attention!", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If

        ' The MessageBox result is stored as an Integer and compared with DialogResult.No, which
        ' works through the enum's numeric value. If neither language item is checked, no question
        ' is asked and the handler goes straight to setting iFaza.
        If tsmRus.Checked = True Then
            Dim result As Integer = MessageBox.Show("Установить заводские настройки датчика? (Внимание! Пароль будет сброшен!)", "Установка заводских настроек", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If result = DialogResult.No Then
                Exit Sub
            End If
        End If

        If tsmEng.Checked = True Then
            Dim result As Integer = MessageBox.Show("Set the default settings of the sensor? (Warning! The password will be reset!)", "Restore the factory setting", MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If result = DialogResult.No Then
                Exit Sub
            End If
        End If

        ' Nothing is sent here. Setting the phase is the request, which the form's polling code
        ' then carries out.
        iFaza = 300

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on every change of Checked, including changes made in code by the Click
    ''' handlers. Captions can therefore be rewritten several times in one click.
    ''' </summary>
    Private Sub tsmRus_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.CheckedChanged
        psRus()

    End Sub

    ''' <summary>
    ''' This runs psEng even when tsmEng becomes unchecked. In tsmRus_Click, unchecking English
    ''' briefly applies English captions before the Russian ones are written.
    ''' </summary>
    Private Sub tsmEng_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.CheckedChanged
        psEng()
    End Sub

    ''' <summary>
    ''' Trace of one click while English is active: unchecking tsmEng runs psEng, checking tsmRus
    ''' runs psRus, and then psRus runs again explicitly. The final captions are Russian because
    ''' psRus runs last.
    ''' </summary>
    Private Sub tsmRus_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmRus.Click
        ' Save writes the setting at once, so the choice persists even if the application is not
        ' closed normally.
        My.Settings.Language = "Rus" : My.Settings.Save()
        tsmEng.Checked = False : tsmRus.Checked = True
        ' These are the same values TorroRa_Shown sets after the port opens, so changing language
        ' restarts the same sequence as a fresh start.
        psRus() : iFaza = 10 : iPage = 100000 : iKontrolAdresa = 0
    End Sub

    ''' <summary>
    ''' Mirrors tsmRus_Click. Its final explicit psEng call guarantees English captions whatever
    ''' order the CheckedChanged events fire in.
    ''' </summary>
    Private Sub tsmEng_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmEng.Click
        My.Settings.Language = "Eng" : My.Settings.Save()
        tsmEng.Checked = True : tsmRus.Checked = False
        ' The phase, page and address reset match the values used on first show.
        psEng() : iFaza = 10 : iPage = 100000 : iKontrolAdresa = 0
    End Sub

    ''' <summary>
    ''' Writes the Russian caption of every translated control. Any control added to the form must
    ''' be given a line here and in psEng, or it keeps the text of the previously selected language.
    ''' </summary>
    Private Sub psRus()

        ФайлToolStripMenuItem.Text = "Файл"
        tsmiSaveKonfToFile.Text = "Сохранить конфигурацию в файл"
        tsmiLoadKonfFromFile.Text = "Прочитать конфигурацию из файла"
        tsmiSaveTarrToFile.Text = "Сохранить калибровку/тарировку в файл"
        tsmiLoadTarrFromFile.Text = "Прочитать калибровку/тарировку из файла"
        НастройкиToolStripMenuItem.Text = "Настройки"
        tsmComPort.Text = "Настройка порта"
        tsmKalibrovka.Text = "Режим калибровки"
        tsmEng.Text = "English"
        tsmRus.Text = "Русский"
        ОПрограммеToolStripMenuItem.Text = "Справка"
        ВерсияToolStripMenuItem.Text = "Просмотр справки"
        СправкаToolStripMenuItem.Text = "О программе"


        lbTipPrib.Text = "Тип прибора: "
        lbSerNomer.Text = "Серийный номер: "
        lbVer1.Text = "Версия конфигурации: "
        lbVer2.Text = "Версия прошивки: "
        lbVer3.Text = "Версия протокола: "
        lbVer4.Text = "Версия аппаратной части: "
        lbDateKalibr.Text = "Дата калибровки: "
        lbSmeschenAnalog.Text = "Смещение аналогового входа, В"
        Label10.Text = "Серийный номер (6 последних цифр)"

        btnAddZapis.Text = "Добавить запись"
        btnDeleteZap.Text = "Удалить текущую запись"
        btnDeleteAllZap.Text = "Удалить все записи"
        btnAppZapis.Text = "Текущую запись на позицию вверх"
        btnDownZapis.Text = "Текущую запись на позицию вниз"
        btnKalibrTarir.Text = "Сохранить данные"
        btnUpdate.Text = "Обновление встроенного ПО"
        btnProdactionKonfig.Text = "Установить заводские настройки"

        gbCount.Text = "Счетчики"
        GroupBox14.Text = "Объем по режимам, л"
        lbPodSumm.Text = "Суммарный объем: __________"
        ' Doubled quotes inside a VB string literal produce a single literal quote character in
        ' the caption.
        lbPodXX.Text = "Объем в режиме ""Холостой ход"": __________"
        lbPodNom.Text = "Объем в режиме ""Номинальный"": __________"
        lbPodPeregr.Text = "Объем в режиме ""Перегрузка"": __________"
        lbPodNakr.Text = "Объем в режиме ""Накрутка"": __________"

        GroupBox15.Text = "Время нахождения в режиме, ч"
        lbPodSummTime.Text = "Общее время: __________"
        lbPodXXTime.Text = "Время в режиме ""Холостой ход"": __________"
        lbPodNomTime.Text = "Время в режиме ""Номинальный"": __________"
        lbPodPeregrTime.Text = "Время в режиме ""Перегрузка"": __________"
        lbPodNakrTime.Text = "Время в режиме ""Накрутка"": __________"

        GroupBox22.Text = "Дополнительные счетчики"
        lbWorkObem.Text = "Общий объем: __________"
        lbWorkTime.Text = "Общее время работы: __________"

        gbImpulsSettings.Text = "Настройка импульсного входа"
        lbNormImp.Text = "Объем нормированного импульса, мл"

        gbPorogMode.Text = "Пороги режимов, л/ч"
        lbXX.Text = "Холостой ход"
        lbPeregr.Text = "Перегрузка"
        lbNakr.Text = "Накрутка"

        cbKoefImp.Text = "Коэфф. корректировки"
        lbXXKoef.Text = "Холостой ход"
        lbNominKoef.Text = "Номинальный"
        lbPeregrKoef.Text = "Перегрузка"


        btnReReadImp.Text = "Прочесть данные"
        btnSaveDataImp.Text = "Сохранить данные"
        tpKonfig.Text = "Конфигурация"

        TabPage1.Text = "Импульсный датчик"
        TabPage2.Text = "Информация"
        TabPage3.Text = "Тарировка"
        TabPage4.Text = "Обновление ПО"
        TabPage5.Text = "Тензодатчики CAN"
        TabPage6.Text = "Сумматор"
        TabPage8.Text = "Система взвешивания"

        tsslbLoadInd.Text = "Поиск устройства"
        cbResetKonfig.Text = "Сбросить настройки при обновлении"
        lbAddrSumm.Text = "Адрес сумматора"
        cbAddrSummIgnor.Text = "Игнорировать"
        btnKonfig1.Text = "Сохранить данные"
        btnEreserCounters.Text = "Обнулить счетчики"
        cbPasivSummator.Text = "Пассивный сумматор"

        gbMode.Text = "Режим работы"
        rbCalibratorDUT.Text = "Калибратор ДУТ"
        rbSummator.Text = "Сумматор"
        rbSummator1rashod.Text = "Сумматор 1 расходомер"
        rbDifference01.Text = "Difference 01"
        rbDifference02.Text = "Difference 02"
        rbAnalogSensor.Text = "Аналоговый датчик"
        rbChastotnSensor.Text = "Частотный датчик"
        rbImpulsSensor.Text = "Импульсный датчик"
        rbTenzoSensors.Text = "Тензодатчик CAN"
        rbSensorsCAN.Text = "Расходомеры, дуты CAN"
        rbSystemWeight.Text = "Система взвешивания"

        gbInterfaces.Text = "Интерфейсы"
        gbKline.Text = "Kline / Аналоговый, частотный, импульсный входы"
        rbExternalNetworkKline.Text = "Внешняя сеть Kline"
        rbInternalNetworkKline.Text = "Внутренняя сеть Kline"

        rbAnalogInput.Text = "Аналоговый вход"
        rbImpulsInput.Text = "Импульсный вход"
        rbChastotnInput.Text = "Частотный вход"

        cbPodtagkaKline.Text = "Подтягивание входа к питанию"
        ' This assigns lbSmeschenAnalog a second time in this method, with the same text as the
        ' earlier assignment.
        lbSmeschenAnalog.Text = "Смещение аналогового входа, В"
        gbProtocolKline.Text = "Протокол"

        rbKlineProtocolKline.Text = "Kline (Внутренний)"
        rbOmnicommProtocolKline.Text = "LLS"
        rbModBUSProtocolKline.Text = "ModBUS"

        gbRS485_1.Text = "RS485_1"

        rbInternalNetworkRS485_1.Text = "Внутренняя сеть RS485_1"
        rbExternalNetworkRS485_1.Text = "Внешняя сеть RS485_1"

        cbPodtagkaRS485_1.Text = "Подтяжка RS485_1"
        cbTerminatorRS485_1.Text = "Терминатор RS_485_1"
        lbSpeedRS485_1.Text = "Скорость RS485_1, бод"
        gbProtocolRS485_1.Text = "Протокол"

        rbKlineProtocolRS485_1.Text = "Kline (Внутренний)"
        rbOmnicommProtocolRS485_1.Text = "LLS"
        rbModBUSProtocolRS485_1.Text = "MobBUS"

        gbRS485_2_CAN.Text = "RS485_2_CAN"

        rbCAN.Text = "CAN"

        rbInternalNetworkRS485_2.Text = "Внутренняя сеть RS485_2"
        rbExternalNetworkRS485_2.Text = "Внешняя сеть RS485_2"
        cbPodtuagkaRS485_2_CAN.Text = "Подтяжка RS485_2/CAN"
        cbTerminatorRS485_2_CAN.Text = "Терминатор RS485_2/CAN"
        lbSpeedRS485_2_CAN.Text = "Скорость RS485_2, бод"
        gbProtocolRS485_2_CAN.Text = "Протокол"

        rbJ1939Protocol.Text = "J1939 (CAN)"
        rbKlineProtocolRS485_2.Text = "Kline (Внутренний)"
        rbOmnicmmProtocolRS485_2.Text = "LLS"
        rbModBUSProtocolRS485_2.Text = "ModBUS"

        btnSaveData.Text = "Сохранить данные"
        btnReReadAll.Text = "Прочесть данные"

        gbSetAddrTenzo.Text = "Настройка адреса"
        gbSetNetWorkAdrTenzo.Text = "Настройка сети датчиков"
        gbCalibrTenzo.Text = "Калибровка"
        gbTruckTenzo.Text = "Грузовик"
        gbTrailerTenzo.Text = "Прицеп"

        lbAdrSetAdrTenzo.Text = "Адрес датчика:"
        lbAdrCalibrTenzo.Text = "Адрес датчика:"
        lbNewAdrTenzo.Text = "Новый адрес:"
        btnSetAdrTenzo.Text = "Установить"
        rbModeCalibrTenzo.Text = "Режим калибровки"
        rbModeWorkTenzo.Text = "Рабочий режим"
        lbValueTenzo.Text = "Значение эталона, кг:"
        btnEmptyTenzo.Text = "Захват нуля"
        btnRefTenzo.Text = "Захват эталона"

        lbSens11Tenzo.Text = "Адрес датчик 1:"
        lbSens12Tenzo.Text = "Адрес датчик 2:"
        lbSens13Tenzo.Text = "Адрес датчик 3:"
        lbSens14Tenzo.Text = "Адрес датчик 4:"
        lbSens21Tenzo.Text = "Адрес датчик 1:"
        lbSens22Tenzo.Text = "Адрес датчик 2:"
        lbSens23Tenzo.Text = "Адрес датчик 3:"
        lbSens24Tenzo.Text = "Адрес датчик 4:"

        btnSaveDataTenzo.Text = "Сохранить данные"
        btnReReadAllTenzo.Text = "Прочесть данные"

        lbStatusTenzo.Text = "Статус:"
        lbCalibrTenzo.Text = "Калибр."
        lbCodADC.Text = "Код АЦП:"
        lbVoltTempTenzo.Text = "Напряжение на сенсоре температуры:"

        lbAdrDisplayCAN.Text = "Адрес DisplayCAN во внешней сети"
        lbMaxNagr.Text = "Максимальная допустимая нагрузка, кг"
        btnSaveDataDif.Text = "Сохранить данные"

        gbSettingsLLSProtocol.Text = "Настройки LLS протокола"

        gbSettingsSystemWeight.Text = "Настройки"
        lbAxle1.Text = "Адрес (Ось 1):"
        lbAxle2.Text = "Адрес (Ось 2):"
        lbAxle3.Text = "Адрес (Ось 3):"
        lbAxle4.Text = "Адрес (Ось 4):"
        lbAxle5.Text = "Адрес (Ось 5):"
        lbAxle6.Text = "Адрес (Ось 6):"
        lbLoadAllFura.Text = "Адрес (Вес автопоезда):"
        lbLoadPricep.Text = "Адрес (Вес прицепа):"
        lbCargo.Text = "Адрес (Вес груза):"
        lbCargoPricep.Text = "Адрес (Вес груза в прицепе):"

        cbAutoVydacha.Text = "Автоматическая выдача"
        lbPeriodGroup.Text = "Период выдачи группы параметров, мс:"
        lbDelay.Text = "Время задержки между выдачью параметров, мс:"
        lbPorogPeregr.Text = "Порог индикации перегрузки по оси, кг:"

        btnSaveDataWeight.Text = "Сохранить данные"
        btnReReadWeight.Text = "Прочесть данные"
        ' DTDate's column 0 is left untouched. Columns 1 and 2 get voltage and volume headers, and
        ' the frequency header replaces column 1 when the frequency-sensor mode is selected. If
        ' DTDate is Nothing or has fewer than three columns, the exception is swallowed and the
        ' remaining renames in this block are skipped.
        Try
            DTDate.Columns(1).ColumnName = "Напржение, В"
            DTDate.Columns(2).ColumnName = "Объем, л"
            If rbChastotnSensor.Checked = True Then
                DTDate.Columns(1).ColumnName = "Частота, Гц"
                DTDate.Columns(2).ColumnName = "Объем, л"
            End If
        Catch ex As Exception

        End Try
        ' DTSumm is renamed in its own Try, so a failure on DTDate does not stop these four
        ' headers from being updated.
        Try
            DTSumm.Columns(1).ColumnName = "Адрес"
            DTSumm.Columns(2).ColumnName = "Объем, л"
            DTSumm.Columns(3).ColumnName = "Минимальное показание"
            DTSumm.Columns(4).ColumnName = "Максимальное показание"
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The English counterpart of psRus. It sets the same controls in almost the same order, and
    ''' the order has no effect because each assignment stands alone.
    ''' </summary>
    Private Sub psEng()

        ФайлToolStripMenuItem.Text = "File"
        tsmiSaveKonfToFile.Text = "Save Configuration to File"
        tsmiLoadKonfFromFile.Text = "Load Configuration from File"
        tsmiSaveTarrToFile.Text = "Save сalibration/taring to File"
        tsmiLoadTarrFromFile.Text = "Load сalibration/taring from File"
        НастройкиToolStripMenuItem.Text = "Settings"
        tsmComPort.Text = "Port Settings"
        tsmKalibrovka.Text = "Calibration Mode"
        tsmEng.Text = "English"
        tsmRus.Text = "Русский"
        ОПрограммеToolStripMenuItem.Text = "Help"
        ВерсияToolStripMenuItem.Text = "View Help"
        СправкаToolStripMenuItem.Text = "About"

        lbTipPrib.Text = "Device Type: "
        lbSerNomer.Text = "Serial Number: "
        lbVer1.Text = "Configuration version: "
        lbVer2.Text = "Firmware version: "
        lbVer3.Text = "Protocol version: "
        lbVer4.Text = "Hardware version: "
        lbDateKalibr.Text = "Calibration Date: "
        lbSmeschenAnalog.Text = "Offset of the analog Input, V"
        Label10.Text = "Serial Number (the last 6 Digits)"

        btnAddZapis.Text = "Add Record"
        btnDeleteZap.Text = "Delete current Record"
        btnDeleteAllZap.Text = "Delete all Records"
        btnAppZapis.Text = "Current Record Up"
        btnDownZapis.Text = "Current Record Down"
        btnKalibrTarir.Text = "Save data"
        btnUpdate.Text = "Firmware update"
        btnProdactionKonfig.Text = "Default Settings"

        gbCount.Text = "Counts"
        GroupBox14.Text = "Volume acc. to Modes, l"
        lbPodSumm.Text = "Total Volume: __________"
        lbPodXX.Text = "Volume in the Mode ""Idle"": __________"
        lbPodNom.Text = "Volume in the Mode ""Nominal"": __________"
        lbPodPeregr.Text = "Volume in the Mode ""Overload"": __________"
        lbPodNakr.Text = "Volume in the Mode ""Cheat"": __________"

        GroupBox15.Text = "Time in the Mode, h"
        lbPodSummTime.Text = "Total Time: __________"
        lbPodXXTime.Text = "Time in the Mode ""Idle"": __________"
        lbPodNomTime.Text = "Time in the Mode ""Nominal"": __________"
        lbPodPeregrTime.Text = "Time in the Mode ""Overload"": __________"
        lbPodNakrTime.Text = "Time in the Mode ""Cheat"": __________"

        GroupBox22.Text = "Additional Counters "
        lbWorkObem.Text = "Total Volume: __________"
        lbWorkTime.Text = "Total Time of Work: __________"

        gbImpulsSettings.Text = "Pulse input setting"
        lbNormImp.Text = "Volume of normalized impulse, ml"

        gbPorogMode.Text = "Thresholds of modes, l/h"
        lbXX.Text = "Idling"
        lbPeregr.Text = "Overload"
        lbNakr.Text = "Cheat"

        cbKoefImp.Text = "Coeff. adjustments"
        lbXXKoef.Text = "Idling"
        lbNominKoef.Text = "Nominal"
        lbPeregrKoef.Text = "Overload"

        btnReReadImp.Text = "Read data"
        btnSaveDataImp.Text = "Save data"
        tpKonfig.Text = "Configuration"

        TabPage1.Text = "Flow meter (pulse)"
        TabPage2.Text = "Information"
        TabPage3.Text = "Taring"
        TabPage4.Text = "Software Update"
        TabPage6.Text = "Adder"
        TabPage5.Text = "Strain sensors (CAN)"
        TabPage8.Text = "Weighing system"

        tsslbLoadInd.Text = "Device Search"
        cbResetKonfig.Text = "Erase configuration"
        lbAddrSumm.Text = "Adder address"
        cbAddrSummIgnor.Text = "Ignore"
        btnKonfig1.Text = "Save data"
        btnEreserCounters.Text = "Reset counters"
        cbPasivSummator.Text = "Passive adder"

        gbMode.Text = "Mode"
        rbCalibratorDUT.Text = "Calibrator LLS"
        rbSummator.Text = "Adder"
        rbSummator1rashod.Text = "Adder 1 flowmeter"
        rbDifference01.Text = "Difference 01"
        rbDifference02.Text = "Difference 02"
        rbAnalogSensor.Text = "Level sensor (analog)"
        rbChastotnSensor.Text = "Level sensor (frequency)"
        rbImpulsSensor.Text = "Flow meter (pulse)"
        rbTenzoSensors.Text = "Strain sensors (CAN)"
        rbSensorsCAN.Text = "Fuel meter, level sensor (CAN)"
        rbSystemWeight.Text = "Weighing system"

        gbInterfaces.Text = "Interfaces"
        gbKline.Text = "Kline / Analog, frequency, pulse inputs"
        rbExternalNetworkKline.Text = "External Kline Network"
        rbInternalNetworkKline.Text = "Internal Kline Network"

        rbAnalogInput.Text = "Analog input"
        rbImpulsInput.Text = "Pulse input"
        rbChastotnInput.Text = "Frequency input"

        cbPodtagkaKline.Text = "Pulling up the power input"
        ' This overrides the earlier assignment to the same label in this method, so "Analog input
        ' offset, V" is the text actually shown.
        lbSmeschenAnalog.Text = "Analog input offset, V"
        gbProtocolKline.Text = "Protocol"

        rbKlineProtocolKline.Text = "Kline (Internal)"
        rbOmnicommProtocolKline.Text = "LLS"
        rbModBUSProtocolKline.Text = "ModBUS"

        gbRS485_1.Text = "RS485_1"

        rbInternalNetworkRS485_1.Text = "Internal network RS485_1"
        rbExternalNetworkRS485_1.Text = "External network RS485_1"

        cbPodtagkaRS485_1.Text = "Pull-up RS485_1"
        cbTerminatorRS485_1.Text = "Terminator RS_485_1"
        lbSpeedRS485_1.Text = "RS485_1 speed, baud"
        gbProtocolRS485_1.Text = "Protocol"

        rbKlineProtocolRS485_1.Text = "Kline (Internal)"
        rbOmnicommProtocolRS485_1.Text = "LLS"
        rbModBUSProtocolRS485_1.Text = "MobBUS"

        gbRS485_2_CAN.Text = "RS485_2/CAN"

        rbCAN.Text = "CAN"

        rbInternalNetworkRS485_2.Text = "Internal network RS485_2"
        rbExternalNetworkRS485_2.Text = "External network RS485_2"

        cbPodtuagkaRS485_2_CAN.Text = "Pull-up RS485_2 / CAN"
        cbTerminatorRS485_2_CAN.Text = "Terminator RS485_2 / CAN"
        lbSpeedRS485_2_CAN.Text = "RS485_2 speed, baud"
        gbProtocolRS485_2_CAN.Text = "Protocol"

        rbJ1939Protocol.Text = "J1939 (CAN)"
        rbKlineProtocolRS485_2.Text = "Kline (Internal)"
        rbOmnicmmProtocolRS485_2.Text = "LLS"
        rbModBUSProtocolRS485_2.Text = "ModBUS"

        btnSaveData.Text = "Save data"
        btnReReadAll.Text = "Read data"

        gbSetAddrTenzo.Text = "Address setting"
        gbSetNetWorkAdrTenzo.Text = "Sensor network setup"
        gbCalibrTenzo.Text = "Calibration"
        gbTruckTenzo.Text = "Truck"
        gbTrailerTenzo.Text = "Trailer"

        lbAdrSetAdrTenzo.Text = "Sensor address:"
        lbAdrCalibrTenzo.Text = "Sensor address:"
        lbNewAdrTenzo.Text = "New address:"
        btnSetAdrTenzo.Text = "Set address"
        rbModeCalibrTenzo.Text = "Calibration Mode"
        rbModeWorkTenzo.Text = "Work mode"
        lbValueTenzo.Text = "Reference value, kg:"
        btnEmptyTenzo.Text = "Empty"
        btnRefTenzo.Text = "Full"

        lbSens11Tenzo.Text = "Address Sensor 1:"
        lbSens12Tenzo.Text = "Address Sensor 2:"
        lbSens13Tenzo.Text = "Address Sensor 3:"
        lbSens14Tenzo.Text = "Address Sensor 4:"
        lbSens21Tenzo.Text = "Address Sensor 1:"
        lbSens22Tenzo.Text = "Address Sensor 2:"
        lbSens23Tenzo.Text = "Address Sensor 3:"
        lbSens24Tenzo.Text = "Address Sensor 4:"

        btnSaveDataTenzo.Text = "Save data"
        btnReReadAllTenzo.Text = "Read data"

        lbStatusTenzo.Text = "Status:"
        lbCalibrTenzo.Text = "Calibr."
        lbCodADC.Text = "ADC Code:"
        lbVoltTempTenzo.Text = "Temperature sensor voltage:"

        lbAdrDisplayCAN.Text = "DisplayCAN Address on the External Network"
        lbMaxNagr.Text = "Maximum permissible load, kg"
        btnSaveDataDif.Text = "Save data"

        gbSettingsLLSProtocol.Text = "LLS Protocol Settings"

        gbSettingsSystemWeight.Text = "Settings"

        lbAxle1.Text = "Address (Axis 1):"
        lbAxle2.Text = "Address (Axis 2):"
        lbAxle3.Text = "Address (Axis 3):"
        lbAxle4.Text = "Address (Axis 4):"
        lbAxle5.Text = "Address (Axis 5):"
        lbAxle6.Text = "Address (Axis 6):"
        lbLoadAllFura.Text = "Address (Road train weight):"
        lbLoadPricep.Text = "Address (Trailer Weight):"
        lbCargo.Text = "Address (Shipping Weight):"
        lbCargoPricep.Text = "Address (Weight of cargo in trailer):"

        cbAutoVydacha.Text = "Periodic auto-output of data"
        lbPeriodGroup.Text = "Auto-output interval, ms:"
        lbDelay.Text = "Delay between auto-output messages, ms:"
        lbPorogPeregr.Text = "Axis overload indication threshold, kg:"

        btnSaveDataWeight.Text = "Save data"
        btnReReadWeight.Text = "Read data"

        ' Uses the same column logic as in psRus. The frequency header replaces the voltage header
        ' on column 1 only when the frequency-sensor mode is checked.
        Try
            DTDate.Columns(1).ColumnName = "Voltage, V"
            DTDate.Columns(2).ColumnName = "Volume, l"
            If rbChastotnSensor.Checked = True Then
                DTDate.Columns(1).ColumnName = "Frequency, Hz"
                DTDate.Columns(2).ColumnName = "Volume, l"
            End If
        Catch ex As Exception

        End Try

        ' Kept separate from the DTDate block so that either table can be renamed when the other
        ' is missing or short.
        Try
            DTSumm.Columns(1).ColumnName = "Address"
            DTSumm.Columns(2).ColumnName = "Volume, l"
            DTSumm.Columns(3).ColumnName = "Minimal Value"
            DTSumm.Columns(4).ColumnName = "Maximal Value"
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Opens the COM port stored in My.Settings.ComPort when the form first appears. Only on
    ''' success does it set the start phase and enable both timers, so after a failure nothing is
    ''' polled until the port is opened by some other path.
    ''' </summary>
    Private Sub TorroRa_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try
            ' Both the PortName assignment and Open can throw, and either one lands in the Catch.
            ' The message there shows whatever name PortName holds at that point.
            SerialPort1.PortName = My.Settings.ComPort : SerialPort1.Open()
            ' The timers are enabled only after Open has succeeded, so timer code never runs
            ' against a closed port from this path.
            iFaza = 10 : Timer1.Enabled = True : Timer2.Enabled = True : iPage = 100000 : iKontrolAdresa = 0
        Catch ex As Exception
            ' In a single-line If, every statement after Then is conditional, so the Exit Sub here
            ' runs only when the Russian item is checked.
            If tsmRus.Checked Then MessageBox.Show("Ошибка открытия порта: " & SerialPort1.PortName & "! Выберите в настройках действующий COM порт!", "Ошибка!", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub
            If tsmEng.Checked Then MessageBox.Show("Port open Error: " & SerialPort1.PortName & "! Select from Settings operating COM Port!", "Error!", MessageBoxButtons.OK, MessageBoxIcon.Error) : Exit Sub

            ' This is reached only when neither language item is checked, so the failure passes
            ' without any message.
            Exit Sub
        End Try

    End Sub

    Private Sub rbDatNot_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbDatP_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbDatG_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub
End Class

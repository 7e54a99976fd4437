Imports DeviceStub

''' <summary>Issue: port choice, calibration mode, language, closing the window.</summary>
Public Class SettingsTests
    <Fact>
    Public Sub ChoosingThePort_OpensAndSavesIt_AndSearchesTheDevice()
        ' With no device, the saved port cannot open, so the start-up error comes first and is
        ' dismissed below.
        Using s As New Stend()
            s.Soobshenie()
            s.Nazhat(s.Forma.tsmComPort)
            ' Cancelling the port prompt must leave the port closed and the timer off.
            s.Vvod(Nothing)
            Assert.False(s.Ui(Function() s.Forma.SerialPort1.IsOpen Or s.Forma.Timer1.Enabled))

            s.Nazhat(s.Forma.tsmComPort)
            s.Vvod("/nonexistent/tty")
            Assert.Equal("Port open Error: /nonexistent/tty! Select from Settings operating COM Port!", s.Soobshenie())

            ' Podklyuchit returns the bench's program-side path, and that path is what the prompt
            ' is then given.
            Dim port As String = s.Podklyuchit(New Pribor())
            s.Nazhat(s.Forma.tsmComPort)
            ' Vvod returns the prompt text, which lists the available ports.
            Assert.StartsWith("Available Ports: ", s.Vvod(port))
            s.Zhdat(Function() s.Forma.lbSerNomer.Text = "Serial Numder: 52123456")
            ' Reload reads what the program saved to disk rather than the values held in this
            ' process.
            Global.TorroRa.My.Settings.Reload()
            Assert.Equal(port, Global.TorroRa.My.Settings.ComPort)
        End Using
    End Sub

    <Fact>
    Public Sub CalibrationMode_RelabelsFillsRowsAndWarns_AndIsSaved()
        ' The test starts with calibration off so that the menu item turns it on.
        Using s As New Stend(kalibrovka:=False)
            s.Soobshenie()
            s.Nazhat(s.Forma.tsmKalibrovka)
            s.Zhdat(Function() s.Forma.TabPage3.Text = "Calibration")
            s.Ui(Sub()
                     Assert.Equal("Calibrate ""EMPTY""", s.Forma.btnAppZapis.Text)
                     Assert.Equal("Calibrate ""FULL""", s.Forma.btnDownZapis.Text)
                     Assert.False(s.Forma.btnAddZapis.Enabled)
                 End Sub)
            Global.TorroRa.My.Settings.Reload()
            Assert.True(Global.TorroRa.My.Settings.Kalibrovka)
            s.Nazhat(s.Forma.btnAppZapis)
            ' In calibration the two buttons fill the EMPTY row with volume 0 and the FULL row
            ' with volume 100.
            s.ZhdatTablicu("1 0 0")
            s.Nazhat(s.Forma.btnDownZapis)
            s.ZhdatTablicu("1 0 0|2 0 100")
            s.Ui(Sub() s.Forma.DataGridView1.CurrentCell = s.Forma.DataGridView1.Rows(1).Cells(0))
            ' Mono's grid adds empty rows to the table when the current cell moves; they go again.
            s.Ui(Sub()
                     Dim tablica As DataTable = CType(s.Forma.DataGridView1.DataSource, DataTable)
                     While tablica.Rows.Count > 2
                         tablica.Rows.RemoveAt(2)
                     End While
                 End Sub)
            ' With the second row current, EMPTY must leave the table unchanged.
            s.Nazhat(s.Forma.btnAppZapis)
            Assert.Equal("1 0 0|2 0 100", s.Tablica())

            ' Leaving calibration re-enables the add button; a third row then makes calibration
            ' refuse the EMPTY click.
            s.Nazhat(s.Forma.tsmKalibrovka)
            s.Zhdat(Function() s.Forma.btnAddZapis.Enabled)
            s.Nazhat(s.Forma.btnAddZapis)
            s.Nazhat(s.Forma.tsmKalibrovka)
            s.Nazhat(s.Forma.btnAppZapis)
            Assert.Equal("A large Number of records! Remove unnecessary Entries!", s.Soobshenie())
        End Using
    End Sub

    <Fact>
    Public Sub Language_SwitchesEveryText_QueriesTheDeviceAgain_AndIsSavedWithTheOtherSettings()
        ' Deleting the settings folder makes the program start from its defaults, and those show
        ' Russian texts.
        If Directory.Exists(Stend.Nastroiki) Then Directory.Delete(Stend.Nastroiki, True)
        Using s As New Stend(New Pribor(), yazyk:=Nothing, kalibrovka:=Nothing)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = "Загрузка завершена", 60)
            s.Nazhat(s.Forma.tsmEng)
            ' The device type label is filled again in English, so the device was queried anew.
            s.Zhdat(Function() s.Forma.lbTipPrib.Text = "Sensor Type: TELVETIA Display CAN")
            s.Ui(Sub()
                     Assert.Equal("Information", s.Forma.TabPage2.Text)
                     Assert.Equal("Save data", s.Forma.btnSaveData.Text)
                     Assert.Equal("Address", CType(s.Forma.DataGridView3.DataSource, DataTable).Columns(1).ColumnName)
                     Assert.Equal("Voltage, V", CType(s.Forma.DataGridView1.DataSource, DataTable).Columns(1).ColumnName)
                 End Sub)
            ' This waits for the English load message before the settings file is read back.
            s.Zagruzil()
            Global.TorroRa.My.Settings.Reload()
            Assert.Equal("Eng", Global.TorroRa.My.Settings.Language)
            Assert.Equal(Path.Combine(s.Papka, "prog"), Global.TorroRa.My.Settings.ComPort)
            Assert.False(Global.TorroRa.My.Settings.Kalibrovka)
        End Using
    End Sub

    <Fact>
    Public Sub ClosingTheWindow_StopsTheTimersAndClosesThePort()
        Using s As New Stend(New Pribor())
            s.Prochital()
            ' These are kept beforehand so they can still be checked after the form has closed.
            Dim port As IO.Ports.SerialPort = s.Forma.SerialPort1
            Dim taimery = {s.Forma.Timer1, s.Forma.Timer2}
            Assert.True(port.IsOpen)
            s.Ui(Sub() s.Forma.Close())
            Assert.False(port.IsOpen)
            Assert.False(taimery.Any(Function(t) t.Enabled))
        End Using
    End Sub
End Class

''' <summary>Issue: build and start the program.</summary>
Public Class StartTests
    <Fact>
    Public Sub Start_OpensMainWindowInSavedLanguage_AndReportsAPortThatCannotOpen()
        ' With no device and Russian chosen, the saved port (set by the bench to its own path)
        ' cannot open, so the first message is the Russian port error.
        Using s As New Stend(Nothing, "Rus")
            Dim port As String = Global.TorroRa.My.Settings.ComPort
            Assert.Equal("Ошибка открытия порта: " & port & "! Выберите в настройках действующий COM порт!", s.Soobshenie())
            s.Ui(Sub()
                     Assert.Equal("TELVETIA DISPLAY CAN(RS) User Configurator v2.0", s.Forma.Text)
                     Assert.Equal(9, s.Forma.TabControl1.TabPages.Count)
                     Assert.Equal("Информация", s.Forma.TabPage2.Text)
                     Assert.Equal("Настройка порта", s.Forma.tsmComPort.Text)
                     Assert.Equal("Значение", s.Forma.DataGridView1.Columns(1).HeaderText)
                     ' The timer stays off after the port has failed to open.
                     Assert.False(s.Forma.Timer1.Enabled)
                 End Sub)
        End Using
    End Sub
End Class

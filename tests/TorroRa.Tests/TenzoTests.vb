Imports DeviceStub

''' <summary>Issue: the strain-sensor tab against the device stand-in's sensors.</summary>
Public Class TenzoTests
    ''' <summary>
    ''' Nachat wraps the given Pribor in a Stend, selects TabPage5 on the UI, and waits until the
    ''' status label reads connected. Every test therefore starts with a sensor that already
    ''' answers. Only this wait passes 60 as the second argument to Zhdat.
    ''' </summary>
    Private Shared Function Nachat(ByVal p As Pribor) As Stend
        Dim s As New Stend(p)
        s.Ui(Sub() s.Forma.TabControl1.SelectedTab = s.Forma.TabPage5)
        s.Zhdat(Function() s.Forma.lbStatusTenzo.Text = "Status: connected!", 60)
        Return s
    End Function

    <Fact>
    Public Sub ShowsTheSensorAtTheChosenAddress_OrDisconnected()
        ' With a default Pribor the tab is expected to show 500 kg, temperature 25, no calibration
        ' and work mode.
        Using s As Stend = Nachat(New Pribor())
            s.Zhdat(Function() s.Forma.lbCodADC.Text = "Load, kg: 500")
            s.Ui(Sub()
                     Assert.Equal("Calibration: empty - no, full - no", s.Forma.lbCalibrTenzo.Text)
                     Assert.Equal("Temperature value: 25", s.Forma.lbVoltTempTenzo.Text)
                     Assert.True(s.Forma.rbModeWorkTenzo.Checked)
                     ' No sensor is expected at C5, so choosing it should turn the status to
                     ' disconnected.
                     s.Forma.cbAdrSensTenzo.Text = "C5"
                 End Sub)
            s.Zhdat(Function() s.Forma.lbStatusTenzo.Text = "Status: disconnected!")
            s.Ui(Sub()
                     ' The three Enabled flags are joined with Or, so the assertion fails if any
                     ' one of them is still enabled.
                     Assert.False(s.Forma.rbModeCalibrTenzo.Enabled Or s.Forma.btnEmptyTenzo.Enabled Or s.Forma.btnRefTenzo.Enabled)
                     Assert.Equal("", s.Forma.lbCodADC.Text)
                 End Sub)
        End Using
    End Sub

    <Fact>
    Public Sub SwitchesTheSensorBetweenWorkAndCalibrationMode()
        Dim p As New Pribor()
        Using s As Stend = Nachat(p)
            s.Ui(Sub() s.Forma.rbModeCalibrTenzo.Checked = True)
            ' In calibration mode the load label shows the raw ADC code instead of kilograms, and
            ' the empty button becomes enabled.
            s.Zhdat(Function() s.Forma.lbCodADC.Text = "ADC code: 125000" AndAlso s.Forma.btnEmptyTenzo.Enabled)
            ' The mode switch must reach the first sensor itself, seen as RezhimRaboty turning
            ' False.
            Assert.False(p.Datchiki(0).RezhimRaboty)
            Assert.Equal("Temperature voltage: 750", s.Ui(Function() s.Forma.lbVoltTempTenzo.Text))
            s.Ui(Sub() s.Forma.rbModeWorkTenzo.Checked = True)
            s.Zhdat(Function() s.Forma.lbCodADC.Text = "Load, kg: 500" AndAlso Not s.Forma.btnEmptyTenzo.Enabled)
            Assert.True(p.Datchiki(0).RezhimRaboty)
        End Using
    End Sub

    ''' <summary>
    ''' Clicks right after the program has shown a fresh poll answer (the sensor's ADC code moves by
    ''' one), so that no poll answer is still on its way: one would end the capture phase early.
    ''' </summary>
    Private Shared Sub NazhatPosleOprosa(ByVal s As Stend, ByVal t As Tenzodatchik, ByVal knopka As Button, Optional ByVal pered As Action = Nothing)
        ' The extra 0.02 kg changes the sensor's ADC code, so a label matching kod proves that a
        ' poll answer given after this line has been shown.
        t.NagruzkaKg += 0.02
        Dim kod As String = "ADC code: " & t.KodADC()
        ' The check, the optional action and the click all run inside one Ui call, so no poll
        ' answer can arrive between them. Ozhidat repeats the call until it returns True.
        Stend.Ozhidat(Function() s.Ui(Function()
                                          If s.Forma.lbCodADC.Text <> kod Then Return False
                                          If pered IsNot Nothing Then pered()
                                          knopka.PerformClick()
                                          Return True
                                      End Function))
    End Sub

    <Fact>
    Public Sub CapturesZeroAndTheReferenceLoad_OrReportsThatNoSensorAnswers()
        Dim p As New Pribor()
        Dim t As Tenzodatchik = p.Datchiki(0)
        ' Zero load is set before capturing zero.
        t.NagruzkaKg = 0
        Using s As Stend = Nachat(p)
            s.Ui(Sub() s.Forma.rbModeCalibrTenzo.Checked = True)
            s.Zhdat(Function() s.Forma.btnEmptyTenzo.Enabled)
            NazhatPosleOprosa(s, t, s.Forma.btnEmptyTenzo)
            Assert.Equal("Capture zero occurred successfully!", s.Soobshenie())
            ' The sensor carries 200 kg while 400 is typed as the reference. The test still
            ' expects EtalonKg and the work-mode reading to be 400.
            t.NagruzkaKg = 200
            s.Ui(Sub() s.Forma.tbLoadTenzo.Text = "400")
            NazhatPosleOprosa(s, t, s.Forma.btnRefTenzo)
            Assert.Equal("Capture pattern has been successful!", s.Soobshenie())
            s.Zhdat(Function() s.Forma.lbCalibrTenzo.Text = "Calibration: empty - yes, full - yes")
            Assert.Equal(400, t.EtalonKg)
            s.Ui(Sub() s.Forma.rbModeWorkTenzo.Checked = True)
            s.Zhdat(Function() s.Forma.lbCodADC.Text = "Load, kg: 400")

            s.Ui(Sub() s.Forma.rbModeCalibrTenzo.Checked = True)
            s.Zhdat(Function() s.Forma.btnEmptyTenzo.Enabled)
            ' Clearing the sensor list just before the click leaves nothing to answer, so zero
            ' capture is expected to report an error.
            NazhatPosleOprosa(s, t, s.Forma.btnEmptyTenzo, Sub()
                                                              SyncLock p
                                                                  p.Datchiki.Clear()
                                                              End SyncLock
                                                          End Sub)
            Assert.Equal("Zero Capture Error!", s.Soobshenie())
        End Using
    End Sub

    <Fact>
    Public Sub SetsANewAddress_OrReportsThatNoSensorIsAtTheOldOne()
        Dim p As New Pribor()
        Using s As Stend = Nachat(p)
            s.Ui(Sub() s.Forma.cbNewAdrTenzo.Text = "C4")
            s.Nazhat(s.Forma.btnSetAdrTenzo)
            Assert.Equal("New address assigned!", s.Soobshenie())
            ' The first click is expected to store &HC4 in the sensor's Adres.
            Assert.Equal(&HC4, p.Datchiki(0).Adres)
            s.Ui(Sub() s.Forma.cbAdrSensTenzo.Text = "C4")
            ' Both conditions are awaited so the program is polling the sensor at C4 before the
            ' second click.
            s.Zhdat(Function() s.Forma.lbStatusTenzo.Text = "Status: connected!" AndAlso s.Forma.lbCodADC.Text = "Load, kg: 500")
            s.Nazhat(s.Forma.btnSetAdrTenzo)
            Assert.Equal("Address setting error!", s.Soobshenie())
        End Using
    End Sub
End Class

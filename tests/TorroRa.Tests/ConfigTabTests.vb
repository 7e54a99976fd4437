Imports DeviceStub

''' <summary>Issue: the configuration tab's mode and network choices.</summary>
Public Class ConfigTabTests
    ''' <summary>
    ''' Collects the Name of every checked RadioButton or CheckBox under c. It recurses only into
    ''' GroupBoxes, so any other container counts as an unchecked leaf and its children are never
    ''' reported.
    ''' </summary>
    Private Shared Function Otmecheny(ByVal c As Control) As IEnumerable(Of String)
        Return c.Controls.Cast(Of Control)().SelectMany(Function(x) If(TypeOf x Is GroupBox, Otmecheny(x),
            If((TypeOf x Is RadioButton AndAlso CType(x, RadioButton).Checked) OrElse (TypeOf x Is CheckBox AndAlso CType(x, CheckBox).Checked), {x.Name}, {})))
    End Function

    ''' <summary>
    ''' Each pair gives a mode button and the names that must be checked under gbInterfaces once
    ''' that mode is chosen. The test is a subset check, so extra checked controls still pass.
    ''' </summary>
    <Fact>
    Public Sub EachModeChecksTheInterfacesAndProtocolsOfItsHandler()
        ' Both adder modes expect this same set, and so do both difference modes below, so each
        ' set is written once and shared.
        Dim summator As String = "rbInternalNetworkKline rbKlineProtocolKline cbPodtagkaKline rbExternalNetworkRS485_1 rbModBUSProtocolRS485_1 rbExternalNetworkRS485_2 rbModBUSProtocolRS485_2"
        Dim difference As String = "rbAnalogInput rbExternalNetworkRS485_1 rbOmnicommProtocolRS485_1 rbExternalNetworkRS485_2 rbOmnicmmProtocolRS485_2"
        Dim rezhimy = {("rbCalibratorDUT", "rbInternalNetworkKline cbPodtagkaKline rbKlineProtocolKline"),
                       ("rbSummator", summator), ("rbSummator1rashod", summator),
                       ("rbDifference01", difference), ("rbDifference02", difference),
                       ("rbAnalogSensor", "rbAnalogInput"), ("rbChastotnSensor", "rbChastotnInput cbPodtagkaKline"), ("rbImpulsSensor", "rbImpulsInput"),
                       ("rbTenzoSensors", "rbExternalNetworkKline rbOmnicommProtocolKline rbExternalNetworkRS485_1 rbOmnicommProtocolRS485_1 rbCAN rbJ1939Protocol cbTerminatorRS485_2_CAN"),
                       ("rbSensorsCAN", "rbCAN rbJ1939Protocol cbTerminatorRS485_2_CAN"),
                       ("rbSystemWeight", "rbInternalNetworkKline rbOmnicommProtocolKline cbPodtagkaKline rbExternalNetworkRS485_1 rbOmnicommProtocolRS485_1 rbExternalNetworkRS485_2 rbOmnicmmProtocolRS485_2")}
        Using s As New Stend(New Pribor())
            s.Zagruzil()
            For Each r In rezhimy
                ' The mode is set and the checked names are read back in one step, so the names
                ' reflect the handler that the new Checked value just triggered.
                Dim vybrany() As String = s.Ui(Function()
                                                     CType(s.Forma.gbMode.Controls(r.Item1), RadioButton).Checked = True
                                                     Return Otmecheny(s.Forma.gbInterfaces).ToArray()
                                                 End Function)
                ' The failure message names the mode and lists everything that was checked, so a
                ' missing name can be found in it.
                Assert.True(r.Item2.Split(" "c).All(Function(n) vybrany.Contains(n)), r.Item1 & ": " & String.Join(" ", vybrany))
            Next
            ' Choosing the frequency-sensor mode is expected to rename the second column of the
            ' DataTable bound to DataGridView1.
            Assert.Equal("Frequency, Hz", s.Ui(Function()
                                                   s.Forma.rbChastotnSensor.Checked = True
                                                   Return CType(s.Forma.DataGridView1.DataSource, DataTable).Columns(1).ColumnName
                                               End Function))
        End Using
    End Sub

    <Fact>
    Public Sub TypeRS_KeepsRS485_1_CANAndJ1939Disabled()
        Using s As New Stend(New Pribor With {.Tip = 53})
            s.Zagruzil()
            s.Ui(Sub()
                     Assert.Equal("Sensor Type: TELVETIA Display RS", s.Forma.lbTipPrib.Text)
                     Assert.False(s.Forma.rbTenzoSensors.Enabled Or s.Forma.rbSensorsCAN.Enabled)
                     ' Each of these modes checks interfaces of its own, so after every one the
                     ' test repeats that RS485 port 1, CAN and J1939 stay disabled.
                     For Each r As RadioButton In {s.Forma.rbSummator, s.Forma.rbSystemWeight, s.Forma.rbCalibratorDUT}
                         r.Checked = True
                         Assert.False(s.Forma.gbRS485_1.Enabled Or s.Forma.rbCAN.Enabled Or s.Forma.rbJ1939Protocol.Enabled, r.Name)
                     Next
                 End Sub)
        End Using
    End Sub
End Class

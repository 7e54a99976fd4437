' Event handlers that reshape the settings form when the user picks a system or sensor type,
' enabling or disabling the K-line, RS485_1 and RS485_2/CAN group boxes and setting their default
' choices; the form's Dispose follows. Each handler acts only when its own button becomes checked.
' Each calls ClearCheck on a group before applying its defaults, and each ends with the same
' iTipPribora = 53 block, which overrides whatever was enabled above it.
Option Explicit On
Option Infer Off

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

#Region "Variables"
#End Region

    'Требуется для конструктора форм Windows Forms
    Private components As System.ComponentModel.IContainer

#Region "Functions"

#Region "Settings"

#Region "Settings - Interfaces"
    Private Sub rbSensorsCAN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSensorsCAN.CheckedChanged
        Dim RB As RadioButton = CType(sender, RadioButton)
        ' CheckedChanged also fires when a button is unchecked, so this test keeps only the newly
        ' selected button's handler acting.
        If RB.Checked = True Then
            gbKline.Enabled = False
            gbRS485_1.Enabled = False
            ' ClearCheck runs before the explicit defaults below, so rbCAN and the terminator box
            ' end up checked whatever ClearCheck did to the group.
            ClearCheck(gbRS485_2_CAN, False)
            gbRS485_2_CAN.Enabled = True
            rbCAN.Enabled = True
            rbCAN.Checked = True
            cbTerminatorRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Checked = True
            gbProtocolRS485_2_CAN.Enabled = True
            ' Placed last so it wins over the enabling above. rbCAN stays checked while disabled
            ' here, since disabling a control does not change its Checked state.
            If iTipPribora = 53 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    Private Sub rbSystemWeight_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbSystemWeight.CheckedChanged
        Dim RB As RadioButton = CType(sender, RadioButton)
        If RB.Checked = True Then
            ClearCheck(gbInterfaces, False)
            gbKline.Enabled = True
            gbRS485_1.Enabled = True
            gbRS485_2_CAN.Enabled = True
            'K-line
            rbExternalNetworkKline.Enabled = True
            rbInternalNetworkKline.Enabled = True
            ' Defaults once everything is enabled: internal network on K-line, external network on
            ' both RS485 ports, and cbPodtagkaKline checked.
            rbInternalNetworkKline.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            gbProtocolKline.Enabled = True
            'RS485_1
            rbInternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Checked = True
            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True
            'RS485_2_CAN
            rbInternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Checked = True
            cbPodtuagkaRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Enabled = True
            lbSpeedRS485_2_CAN.Enabled = True
            cbSpeedRS485_2.Enabled = True
            gbProtocolRS485_2_CAN.Enabled = True
            If iTipPribora = 53 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

#End Region

#Region "Settings - Sensors"

    Private Sub rbAnalogSensor_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles rbAnalogSensor.CheckedChanged
        Dim RB As RadioButton = CType(sender, RadioButton)
        If RB.Checked = True Then
            ClearCheck(gbKline, False)
            gbKline.Enabled = True
            rbAnalogInput.Enabled = True
            lbSmeschenAnalog.Enabled = True
            cbSmeschenieAnalog.Enabled = True
            rbAnalogInput.Checked = True
            gbRS485_1.Enabled = False
            gbRS485_2_CAN.Enabled = False
            ' Header text follows the language menu items. If neither tsmRus nor tsmEng is
            ' checked, the column names stay as they were. DTDate needs at least three columns or
            ' this indexing throws.
            If tsmRus.Checked = True Then
                DTDate.Columns(1).ColumnName = "Напржение, В"
                DTDate.Columns(2).ColumnName = "Объем, л"
            End If
            If tsmEng.Checked = True Then
                DTDate.Columns(1).ColumnName = "Voltage, V"
                DTDate.Columns(2).ColumnName = "Volume, l"
            End If
            If iTipPribora = 53 Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

#End Region

#End Region

#End Region

    'Форма переопределяет dispose для очистки списка компонентов.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing components throws. The
        ' Nothing check skips the call when no container was ever created.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class

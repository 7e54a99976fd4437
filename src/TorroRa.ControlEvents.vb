' Event handlers of the TorroRa form, in three groups. The first saves the calibration table
' DTDate to a .sat text file in the Windows-1251 code page, and loads it back. The second is a set
' of buttons that talk to no device directly; they only set the fields iFaza, iPage,
' iKontrolAdresa and iMode. The third is a set of radio-button handlers that decide which
' interface and protocol controls are enabled and checked for the selected mode and for
' iTipPribora. A mode handler calls ClearCheck, re-enables a few controls and checks a network
' radio button. That check raises the network button's own handler, which then picks a protocol.
Imports System.IO
Imports System.Text

Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Writes one text line per DTDate row and reports the outcome in tsslbLoadInd, in the language
    ''' whose menu item is checked.
    ''' </summary>
    Private Sub tsmiSaveTarrToFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiSaveTarrToFile.Click
        'Сохранение таблицы тарировок в файл
        SaveFileDialog1.Filter = "sat files (*.sat)|*.sat"
        ' The suggested name is the device type, the serial number padded to six digits, then a
        ' two-digit year, month and day, then hours, minutes and seconds. For example, type 52 and
        ' serial 1234 give "52001234_YYMMDD_HHMMSS". A serial above 999999 simply takes more
        ' digits.
        SaveFileDialog1.FileName = iTipPribora.ToString + Format(u32SerNom, "000000") + "_" + _
                                                    Format(Date.Now.Year Mod 100, "00") + _
                                                    Format(Date.Now.Month, "00") + _
                                                    Format(Date.Now.Day, "00") + "_" + _
                                                    Format(Date.Now.Hour, "00") + _
                                                    Format(Date.Now.Minute, "00") + _
                                                    Format(Date.Now.Second, "00")
        ' Leaving the dialog by any button other than OK writes nothing.
        If SaveFileDialog1.ShowDialog() <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        Dim s As String
        ' A non-empty name is required before anything is opened.
        If SaveFileDialog1.FileName > "" Then
            s = SaveFileDialog1.FileName
        Else
            Exit Sub
        End If
        Try
            Dim cmdWritePort As IO.StreamWriter
            ' False opens the file for overwriting, so an existing file of the same name is
            ' replaced rather than appended to.
            cmdWritePort = New System.IO.StreamWriter(s, False, System.Text.Encoding.GetEncoding(1251))
            ' Commits the cell still being edited in DataGridView1 before the rows of DTDate are
            ' read.
            Me.DataGridView1.EndEdit()
            ' Only columns 0 to 2 are written, separated by single spaces, with each row ending in
            ' CRLF. An empty cell becomes an empty string, which leaves two spaces in a row; the
            ' loader reads this back as an empty column.
            For i As Integer = 0 To DTDate.Rows.Count - 1
                cmdWritePort.Write(DTDate.Rows(i).Item(0).ToString + " ")
                cmdWritePort.Write(DTDate.Rows(i).Item(1).ToString + " ")
                cmdWritePort.Write(DTDate.Rows(i).Item(2).ToString + vbCrLf)
            Next
            cmdWritePort.Close()
            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные сохранены"
            If tsmEng.Checked Then tsslbLoadInd.Text = " Data is saved"
        Catch ex As System.Exception
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не сохранены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not saved!"
        End Try

    End Sub

    ''' <summary>
    ''' Replaces the whole contents of DTDate with the rows of a .sat file and reports the outcome
    ''' in tsslbLoadInd.
    ''' </summary>
    Private Sub tsmiLoadTarrFromFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiLoadTarrFromFile.Click
        OpenFileDialog1.Filter = "sat files (*.sat)|*.sat"
        ' Clearing the name first lets a cancelled dialog be detected: it leaves FileName empty,
        ' so the handler exits below.
        OpenFileDialog1.FileName = ""
        OpenFileDialog1.ShowDialog()
        Dim s As String
        If OpenFileDialog1.FileName > "" Then
            s = OpenFileDialog1.FileName
        Else
            Exit Sub
        End If
        Dim cmdReadPort As IO.StreamReader = Nothing
        Try
            Dim b() As String
            Dim strReadPort As String
            Dim j As Integer
            cmdReadPort = New IO.StreamReader(s, System.Text.Encoding.GetEncoding(1251))
            strReadPort = cmdReadPort.ReadLine()
            ' Existing rows are removed only after the file has opened and its first line has been
            ' read. A file that cannot be opened therefore leaves the table untouched.
            DTDate.Clear()
            While Not strReadPort Is Nothing
                ' Each line of the file adds exactly one row, even a blank line.
                DTDate.Rows.Add()
                ' Both spaces and tabs separate fields. Consecutive separators produce empty
                ' tokens, for example "5  7" splits into "5", "" and "7".
                b = strReadPort.Split(" "c, vbTab)
                j = 0
                For Each t As String In b
                    ' Empty or whitespace tokens are skipped, but j still advances. So "5  7" puts
                    ' 5 in column 0, leaves column 1 empty and puts 7 in column 2, which matches
                    ' how the save handler writes an empty cell.
                    If t.Trim <> "" Then
                        ' A line with more fields than DTDate has columns makes this indexer
                        ' throw, and control passes to the Catch block.
                        DTDate.Rows(DTDate.Rows.Count - 1).Item(j) = t
                    End If
                    j = j + 1
                Next
                strReadPort = cmdReadPort.ReadLine()
            End While
            cmdReadPort.Close()
            If tsmRus.Checked Then tsslbLoadInd.Text = "Данные загружены"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Data is loaded"
        Catch ex As System.Exception
            ' The reader is closed here too, because the Close in the Try block is skipped when an
            ' exception occurs.
            If cmdReadPort IsNot Nothing Then cmdReadPort.Close()
            If tsmRus.Checked Then tsslbLoadInd.Text = "Ошибка! Данные не загружены!"
            If tsmEng.Checked Then tsslbLoadInd.Text = "Error! Data is not loaded!"
        End Try

    End Sub

    ''' <summary>
    ''' Asks for confirmation and then puts the counter captions back to their blank "__________"
    ''' form. It also sets iKontrolAdresa, iPage and iFaza; no device I/O happens inside this
    ''' handler.
    ''' </summary>
    Private Sub btnEreserCounters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEreserCounters.Click
        Dim myResult As Windows.Forms.DialogResult
        ' If neither language item is checked, no box is shown and myResult keeps its default
        ' None. Since None is not No, the reset goes ahead.
        If tsmRus.Checked = True Then myResult = MessageBox.Show("Вы хотите обнулить счетчики?", _
                        "Внимание!", MessageBoxButtons.YesNo, _
                         MessageBoxIcon.Warning)
        If tsmEng.Checked = True Then myResult = MessageBox.Show("You want to reset counters?", _
                        "Attention!", MessageBoxButtons.YesNo, _
                         MessageBoxIcon.Warning)
        If myResult = System.Windows.Forms.DialogResult.No Then
            Return
        End If
        ' The captions are rewritten in full, not just cleared, so the group titles also follow
        ' the current language.
        If tsmRus.Checked Then
            GroupBox14.Text = "Объем по режимам, л"
            lbPodSumm.Text = "Суммарный объем: __________"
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
        End If
        If tsmEng.Checked Then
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
        End If
        ' These three assignments are the handler's only effect beyond the labels. Whatever acts
        ' on the new values reads these fields outside this handler.
        iKontrolAdresa = 0
        iPage = 100
        iFaza = 600
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbKLineOnOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub rbRS232OnOut_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub GroupBox4_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub cbPodtagkaKline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbPodtagkaKline.CheckedChanged

    End Sub

    Private Sub RadioButton8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Recursively unchecks radio buttons and check boxes and sets Enabled to en on the listed
    ''' control kinds inside gb. Callers use it to wipe a group and then re-enable only the controls
    ''' a mode allows.
    ''' </summary>
    Private Sub ClearCheck(ByVal gb As GroupBox, ByVal en As Boolean)

        For Each ctrl As Object In gb.Controls
            ' TypeName compares the exact runtime type name. A control of a subclass, or of any
            ' type not listed, is left unchanged.
            If TypeName(ctrl) = "RadioButton" Then
                Dim rb As RadioButton
                rb = ctrl
                ' Unchecking a radio button that was checked raises its CheckedChanged handler.
                ' Each handler in this form tests rb.Checked first, so those calls do nothing.
                rb.Checked = False
                rb.Enabled = en
            ElseIf TypeName(ctrl) = "CheckBox" Then
                Dim cb As CheckBox
                cb = ctrl
                cb.Checked = False
                cb.Enabled = en
            ElseIf TypeName(ctrl) = "ComboBox" Then
                ' ComboBoxes and Labels keep their values; only their Enabled state follows en.
                Dim cb As ComboBox
                cb = ctrl
                cb.Enabled = en
            ElseIf TypeName(ctrl) = "Label" Then
                Dim c1 As Label
                c1 = ctrl
                c1.Enabled = en
            ElseIf TypeName(ctrl) = "GroupBox" Then
                Dim g1 As GroupBox
                g1 = ctrl
                g1.Enabled = en
                ' Nested group boxes are disabled along with their contents when en is False, so a
                ' mode handler that needs an inner control must re-enable the group box as well.
                ClearCheck(g1, en)
            End If
        Next
    End Sub
    Private Sub gbMode_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles gbMode.Enter

    End Sub

    Private Sub btnSaveData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveData.Click
        ' 52 and 53 go to psKonfigCAN, 50 goes to psKonfigKalibrTarir, and any other iTipPribora
        ' does nothing. The same dispatch is repeated in every save and configuration button
        ' handler below, so keep them identical.
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub

    Private Sub btnSaveDataImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDataImp.Click
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub

    Private Sub btnKalibrTarir_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKalibrTarir.Click
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub

    Private Sub btnKonfig1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnKonfig1.Click
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub

    Private Sub btnSaveDataTenzo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDataTenzo.Click
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub

    Private Sub btnSaveDataDif_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDataDif.Click
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub

    Private Sub btnSaveDataWeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveDataWeight.Click
        If iTipPribora = 52 Or iTipPribora = 53 Then psKonfigCAN() Else If iTipPribora = 50 Then psKonfigKalibrTarir()
    End Sub


    ''' <summary>
    ''' Each of the four re-read buttons sets the same three values; iPage gets a much larger value
    ''' here than the 100 used by the counter reset.
    ''' </summary>
    Private Sub btnReReadAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReReadAll.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub btnReReadImp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReReadImp.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub btnReReadAllTenzo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReReadAllTenzo.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

    Private Sub btnReReadWeight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReReadWeight.Click
        iFaza = 10
        iPage = 100000
        iKontrolAdresa = 0
    End Sub

  
    ''' <summary>
    ''' These three tenzo buttons differ only in the iFaza value they set. Each resets
    ''' iKontrolAdresa to 0 and leaves iPage unchanged.
    ''' </summary>
    Private Sub btnSetAdrTenzo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetAdrTenzo.Click
        iFaza = 90
        iKontrolAdresa = 0
    End Sub

    Private Sub btnEmptyTenzo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEmptyTenzo.Click
        iFaza = 80
        iKontrolAdresa = 0
    End Sub

    Private Sub btnRefTenzo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefTenzo.Click
        iFaza = 85
        iKontrolAdresa = 0
    End Sub

    ''' <summary>
    ''' The event also fires when this button is unchecked, and that case is ignored. So iMode
    ''' follows whichever of the two tenzo mode buttons was checked last: 1 here, 2 in the
    ''' calibration handler.
    ''' </summary>
    Private Sub rbModeWorkTenzo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbModeWorkTenzo.CheckedChanged
        Dim rb1 As RadioButton
        rb1 = sender
        If rb1.Checked Then
            iMode = 1

        End If
    End Sub
    Private Sub rbModeCalibrTenzo_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbModeCalibrTenzo.CheckedChanged
        Dim rb1 As RadioButton
        rb1 = sender
        If rb1.Checked Then
            iMode = 2
        End If
    End Sub

    ''' <summary>
    ''' Limits the form to the K-line interface with the internal network, its pull-up and the
    ''' K-line protocol; both RS485 groups are disabled.
    ''' </summary>
    Private Sub rbCalibratorDUT_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCalibratorDUT.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ' The K-line group is wiped first so that no choice left over from a previous mode
            ' survives; only the controls enabled afterwards are available.
            ClearCheck(gbKline, False)
            gbRS485_1.Enabled = False
            gbRS485_2_CAN.Enabled = False
            gbKline.Enabled = True
            rbInternalNetworkKline.Enabled = True
            rbInternalNetworkKline.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            gbProtocolKline.Enabled = True
            rbKlineProtocolKline.Enabled = True
            rbKlineProtocolKline.Checked = True
            ' This check comes last in every mode and network handler, so it overrides anything
            ' enabled above. For type 53, gbRS485_1, rbCAN and rbJ1939Protocol stay disabled
            ' whatever the mode.
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens all three interfaces: K-line on the internal network, and both RS485 ports on the
    ''' external network.
    ''' </summary>
    Private Sub rbSummator_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSummator.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ' Wipes every interface group at once; the lines that follow rebuild the allowed set
            ' one control at a time.
            ClearCheck(gbInterfaces, False)
            gbKline.Enabled = True
            gbRS485_1.Enabled = True
            gbRS485_2_CAN.Enabled = True
            rbExternalNetworkKline.Enabled = True
            rbInternalNetworkKline.Enabled = True
            ' Setting Checked to True raises rbInternalNetworkKline_CheckedChanged when the button
            ' was not already checked. Because rbSummator is already checked at that point, that
            ' handler selects the K-line protocol.
            rbInternalNetworkKline.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            gbProtocolKline.Enabled = True
            rbInternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            ' The same chain happens here: rbExternalNetworkRS485_1_CheckedChanged runs and
            ' selects ModBUS for the summator mode. Checking rbExternalNetworkRS485_2 below does
            ' the same on the second port.
            rbExternalNetworkRS485_1.Checked = True
            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True
            rbInternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Checked = True
            cbPodtuagkaRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Enabled = True
            lbSpeedRS485_2_CAN.Enabled = True
            cbSpeedRS485_2.Enabled = True
            gbProtocolRS485_2_CAN.Enabled = True
            ' For type 53 the first RS485 port is enabled above and then disabled again here.
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the K-line protocol options for the internal network according to the mode already
    ''' checked. Summator allows K-line, Omnicomm and ModBUS, and the second summator mode allows
    ''' K-line and ModBUS; both default to K-line.
    ''' </summary>
    Private Sub rbInternalNetworkKline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInternalNetworkKline.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            If rbSummator.Checked Then
                ClearCheck(gbProtocolKline, False)
                rbKlineProtocolKline.Enabled = True
                rbOmnicommProtocolKline.Enabled = True
                rbModBUSProtocolKline.Enabled = True

                rbKlineProtocolKline.Checked = True
            ElseIf rbSummator1rashod.Checked Then
                ClearCheck(gbProtocolKline, False)
                rbKlineProtocolKline.Enabled = True
                rbModBUSProtocolKline.Enabled = True

                rbKlineProtocolKline.Checked = True
            ElseIf rbSystemWeight.Checked Then
                rbOmnicommProtocolKline.Enabled = True
                rbOmnicommProtocolKline.Checked = True
            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' On the external K-line network the summator modes are reduced to ModBUS alone, while the
    ''' tenzo and weight modes get Omnicomm.
    ''' </summary>
    Private Sub rbExternalNetworkKline_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExternalNetworkKline.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            If rbSummator.Checked Then
                ClearCheck(gbProtocolKline, False)
                rbModBUSProtocolKline.Enabled = True
                rbModBUSProtocolKline.Checked = True
            ElseIf rbSummator1rashod.Checked Then
                ClearCheck(gbProtocolKline, False)
                rbModBUSProtocolKline.Enabled = True
                rbModBUSProtocolKline.Checked = True
            ElseIf rbTenzoSensors.Checked Then
                rbOmnicommProtocolKline.Enabled = True
                rbOmnicommProtocolKline.Checked = True
            ElseIf rbSystemWeight.Checked Then
                rbOmnicommProtocolKline.Enabled = True
                rbOmnicommProtocolKline.Checked = True
            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Unlike the K-line version, the protocol group is wiped before the mode is tested. Any mode
    ''' without a branch below is left with every RS485_1 protocol unchecked and disabled.
    ''' </summary>
    Private Sub rbInternalNetworkRS485_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInternalNetworkRS485_1.CheckedChanged

        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ClearCheck(gbProtocolRS485_1, False)
            If rbSummator.Checked Then
                rbKlineProtocolRS485_1.Enabled = True
                rbOmnicommProtocolRS485_1.Enabled = True
                rbModBUSProtocolRS485_1.Enabled = True

                rbKlineProtocolRS485_1.Checked = True
            ElseIf rbSummator1rashod.Checked Then
                rbKlineProtocolRS485_1.Enabled = True

                rbModBUSProtocolRS485_1.Enabled = True

                rbKlineProtocolRS485_1.Checked = True
            ElseIf rbSystemWeight.Checked Then
                rbOmnicommProtocolRS485_1.Enabled = True
                rbOmnicommProtocolRS485_1.Checked = True
            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' ModBUS is the only choice for the summator modes on the external first RS485 network.
    ''' </summary>
    Private Sub rbExternalNetworkRS485_1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExternalNetworkRS485_1.CheckedChanged

        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            If rbSummator.Checked Then
                ClearCheck(gbProtocolRS485_1, False)
                rbModBUSProtocolRS485_1.Enabled = True
                rbModBUSProtocolRS485_1.Checked = True
            ElseIf rbSummator1rashod.Checked Then
                ClearCheck(gbProtocolRS485_1, False)
                rbModBUSProtocolRS485_1.Enabled = True
                rbModBUSProtocolRS485_1.Checked = True
            ElseIf rbDifference01.Checked Or rbDifference02.Checked Or rbAnalogSensor.Checked Or rbChastotnSensor.Checked Or rbImpulsSensor.Checked Or rbTenzoSensors.Checked Then
                rbOmnicommProtocolRS485_1.Enabled = True
                rbOmnicommProtocolRS485_1.Checked = True
            ElseIf rbSystemWeight.Checked Then
                rbOmnicommProtocolRS485_1.Enabled = True
                rbOmnicommProtocolRS485_1.Checked = True
            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the internal-network logic for the second RS485 port, using that port's own protocol
    ''' buttons.
    ''' </summary>
    Private Sub rbInternalNetworkRS485_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbInternalNetworkRS485_2.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            If rbSummator.Checked Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbKlineProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Enabled = True
                rbKlineProtocolRS485_2.Checked = True
            ElseIf rbSummator1rashod.Checked Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbKlineProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Enabled = True
                rbKlineProtocolRS485_2.Checked = True
            ElseIf rbSystemWeight.Checked Then
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Checked = True
            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Chooses the protocol for the second port on the external network according to the mode.
    ''' </summary>
    Private Sub rbExternalNetworkRS485_2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbExternalNetworkRS485_2.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            If rbSummator.Checked Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbModBUSProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Checked = True
            ElseIf rbSummator1rashod.Checked Then
                ClearCheck(gbProtocolRS485_2_CAN, False)
                rbModBUSProtocolRS485_2.Enabled = True
                rbModBUSProtocolRS485_2.Checked = True
            ElseIf rbDifference01.Checked Or rbDifference02.Checked Or rbAnalogSensor.Checked Or rbChastotnSensor.Checked Or rbImpulsSensor.Checked Then
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Checked = True
            ElseIf rbTenzoSensors.Checked Then
                rbJ1939Protocol.Enabled = True
                rbJ1939Protocol.Checked = True
            ElseIf rbSystemWeight.Checked Then
                rbOmnicmmProtocolRS485_2.Enabled = True
                rbOmnicmmProtocolRS485_2.Checked = True

            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sets up the interfaces exactly as rbSummator_CheckedChanged does. The network handlers it
    ''' triggers then take their rbSummator1rashod branches, which leave Omnicomm disabled.
    ''' </summary>
    Private Sub rbSummator1rashod_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbSummator1rashod.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ClearCheck(gbInterfaces, False)
            gbKline.Enabled = True
            gbRS485_1.Enabled = True
            gbRS485_2_CAN.Enabled = True
            rbExternalNetworkKline.Enabled = True
            rbInternalNetworkKline.Enabled = True
            rbInternalNetworkKline.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True
            gbProtocolKline.Enabled = True
            rbInternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Checked = True
            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True
            rbInternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Checked = True
            cbPodtuagkaRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Enabled = True
            lbSpeedRS485_2_CAN.Enabled = True
            cbSpeedRS485_2.Enabled = True
            gbProtocolRS485_2_CAN.Enabled = True
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shared by both difference modes: an analog input on the K-line group, plus both RS485 ports
    ''' on the external network.
    ''' </summary>
    Private Sub rbDifference01_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbDifference02.CheckedChanged, rbDifference01.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ClearCheck(gbInterfaces, False)
            gbKline.Enabled = True
            rbAnalogInput.Enabled = True
            lbSmeschenAnalog.Enabled = True
            cbSmeschenieAnalog.Enabled = True
            rbAnalogInput.Checked = True
            gbRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Checked = True
            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True

            gbRS485_2_CAN.Enabled = True
            rbExternalNetworkRS485_2.Enabled = True
            rbExternalNetworkRS485_2.Checked = True
            cbPodtuagkaRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Enabled = True
            lbSpeedRS485_2_CAN.Enabled = True
            cbSpeedRS485_2.Enabled = True
            gbProtocolRS485_2_CAN.Enabled = True
            ' Only the headers of columns 1 and 2 change, so data already in DTDate keeps its
            ' place and only the column titles follow the mode.
            If tsmRus.Checked Then
                DTDate.Columns(1).ColumnName = "Напржение, В"
                DTDate.Columns(2).ColumnName = "Нагрузка, т"
            End If
            If tsmEng.Checked Then
                DTDate.Columns(1).ColumnName = "Voltage, V"
                DTDate.Columns(2).ColumnName = "Load, t"
            End If

            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False

            End If
        End If
    End Sub

    ''' <summary>
    ''' Frequency-sensor mode uses only the frequency input with its pull-up; both RS485 groups are
    ''' disabled.
    ''' </summary>
    Private Sub rbChastotnSensor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbChastotnSensor.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ClearCheck(gbKline, False)
            gbKline.Enabled = True
            rbChastotnInput.Enabled = True
            rbChastotnInput.Checked = True
            cbPodtagkaKline.Enabled = True
            cbPodtagkaKline.Checked = True

            gbRS485_1.Enabled = False
            gbRS485_2_CAN.Enabled = False

            ' The headers are set in the language that is active when the mode is chosen; they are
            ' not rewritten here when the language changes later.
            If tsmRus.Checked Then
                DTDate.Columns(1).ColumnName = "Частота, Гц"
                DTDate.Columns(2).ColumnName = "Объем, л"
            End If
            If tsmEng.Checked Then
                DTDate.Columns(1).ColumnName = "Frequency, Hz"
                DTDate.Columns(2).ColumnName = "Volume, l"
            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Impulse-sensor mode uses only the impulse input. The DTDate headers are not changed, so they
    ''' keep whatever names the previous mode set.
    ''' </summary>
    Private Sub rbImpulsSensor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbImpulsSensor.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ClearCheck(gbKline, False)
            gbKline.Enabled = True
            rbImpulsInput.Enabled = True
            rbImpulsInput.Checked = True
            gbRS485_1.Enabled = False
            gbRS485_2_CAN.Enabled = False
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub


    ''' <summary>
    ''' Tenzo mode uses the external K-line network, the external first RS485 network and CAN on the
    ''' second port with its terminator switched on.
    ''' </summary>
    Private Sub rbTenzoSensors_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbTenzoSensors.CheckedChanged

        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            ClearCheck(gbInterfaces, False)
            gbKline.Enabled = True
            rbExternalNetworkKline.Enabled = True
            gbProtocolKline.Enabled = True
            cbPodtagkaKline.Enabled = True
            rbExternalNetworkKline.Checked = True
            gbRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Enabled = True
            rbExternalNetworkRS485_1.Checked = True

            cbPodtagkaRS485_1.Enabled = True
            cbTerminatorRS485_1.Enabled = True
            lbSpeedRS485_1.Enabled = True
            cbSpeedRS485_1.Enabled = True
            gbProtocolRS485_1.Enabled = True

            gbRS485_2_CAN.Enabled = True
            rbCAN.Enabled = True
            ' Checking rbCAN raises rbCAN_CheckedChanged, which selects J1939 because
            ' rbTenzoSensors is already checked.
            rbCAN.Checked = True
            cbTerminatorRS485_2_CAN.Enabled = True
            cbTerminatorRS485_2_CAN.Checked = True
            gbProtocolRS485_2_CAN.Enabled = True
            ' For type 53, rbCAN ends up disabled. Its Checked state set above is not undone.
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects J1939 for the two modes that use CAN; for any other mode, no protocol is changed
    ''' here.
    ''' </summary>
    Private Sub rbCAN_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbCAN.CheckedChanged
        Dim rb As RadioButton
        rb = sender
        If rb.Checked Then
            If rbTenzoSensors.Checked Then
                rbJ1939Protocol.Enabled = True
                rbJ1939Protocol.Checked = True
            ElseIf rbSensorsCAN.Checked Then
                rbJ1939Protocol.Enabled = True
                rbJ1939Protocol.Checked = True

            End If
            If (iTipPribora = 53) Then
                gbRS485_1.Enabled = False
                rbCAN.Enabled = False
                rbJ1939Protocol.Enabled = False
            End If
        End If
    End Sub

 
End Class

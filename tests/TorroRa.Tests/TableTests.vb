Imports DeviceStub

''' <summary>Issue: the taring table, and the configuration and the table to and from files.</summary>
Public Class TableTests
    <Fact>
    Public Sub EditsTheTaringTable_MoveAddDelete_AndNoLeavesIt()
        Using s As New Stend(New Pribor())
            s.Zagruzil()
            ' The table starts as the device's two rows; adding appends row 3 with value 0 and
            ' volume 10.5.
            s.Nazhat(s.Forma.btnAddZapis)
            s.ZhdatTablicu("1 1000 0|2 3000 100|3 0 10.5")
            s.Ui(Sub() s.Forma.DataGridView1.CurrentCell = s.Forma.DataGridView1.Rows(1).Cells(0))
            ' Moving row 2 up swaps its value and volume with row 1 while the numbers stay in
            ' place; moving it down swaps them back.
            s.Nazhat(s.Forma.btnAppZapis)
            s.ZhdatTablicu("1 3000 100|2 1000 0|3 0 10.5")
            s.Nazhat(s.Forma.btnDownZapis)
            s.ZhdatTablicu("1 1000 0|2 3000 100|3 0 10.5")

            s.Nazhat(s.Forma.btnDeleteZap)
            ' Answering No leaves the table as it was.
            Assert.Equal("You want to delete current Record?", s.Soobshenie("No"))
            Assert.Equal("1 1000 0|2 3000 100|3 0 10.5", s.Tablica())
            s.Nazhat(s.Forma.btnDeleteZap)
            s.Soobshenie("Yes")
            ' Deleting row 2 renumbers the remaining rows.
            s.ZhdatTablicu("1 1000 0|2 0 10.5")

            s.Nazhat(s.Forma.btnDeleteAllZap)
            Assert.Equal("You want to delete all Records?", s.Soobshenie("No"))
            Assert.Equal("1 1000 0|2 0 10.5", s.Tablica())
            s.Nazhat(s.Forma.btnDeleteAllZap)
            s.Soobshenie("Yes")
            ' Delete all leaves no row with a value or a volume.
            s.ZhdatTablicu("")
        End Using
    End Sub

    <Fact>
    Public Sub ConfigurationFile_SavesTheDeviceImage_AndLoadsIntoEveryTab()
        Using s As New Stend(New Pribor())
            s.Zagruzil()
            Dim put As String = Path.Combine(s.Papka, "konfig.sav")
            s.Nazhat(s.Forma.tsmiSaveKonfToFile)
            ' A cancelled save changes nothing, not even the status text.
            s.Fayl(Nothing)
            Threading.Thread.Sleep(1000)
            Assert.Equal("Loading Data is finished", s.Ui(Function() s.Forma.tsslbLoadInd.Text))
            s.Nazhat(s.Forma.tsmiSaveKonfToFile)
            ' The offered name starts with the serial number and today's date as yyMMdd.
            Assert.StartsWith("52123456_" & DateTime.Now.ToString("yyMMdd"), s.Fayl(put))
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = " Data is saved")
            Dim obraz() As Byte = File.ReadAllBytes(put)
            ' Only these two ranges are compared with device memory: 288 bytes from 2048 and 64
            ' bytes from 4096.
            Assert.Equal(s.Pribor.Pamyat.Skip(2048).Take(288), obraz.Skip(2048).Take(288))
            Assert.Equal(s.Pribor.Pamyat.Skip(4096).Take(64), obraz.Skip(4096).Take(64))

            ' Two bytes are changed so that loading visibly reaches two tabs: cbAdrDisplayCAN
            ' shows 5 and rbChastotnSensor becomes checked.
            obraz(2104) = 5
            obraz(2060) = 7
            File.WriteAllBytes(put, obraz)
            s.Nazhat(s.Forma.tsmiLoadKonfFromFile)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = "Data is loaded")
            s.Ui(Sub()
                     Assert.Equal("5", s.Forma.cbAdrDisplayCAN.Text)
                     Assert.True(s.Forma.rbChastotnSensor.Checked)
                 End Sub)

            ' A three-byte file is rejected with the error status.
            File.WriteAllBytes(put, {1, 2, 3})
            s.Nazhat(s.Forma.tsmiLoadKonfFromFile)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = "Error! Data is not loaded!")
        End Using
    End Sub

    <Fact>
    Public Sub TaringFile_WritesRowsIn1251_AndReadsThemBack()
        Using s As New Stend(New Pribor())
            s.Zagruzil()
            Dim put As String = Path.Combine(s.Papka, "tarirovka.sat")
            s.Nazhat(s.Forma.tsmiSaveTarrToFile)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = " Data is saved")
            ' Rows are written as number, value and volume separated by spaces, each ending in CR
            ' LF, in code page 1251.
            Assert.Equal("1 1000 0" & vbCrLf & "2 3000 100" & vbCrLf, File.ReadAllText(put, Text.Encoding.GetEncoding(1251)))

            s.Nazhat(s.Forma.btnDeleteAllZap)
            s.Soobshenie("Yes")
            s.ZhdatTablicu("")
            s.Nazhat(s.Forma.tsmiLoadTarrFromFile)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = "Data is loaded")
            Assert.Equal("1 1000 0|2 3000 100", s.Tablica())

            ' A row with four fields makes the load fail.
            File.WriteAllText(put, "1 990 0 7" & vbCrLf)
            s.Nazhat(s.Forma.tsmiLoadTarrFromFile)
            s.Fayl(put)
            s.Zhdat(Function() s.Forma.tsslbLoadInd.Text = "Error! Data is not loaded!")
        End Using
    End Sub
End Class

Imports System.Reflection
Imports System.Threading
Imports DeviceStub

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The test bench: the device stand-in on one end of a pty pair and the program, started as the
''' user starts it (My.Application), on the other. Calls into the form go through its own thread.
''' </summary>
Public NotInheritable Class Stend
    Implements IDisposable

    Public ReadOnly Pribor As Pribor
    ''' <summary>
    ''' Short, since Mono's file dialog can hang under Xvfb when a typed name scrolls its text box.
    ''' </summary>
    Public ReadOnly Papka As String = Path.Combine(Path.GetTempPath(), "tr" & Guid.NewGuid().ToString("N").Substring(0, 6))
    Public Forma As Global.TorroRa.TorroRa
    Private socat As Process
    Private ReadOnly prilozhenie As Thread
    Private oshibka As Exception
    ''' <summary>Where the program's saved settings are kept during the tests.</summary>
    Public Shared ReadOnly Nastroiki As String = Path.Combine(Path.GetTempPath(), "torrora-settings")

    Shared Sub New()
        Environment.SetEnvironmentVariable("XDG_CONFIG_HOME", Nastroiki)
        Environment.SetEnvironmentVariable("XDG_DATA_HOME", Nastroiki)
        AddHandler AppDomain.CurrentDomain.UnhandledException, Sub(o, e) Console.Error.WriteLine("Unhandled in the test host: " & e.ExceptionObject.ToString())
    End Sub

    ''' <param name="pribor">The stand-in; Nothing leaves the saved port without a device.</param>
    ''' <param name="yazyk">The saved language the program starts with; Nothing keeps the saved one.</param>
    ''' <param name="kalibrovka">The saved calibration mode; Nothing keeps the saved one.</param>
    Public Sub New(Optional ByVal pribor As Pribor = Nothing, Optional ByVal yazyk As String = "Eng", Optional ByVal kalibrovka As Boolean? = False)
        Directory.CreateDirectory(Papka)
        Me.Pribor = pribor
        Global.TorroRa.My.Settings.Reload()
        If yazyk IsNot Nothing Then Global.TorroRa.My.Settings.Language = yazyk
        If kalibrovka.HasValue Then Global.TorroRa.My.Settings.Kalibrovka = kalibrovka.Value
        Global.TorroRa.My.Settings.ComPort = Path.Combine(Papka, "prog")
        If pribor IsNot Nothing Then Podklyuchit(pribor)
        Global.TorroRa.My.Settings.Save()
        prilozhenie = New Thread(Sub()
                                     Try
                                         Call New Global.TorroRa.My.MyApplication().Run(New String() {})
                                     Catch ex As Exception
                                         oshibka = ex
                                     End Try
                                 End Sub)
        prilozhenie.SetApartmentState(ApartmentState.STA)
        prilozhenie.IsBackground = True
        prilozhenie.Start()
        Ozhidat(Function()
                    If oshibka IsNot Nothing Then Throw New InvalidOperationException("the program did not start", oshibka)
                    Return Application.OpenForms.OfType(Of Global.TorroRa.TorroRa)().Any()
                End Function, 20)
        Forma = Application.OpenForms.OfType(Of Global.TorroRa.TorroRa)().First()
    End Sub

    ''' <summary>Puts the stand-in on a new pty pair and returns the program's end of it.</summary>
    Public Function Podklyuchit(ByVal pribor As Pribor) As String
        Dim dev As String = PtyPara()
        Dim t As New Thread(Sub()
                                Try
                                    pribor.Rabota(dev)
                                Catch ex As Exception
                                End Try
                            End Sub)
        t.IsBackground = True
        t.Start()
        Return Path.Combine(Papka, "prog")
    End Function

    ''' <summary>Links a new pty pair at Papka/dev and Papka/prog and returns the device end.</summary>
    Public Function PtyPara() As String
        Dim dev As String = Path.Combine(Papka, "dev"), prog As String = Path.Combine(Papka, "prog")
        socat = Process.Start(New ProcessStartInfo("socat", "pty,raw,echo=0,link=" & dev & " pty,raw,echo=0,link=" & prog) With {.UseShellExecute = False})
        Ozhidat(Function() File.Exists(dev) AndAlso File.Exists(prog), 10)
        Return dev
    End Function

    Public Shared Sub Ozhidat(ByVal uslovie As Func(Of Boolean), Optional ByVal sekund As Integer = 30)
        Dim konec As DateTime = DateTime.Now.AddSeconds(sekund)
        While Not uslovie()
            If DateTime.Now > konec Then Throw New TimeoutException("the awaited state did not come")
            Thread.Sleep(50)
        End While
    End Sub

    Public Function Ui(Of T)(ByVal f As Func(Of T)) As T
        Return CType(Vyzov(Forma, f), T)
    End Function

    Public Sub Ui(ByVal a As Action)
        Vyzov(Forma, a)
    End Sub

    ''' <summary>Runs a call on the thread of the window given, waiting a minute at most.</summary>
    Private Shared Function Vyzov(ByVal okno As Control, ByVal d As [Delegate]) As Object
        Dim r As IAsyncResult = okno.BeginInvoke(d)
        If Not r.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("the window did not answer")
        Return okno.EndInvoke(r)
    End Function

    ''' <summary>Waits until the form shows the state, reading it on the form's thread.</summary>
    Public Sub Zhdat(ByVal uslovie As Func(Of Boolean), Optional ByVal sekund As Integer = 30)
        Ozhidat(Function() Ui(uslovie), sekund)
    End Sub

    ''' <summary>
    ''' Clicks a button or menu item as a user does, on its tab, once it can be clicked, without waiting
    ''' for what it opens.
    ''' </summary>
    Public Sub Nazhat(ByVal knopka As Object)
        If TypeOf knopka Is ToolStripItem Then
            Forma.BeginInvoke(New MethodInvoker(Sub() CType(knopka, ToolStripItem).PerformClick()))
            Exit Sub
        End If
        Dim b As Button = CType(knopka, Button)
        Ui(Sub()
               Dim c As Control = b
               While c IsNot Nothing AndAlso Not TypeOf c Is TabPage
                   c = c.Parent
               End While
               If c IsNot Nothing Then Forma.TabControl1.SelectedTab = CType(c, TabPage)
           End Sub)
        Zhdat(Function() b.CanSelect)
        Forma.BeginInvoke(New MethodInvoker(Sub() b.PerformClick()))
    End Sub

    ''' <summary>Waits for a dialog other than the main form and returns it.</summary>
    Public Function Dialog(Optional ByVal sekund As Integer = 30) As Form
        Dim d As Form = Nothing
        Ozhidat(Function()
                    d = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) f IsNot Forma AndAlso f.Visible)
                    Return d IsNot Nothing
                End Function, sekund)
        Return d
    End Function

    ''' <summary>Runs the answer on the dialog's thread, clicking the first button named, and waits until the dialog has closed.</summary>
    Private Shared Sub Otvetit(ByVal d As Form, ByVal otvet As Action, ByVal ParamArray knopki() As String)
        Vyzov(d, New MethodInvoker(Sub()
                                       otvet()
                                       d.Controls.OfType(Of Button)().First(Function(b) knopki.Contains(b.Text)).PerformClick()
                                   End Sub))
        Ozhidat(Function() Not Application.OpenForms.Cast(Of Form)().Contains(d), 10)
    End Sub

    ''' <summary>Waits for a message box, answers it with the button named, and returns its text.</summary>
    Public Function Soobshenie(Optional ByVal otvet As String = "OK", Optional ByVal sekund As Integer = 30) As String
        Dim d As Form = Dialog(sekund)
        Dim tekst As String = CStr(d.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(d))
        Otvetit(d, Sub()
                   End Sub, otvet)
        Return tekst
    End Function

    ''' <summary>
    ''' Answers a file dialog with the path given, or cancels it when the path is Nothing; returns the
    ''' file name the dialog offered.
    ''' </summary>
    Public Function Fayl(ByVal put As String) As String
        Dim d As Form = Dialog()
        Dim imya As String = Nothing
        Otvetit(d, Sub()
                       Dim pole As ComboBox = d.Controls.OfType(Of ComboBox)().Last(Function(c) c.GetType() Is GetType(ComboBox))
                       imya = pole.Text
                       If put IsNot Nothing Then pole.Text = put
                   End Sub, If(put Is Nothing, {"Cancel"}, {"Open", "Save"}))
        Return imya
    End Function

    ''' <summary>Answers an input box with the text given, or cancels it when the text is Nothing; returns its prompt.</summary>
    Public Function Vvod(ByVal tekst As String) As String
        Dim d As Form = Dialog()
        Dim podskazka As String = Nothing
        Otvetit(d, Sub()
                       podskazka = d.Controls.OfType(Of Label)().First().Text
                       If tekst IsNot Nothing Then d.Controls.OfType(Of TextBox)().First().Text = tekst
                   End Sub, If(tekst Is Nothing, "Cancel", "OK"))
        Return podskazka
    End Function

    ''' <summary>Sets a cell of a table on its tab as a user types it; the column is the data table's.</summary>
    Public Sub Yacheyka(ByVal grid As DataGridView, ByVal stroka As Integer, ByVal kolonka As Integer, ByVal znachenie As Object)
        Ui(Sub() Forma.TabControl1.SelectedTab = CType(grid.Parent, TabPage))
        Zhdat(Function() grid.Rows.Count > stroka)
        Ui(Sub()
               Dim imya As String = CType(grid.DataSource, DataTable).Columns(kolonka).ColumnName
               grid.Rows(stroka).Cells(grid.Columns.Cast(Of DataGridViewColumn)().First(Function(c) c.DataPropertyName = imya).Index).Value = znachenie
           End Sub)
    End Sub

    ''' <summary>Waits until the program has read the device's configuration.</summary>
    Public Sub Zagruzil()
        Zhdat(Function() Forma.tsslbLoadInd.Text = "Loading Data is finished", 60)
    End Sub

    ''' <summary>Waits until the program has read the device: the counters and the configuration.</summary>
    Public Sub Prochital()
        Zhdat(Function() Not Forma.lbWorkTime.Text.EndsWith("_"), 60)
    End Sub

    ''' <summary>
    ''' Clicks a save button and waits until the program has written the device (access granted,
    ''' then the reset that ends the write) and read it back (access asked again after the read).
    ''' </summary>
    Public Sub Sohranit(ByVal knopka As Button)
        Zagruzil()
        Nazhat(knopka)
        Ozhidat(Function() Pribor.Dostup, 30)
        Ozhidat(Function() Not Pribor.Dostup, 60)
        Ozhidat(Function() Pribor.Dostup, 60)
    End Sub

    ''' <summary>
    ''' The table the taring tab shows, "№ value volume" rows joined by "|". It is read from the grid's
    ''' data source: Mono's DataGridView can miss rows added while its tab is hidden, and adds an empty
    ''' row of its own when the current cell moves; rows with neither value nor volume are left out.
    ''' </summary>
    Public Function Tablica() As String
        Return Ui(Function() String.Join("|", CType(Forma.DataGridView1.DataSource, DataTable).Rows.Cast(Of DataRow)().Where(
                      Function(r) Not IsDBNull(r(1)) OrElse Not IsDBNull(r(2))).Select(
                      Function(r) String.Join(" ", r.ItemArray))))
    End Function

    Public Sub ZhdatTablicu(ByVal ozhidaetsya As String)
        Try
            Ozhidat(Function() Tablica() = ozhidaetsya, 10)
        Catch ex As TimeoutException
            Assert.Equal(ozhidaetsya, Tablica())
        End Try
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Try
            Vyzov(Forma, New MethodInvoker(Sub() Forma.Close()))
            prilozhenie.Join(10000)
        Catch ex As Exception
        End Try
        If socat IsNot Nothing AndAlso Not socat.HasExited Then socat.Kill()
        Try
            Directory.Delete(Papka, True)
        Catch ex As Exception
        End Try
    End Sub
End Class

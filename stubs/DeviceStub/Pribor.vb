' STAND-IN, not the real device. A plain replacement for the display device (type 52 "CAN" or 53
' "RS") that TorroRa configures over its serial line, written from what TorroRa sends and reads. It
' keeps real state and answers from it: the memory image of device addresses &HE000..&HFFFF, the
' counters, the strain sensors on its bus, and a firmware loader.

''' <summary>
''' One strain sensor on the device's bus. NagruzkaKg is the load that lies on it; the ADC code
''' follows that load, and the load it reports follows its own calibration.
''' </summary>
Public Class Tenzodatchik
    Public Adres As Byte
    Public RezhimRaboty As Boolean = True
    Public Pustoy As Boolean
    Public Polny As Boolean
    Public NagruzkaKg As Double
    Public KodNol As Integer = 100000
    Public KodEtalon As Integer = 150000
    Public EtalonKg As Integer = 1000

    Public Function KodADC() As Integer
        Return CInt(100000 + NagruzkaKg * 50)
    End Function

    Public Function Nagruzka() As Integer
        Return CInt((KodADC() - KodNol) * EtalonKg / (KodEtalon - KodNol))
    End Function
End Class

Public Class Pribor
    Public Const Nachalo As Integer = &HE000
    Public Pamyat(&H1FFF) As Byte
    ''' <summary>0..3 volumes by mode, 4..7 times by mode, 8 total volume, 9 total work time.</summary>
    Public Schetchiki(9) As ULong
    Public Datchiki As New List(Of Tenzodatchik)
    ''' <summary>Firmware bytes the loader took, by address.</summary>
    Public Proshivka As New Dictionary(Of Integer, Byte)
    Public Dostup As Boolean

    Public Tip As Integer = 52
    Public SerNom As Integer = 123456
    Public Parol As Integer = &H457
    Public VerApparat As Byte = 20
    Public VerProtokol As Byte = 10
    Public VerProshivki As Byte = 15
    Public VerKonfig As Byte = 5
    Public VerZagruzchika As Byte = 20
    Public ZagruzchikA6 As Boolean
    ''' <summary>Number of the firmware packet that a line fault spoils once (0: none).</summary>
    Public OshibkaPaketa As Integer
    ''' <summary>The line is cut: nothing reaches the device.</summary>
    Public Obryv As Boolean

    Private ReadOnly vhod As New List(Of Byte)
    Private oknoZagruzchika As Boolean
    Private rezhimZagruzki As Integer ' 0 work, 1 waits for the erase command, 2 takes packets
    Private paketov As Integer

    Public Sub New()
        Pamyat = ZavodskoyObraz()
        Schetchiki = New ULong() {1500000, 2500000, 3500000, 4500000, 360000000, 720000000, 1080000000, 1440000000, 12000000, 36000000}
        Datchiki.Add(New Tenzodatchik With {.Adres = &HC0, .NagruzkaKg = 500})
    End Sub

    ''' <summary>
    ''' A small valid configuration in the layout TorroRa reads (index = address - &amp;HE000):
    ''' an adder with ten records, K-line and both RS485 ports, a two-point taring table.
    ''' </summary>
    Public Shared Function ZavodskoyObraz() As Byte()
        Dim m(&H1FFF) As Byte
        For i As Integer = 0 To m.Length - 1
            m(i) = &HFF
        Next
        m(2060) = &H12 : m(2061) = &H6 : m(2062) = &H21 : m(2063) = &H82
        Zapis(m, 2064, 1000UI) : Zapis(m, 2068, 5000UI) : Zapis(m, 2072, 50000UI) : Zapis(m, 2076, 100000UI)
        Zapis(m, 2080, 1.0F) : Zapis(m, 2084, 1.0F) : Zapis(m, 2088, 1.0F)
        Zapis(m, 2096, 19200UI) : Zapis(m, 2100, 9600UI) : Zapis(m, 2104, 1UI)
        Zapis(m, 2124, 8000.0F) : Zapis(m, 2136, 0.0F)
        m(2140) = 1 : m(2141) = 0 : m(2142) = 0
        For i As Integer = 0 To 9
            Zapis(m, 2144 + i * 16, CUInt(i + 1))
            Zapis(m, 2148 + i * 16, 100000UI)
            m(2152 + i * 16) = &HFF : m(2153 + i * 16) = &HF
            m(2154 + i * 16) = 0 : m(2155 + i * 16) = 0
            m(2156 + i * 16) = 0
        Next
        For i As Integer = 0 To 9
            m(2304 + i) = CByte(i)
        Next
        Zapis(m, 2316, 1000UI) : Zapis(m, 2320, 10UI) : Zapis(m, 2324, 10000UI) : m(2328) = 1
        m(2820) = 1 : m(2821) = 1 : m(2822) = 2026 Mod 256 : m(2823) = 2026 \ 256
        For i As Integer = 3072 To 3231 ' the strain-sensor map; its last window is not empty
            m(i) = 0
        Next
        m(3096) = &H1 : m(3104) = &HC0
        Dim tablica As Single(,) = {{990, 0}, {1000, 0}, {3000, 0.05F}, {3030, 1000000}}
        For i As Integer = 0 To 3
            Zapis(m, 4096 + i * 8, tablica(i, 0))
            Zapis(m, 4100 + i * 8, tablica(i, 1))
        Next
        Return m
    End Function

    Private Shared Sub Zapis(ByVal m() As Byte, ByVal i As Integer, ByVal v As UInteger)
        BitConverter.GetBytes(v).CopyTo(m, i)
    End Sub

    Private Shared Sub Zapis(ByVal m() As Byte, ByVal i As Integer, ByVal v As Single)
        BitConverter.GetBytes(v).CopyTo(m, i)
    End Sub

    ''' <summary>The device's CRC-8: least significant bit first, polynomial &amp;H8C, start 0.</summary>
    Public Shared Function CRC(ByVal b As IList(Of Byte), ByVal n As Integer) As Byte
        Dim c As Integer = 0
        For i As Integer = 0 To n - 1
            Dim x As Integer = b(i)
            For k As Integer = 0 To 7
                If ((x Xor c) And 1) <> 0 Then c = (c >> 1) Xor &H8C Else c = c >> 1
                x >>= 1
            Next
        Next
        Return CByte(c)
    End Function

    ''' <summary>Takes received bytes and returns what the device sends back.</summary>
    Public Function Priem(ByVal dannye As IEnumerable(Of Byte)) As List(Of Byte)
        Dim otvet As New List(Of Byte)
        SyncLock Me
            If Obryv Then Return otvet
            vhod.AddRange(dannye)
            While vhod.Count > 0
                If rezhimZagruzki > 0 OrElse (oknoZagruzchika AndAlso vhod(0) = &H5A) Then
                    If Not Zagruzchik(otvet) Then Exit While
                    Continue While
                End If
                oknoZagruzchika = False
                If vhod(0) <> &H44 Then vhod.RemoveAt(0) : Continue While
                If vhod.Count < 2 Then Exit While
                Dim n As Integer = vhod(1)
                If vhod.Count < n + 3 Then Exit While
                If CRC(vhod, n + 2) <> vhod(n + 2) Then vhod.RemoveAt(0) : Continue While
                Dim zapros As List(Of Byte) = vhod.GetRange(2, n)
                vhod.RemoveRange(0, n + 3)
                Komanda(zapros, otvet)
            End While
        End SyncLock
        Return otvet
    End Function

    Private Sub Kadr(ByVal otvet As List(Of Byte), ByVal ParamArray dannye() As Byte)
        Dim k As New List(Of Byte) From {&H45, CByte(dannye.Length)}
        k.AddRange(dannye)
        k.Add(CRC(k, k.Count))
        otvet.AddRange(k)
    End Sub

    Private Sub Komanda(ByVal z As List(Of Byte), ByVal otvet As List(Of Byte))
        Dim adres As Integer = If(z.Count >= 3, z(1) + z(2) * 256 - Nachalo, 0)
        Select Case z(0)
            Case &H80
                Dim kod As Byte = If(Tip = 52, &H19, If(Tip = 53, &H1A, CByte(Tip)))
                Kadr(otvet, &H80, 0, 0, 0, CByte(SerNom And &HFF), CByte((SerNom >> 8) And &HFF), CByte((SerNom >> 16) And &HFF),
                     kod, VerApparat, VerProtokol, VerProshivki, VerKonfig)
            Case &H81
                Dostup = z(1) = (SerNom And &HFF) AndAlso z(2) = ((SerNom >> 8) And &HFF) AndAlso z(3) = ((SerNom >> 16) And &HFF) AndAlso
                         z(5) = (Parol And &HFF) AndAlso z(6) = (Parol >> 8)
                Kadr(otvet, &H81, z(1), z(2), z(3), z(4), If(Dostup, z(5), CByte(0)), If(Dostup, z(6), CByte(0)))
            Case &H90
                Dim d As New List(Of Byte) From {&H90, z(1), z(2), z(3)}
                For i As Integer = 0 To z(3) - 1
                    d.Add(If(adres + i >= 0 AndAlso adres + i < Pamyat.Length, Pamyat(adres + i), CByte(&HFF)))
                Next
                Kadr(otvet, d.ToArray())
            Case &H91
                If Not Dostup Then Exit Select
                For i As Integer = (adres \ 2048) * 2048 To (adres \ 2048) * 2048 + 2047
                    Pamyat(i) = &HFF
                Next
                Kadr(otvet, &H91, z(1), z(2))
            Case &H92
                If Not Dostup Then Exit Select
                For i As Integer = 0 To z(3) - 1
                    Pamyat(adres + i) = Pamyat(adres + i) And z(4 + i)
                Next
                Kadr(otvet, &H92, z(1), z(2))
            Case &H70
                Pamyat = ZavodskoyObraz()
                Kadr(otvet, &H70)
            Case &H71, &H72, &H73
                Dim d As New List(Of Byte) From {z(0)}
                Dim s() As Integer = If(z(0) = &H71, {0, 1, 2, 3}, If(z(0) = &H72, {4, 5, 6, 7}, {8, 9}))
                For Each i As Integer In s
                    d.AddRange(BitConverter.GetBytes(Schetchiki(i)))
                Next
                Kadr(otvet, d.ToArray())
            Case &H78
                If Dostup Then Array.Clear(Schetchiki, 0, Schetchiki.Length)
                Kadr(otvet, &H78, CByte(If(Dostup, 1, 0)))
            Case &HC0
                Tenzo(z, otvet)
            Case &HFF
                Dostup = False
                oknoZagruzchika = True
        End Select
    End Sub

    Private Sub Tenzo(ByVal z As List(Of Byte), ByVal otvet As List(Of Byte))
        For Each t As Tenzodatchik In Datchiki.ToArray()
            If z(2) = &HFF Then
                Kadr(otvet, &HC0, t.Adres, &HFF, 0, 0, 0, 0, 0, 0)
                Continue For
            End If
            If t.Adres <> z(1) Then Continue For
            Select Case z(2)
                Case 1
                    Dim status As Byte = CByte(If(t.RezhimRaboty, 1, 0) Or If(t.Pustoy, &H20, 0) Or If(t.Polny, &H40, 0))
                    If t.RezhimRaboty Then
                        Dim kg As Short = CShort(t.Nagruzka())
                        Kadr(otvet, &HC0, t.Adres, 1, status, 0, CByte((kg >> 8) And &HFF), CByte(kg And &HFF), 0, 25)
                    Else
                        Dim kod As Integer = t.KodADC()
                        Kadr(otvet, &HC0, t.Adres, 1, status, CByte((kod >> 16) And &HFF), CByte((kod >> 8) And &HFF), CByte(kod And &HFF), CByte(750 And &HFF), CByte(750 >> 8))
                    End If
                Case 2
                    If t.RezhimRaboty Then Exit Select
                    t.Adres = z(4)
                    Kadr(otvet, &HC0, t.Adres, 2, 0, 0, 0, 0, 0, 0)
                Case 3
                    If t.RezhimRaboty Then Exit Select
                    t.KodNol = t.KodADC() : t.Pustoy = True
                    Kadr(otvet, &HC0, t.Adres, 3, 0, 0, 0, 0, 0, 0)
                Case 4
                    If t.RezhimRaboty Then Exit Select
                    t.KodEtalon = t.KodADC() : t.EtalonKg = z(6) * 256 + z(7) : t.Polny = True
                    Kadr(otvet, &HC0, t.Adres, 4, 0, 0, 0, 0, 0, 0)
                Case &H10, &H11
                    t.RezhimRaboty = z(2) = &H10
                    Kadr(otvet, &HC0, t.Adres, z(2), 0, 0, 0, 0, 0, 0)
            End Select
        Next
    End Sub

    ''' <summary>
    ''' The loader after a reset: &amp;H5A gets the 5-byte answer, then the erase command (&amp;H36
    ''' keeps the configuration, &amp;H37 restores the factory image), then packets of length n, three
    ''' address bytes, n data bytes and a CRC, each echoed with ":" or, when spoilt, "E". A packet of
    ''' length 0 ends the update. Returns False while more bytes are needed.
    ''' </summary>
    Private Function Zagruzchik(ByVal otvet As List(Of Byte)) As Boolean
        If vhod(0) = &H5A AndAlso (rezhimZagruzki = 0 OrElse paketov = 0) Then
            vhod.RemoveAt(0)
            rezhimZagruzki = 1 : paketov = 0
            otvet.AddRange({CByte(0), CByte(Tip), VerApparat, VerZagruzchika, CByte(If(ZagruzchikA6, &HA6, &HA5))})
            Return True
        End If
        If rezhimZagruzki = 1 Then
            Dim komanda As Byte
            If Not ZagruzchikA6 AndAlso (vhod(0) = &H36 OrElse vhod(0) = &H37) Then
                komanda = vhod(0) : vhod.RemoveAt(0)
            ElseIf ZagruzchikA6 AndAlso vhod(0) = &H67 Then
                If vhod.Count < 4 Then Return False
                komanda = vhod(3) : vhod.RemoveRange(0, 4)
            Else
                vhod.RemoveAt(0)
                Return True
            End If
            If komanda = &H37 Then Pamyat = ZavodskoyObraz()
            Proshivka.Clear()
            rezhimZagruzki = 2
            otvet.AddRange({komanda, CByte(&H63), CByte(&H3A)})
            Return True
        End If
        Dim n As Integer = vhod(0)
        If vhod.Count < n + 5 Then Return False
        Dim paket As List(Of Byte) = vhod.GetRange(0, n + 5)
        vhod.RemoveRange(0, n + 5)
        paketov += 1
        If paketov = OshibkaPaketa Then paket(4) = paket(4) Xor CByte(&H55)
        otvet.AddRange(paket)
        If CRC(paket, n + 4) <> paket(n + 4) Then
            otvet.Add(&H65)
            Return True
        End If
        Dim adres As Integer = paket(1) + paket(2) * 256 + paket(3) * 65536
        For i As Integer = 0 To n - 1
            Proshivka(adres + i) = paket(4 + i)
        Next
        otvet.Add(&H3A)
        If n = 0 Then rezhimZagruzki = 0
        Return True
    End Function

    ''' <summary>Answers on the serial line at the path given, until the line closes.</summary>
    Public Sub Rabota(ByVal port As String)
        Using f As New FileStream(port, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite, 1)
            Dim buf(255) As Byte
            Do
                Dim n As Integer = f.Read(buf, 0, buf.Length)
                If n <= 0 Then Exit Do
                Dim otvet As List(Of Byte) = Priem(buf.Take(n))
                If otvet.Count > 0 Then
                    f.Write(otvet.ToArray(), 0, otvet.Count)
                    f.Flush()
                End If
            Loop
        End Using
    End Sub
End Class

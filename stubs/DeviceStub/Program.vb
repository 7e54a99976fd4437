' STAND-IN, not the real device: starts the device stand-in (Pribor.vb) on a serial line.
' DeviceStub PORT [type=52] [serial=123456] [password=457] [sensors=C0,C1] [loader=A5|A6]
Module Program
    Sub Main(ByVal args() As String)
        Dim p As New Pribor()
        For Each a As String In args.Skip(1)
            Dim kv() As String = a.Split("="c)
            Select Case kv(0)
                Case "type" : p.Tip = CInt(kv(1))
                Case "serial" : p.SerNom = CInt(kv(1))
                Case "password" : p.Parol = Convert.ToInt32(kv(1), 16)
                Case "loader" : p.ZagruzchikA6 = kv(1) = "A6"
                Case "sensors"
                    p.Datchiki.Clear()
                    For Each s As String In kv(1).Split(","c)
                        p.Datchiki.Add(New Tenzodatchik With {.Adres = Convert.ToByte(s, 16), .NagruzkaKg = 500})
                    Next
            End Select
        Next
        Console.WriteLine("Device stand-in: type " & p.Tip & ", serial " & p.SerNom & " on " & args(0))
        p.Rabota(args(0))
    End Sub
End Module

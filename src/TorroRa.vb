' Holds a Windows Forms window's byte buffers, counters and modes, with a constructor that builds
' the form's controls.
Imports System.IO.Ports
Partial Public Class TorroRa
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' VB array bounds are inclusive, so each buffer holds one more byte than its declared bound,
    ''' e.g. 513 bytes here.
    ''' </summary>
    Dim bufferTX(512) As Byte
    Dim bufferRXWork(512) As Byte
    Dim bufferRX(1024) As Byte
    Dim bufferFlash(8192) As Byte
    Dim bufferFlashFile(8192) As Byte
    Dim iFaza As Integer = 0
    Dim iErrorRS232Kol As Integer = 0
    Dim WithEvents DTDate As DataTable

    Dim uiExchange As UInt32 = 0
    Dim u32Password As UInt32 = &H4570000
    Dim u32SerNom As UInt32 = 0
    Dim u32NomCommand As Int32 = 0
    Dim uiKalibrGol As UInt32 = 0
    ''' <summary>
    ''' Starts with exactly one element.
    ''' </summary>
    Dim buffFileCOD(0) As Byte
    Dim iIndexTRX As Integer = 0
    Dim iIndexTRXOld As Integer = 0
    Dim iKolBaitRX As Integer = 0
    Dim iError As Integer = 0
    Dim strTest As String = ""
    Dim bAdrResp As Byte = 0
    Dim iMode As Integer = 0 '0-ждем RC 1-ждем B 2-1-ждем N 3-ждем номер первого пакета 4- ждем номер посл пак

    ''' <summary>
    ''' Field initialisers run before this body.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class

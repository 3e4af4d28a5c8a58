' Stand-in for FTDI's managed D2XX wrapper (assembly FTD2XX_NET, class FTD2XX_NET.FTDI).
' Only the members the program's FTD2XX module calls. Behind it stands a plain instrument
' (Instrument.vb) whose memory comes from the text file named by the environment variable
' FTD2XX_STUB_MEMORY; with no such file there is no device. Its replies go out on the line at a
' modest rate (CHUNK characters every 100 ms), so a long log download shows its progress; a bare
' NAK (0x15) stops the reply in progress: what is not yet on the line is dropped.
Namespace FTD2XX_NET
    Public Class FTDI

        Public Enum FT_STATUS
            FT_OK = 0
            FT_INVALID_HANDLE = 1
            FT_DEVICE_NOT_FOUND = 2
            FT_DEVICE_NOT_OPENED = 3
            FT_IO_ERROR = 4
            FT_INSUFFICIENT_RESOURCES = 5
            FT_INVALID_PARAMETER = 6
            FT_INVALID_BAUD_RATE = 7
        End Enum

        Public Class FT_DATA_BITS
            Public Const FT_BITS_8 As Byte = 8
        End Class

        Public Class FT_STOP_BITS
            Public Const FT_STOP_BITS_1 As Byte = 0
        End Class

        Public Class FT_PARITY
            Public Const FT_PARITY_NONE As Byte = 0
        End Class

        Private Const CHUNK As Integer = 100

        Private myInstrument As Instrument
        Private myOutput As String = ""
        Private myOutputStart As Date
        Private myRead As Integer

        '送出開始から今までに回線に出た文字数(読み出し済みを含む)
        Private Function Sent() As Integer
            Return CInt(Math.Min(myOutput.Length, CHUNK * (1 + Math.Floor((Date.Now - myOutputStart).TotalMilliseconds / 100))))
        End Function

        Public ReadOnly Property IsOpen As Boolean
            Get
                Return myInstrument IsNot Nothing
            End Get
        End Property

        Public Function GetNumberOfDevices(ByRef devcount As UInteger) As FT_STATUS
            devcount = If(Instrument.MemoryFileExists(), 1UI, 0UI)
            Return FT_STATUS.FT_OK
        End Function

        Public Function OpenByDescription(description As String) As FT_STATUS
            If description <> "COMM-01" OrElse Not Instrument.MemoryFileExists() Then
                Return FT_STATUS.FT_DEVICE_NOT_FOUND
            End If
            myInstrument = Instrument.Open()
            myOutput = ""
            myRead = 0
            Return FT_STATUS.FT_OK
        End Function

        Public Function SetBaudRate(baudRate As UInteger) As FT_STATUS
            Return If(IsOpen, FT_STATUS.FT_OK, FT_STATUS.FT_DEVICE_NOT_OPENED)
        End Function

        Public Function SetDataCharacteristics(dataBits As Byte, stopBits As Byte, parity As Byte) As FT_STATUS
            Return If(IsOpen, FT_STATUS.FT_OK, FT_STATUS.FT_DEVICE_NOT_OPENED)
        End Function

        Public Function Write(dataBuffer As String, numBytesToWrite As Integer, ByRef numBytesWritten As UInteger) As FT_STATUS
            If Not IsOpen Then
                Return FT_STATUS.FT_DEVICE_NOT_OPENED
            End If
            If dataBuffer.Substring(0, numBytesToWrite) = ChrW(21) Then
                myOutput = myOutput.Substring(0, Sent())
            Else
                myOutput = myOutput.Substring(myRead) & myInstrument.Receive(dataBuffer.Substring(0, numBytesToWrite))
                myRead = 0
                myOutputStart = Date.Now
            End If
            numBytesWritten = numBytesToWrite
            Return FT_STATUS.FT_OK
        End Function

        Public Function GetRxBytesAvailable(ByRef rxQueue As UInteger) As FT_STATUS
            If Not IsOpen Then
                Return FT_STATUS.FT_DEVICE_NOT_OPENED
            End If
            rxQueue = Sent() - myRead
            Return FT_STATUS.FT_OK
        End Function

        Public Function Read(ByRef dataBuffer As String, numBytesToRead As UInteger, ByRef numBytesRead As UInteger) As FT_STATUS
            If Not IsOpen Then
                Return FT_STATUS.FT_DEVICE_NOT_OPENED
            End If
            numBytesRead = Math.Min(numBytesToRead, Sent() - myRead)
            dataBuffer = myOutput.Substring(myRead, numBytesRead)
            myRead += numBytesRead
            Return FT_STATUS.FT_OK
        End Function

        Public Function Close() As FT_STATUS
            myInstrument = Nothing
            myOutput = ""
            myRead = 0
            Return FT_STATUS.FT_OK
        End Function
    End Class
End Namespace

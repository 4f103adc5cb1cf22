''' <summary>
''' Serial-port contract: open with defaults or explicit port, speed, framing and buffer, then read,
''' write bytes or text, reset, close.
''' </summary>
Public Interface I_RS232
	Overloads Sub Open()
	Overloads Sub Open(ByVal Port As Int32, ByVal BaudRate As Int32, ByVal DataBit As Int32, ByVal Parity As Rs232.DataParity, ByVal StopBit As Rs232.DataStopBit, ByVal BufferSize As Int32)
	Sub Close()
	Function Read(ByVal Bytes2Read As Int32) As Int32
	Overloads Sub Write(ByVal Buffer As Byte())
	Overloads Sub Write(ByVal Buffer As String)
	Sub Reset()
End Interface

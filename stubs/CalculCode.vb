''' <summary>
''' Stand-in for the maker's calculator of option activation codes, which cannot be had here.
''' Activation codes are a purchase check: this stand-in computes no code and always refuses, by
''' throwing; FrmActivation takes that as a wrong code.
''' </summary>
Public Module CalculCode

    Public Function GetSQRCode(ByVal Jour As Integer, ByVal Mois As Integer, ByVal Serie As Integer) As Integer
        Throw New NotSupportedException("CalculCode stand-in: activation refused")
    End Function

    Public Function GetModbusCode(ByVal Jour As Integer, ByVal Mois As Integer, ByVal Serie As Integer) As Integer
        Throw New NotSupportedException("CalculCode stand-in: activation refused")
    End Function

    Public Function GetResPaCode(ByVal Jour As Integer, ByVal Mois As Integer, ByVal Serie As Integer) As Integer
        Throw New NotSupportedException("CalculCode stand-in: activation refused")
    End Function

End Module

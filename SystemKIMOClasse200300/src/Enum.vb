''' <summary>
''' Access modes, and display formats whose value equals the number of decimal places.
''' </summary>
Public Enum typ_Mode
	None = 0
	Read = 1
	Read_Write = 2
End Enum

Public Enum typ_Format
	O = 0
	O_O = 1
	O_OO = 2
	O_OOO = 3
End Enum

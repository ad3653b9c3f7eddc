''' <summary>
''' Enumerates seven keyword kinds as Integer values, counting up from zero.
''' </summary>
Public Enum KeywordType As Integer
  [typeVar] = 0
  [typeConst]
  typeClass
  typeInstance
  typePrototype
  typeFunc
  typeOutput
End Enum

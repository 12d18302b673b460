''' <summary>
''' Seven members numbered 1 through 7; the default value 0 matches none of them.
''' </summary>
Public Enum ZaehlerArt
  Fernwaerme = 1
  Erdgas     = 2
  Oel        = 3
  Strom      = 4
  Wasser     = 5
  Holz       = 6
  Motoren    = 7
End Enum

''' <summary>
''' Two modes with explicit values 1 and 2, so an unset variable's 0 matches neither.
''' </summary>
Public Enum AnzeigeEnum
  InterneEingabeAuslesen = 1
  ExterneEingabe = 2
End Enum

' Chooses between IP and SI units; the values 1 and 2 leave the enum's default zero matching
' neither member.
Namespace PsychroLib

    Public Enum UnitSystem
        IP = 1
        SI = 2
    End Enum

End Namespace

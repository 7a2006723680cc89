' Adds to Form1 a Byte-backed enum of three modes, numbered 1 to 3.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Numbering starts at 1, so an unset value of 0 matches no member.
    ''' </summary>
    Public Enum eMapowanieTowarow As Byte
        DomyslneWgKonfiguracja = 1
        MapowanieWgTowarow = 2
        MapowanieWgKodowEan = 3
    End Enum

End Class

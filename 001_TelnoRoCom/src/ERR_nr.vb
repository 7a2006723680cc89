Namespace TelnoRoCom
    ''' <summary>
    ''' Error codes of Deszyfruj_Szyfruj, kept in Int16 (BladNr); NO_ERR is 0.
    ''' </summary>
    Public Enum ERR_nr As Int16
        NO_ERR = 0
        NO_FILE = 1
        NO_PROGRAM_NR = 2
        PREV_COMPRESSED = 3
        POPRZED_NIE_SKOMPRESOWANY = 4
        COMPROMISED_FILE = 5
        DEKOMPR_FILE_ALREADY_EXISTS = 6
        COMPRESS_IO_REASON = 7
    End Enum
End Namespace

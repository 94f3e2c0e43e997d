''' <summary>
''' Enumerations for the encoder type and for the direction and file format of profile import and
''' export.
''' </summary>
Public Enum Encoder
    Other = 0
    FFMpeg = 1
    FLAC = 2
End Enum

Public Enum ProfilePortMode
    [Export] = 0
    [Import] = 1
End Enum

Public Enum ProfilePortFormat
    [XML] = 0
    [JSON] = 1
End Enum

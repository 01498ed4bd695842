''' <summary>
''' Two enumerations whose members take the default values zero, one and two.
''' </summary>
Public Enum VEncoderType
    AVCEncoder
    MPEG2Encoder
    MPEG4Encoder
End Enum

Public Enum tExtendedGraphState
    None
    FastForward
    FastBackward
End Enum

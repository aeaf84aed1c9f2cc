' Plain device stand-in of the ActiveX voice component VCProX: the protocol type of its media gate.
' Only what 004_SoAudioConf uses is here.
Namespace VCProX

    Public Enum unaProtoType
        unaProtoUDP = 0
        unaProtoTCP = 1
    End Enum

End Namespace

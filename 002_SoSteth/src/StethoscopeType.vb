''' <summary>
''' The kinds of stethoscope setup frmSetup saves under steth/type: a stethoscope on a serial
''' port, a paired Bluetooth stethoscope, or a Bluetooth stethoscope whose received sound goes
''' to the speakers.
''' </summary>
Public Enum StethoscopeType
    COM
    Bluetooth
    BluetoothToSpeaker
End Enum

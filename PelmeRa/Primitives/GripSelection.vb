' Bit flags naming what a grip selects; Conductor is 0, and values combine with Or, so Device Or
' CPD gives 4100.
Namespace Primitives
<Flags> Public Enum GripSelection As Long
    Conductor = 0
    Element = 1
    Way = 2
    Device = 4
    Feeder = 8
    DistributionCircuit = 16
    Root = 32
    Bridge = 64
    ExternalDevice = 128
    EmptyDevice = 256
    ContactDevice = 512
    ProtectiveDevice = 1024
    [Switch] = 2048
    CPD = 4096
    Placeholder = 8192
    RCD = 16384
    ''' <summary>
    ''' RCD and GEMCReader share 16384, so no bit test can tell them apart.
    ''' </summary>
    GEMCReader = 16384
    Isolator = 32768
    ClosedSwitch = 65536
    OpenSwitch = 131072
    NextCoupledDevice = 262144
    PreviousCoupledDevice = 524288
    SpecialDevice = 1048576
    SectionTapA = 2097152
    SectionTapB = 4194304
    SpecialLabel = 8388608
End Enum
End Namespace

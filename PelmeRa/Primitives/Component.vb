' A DeviceManager with four added read-write Boolean flags.
Namespace Primitives
Public Interface Component
    Inherits DeviceManager
    Property dyn_alt As Boolean

    Property rel_alt As Boolean
    Property HasAltExt As Boolean
    Property HasRegExt As Boolean
End Interface
End Namespace

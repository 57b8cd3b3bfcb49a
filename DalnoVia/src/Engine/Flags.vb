' Engine flags enum; its only member, EndOfEvent, defaults to value zero.
Namespace Engine
Public Enum Flags
    EndOfEvent
End Enum
End Namespace

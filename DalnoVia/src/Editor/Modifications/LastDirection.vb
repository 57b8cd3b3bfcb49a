' Two-valued enum distinguishing an applied direction from a reverted one.
Namespace Editor.Modifications
Public Enum LastDirection
    Applied
    Reverted
End Enum
End Namespace

' Shared scale state: five selectable factors and the current X, Y and font factors.
Option Explicit On
Option Strict On

Friend Module GlobalValue
    Public gScaleSize() As Single = New Single() {1.0!, 1.206!, 1.411!, 1.616!, 1.823!}
    Public gScaleX As Single = 1.0!
    Public gScaleY As Single = 1.0!
    Public gScaleFont As Single = 1.0!
End Module

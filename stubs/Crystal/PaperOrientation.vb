' Stand-in for CrystalDecisions.Shared.PaperOrientation (Crystal Reports shared types).
Namespace Global.CrystalDecisions.[Shared]

    Public Enum PaperOrientation
        DefaultPaperOrientation
        Portrait
        Landscape
    End Enum

End Namespace

Namespace Licencing

    ''' <summary>
    ''' Licence tiers, ordered by rank: a control whose level is above the process level hides
    ''' itself. _independent (-1) means the control does not depend on the licence.
    ''' </summary>
    Public Enum LicenceLevels
        _independent = -1
        Lite = 1
        Evoin = 2
        Enterprise = 5
        WebManager
        Fenbevan
        IOT
        [Partial]
        Absynth
        Ascom1Station
        BusPilot
        ExplorInvestigator
        InternalUse
    End Enum

End Namespace

''' <summary>
''' One of three results of a logo choice: kept, custom, or default restored.
''' </summary>
Public Enum LogoAction
    NoChange
    NewCustomLogoSelected
    DefaultLogoRestored
End Enum

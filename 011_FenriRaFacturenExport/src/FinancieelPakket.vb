''' <summary>
''' The accounting packages by the code iFinPakket holds (the number in chkTab2Pakket*). Each member is the
''' code whose export layout reads the columns that its Case in ActualiseerInstellingenPMdtExport fills.
''' </summary>
Public Enum FinancieelPakket As Long
    YukiYuki = 1
    ExactGlobe = 5
    Multivers = 8
    Adstramadp = 9
    AccountView = 12
    Yuki = 19
    Exact = 37
    Horizon = 38
    Twinfield = 40
    ExactOnline = 41
    PMModules = 42
    Winbooks = 43
    AdstraPowerOffice = 44
    Unimano = 45
End Enum

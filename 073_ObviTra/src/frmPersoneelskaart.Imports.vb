Imports System.Windows.Threading
Imports BRANODEX.AppInfrastructure
Imports BRANODEX.clsADO
Imports BRANODEX.clsMain
Imports BRANODEX.clsMain.enumDataTypes
Imports BRANODEX.clsMain.enumWindowState
Imports BRANODEX.Controls
Imports BRANODEX.CustomTools
Imports ObviTra.clsAVG
Imports ObviTra.clsContractpersoneel
Imports ObviTra.clsGezin
Imports ObviTra.clsPersoon

Partial Public Class PersonnelCardWindow
    Inherits System.Windows.Window

End Class

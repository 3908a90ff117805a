Imports BRANODEX
Imports BRANODEX.Classes
Imports BRANODEX.Classes.Language
Imports BRANODEX.Domain
Imports BRANODEX.Settings

Namespace PM_CalnoTec
Partial Public Class FormCustomizeRJ


End Class
End Namespace

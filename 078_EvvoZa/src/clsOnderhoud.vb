' Gives the partial clsOnderhoud class three helper objects, created with each instance and never
' replaced.
Imports BRANODEX
Imports BRANODEX.Domain.Models
Imports BRANODEX.Services
Partial Public Class clsOnderhoud

    Private ReadOnly PMmisc As New BRANODEX.Miscelaneous
    Private ReadOnly PMFuncties As New BRANODEX.Functies
    Private ReadOnly FunctiesLocal As New ClsFuncties

End Class

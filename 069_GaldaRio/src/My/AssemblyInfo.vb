Imports System.Runtime.CompilerServices

' The VB tests call the Friend module TallanoMain (the depreciation engine) directly.
<Assembly: InternalsVisibleTo("BRANODEX.VbTests")>

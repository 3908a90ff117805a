Partial Public Class dsWagenParkbeheer
    Inherits Global.System.Data.DataSet
    
    Partial Public Class tblWagenParkRow
        Inherits Global.System.Data.DataRow
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Brandstof() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BrandstofColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Brandstof' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BrandstofColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Leverdatum() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.LeverdatumColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Leverdatum' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverdatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeraamdeLooptijd() As Short
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.GeraamdeLooptijdColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeraamdeLooptijd' in table 'tblWagenPark' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.GeraamdeLooptijdColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property WerkelijkeEinddatum() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.WerkelijkeEinddatumColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'WerkelijkeEinddatum' in table 'tblWagenPark' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.WerkelijkeEinddatumColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaandenInGebruik() As Short
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.MaandenInGebruikColumn),Short)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaandenInGebruik' in table 'tblWagenPark' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.MaandenInGebruikColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property NettoCatalogusprijs() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.NettoCatalogusprijsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'NettoCatalogusprijs' in table 'tblWagenPark' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.NettoCatalogusprijsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BPM() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BPMColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BPM' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BPMColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BrutoCatalogusprijs() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BrutoCatalogusprijsColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BrutoCatalogusprijs' in table 'tblWagenPark' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BrutoCatalogusprijsColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BPMMnd() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BPMMndColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BPMMnd' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BPMMndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property KilometersPerJaar() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.KilometersPerJaarColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'KilometersPerJaar' in table 'tblWagenPark' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.KilometersPerJaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property TankpasJN() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.TankpasJNColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'TankpasJN' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.TankpasJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LeaseJN() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.LeaseJNColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeaseJN' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeaseJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EigendomNaLeaseJN() As Boolean
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.EigendomNaLeaseJNColumn),Boolean)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EigendomNaLeaseJN' in table 'tblWagenPark' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.EigendomNaLeaseJNColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property IngangsdatumLease() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.IngangsdatumLeaseColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'IngangsdatumLease' in table 'tblWagenPark' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.IngangsdatumLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EinddatumLease() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.EinddatumLeaseColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EinddatumLease' in table 'tblWagenPark' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.EinddatumLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property ContractnummerLease() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.ContractnummerLeaseColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'ContractnummerLease' in table 'tblWagenPark' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.ContractnummerLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Bijtellingspercentage() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BijtellingspercentageColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Bijtellingspercentage' in table 'tblWagenPark' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BijtellingspercentageColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BijtellingPerJaar() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BijtellingPerJaarColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BijtellingPerJaar' in table 'tblWagenPark' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BijtellingPerJaarColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaandbedragLease() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.MaandbedragLeaseColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaandbedragLease' in table 'tblWagenPark' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.MaandbedragLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MaxKilometersLease() As Integer
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.MaxKilometersLeaseColumn),Integer)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MaxKilometersLease' in table 'tblWagenPark' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.MaxKilometersLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property MeerprijsKilometersLease() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.MeerprijsKilometersLeaseColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'MeerprijsKilometersLease' in table 'tblWagenPark' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.MeerprijsKilometersLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property VoorschotBrandstofLease() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.VoorschotBrandstofLeaseColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'VoorschotBrandstofLease' in table 'tblWagenPark' is DB"& _ 
                            "Null.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.VoorschotBrandstofLeaseColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BegindatumEigendom() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BegindatumEigendomColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BegindatumEigendom' in table 'tblWagenPark' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BegindatumEigendomColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property EinddatumEigendom() As Global.System.DateTimeOffset
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.EinddatumEigendomColumn),Global.System.DateTimeOffset)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'EinddatumEigendom' in table 'tblWagenPark' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.EinddatumEigendomColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property BeginwaardeEigendom() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.BeginwaardeEigendomColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'BeginwaardeEigendom' in table 'tblWagenPark' is DBNul"& _ 
                            "l.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.BeginwaardeEigendomColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property RestwaardeEigendom() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.RestwaardeEigendomColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'RestwaardeEigendom' in table 'tblWagenPark' is DBNull"& _ 
                            ".", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.RestwaardeEigendomColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property AfschrijvingPerMaand() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.AfschrijvingPerMaandColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'AfschrijvingPerMaand' in table 'tblWagenPark' is DBN"& _ 
                            "ull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.AfschrijvingPerMaandColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeraamdeOnderhoudskostenMnd() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.GeraamdeOnderhoudskostenMndColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeraamdeOnderhoudskostenMnd' in table 'tblWagenPark' is"& _ 
                            " DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.GeraamdeOnderhoudskostenMndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property GeraamdeBrandstofkostenMnd() As Decimal
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.GeraamdeBrandstofkostenMndColumn),Decimal)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'GeraamdeBrandstofkostenMnd' in table 'tblWagenPark' is "& _ 
                            "DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.GeraamdeBrandstofkostenMndColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Opmerkingen() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.OpmerkingenColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Opmerkingen' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.OpmerkingenColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property Leverancier() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.LeverancierColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'Leverancier' in table 'tblWagenPark' is DBNull.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverancierColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LeverancierAdres() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.LeverancierAdresColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeverancierAdres' in table 'tblWagenPark' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverancierAdresColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LeverancierPostcode() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.LeverancierPostcodeColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeverancierPostcode' in table 'tblWagenPark' is DBNu"& _ 
                            "ll.", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverancierPostcodeColumn) = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.CodeDom.Compiler.GeneratedCodeAttribute("System.Data.Design.TypedDataSetGenerator", "16.0.0.0")>  _
        Public Property LeverancierPlaats() As String
            Get
                Try 
                    Return CType(Me(Me.tabletblWagenPark.LeverancierPlaatsColumn),String)
                Catch e As Global.System.InvalidCastException
                    Throw New Global.System.Data.StrongTypingException("The value for column 'LeverancierPlaats' in table 'tblWagenPark' is DBNull."& _ 
                            "", e)
                End Try
            End Get
            Set
                Me(Me.tabletblWagenPark.LeverancierPlaatsColumn) = value
            End Set
        End Property
        
    End Class
    
End Class

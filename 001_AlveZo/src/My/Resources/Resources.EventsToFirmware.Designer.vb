Namespace My.Resources

    Partial Friend Module Resources

        Friend ReadOnly Property EventX55001() As String
            Get
                Return ResourceManager.GetString("EventX55001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX55002() As String
            Get
                Return ResourceManager.GetString("EventX55002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX55003() As String
            Get
                Return ResourceManager.GetString("EventX55003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX55004() As String
            Get
                Return ResourceManager.GetString("EventX55004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX55005() As String
            Get
                Return ResourceManager.GetString("EventX55005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX56() As String
            Get
                Return ResourceManager.GetString("EventX56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX56001() As String
            Get
                Return ResourceManager.GetString("EventX56001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX56002() As String
            Get
                Return ResourceManager.GetString("EventX56002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX56003() As String
            Get
                Return ResourceManager.GetString("EventX56003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX56004() As String
            Get
                Return ResourceManager.GetString("EventX56004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX57() As String
            Get
                Return ResourceManager.GetString("EventX57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX57001() As String
            Get
                Return ResourceManager.GetString("EventX57001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX57002() As String
            Get
                Return ResourceManager.GetString("EventX57002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX57003() As String
            Get
                Return ResourceManager.GetString("EventX57003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX58() As String
            Get
                Return ResourceManager.GetString("EventX58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX58001() As String
            Get
                Return ResourceManager.GetString("EventX58001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX58002() As String
            Get
                Return ResourceManager.GetString("EventX58002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX58003() As String
            Get
                Return ResourceManager.GetString("EventX58003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX59() As String
            Get
                Return ResourceManager.GetString("EventX59", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX60() As String
            Get
                Return ResourceManager.GetString("EventX60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX60001() As String
            Get
                Return ResourceManager.GetString("EventX60001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX60002() As String
            Get
                Return ResourceManager.GetString("EventX60002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX60003() As String
            Get
                Return ResourceManager.GetString("EventX60003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX61() As String
            Get
                Return ResourceManager.GetString("EventX61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX62() As String
            Get
                Return ResourceManager.GetString("EventX62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX63() As String
            Get
                Return ResourceManager.GetString("EventX63", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX64() As String
            Get
                Return ResourceManager.GetString("EventX64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX65() As String
            Get
                Return ResourceManager.GetString("EventX65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX65001() As String
            Get
                Return ResourceManager.GetString("EventX65001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX65002() As String
            Get
                Return ResourceManager.GetString("EventX65002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX65003() As String
            Get
                Return ResourceManager.GetString("EventX65003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX70001() As String
            Get
                Return ResourceManager.GetString("EventX70001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX70002() As String
            Get
                Return ResourceManager.GetString("EventX70002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX70003() As String
            Get
                Return ResourceManager.GetString("EventX70003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX71001() As String
            Get
                Return ResourceManager.GetString("EventX71001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX71003() As String
            Get
                Return ResourceManager.GetString("EventX71003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX73001() As String
            Get
                Return ResourceManager.GetString("EventX73001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX73003() As String
            Get
                Return ResourceManager.GetString("EventX73003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX75001() As String
            Get
                Return ResourceManager.GetString("EventX75001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX75002() As String
            Get
                Return ResourceManager.GetString("EventX75002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX75003() As String
            Get
                Return ResourceManager.GetString("EventX75003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX80() As String
            Get
                Return ResourceManager.GetString("EventX80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX80001() As String
            Get
                Return ResourceManager.GetString("EventX80001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX80002() As String
            Get
                Return ResourceManager.GetString("EventX80002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX80003() As String
            Get
                Return ResourceManager.GetString("EventX80003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX81() As String
            Get
                Return ResourceManager.GetString("EventX81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX81001() As String
            Get
                Return ResourceManager.GetString("EventX81001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX81002() As String
            Get
                Return ResourceManager.GetString("EventX81002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX81003() As String
            Get
                Return ResourceManager.GetString("EventX81003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX82() As String
            Get
                Return ResourceManager.GetString("EventX82", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX82002() As String
            Get
                Return ResourceManager.GetString("EventX82002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX83() As String
            Get
                Return ResourceManager.GetString("EventX83", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX83001() As String
            Get
                Return ResourceManager.GetString("EventX83001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX83003() As String
            Get
                Return ResourceManager.GetString("EventX83003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX84() As String
            Get
                Return ResourceManager.GetString("EventX84", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX84001() As String
            Get
                Return ResourceManager.GetString("EventX84001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX84002() As String
            Get
                Return ResourceManager.GetString("EventX84002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX84003() As String
            Get
                Return ResourceManager.GetString("EventX84003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX90001() As String
            Get
                Return ResourceManager.GetString("EventX90001", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX90002() As String
            Get
                Return ResourceManager.GetString("EventX90002", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX90003() As String
            Get
                Return ResourceManager.GetString("EventX90003", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX90004() As String
            Get
                Return ResourceManager.GetString("EventX90004", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EventX90005() As String
            Get
                Return ResourceManager.GetString("EventX90005", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSCantdeleteGAPB() As String
            Get
                Return ResourceManager.GetString("EWSCantdeleteGAPB", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig100() As String
            Get
                Return ResourceManager.GetString("EWSConfig100", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig101() As String
            Get
                Return ResourceManager.GetString("EWSConfig101", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig102() As String
            Get
                Return ResourceManager.GetString("EWSConfig102", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig103() As String
            Get
                Return ResourceManager.GetString("EWSConfig103", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig104() As String
            Get
                Return ResourceManager.GetString("EWSConfig104", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig105() As String
            Get
                Return ResourceManager.GetString("EWSConfig105", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig106() As String
            Get
                Return ResourceManager.GetString("EWSConfig106", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig107() As String
            Get
                Return ResourceManager.GetString("EWSConfig107", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig108() As String
            Get
                Return ResourceManager.GetString("EWSConfig108", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig109() As String
            Get
                Return ResourceManager.GetString("EWSConfig109", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig110() As String
            Get
                Return ResourceManager.GetString("EWSConfig110", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig111() As String
            Get
                Return ResourceManager.GetString("EWSConfig111", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig112() As String
            Get
                Return ResourceManager.GetString("EWSConfig112", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig113() As String
            Get
                Return ResourceManager.GetString("EWSConfig113", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig114() As String
            Get
                Return ResourceManager.GetString("EWSConfig114", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig115() As String
            Get
                Return ResourceManager.GetString("EWSConfig115", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig116() As String
            Get
                Return ResourceManager.GetString("EWSConfig116", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig117() As String
            Get
                Return ResourceManager.GetString("EWSConfig117", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig118() As String
            Get
                Return ResourceManager.GetString("EWSConfig118", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig119() As String
            Get
                Return ResourceManager.GetString("EWSConfig119", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig120() As String
            Get
                Return ResourceManager.GetString("EWSConfig120", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig121() As String
            Get
                Return ResourceManager.GetString("EWSConfig121", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig122() As String
            Get
                Return ResourceManager.GetString("EWSConfig122", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig123() As String
            Get
                Return ResourceManager.GetString("EWSConfig123", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig124() As String
            Get
                Return ResourceManager.GetString("EWSConfig124", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig125() As String
            Get
                Return ResourceManager.GetString("EWSConfig125", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig126() As String
            Get
                Return ResourceManager.GetString("EWSConfig126", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig127() As String
            Get
                Return ResourceManager.GetString("EWSConfig127", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig128() As String
            Get
                Return ResourceManager.GetString("EWSConfig128", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig129() As String
            Get
                Return ResourceManager.GetString("EWSConfig129", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig130() As String
            Get
                Return ResourceManager.GetString("EWSConfig130", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig131() As String
            Get
                Return ResourceManager.GetString("EWSConfig131", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig132() As String
            Get
                Return ResourceManager.GetString("EWSConfig132", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig133() As String
            Get
                Return ResourceManager.GetString("EWSConfig133", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig134() As String
            Get
                Return ResourceManager.GetString("EWSConfig134", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig135() As String
            Get
                Return ResourceManager.GetString("EWSConfig135", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig136() As String
            Get
                Return ResourceManager.GetString("EWSConfig136", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig137() As String
            Get
                Return ResourceManager.GetString("EWSConfig137", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig138() As String
            Get
                Return ResourceManager.GetString("EWSConfig138", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig141() As String
            Get
                Return ResourceManager.GetString("EWSConfig141", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig142() As String
            Get
                Return ResourceManager.GetString("EWSConfig142", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig143() As String
            Get
                Return ResourceManager.GetString("EWSConfig143", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig144() As String
            Get
                Return ResourceManager.GetString("EWSConfig144", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig145() As String
            Get
                Return ResourceManager.GetString("EWSConfig145", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig146() As String
            Get
                Return ResourceManager.GetString("EWSConfig146", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig147() As String
            Get
                Return ResourceManager.GetString("EWSConfig147", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig148() As String
            Get
                Return ResourceManager.GetString("EWSConfig148", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig149() As String
            Get
                Return ResourceManager.GetString("EWSConfig149", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig150() As String
            Get
                Return ResourceManager.GetString("EWSConfig150", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig161() As String
            Get
                Return ResourceManager.GetString("EWSConfig161", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig162() As String
            Get
                Return ResourceManager.GetString("EWSConfig162", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig163() As String
            Get
                Return ResourceManager.GetString("EWSConfig163", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig164() As String
            Get
                Return ResourceManager.GetString("EWSConfig164", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig165() As String
            Get
                Return ResourceManager.GetString("EWSConfig165", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig166() As String
            Get
                Return ResourceManager.GetString("EWSConfig166", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig167() As String
            Get
                Return ResourceManager.GetString("EWSConfig167", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig168() As String
            Get
                Return ResourceManager.GetString("EWSConfig168", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig169() As String
            Get
                Return ResourceManager.GetString("EWSConfig169", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig170() As String
            Get
                Return ResourceManager.GetString("EWSConfig170", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig173() As String
            Get
                Return ResourceManager.GetString("EWSConfig173", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig174() As String
            Get
                Return ResourceManager.GetString("EWSConfig174", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig175() As String
            Get
                Return ResourceManager.GetString("EWSConfig175", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig176() As String
            Get
                Return ResourceManager.GetString("EWSConfig176", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig177() As String
            Get
                Return ResourceManager.GetString("EWSConfig177", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig178() As String
            Get
                Return ResourceManager.GetString("EWSConfig178", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig179() As String
            Get
                Return ResourceManager.GetString("EWSConfig179", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig180() As String
            Get
                Return ResourceManager.GetString("EWSConfig180", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig181() As String
            Get
                Return ResourceManager.GetString("EWSConfig181", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig182() As String
            Get
                Return ResourceManager.GetString("EWSConfig182", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig209() As String
            Get
                Return ResourceManager.GetString("EWSConfig209", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig210() As String
            Get
                Return ResourceManager.GetString("EWSConfig210", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig211() As String
            Get
                Return ResourceManager.GetString("EWSConfig211", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig212() As String
            Get
                Return ResourceManager.GetString("EWSConfig212", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig213() As String
            Get
                Return ResourceManager.GetString("EWSConfig213", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig214() As String
            Get
                Return ResourceManager.GetString("EWSConfig214", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig215() As String
            Get
                Return ResourceManager.GetString("EWSConfig215", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig216() As String
            Get
                Return ResourceManager.GetString("EWSConfig216", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig217() As String
            Get
                Return ResourceManager.GetString("EWSConfig217", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig218() As String
            Get
                Return ResourceManager.GetString("EWSConfig218", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig219() As String
            Get
                Return ResourceManager.GetString("EWSConfig219", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig220() As String
            Get
                Return ResourceManager.GetString("EWSConfig220", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig221() As String
            Get
                Return ResourceManager.GetString("EWSConfig221", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig222() As String
            Get
                Return ResourceManager.GetString("EWSConfig222", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig24() As String
            Get
                Return ResourceManager.GetString("EWSConfig24", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig25() As String
            Get
                Return ResourceManager.GetString("EWSConfig25", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig26() As String
            Get
                Return ResourceManager.GetString("EWSConfig26", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig27() As String
            Get
                Return ResourceManager.GetString("EWSConfig27", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig28() As String
            Get
                Return ResourceManager.GetString("EWSConfig28", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig29() As String
            Get
                Return ResourceManager.GetString("EWSConfig29", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig30() As String
            Get
                Return ResourceManager.GetString("EWSConfig30", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig31() As String
            Get
                Return ResourceManager.GetString("EWSConfig31", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig32() As String
            Get
                Return ResourceManager.GetString("EWSConfig32", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig40() As String
            Get
                Return ResourceManager.GetString("EWSConfig40", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig41() As String
            Get
                Return ResourceManager.GetString("EWSConfig41", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig42() As String
            Get
                Return ResourceManager.GetString("EWSConfig42", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig43() As String
            Get
                Return ResourceManager.GetString("EWSConfig43", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig44() As String
            Get
                Return ResourceManager.GetString("EWSConfig44", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig45() As String
            Get
                Return ResourceManager.GetString("EWSConfig45", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig46() As String
            Get
                Return ResourceManager.GetString("EWSConfig46", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig47() As String
            Get
                Return ResourceManager.GetString("EWSConfig47", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig48() As String
            Get
                Return ResourceManager.GetString("EWSConfig48", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig56() As String
            Get
                Return ResourceManager.GetString("EWSConfig56", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig57() As String
            Get
                Return ResourceManager.GetString("EWSConfig57", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig58() As String
            Get
                Return ResourceManager.GetString("EWSConfig58", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig59() As String
            Get
                Return ResourceManager.GetString("EWSConfig59", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig60() As String
            Get
                Return ResourceManager.GetString("EWSConfig60", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig61() As String
            Get
                Return ResourceManager.GetString("EWSConfig61", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig62() As String
            Get
                Return ResourceManager.GetString("EWSConfig62", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig64() As String
            Get
                Return ResourceManager.GetString("EWSConfig64", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig65() As String
            Get
                Return ResourceManager.GetString("EWSConfig65", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig66() As String
            Get
                Return ResourceManager.GetString("EWSConfig66", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig67() As String
            Get
                Return ResourceManager.GetString("EWSConfig67", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig68() As String
            Get
                Return ResourceManager.GetString("EWSConfig68", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig69() As String
            Get
                Return ResourceManager.GetString("EWSConfig69", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig70() As String
            Get
                Return ResourceManager.GetString("EWSConfig70", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig72() As String
            Get
                Return ResourceManager.GetString("EWSConfig72", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig73() As String
            Get
                Return ResourceManager.GetString("EWSConfig73", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig74() As String
            Get
                Return ResourceManager.GetString("EWSConfig74", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig75() As String
            Get
                Return ResourceManager.GetString("EWSConfig75", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig76() As String
            Get
                Return ResourceManager.GetString("EWSConfig76", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig77() As String
            Get
                Return ResourceManager.GetString("EWSConfig77", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig78() As String
            Get
                Return ResourceManager.GetString("EWSConfig78", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig79() As String
            Get
                Return ResourceManager.GetString("EWSConfig79", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig80() As String
            Get
                Return ResourceManager.GetString("EWSConfig80", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig81() As String
            Get
                Return ResourceManager.GetString("EWSConfig81", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig85() As String
            Get
                Return ResourceManager.GetString("EWSConfig85", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig86() As String
            Get
                Return ResourceManager.GetString("EWSConfig86", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig87() As String
            Get
                Return ResourceManager.GetString("EWSConfig87", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig88() As String
            Get
                Return ResourceManager.GetString("EWSConfig88", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig89() As String
            Get
                Return ResourceManager.GetString("EWSConfig89", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig90() As String
            Get
                Return ResourceManager.GetString("EWSConfig90", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig91() As String
            Get
                Return ResourceManager.GetString("EWSConfig91", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig92() As String
            Get
                Return ResourceManager.GetString("EWSConfig92", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig93() As String
            Get
                Return ResourceManager.GetString("EWSConfig93", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig94() As String
            Get
                Return ResourceManager.GetString("EWSConfig94", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig98() As String
            Get
                Return ResourceManager.GetString("EWSConfig98", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property EWSConfig99() As String
            Get
                Return ResourceManager.GetString("EWSConfig99", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExeArguments() As String
            Get
                Return ResourceManager.GetString("ExeArguments", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property export_poraka1() As String
            Get
                Return ResourceManager.GetString("export_poraka1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property export_poraka2() As String
            Get
                Return ResourceManager.GetString("export_poraka2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property export_poraka3() As String
            Get
                Return ResourceManager.GetString("export_poraka3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property export_poraka4() As String
            Get
                Return ResourceManager.GetString("export_poraka4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export1() As String
            Get
                Return ResourceManager.GetString("Export1", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export10() As String
            Get
                Return ResourceManager.GetString("Export10", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export11() As String
            Get
                Return ResourceManager.GetString("Export11", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export12() As String
            Get
                Return ResourceManager.GetString("Export12", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export13() As String
            Get
                Return ResourceManager.GetString("Export13", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export14() As String
            Get
                Return ResourceManager.GetString("Export14", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export15() As String
            Get
                Return ResourceManager.GetString("Export15", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export2() As String
            Get
                Return ResourceManager.GetString("Export2", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export3() As String
            Get
                Return ResourceManager.GetString("Export3", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export4() As String
            Get
                Return ResourceManager.GetString("Export4", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export5() As String
            Get
                Return ResourceManager.GetString("Export5", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export6() As String
            Get
                Return ResourceManager.GetString("Export6", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export7() As String
            Get
                Return ResourceManager.GetString("Export7", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export8() As String
            Get
                Return ResourceManager.GetString("Export8", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Export9() As String
            Get
                Return ResourceManager.GetString("Export9", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExportConfig() As String
            Get
                Return ResourceManager.GetString("ExportConfig", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExportEncryption() As String
            Get
                Return ResourceManager.GetString("ExportEncryption", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExportFailed() As String
            Get
                Return ResourceManager.GetString("ExportFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property ExportOK() As String
            Get
                Return ResourceManager.GetString("ExportOK", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Fail() As String
            Get
                Return ResourceManager.GetString("Fail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FailToEncode() As String
            Get
                Return ResourceManager.GetString("FailToEncode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FailToGetUpdate() As String
            Get
                Return ResourceManager.GetString("FailToGetUpdate", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FastMode() As String
            Get
                Return ResourceManager.GetString("FastMode", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FileExists() As String
            Get
                Return ResourceManager.GetString("FileExists", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FileID() As String
            Get
                Return ResourceManager.GetString("FileID", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FileNotExist() As String
            Get
                Return ResourceManager.GetString("FileNotExist", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterExistsOverwrite() As String
            Get
                Return ResourceManager.GetString("FilterExistsOverwrite", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FilterName() As String
            Get
                Return ResourceManager.GetString("FilterName", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Finger() As String
            Get
                Return ResourceManager.GetString("Finger", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FIReport() As String
            Get
                Return ResourceManager.GetString("FIReport", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FireReportFolder() As String
            Get
                Return ResourceManager.GetString("FireReportFolder", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property Firmware() As String
            Get
                Return ResourceManager.GetString("Firmware", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareDoneNotResetted() As String
            Get
                Return ResourceManager.GetString("FirmwareDoneNotResetted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareFail() As String
            Get
                Return ResourceManager.GetString("FirmwareFail", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareNoDesfire() As String
            Get
                Return ResourceManager.GetString("FirmwareNoDesfire", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareSentToServer() As String
            Get
                Return ResourceManager.GetString("FirmwareSentToServer", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareSuccess() As String
            Get
                Return ResourceManager.GetString("FirmwareSuccess", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareUpdateCanceled() As String
            Get
                Return ResourceManager.GetString("FirmwareUpdateCanceled", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareUpdateManual() As String
            Get
                Return ResourceManager.GetString("FirmwareUpdateManual", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareUpdateStarted() As String
            Get
                Return ResourceManager.GetString("FirmwareUpdateStarted", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareUpgradeFailed() As String
            Get
                Return ResourceManager.GetString("FirmwareUpgradeFailed", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareUpgradeQuestionDesktop() As String
            Get
                Return ResourceManager.GetString("FirmwareUpgradeQuestionDesktop", resourceCulture)
            End Get
        End Property

        Friend ReadOnly Property FirmwareUpgradeWarning() As String
            Get
                Return ResourceManager.GetString("FirmwareUpgradeWarning", resourceCulture)
            End Get
        End Property

    End Module
End Namespace

' Fills the export-format table jnCrystalFormatTypes with 48 entries. Each entry pairs a code, a
' display name and a file extension with a Crystal Reports ExportFormatType value. The sub moves a
' running index through the table and sets each slot's four fields from IntConstants.GetFlag and
' StringResources.GetString lookups, so the text and numbers live in those resource stores, not
' here. Each slot's position is built from the one before it, so the blocks must stay in their
' current order. The table must already be large enough for the final index before the sub runs.
Imports CrystalDecisions.Shared
Imports Singletons
'--------------------------------------------------------------------------------------------------
Partial Friend Module ReportRunner


#Region "Procs to initialize structures"
	''' <summary>
	''' Runs straight through with no branching and no error handling. A failing lookup, or an index
	''' past the array's upper bound, raises an exception that stops the fill partway: earlier slots
	''' stay set and later ones are left untouched. Because iFT is local, calling the sub again
	''' starts the cursor over from the same starting lookup rather than continuing from the last
	''' slot.
	''' </summary>
	Public Sub jnLoadJNRRVStructures()

		' iFT is the slot cursor and is never reset. Each slot's position is the starting flag
		' plus every increment up to and including that slot's own.
		Dim iFT As Integer = IntConstants.GetFlag(158548)

		' The cursor advances before the first slot is written, as it does before every later
		' slot. The first entry therefore lands at the sum of two lookups, not at the starting
		' value itself.
		iFT += IntConstants.GetFlag(158552)
		' With evaluates jnCrystalFormatTypes(iFT) once, so all four fields go to the slot the
		' cursor points at right then. Moving the increment after the block would place every
		' entry in a different slot.
		With jnCrystalFormatTypes(iFT)
			' Code and Name use the same resource key here, so this entry's code and display name
			' are the same text.
			.Code = StringResources.GetString(214276)
			.Name = StringResources.GetString(214276)
			' CType from Integer to an enum does no range check, so whatever integer GetFlag
			' returns is stored even if it matches no ExportFormatType member.
			.crValue = CType(IntConstants.GetFlag(158556), ExportFormatType)
			' Ext is looked up separately from Code and Name, so one extension key can serve
			' several formats, as the runs of shared keys below show.
			.Ext = StringResources.GetString(703763)
		End With
		' Each increment has its own lookup key, so the spacing between slots comes from data.
		' Inserting a block adds one more term to the running sum, which moves every later entry
		' to a new slot unless the following increments are adjusted to match.
		iFT += IntConstants.GetFlag(158560)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214283)
			.Name = StringResources.GetString(703770)
			.crValue = CType(IntConstants.GetFlag(158564), ExportFormatType)
			' Ext reuses the first entry's resource key, so these two formats save with the same
			' extension text.
			.Ext = StringResources.GetString(703763)
		End With
		iFT += IntConstants.GetFlag(158568)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(212287)
			.Name = StringResources.GetString(703807)
			.crValue = CType(IntConstants.GetFlag(158572), ExportFormatType)
			.Ext = StringResources.GetString(703870)
		End With
		iFT += IntConstants.GetFlag(158576)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214267)
			.Name = StringResources.GetString(703877)
			.crValue = CType(IntConstants.GetFlag(158580), ExportFormatType)
			.Ext = StringResources.GetString(703992)
		End With
		iFT += IntConstants.GetFlag(158584)
		With jnCrystalFormatTypes(iFT)
			' This entry and the next four all take Ext from key 704052, so they share one file
			' extension while keeping distinct codes, names and format values.
			.Code = StringResources.GetString(533758)
			.Name = StringResources.GetString(704001)
			.crValue = CType(IntConstants.GetFlag(158588), ExportFormatType)
			.Ext = StringResources.GetString(704052)
		End With
		iFT += IntConstants.GetFlag(158592)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(533289)
			.Name = StringResources.GetString(704059)
			.crValue = CType(IntConstants.GetFlag(158596), ExportFormatType)
			.Ext = StringResources.GetString(704052)
		End With
		iFT += IntConstants.GetFlag(158600)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(709198)
			.Name = StringResources.GetString(709209)
			.crValue = CType(IntConstants.GetFlag(158604), ExportFormatType)
			.Ext = StringResources.GetString(704052)
		End With
		iFT += IntConstants.GetFlag(158608)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214349)
			.Name = StringResources.GetString(704380)
			.crValue = CType(IntConstants.GetFlag(158612), ExportFormatType)
			.Ext = StringResources.GetString(704052)
		End With
		iFT += IntConstants.GetFlag(158616)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214358)
			.Name = StringResources.GetString(709310)
			.crValue = CType(IntConstants.GetFlag(158620), ExportFormatType)
			.Ext = StringResources.GetString(704052)
		End With
		iFT += IntConstants.GetFlag(158624)
		' This entry and the next one share Ext key 704668.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214369)
			.Name = StringResources.GetString(704627)
			.crValue = CType(IntConstants.GetFlag(158628), ExportFormatType)
			.Ext = StringResources.GetString(704668)
		End With
		iFT += IntConstants.GetFlag(158632)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214378)
			.Name = StringResources.GetString(709425)
			.crValue = CType(IntConstants.GetFlag(158636), ExportFormatType)
			.Ext = StringResources.GetString(704668)
		End With
		iFT += IntConstants.GetFlag(158640)
		' Ext key 705060 starts here for five consecutive entries and is used by nine more further
		' down. That makes it the most shared extension in the table: changing that one resource
		' changes the extension of all fourteen formats.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214292)
			.Name = StringResources.GetString(704977)
			.crValue = CType(IntConstants.GetFlag(158644), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158648)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705067)
			.Name = StringResources.GetString(705078)
			.crValue = CType(IntConstants.GetFlag(158652), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158656)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705185)
			.Name = StringResources.GetString(705196)
			.crValue = CType(IntConstants.GetFlag(158660), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158664)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705309)
			.Name = StringResources.GetString(705320)
			.crValue = CType(IntConstants.GetFlag(158668), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158672)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705405)
			.Name = StringResources.GetString(705416)
			.crValue = CType(IntConstants.GetFlag(158676), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158680)
		' Six consecutive entries take Ext from key 705582.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214301)
			.Name = StringResources.GetString(705507)
			.crValue = CType(IntConstants.GetFlag(158684), ExportFormatType)
			.Ext = StringResources.GetString(705582)
		End With
		iFT += IntConstants.GetFlag(158688)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(533300)
			.Name = StringResources.GetString(705589)
			.crValue = CType(IntConstants.GetFlag(158692), ExportFormatType)
			.Ext = StringResources.GetString(705582)
		End With
		iFT += IntConstants.GetFlag(158696)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705688)
			.Name = StringResources.GetString(705699)
			.crValue = CType(IntConstants.GetFlag(158700), ExportFormatType)
			.Ext = StringResources.GetString(705582)
		End With
		iFT += IntConstants.GetFlag(158704)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705798)
			.Name = StringResources.GetString(705809)
			.crValue = CType(IntConstants.GetFlag(158708), ExportFormatType)
			.Ext = StringResources.GetString(705582)
		End With
		iFT += IntConstants.GetFlag(158712)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(705914)
			.Name = StringResources.GetString(705925)
			.crValue = CType(IntConstants.GetFlag(158716), ExportFormatType)
			.Ext = StringResources.GetString(705582)
		End With
		iFT += IntConstants.GetFlag(158720)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(706002)
			.Name = StringResources.GetString(706013)
			.crValue = CType(IntConstants.GetFlag(158724), ExportFormatType)
			.Ext = StringResources.GetString(705582)
		End With
		iFT += IntConstants.GetFlag(158728)
		' No other slot uses this entry's Ext key.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214326)
			.Name = StringResources.GetString(532101)
			.crValue = CType(IntConstants.GetFlag(158732), ExportFormatType)
			.Ext = StringResources.GetString(706096)
		End With
		iFT += IntConstants.GetFlag(158736)
		' This entry and the next two share Ext key 706136.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214333)
			.Name = StringResources.GetString(706103)
			.crValue = CType(IntConstants.GetFlag(158740), ExportFormatType)
			.Ext = StringResources.GetString(706136)
		End With
		iFT += IntConstants.GetFlag(158744)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214470)
			.Name = StringResources.GetString(706143)
			.crValue = CType(IntConstants.GetFlag(158748), ExportFormatType)
			.Ext = StringResources.GetString(706136)
		End With
		iFT += IntConstants.GetFlag(158752)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214479)
			.Name = StringResources.GetString(706226)
			.crValue = CType(IntConstants.GetFlag(158756), ExportFormatType)
			.Ext = StringResources.GetString(706136)
		End With
		iFT += IntConstants.GetFlag(158760)
		' Ext key 705060 returns here for nine consecutive entries after the runs above. Entries
		' that share an extension are therefore not all next to each other in the table.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214434)
			.Name = StringResources.GetString(706315)
			.crValue = CType(IntConstants.GetFlag(158764), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158768)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214443)
			.Name = StringResources.GetString(706382)
			.crValue = CType(IntConstants.GetFlag(158772), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158776)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214452)
			.Name = StringResources.GetString(706449)
			.crValue = CType(IntConstants.GetFlag(158780), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158784)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214407)
			.Name = StringResources.GetString(706514)
			.crValue = CType(IntConstants.GetFlag(158788), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158792)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214416)
			.Name = StringResources.GetString(706575)
			.crValue = CType(IntConstants.GetFlag(158796), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158800)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214425)
			.Name = StringResources.GetString(706636)
			.crValue = CType(IntConstants.GetFlag(158804), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158808)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214389)
			.Name = StringResources.GetString(706752)
			.crValue = CType(IntConstants.GetFlag(158812), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158816)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(706823)
			.Name = StringResources.GetString(706834)
			.crValue = CType(IntConstants.GetFlag(158820), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158824)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(706917)
			.Name = StringResources.GetString(706928)
			.crValue = CType(IntConstants.GetFlag(158828), ExportFormatType)
			.Ext = StringResources.GetString(705060)
		End With
		iFT += IntConstants.GetFlag(158832)
		' This entry and the next two share Ext key 707053.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(706981)
			.Name = StringResources.GetString(706992)
			.crValue = CType(IntConstants.GetFlag(158836), ExportFormatType)
			.Ext = StringResources.GetString(707053)
		End With
		iFT += IntConstants.GetFlag(158840)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(707060)
			.Name = StringResources.GetString(707071)
			.crValue = CType(IntConstants.GetFlag(158844), ExportFormatType)
			.Ext = StringResources.GetString(707053)
		End With
		iFT += IntConstants.GetFlag(158848)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(707126)
			.Name = StringResources.GetString(707137)
			.crValue = CType(IntConstants.GetFlag(158852), ExportFormatType)
			.Ext = StringResources.GetString(707053)
		End With
		iFT += IntConstants.GetFlag(158856)
		' This is the only entry that takes its Ext from key 458806.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(214488)
			.Name = StringResources.GetString(708036)
			.crValue = CType(IntConstants.GetFlag(158860), ExportFormatType)
			.Ext = StringResources.GetString(458806)
		End With
		iFT += IntConstants.GetFlag(158864)
		' From here on, most entries have their own Ext key. The exception is the entry that
		' reuses 708826 a few slots further on.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213200)
			.Name = StringResources.GetString(708511)
			.crValue = CType(IntConstants.GetFlag(158868), ExportFormatType)
			.Ext = StringResources.GetString(708584)
		End With
		iFT += IntConstants.GetFlag(158872)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213209)
			.Name = StringResources.GetString(708591)
			.crValue = CType(IntConstants.GetFlag(158876), ExportFormatType)
			.Ext = StringResources.GetString(708666)
		End With
		iFT += IntConstants.GetFlag(158880)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213220)
			.Name = StringResources.GetString(708673)
			.crValue = CType(IntConstants.GetFlag(158884), ExportFormatType)
			.Ext = StringResources.GetString(708746)
		End With
		iFT += IntConstants.GetFlag(158888)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213229)
			.Name = StringResources.GetString(708753)
			.crValue = CType(IntConstants.GetFlag(158892), ExportFormatType)
			.Ext = StringResources.GetString(708826)
		End With
		iFT += IntConstants.GetFlag(158896)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213238)
			.Name = StringResources.GetString(708833)
			.crValue = CType(IntConstants.GetFlag(158900), ExportFormatType)
			.Ext = StringResources.GetString(708906)
		End With
		iFT += IntConstants.GetFlag(158904)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213247)
			.Name = StringResources.GetString(708913)
			.crValue = CType(IntConstants.GetFlag(158908), ExportFormatType)
			.Ext = StringResources.GetString(708986)
		End With
		iFT += IntConstants.GetFlag(158912)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213256)
			.Name = StringResources.GetString(708993)
			.crValue = CType(IntConstants.GetFlag(158916), ExportFormatType)
			.Ext = StringResources.GetString(709068)
		End With
		iFT += IntConstants.GetFlag(158920)
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213267)
			.Name = StringResources.GetString(709075)
			.crValue = CType(IntConstants.GetFlag(158924), ExportFormatType)
			' Ext key 708826 was already used four entries earlier, so this entry and that one
			' share an extension.
			.Ext = StringResources.GetString(708826)
		End With
		iFT += IntConstants.GetFlag(158928)
		' This is the last slot written. The array must reach the index formed by the starting
		' flag plus all 48 increments; otherwise this line throws IndexOutOfRangeException after
		' the 47 earlier entries are already stored.
		With jnCrystalFormatTypes(iFT)
			.Code = StringResources.GetString(213278)
			.Name = StringResources.GetString(709150)
			.crValue = CType(IntConstants.GetFlag(158932), ExportFormatType)
			.Ext = StringResources.GetString(709191)
		End With

	End Sub

#End Region


End Module
'--------------------------------------------------------------------------------------------------

' Tests of import-connection rules that need no form: when a schedule of times of day or of an
' interval is due, how connections of different types save to one ini file and load back as their
' own type, and how a mapping file round-trips. The schedule tests work only on clsImportFile
' objects in memory, with times built from Today and Now. The file tests write to uniquely named
' temporary paths and delete them in Finally, even when an assertion fails.
Imports System.IO
Imports Xunit
Imports WRDB.Data
Imports WRDB.Tasks

Namespace Tasks

    Public Class ImportRuleTests

        <Fact>
        Public Sub Schedule_TimesOfDayAreDueOnceEachAfterTheyPass()
            Dim imp As New clsImportFile("Times") With {.ImportTimeOption = clsImport.enumImportTimeOption.Times}
            ' Times are given as comma-separated text, and ImportTimes returns them in the same
            ' form.
            imp.ResetLastImportDates("08:00, 13:30")
            Assert.Equal("08:00, 13:30", imp.ImportTimes())

            ' Ran at 08:00 today; 13:30 of yesterday was the last run of the other time.
            imp.LastImportDates = $"{Today.AddHours(8):yyyy/MM/dd HH:mm}, {Today.AddDays(-1).AddHours(13.5):yyyy/MM/dd HH:mm}"
            ' At 09:00 the 08:00 time has already run today and 13:30 has not come, so nothing is
            ' due.
            Assert.False(imp.IsImportDue(Today.AddHours(9)))
            ' At 13:30 the 13:30 time has passed again since its run yesterday, so it is due.
            Assert.True(imp.IsImportDue(Today.AddHours(13.5)))
            ' Tomorrow at 08:00 the 08:00 time passes again after today's run.
            Assert.True(imp.IsImportDue(Today.AddDays(1).AddHours(8)))

            ' Resetting marks every time already passed as done.
            imp.ResetLastImportDates()
            ' Without an argument the reset works from the times already held; now nothing is due,
            ' but a day later each time has passed again.
            Assert.False(imp.IsImportDue(Now))
            Assert.True(imp.IsImportDue(Now.AddDays(1)))

            ' A connection never run is due.
            imp.LastImportDates = ""
            ' An empty list of last dates counts as never run.
            Assert.True(imp.IsImportDue(Now))
        End Sub

        <Fact>
        Public Sub Schedule_IntervalIsDueWhenTheMinutesHaveElapsed()
            Dim imp As New clsImportFile("Interval") With {.ImportTimeOption = clsImport.enumImportTimeOption.Interval, .ImportInterval = 30}
            ' The interval text does not replace the times of day.
            imp.ResetLastImportDates("30")
            Assert.Equal("03:00", imp.ImportTimes())
            ' The reset records now as the last run: 29 minutes later is not due and 31 minutes
            ' later is.
            Assert.False(imp.IsImportDue(Now.AddMinutes(29)))
            Assert.True(imp.IsImportDue(Now.AddMinutes(31)))
        End Sub

        <Fact>
        Public Sub Connections_SaveToAnImportConfigurationFileAndLoadBackByType()
            Dim fn As String = Path.Combine(Path.GetTempPath, $"wrdbtasks_{Guid.NewGuid:N}.impconfig")
            Try
                Dim ini As New clsIniFile(fn, True)
                ' Fields of several kinds (enum, text, Boolean, integer, Double and Date) are set
                ' so that each kind is seen to round-trip.
                Dim hx As New clsImportHydrolynx("Creek gauges") With {.WRDBProjectName = "P", .WRDBTable = "Data1", .ImportFrom = clsImportHydrolynx.enumImportFrom.FTP,
                    .ImportFolder = "outgoing", .ServerName = "127.0.0.1", .Resample = True, .ResampleInterval = 15, .MissingActivated = True, .MissingThreshold = 12.5,
                    .OverrideDateRange = True, .FirstDate = New Date(2024, 1, 2), .LastDate = New Date(2024, 2, 3), .MaxDays = 90}
                ' Both connections go into one ini object under their own sections before a single
                ' Save writes the file.
                hx.Save("Connection_0", ini)
                Dim sc As New clsImportSCADA("Plant") With {.DatabaseType = clsDB.enumDBType.Oracle, .ServerName = "db", .SourceTable = "HIST", .IgnoreZeros = True}
                sc.Save("Connection_1", ini)
                ini.Save("")

                ' A second clsIniFile on the same path, so the values checked come from the file
                ' on disk and not from the first object.
                Dim ini2 As New clsIniFile(fn, True)
                ' GetImport must return the type written for the section; Load then returns True
                ' once it has filled the fields.
                Dim hx2 = Assert.IsType(Of clsImportHydrolynx)(clsImport.GetImport("Connection_0", ini2))
                Assert.True(hx2.Load("Connection_0", ini2))
                Assert.Equal("Creek gauges", hx2.ConnectionName)
                Assert.Equal(clsImportHydrolynx.enumImportFrom.FTP, hx2.ImportFrom)
                Assert.Equal("outgoing", hx2.ImportFolder)
                Assert.Equal(15, hx2.ResampleInterval)
                Assert.True(hx2.MissingActivated)
                Assert.Equal(12.5, hx2.MissingThreshold)
                Assert.Equal(New Date(2024, 2, 3), hx2.LastDate)
                Assert.Equal(90, hx2.MaxDays)

                Dim sc2 = Assert.IsType(Of clsImportSCADA)(clsImport.GetImport("Connection_1", ini2))
                Assert.True(sc2.Load("Connection_1", ini2))
                Assert.Equal(clsDB.enumDBType.Oracle, sc2.DatabaseType)
                Assert.Equal("HIST", sc2.SourceTable)
                Assert.True(sc2.IgnoreZeros)

                ' A section holding no connection gives none.
                Assert.Null(clsImport.GetImport("Connection_2", ini2))
            Finally
                File.Delete(fn)
            End Try
        End Sub

        <Fact>
        Public Sub Mapping_RoundTripsThroughTheMappingFile()
            Dim fn As String = Path.Combine(Path.GetTempPath, $"wrdbtasks_{Guid.NewGuid:N}.txt")
            Try
                ' The mapping file does not exist yet, and LoadMapping still returns True with an
                ' empty dictionary.
                Dim imp As New clsImportHydrolynx("H") With {.MappingFile = fn}
                ' No file yet: an empty mapping.
                Assert.True(imp.LoadMapping())
                Assert.Empty(imp.dictMapping)

                ' Keys of two shapes, a series identifier and a plain number; the NaN Depth and
                ' the empty codes must survive the file.
                imp.dictMapping.Add("Stage.Working@LOC 1", New clsMapping With {.StationID = "UC1", .PCode = "STAGE", .Depth = Double.NaN, .LCode = "", .CCode = "", .QCode = "P"})
                imp.dictMapping.Add("1001", New clsMapping With {.StationID = "RG1", .PCode = "RAIN", .Depth = 0.5, .LCode = "L", .CCode = "C", .QCode = ""})
                imp.SaveMapping()

                Dim imp2 As New clsImportHydrolynx("H") With {.MappingFile = fn}
                Assert.True(imp2.LoadMapping())
                Assert.Equal(2, imp2.dictMapping.Count)
                With imp2.dictMapping("Stage.Working@LOC 1")
                    Assert.Equal("UC1", .StationID)
                    ' A NaN Depth reads back as NaN.
                    Assert.True(Double.IsNaN(.Depth))
                    Assert.Equal("P", .QCode)
                End With
                Assert.Equal(0.5, imp2.dictMapping("1001").Depth)
                Assert.Equal("C", imp2.dictMapping("1001").CCode)
            Finally
                File.Delete(fn)
            End Try
        End Sub

    End Class

End Namespace

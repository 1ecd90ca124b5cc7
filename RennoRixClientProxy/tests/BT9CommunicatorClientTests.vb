''' <summary>
''' Hosts the BT9 communicator stand-in in the test process, on the port that App.config names.
''' </summary>
Public Class StubHost
    Implements IDisposable
    ''' <summary>
    ''' Initialising this field starts and opens the host, so the service is listening as soon as
    ''' xUnit builds this fixture, which it does once for the whole test class; Dispose closes the
    ''' host after the last test.
    ''' </summary>
    Public ReadOnly Host As ServiceModel.ServiceHost = BT9CommunicatorStub.Program.StartHost("http://127.0.0.1:8741/BT9Communicator")
    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Close()
    End Sub
End Class

''' <summary>
''' All tests share one service instance, so its shipment list grows across tests in whatever order
''' they run. Each test therefore uses its own pallet and tag names and reads shipment IDs from
''' replies rather than expecting a fixed value such as S1.
''' </summary>
Public Class BT9CommunicatorClientTests
    Implements IClassFixture(Of StubHost), IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so each test opens its own client
    ''' and Dispose closes it.
    ''' </summary>
    Private ReadOnly client As New BT9CommunicatorClient()
    Private ReadOnly credentials As New SenderCredentials()
    ''' <summary>
    ''' Replies format dates with the sortable "s" pattern, which carries no zone, so this time
    ''' appears in the expected text as 2026-12-01T06:30:00.
    ''' </summary>
    Private ReadOnly at As New Date(2026, 12, 1, 6, 30, 0, DateTimeKind.Utc)

    ''' <summary>
    ''' Taking the fixture as a parameter is what makes xUnit create StubHost before the first test;
    ''' the body needs nothing from it.
    ''' </summary>
    Public Sub New(ByVal stub As StubHost)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        client.Close()
    End Sub

    <Fact>
    Public Sub CreateAndStartShipmentStartsAShipmentNamedByThePallet()
        Dim id = client.CreateAndStartShipment(credentials, "P-CREATE", "T-CREATE", "GA", at)
        Assert.Equal("Shipment " & id & " pallet P-CREATE open; items: T-CREATE GA from 2026-12-01T06:30:00", client.GetShipmentByID(credentials, id, False, False))
    End Sub

    <Fact>
    Public Sub RemoveMITakesTheTagOffThePallet()
        Dim id = client.CreateAndStartShipment(credentials, "P-REMOVE", "T-REMOVE", "GA", at)
        ' This first call swaps the arguments, passing the pallet as the tag and the tag as the
        ' pallet. No shipment has pallet T-REMOVE, so the pallet lookup fails before any tag
        ' check.
        Assert.Equal("ERROR: unknown pallet T-REMOVE", client.RemoveMI(credentials, "P-REMOVE", "T-REMOVE", "GA", at))
        Assert.Equal("Removed tag T-REMOVE (GA) from pallet P-REMOVE in " & id & " at 2026-12-01T06:30:00", client.RemoveMI(credentials, "T-REMOVE", "P-REMOVE", "GA", at))
        ' After the removal, no shipment holds an item starting with this tag, so the tag is
        ' reported as unknown.
        Assert.Equal("Tag T-REMOVE is unknown", client.GetHiTagStatus("T-REMOVE"))
    End Sub

    <Fact>
    Public Sub MoveHiTagMovesTheTagFromSourceToDestination()
        Dim src = client.CreateAndStartShipment(credentials, "P-SRC", "T-MOVE", "HW", at)
        Dim dest = client.CreateAndStartShipment(credentials, "P-DEST", "T-STAY", "HW", at)
        ' Here the source is P-DEST. Both pallets exist, so the failure comes from T-MOVE not
        ' being among P-DEST's items.
        Assert.Equal("ERROR: tag T-MOVE is not on pallet P-DEST", client.MoveHiTag(credentials, "T-MOVE", "P-DEST", "P-SRC", "HW", at))
        Assert.Equal("Moved tag T-MOVE from pallet P-SRC (" & src & ") to pallet P-DEST (" & dest & ")", client.MoveHiTag(credentials, "T-MOVE", "P-SRC", "P-DEST", "HW", at))
    End Sub

    <Fact>
    Public Sub CloseShipmentClosesTheGivenShipment()
        Dim id = client.CreateAndStartShipment(credentials, "P-CLOSE", "T-CLOSE", "GA", at)
        Assert.Equal("Closed shipment " & id & " of pallet P-CLOSE", client.CloseShipment(credentials, id))
        Assert.Equal("ERROR: unknown shipment NO-SUCH", client.CloseShipment(credentials, "NO-SUCH"))
    End Sub

    <Fact>
    Public Sub GetShipmentByIDIncludesSegmentsAndReadingsOnlyWhenAsked()
        Dim id = client.CreateAndStartShipment(credentials, "P-BYID", "T-BYID", "GA", at)
        client.SendStartSegment(credentials, id, "P-BYID", at, True, False)
        ' GetShipmentByID always lists items. With no location sent, the readings part ends empty
        ' after its label.
        Assert.Equal("Shipment " & id & " pallet P-BYID open; items: T-BYID GA from 2026-12-01T06:30:00; segments: 2026-12-01T06:30:00 loaded=True retrospective=False; readings: ", client.GetShipmentByID(credentials, id, True, True))
    End Sub

    <Fact>
    Public Sub GetShipmentByNameFindsTheShipmentOfThePallet()
        Dim id = client.CreateAndStartShipment(credentials, "P-BYNAME", "T-BYNAME", "GA", at)
        ' The flags are items, segments and readings. Only segments is asked for and none was
        ' sent, so the text ends at an empty segments label.
        Assert.Equal("Shipment " & id & " pallet P-BYNAME open; segments: ", client.GetShipmentByName(credentials, "P-BYNAME", False, True, False))
        ' T-BYNAME is a tag, and this lookup matches pallet names only.
        Assert.Equal("ERROR: unknown pallet T-BYNAME", client.GetShipmentByName(credentials, "T-BYNAME", True, True, True))
    End Sub

    <Fact>
    Public Sub GetHiTagStatusTellsWhereTheTagIs()
        Dim id = client.CreateAndStartShipment(credentials, "P-STATUS", "T-STATUS", "GA", at)
        Assert.Equal("Tag T-STATUS is on pallet P-STATUS in shipment " & id, client.GetHiTagStatus("T-STATUS"))
    End Sub

    <Fact>
    Public Sub SendPalletLocationStoresTheLocationAgainstTheMonitoredItem()
        Dim id = client.CreateAndStartShipment(credentials, "P-LOC", "T-LOC", "GA", at)
        ' Pallet and HiTag are left unset; the stored text is built from the room, row, position,
        ' level, time and the two TE values.
        Dim location As New PalletLocationArguments With {.RoomCode = "CS1", .RowCode = "R2", .Position = 3, .Level = "1", .LocationDateTime = at, .CooledTE = 1.25, .InStoreTE = 0.5}
        Assert.Equal("Location stored for " & id & ": T-LOC room CS1 row R2 position 3 level 1 at 2026-12-01T06:30:00 cooledTE 1.25 inStoreTE 0.5", client.SendPalletLocation(credentials, id, "T-LOC", location))
        ' Monitored items are matched by tag, so passing the pallet name fails.
        Assert.Equal("ERROR: unknown monitored item P-LOC in " & id, client.SendPalletLocation(credentials, id, "P-LOC", location))
    End Sub

    <Fact>
    Public Sub SendStartSegmentAddsASegmentToTheShipment()
        Dim id = client.CreateAndStartShipment(credentials, "P-SEG", "T-SEG", "GA", at)
        ' This is the shipment's first segment, hence the number 1.
        Assert.Equal("Segment 1 of " & id & " (pallet P-SEG): 2026-12-01T06:30:00 loaded=False retrospective=True", client.SendStartSegment(credentials, id, "P-SEG", at, False, True))
        ' The pallet must be the one the shipment was created for, so a tag name is rejected.
        Assert.Equal("ERROR: pallet T-SEG is not in shipment " & id, client.SendStartSegment(credentials, id, "T-SEG", at, False, True))
    End Sub

    <Fact>
    Public Sub GetHiTagDataGivesEachTagsReadingsInItsInterval()
        Dim id = client.CreateAndStartShipment(credentials, "P-DATA", "T-DATA", "GA", at)
        ' Only RoomCode and the time are set, so the reading prints an empty row and level and
        ' zeros for position and both TE values, as the expected text shows.
        client.SendPalletLocation(credentials, id, "T-DATA", New PalletLocationArguments With {.RoomCode = "CS9", .LocationDateTime = at})
        ' The first interval contains the 06:30 reading, the second covers the next day and finds
        ' none, and T-NONE was never sent. One line per interval comes back, joined by line feeds,
        ' with an error line in place of a count for the unknown tag.
        Dim intervals As New List(Of TagDataInterval) From {
            New TagDataInterval With {.tagId = "T-DATA", .startDate = "2026-12-01T00:00:00", .endDate = "2026-12-02T00:00:00"},
            New TagDataInterval With {.tagId = "T-DATA", .startDate = "2026-12-02T00:00:00", .endDate = "2026-12-03T00:00:00"},
            New TagDataInterval With {.tagId = "T-NONE", .startDate = "2026-12-01T00:00:00", .endDate = "2026-12-02T00:00:00"}}
        Assert.Equal("T-DATA 2026-12-01T00:00:00..2026-12-02T00:00:00: 1 readings; T-DATA room CS9 row  position 0 level  at 2026-12-01T06:30:00 cooledTE 0 inStoreTE 0" & vbLf &
                     "T-DATA 2026-12-02T00:00:00..2026-12-03T00:00:00: 0 readings" & vbLf &
                     "ERROR: unknown tag T-NONE", client.GetHiTagData(credentials, intervals))
    End Sub

    <Fact>
    Public Sub GetPostDataGivesTheParametersWithTheirTypes()
        Dim parameters As New Dictionary(Of String, Object) From {{"pallet", "P-POST"}, {"count", 7}}
        ' The expected text needs the Int32 value to keep its type through the call rather than
        ' arrive as a string.
        Assert.Equal("pallet=P-POST (System.String)" & vbLf & "count=7 (System.Int32)", client.GetPostData(parameters))
    End Sub

    <Fact>
    Public Sub TestEchoesTheText()
        Assert.Equal("hello BT9", client.Test("hello BT9"))
    End Sub

    <Fact>
    Public Sub DummyGivesTheRequestValues()
        Assert.Equal("HiTagReadID=12 Pallet=P-DUMMY Shipment=S-DUMMY", client.Dummy(New FSTagRequest With {.HiTagReadID = 12, .Pallet = "P-DUMMY", .Shipment = "S-DUMMY"}))
    End Sub
End Class

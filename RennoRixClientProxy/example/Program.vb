''' <summary>
''' Example: walks one shipment through its life against the BT9 communicator service named in
''' App.config (the stand-in's default address), printing each reply.
''' </summary>
Module Program
    Sub Main()
        Dim client As New BT9CommunicatorClient()
        Dim credentials As New SenderCredentials()
        ' Every later timestamp is this UTC start plus whole hours, so the segment, location and
        ' move are sent in time order after both shipments start.
        Dim startedAt As New Date(2026, 12, 16, 8, 0, 0, DateTimeKind.Utc)

        Dim shipmentID = client.CreateAndStartShipment(credentials, "PAL-001", "TAG-42", "HW", startedAt)
        Console.WriteLine("CreateAndStartShipment: " & shipmentID)
        ' A second shipment gives PAL-002 a shipment of its own, which the MoveHiTag call below
        ' needs as its destination pallet.
        Dim otherID = client.CreateAndStartShipment(credentials, "PAL-002", "TAG-43", "HW", startedAt)
        Console.WriteLine("CreateAndStartShipment: " & otherID)
        Console.WriteLine("SendStartSegment: " & client.SendStartSegment(credentials, shipmentID, "PAL-001", startedAt.AddHours(1), True, False))
        Dim location As New PalletLocationArguments With {.Pallet = "PAL-001", .HiTag = "TAG-42", .RoomCode = "CS3", .RowCode = "R07", .Position = 4, .Level = "2", .CooledTE = 1.5, .InStoreTE = 0.8, .LocationDateTime = startedAt.AddHours(2)}
        Console.WriteLine("SendPalletLocation: " & client.SendPalletLocation(credentials, shipmentID, "TAG-42", location))
        ' The arguments run tag, source pallet, destination pallet, so TAG-42 leaves PAL-001 for
        ' PAL-002, and the status query that follows is asked after the move.
        Console.WriteLine("MoveHiTag: " & client.MoveHiTag(credentials, "TAG-42", "PAL-001", "PAL-002", "HW", startedAt.AddHours(3)))
        Console.WriteLine("GetHiTagStatus: " & client.GetHiTagStatus("TAG-42"))
        Console.WriteLine("GetShipmentByID: " & client.GetShipmentByID(credentials, shipmentID, True, True))
        Console.WriteLine("GetShipmentByName: " & client.GetShipmentByName(credentials, "PAL-002", True, False, False))
        Console.WriteLine("CloseShipment: " & client.CloseShipment(credentials, shipmentID))
        ' Closing the client ends its channel once all replies have been printed.
        client.Close()
    End Sub
End Module

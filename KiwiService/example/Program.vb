''' <summary>
''' Example: does a COM caller's part with KiwiService, late bound through CreateObject. It fills
''' both loadout requests, validates and commits them, and prints each result and LastXmlSent.
''' Arguments: endpoint, client certificate path, certificate password.
''' </summary>
Module Program
    Sub Main(ByVal args As String())
        Dim endpoint = If(args.Length > 0, args(0), "http://127.0.0.1:8732/remediation/")
        Dim certificatePath = If(args.Length > 1, args(1), "KiwiService/tests/test.pfx")
        Dim certificatePassword = If(args.Length > 2, args(2), "kiwi-test")

        Dim kiwi = CreateObject("KiwiService.KiwiService")
        For Each name In {"LoadoutNumber", "ContainerNumber", "CarrierName"}
            kiwi.SetValidateAttribute(name, name.ToUpper() & "-1001")
            kiwi.SetCommitAttribute(name, name.ToUpper() & "-1001")
        Next
        kiwi.SetCommitAttribute("LoadoutTemperature", "1")
        Console.WriteLine("ValidateLoadout before any batch: " & kiwi.ValidateLoadout(endpoint, certificatePath, certificatePassword, False))
        Console.WriteLine("AddBatch 0: [" & kiwi.AddBatch(0, "BATCH-A") & "]")
        Console.WriteLine("AddBatch 1: [" & kiwi.AddBatch(1, "BATCH-B") & "]")

        Console.WriteLine("ValidateLoadout: " & kiwi.ValidateLoadout(endpoint, certificatePath, certificatePassword, False))
        Console.WriteLine("LastXmlSent:" & vbLf & kiwi.LastXmlSent)
        Console.WriteLine("CommitLoadout: " & kiwi.CommitLoadout(endpoint, certificatePath, certificatePassword, False))
        Console.WriteLine("LastXmlSent:" & vbLf & kiwi.LastXmlSent)
    End Sub
End Module

' Builds five message bodies. Each one fills a string array whose size and slot positions come
' from ConfigValues.GetFlag, using fixed fragments from StringTable and the caller's client,
' program and web names; two of the bodies also take an amount. The array is joined with
' String.Concat and followed by GetSignature and three fixed table strings that all five builders
' share. The builders share no state and need no call order, since each reads only its arguments
' and the Support lookups. One builder also chooses between two notice texts by testing the
' program and web names for fixed substrings.
Partial Public Class EnviarCorreo

    ''' <summary>
    ''' The client, program and web names are placed into the HTML as given, without encoding, so
    ''' any markup in them becomes part of the body.
    ''' </summary>
    Private Function BuildPaymentMessage(ByVal nombreCliente As String, ByVal nombrePrograma As String, ByVal webEmpresa As String, ByVal importe As Double) As String
        ' The slot count and every slot index come from GetFlag lookups, not from the order of the
        ' statements below, so those lookups decide the order of fragments in the result. Two
        ' lookups giving the same index would let the later assignment replace the earlier one,
        ' and an index outside the array throws IndexOutOfRangeException.
        Dim partes_Plantilla() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2236))

        partes_Plantilla(Support.ConfigValues.GetFlag(2240)) = Support.StringTable.ReadString(85724)
        ' A Nothing client name leaves this slot Nothing, which String.Concat treats as empty, so
        ' the body is built without the name instead of failing.
        partes_Plantilla(Support.ConfigValues.GetFlag(2244)) = nombreCliente

        partes_Plantilla(Support.ConfigValues.GetFlag(2248)) = Support.StringTable.ReadString(86610)

        ' CStr formats the Double with the current culture and applies no rounding or currency
        ' symbol. For example, 1234.5 becomes "1234,5" under a comma-decimal culture, and 10.0
        ' becomes "10".
        partes_Plantilla(Support.ConfigValues.GetFlag(2252)) = CStr(importe)

        partes_Plantilla(Support.ConfigValues.GetFlag(2256)) = Support.StringTable.ReadString(88830)

        partes_Plantilla(Support.ConfigValues.GetFlag(2260)) = nombrePrograma

        partes_Plantilla(Support.ConfigValues.GetFlag(2264)) = Support.StringTable.ReadString(89162)

        partes_Plantilla(Support.ConfigValues.GetFlag(2268)) = webEmpresa
        partes_Plantilla(Support.ConfigValues.GetFlag(2272)) = Support.StringTable.ReadString(93150)


        ' The signature and the three fixed table strings are added after the joined slots. The
        ' same tail ends all five builders here, so a change to it has to be repeated in each one.
        Return String.Concat(partes_Plantilla) & GetSignature() & Support.StringTable.ReadString(7752) & Support.StringTable.ReadString(7779) & Support.StringTable.ReadString(7794)
    End Function

    ''' <summary>
    ''' This follows the payment notice layout; only the three fragments around the amount, program
    ''' and web name differ.
    ''' </summary>
    Private Function BuildPaymentReminderMessage(ByVal nombreCliente As String, ByVal nombrePrograma As String, ByVal webEmpresa As String, ByVal importe As Double) As String
        Dim partes_Plantilla() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2276))

        partes_Plantilla(Support.ConfigValues.GetFlag(2280)) = Support.StringTable.ReadString(85724)
        partes_Plantilla(Support.ConfigValues.GetFlag(2284)) = nombreCliente

        partes_Plantilla(Support.ConfigValues.GetFlag(2288)) = Support.StringTable.ReadString(93496)

        ' The amount is formatted the same way as in the payment notice, so 99.999 keeps all three
        ' decimals.
        partes_Plantilla(Support.ConfigValues.GetFlag(2292)) = CStr(importe)

        partes_Plantilla(Support.ConfigValues.GetFlag(2296)) = Support.StringTable.ReadString(95722)

        partes_Plantilla(Support.ConfigValues.GetFlag(2300)) = nombrePrograma

        partes_Plantilla(Support.ConfigValues.GetFlag(2304)) = Support.StringTable.ReadString(96052)

        partes_Plantilla(Support.ConfigValues.GetFlag(2308)) = webEmpresa
        partes_Plantilla(Support.ConfigValues.GetFlag(2312)) = Support.StringTable.ReadString(93150)


        Return String.Concat(partes_Plantilla) & GetSignature() & Support.StringTable.ReadString(7752) & Support.StringTable.ReadString(7779) & Support.StringTable.ReadString(7794)
    End Function

    ''' <summary>
    ''' Without an amount, this body fills seven slots instead of the nine used by the payment pair,
    ''' and it opens with its own fixed fragment.
    ''' </summary>
    Private Function BuildPurchaseConfirmationMessage(ByVal nombreCliente As String, ByVal nombrePrograma As String, ByVal webEmpresa As String) As String
        Dim partes_Plantilla() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2316))

        partes_Plantilla(Support.ConfigValues.GetFlag(2320)) = Support.StringTable.ReadString(99738)
        partes_Plantilla(Support.ConfigValues.GetFlag(2324)) = nombreCliente

        partes_Plantilla(Support.ConfigValues.GetFlag(2328)) = Support.StringTable.ReadString(100616)

        partes_Plantilla(Support.ConfigValues.GetFlag(2332)) = nombrePrograma

        partes_Plantilla(Support.ConfigValues.GetFlag(2336)) = Support.StringTable.ReadString(101008)

        partes_Plantilla(Support.ConfigValues.GetFlag(2340)) = webEmpresa
        partes_Plantilla(Support.ConfigValues.GetFlag(2344)) = Support.StringTable.ReadString(93150)


        Return String.Concat(partes_Plantilla) & GetSignature() & Support.StringTable.ReadString(7752) & Support.StringTable.ReadString(7779) & Support.StringTable.ReadString(7794)
    End Function

    Private Function BuildAlertMessage(ByVal nombreCliente As String, ByVal nombrePrograma As String, ByVal webEmpresa As String) As String
        ' This default notice text is kept unless the substring test below matches.
        Dim c_Aviso As String = Support.StringTable.ReadString(103742)
        ' Or does not short-circuit, so both Contains calls always run. A Nothing program or web
        ' name throws here even when the other test has already matched. Either match replaces the
        ' default notice text.
        If nombrePrograma.Contains(Support.StringTable.ReadString(104186)) Or webEmpresa.Contains(Support.StringTable.ReadString(104193)) Then c_Aviso = Support.StringTable.ReadString(104200)

        ' The alert fills eleven slots: the usual client, program and web name pattern, then the
        ' chosen notice text and a second copy of the web name.
        Dim partes_Plantilla() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2348))

        partes_Plantilla(Support.ConfigValues.GetFlag(2352)) = Support.StringTable.ReadString(104878)
        partes_Plantilla(Support.ConfigValues.GetFlag(2356)) = nombreCliente

        partes_Plantilla(Support.ConfigValues.GetFlag(2360)) = Support.StringTable.ReadString(105802)

        partes_Plantilla(Support.ConfigValues.GetFlag(2364)) = nombrePrograma

        partes_Plantilla(Support.ConfigValues.GetFlag(2368)) = Support.StringTable.ReadString(106624)

        partes_Plantilla(Support.ConfigValues.GetFlag(2372)) = webEmpresa

        partes_Plantilla(Support.ConfigValues.GetFlag(2376)) = Support.StringTable.ReadString(106870)

        partes_Plantilla(Support.ConfigValues.GetFlag(2380)) = c_Aviso

        partes_Plantilla(Support.ConfigValues.GetFlag(2384)) = Support.StringTable.ReadString(107212)

        ' The web name goes into the alert body a second time here, after the notice block.
        partes_Plantilla(Support.ConfigValues.GetFlag(2388)) = webEmpresa
        ' This last fragment comes from a different table entry from the one that closes the other
        ' four builders' slot lists.
        partes_Plantilla(Support.ConfigValues.GetFlag(2392)) = Support.StringTable.ReadString(7663)


        Return String.Concat(partes_Plantilla) & GetSignature() & Support.StringTable.ReadString(7752) & Support.StringTable.ReadString(7779) & Support.StringTable.ReadString(7794)
    End Function

    ''' <summary>
    ''' The layout matches the purchase confirmation, with seven slots placing the client, program
    ''' and web name between fixed fragments, but it uses its own opening and middle fragments.
    ''' </summary>
    Private Function BuildMaintenanceExpiryMessage(ByVal nombreCliente As String, ByVal nombrePrograma As String, ByVal webEmpresa As String) As String
        Dim partes_Plantilla() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2396))

        partes_Plantilla(Support.ConfigValues.GetFlag(2400)) = Support.StringTable.ReadString(107642)
        partes_Plantilla(Support.ConfigValues.GetFlag(2404)) = nombreCliente

        partes_Plantilla(Support.ConfigValues.GetFlag(2408)) = Support.StringTable.ReadString(108548)

        partes_Plantilla(Support.ConfigValues.GetFlag(2412)) = nombrePrograma

        partes_Plantilla(Support.ConfigValues.GetFlag(2416)) = Support.StringTable.ReadString(108794)

        partes_Plantilla(Support.ConfigValues.GetFlag(2420)) = webEmpresa
        ' This closing fragment is the same table string used by the payment, reminder and
        ' confirmation builders.
        partes_Plantilla(Support.ConfigValues.GetFlag(2424)) = Support.StringTable.ReadString(93150)


        Return String.Concat(partes_Plantilla) & GetSignature() & Support.StringTable.ReadString(7752) & Support.StringTable.ReadString(7779) & Support.StringTable.ReadString(7794)
    End Function

End Class

' Assembles the text bodies of customer notice emails by filling a string array with fixed
' string-table fragments alternating with caller values, then joining it. The array length and the
' slot of every fragment come from configuration values, so the order of pieces in the message is
' set there rather than by the order of the assignments. Each body ends with GetSignature's text
' followed by three more table fragments, appended in the same order by all three builders.
Partial Public Class EnviarCorreo


#Region "Plantilla de Cuerpo de Aviso en Correo"

    Private Function BuildLicenceRegistrationMessage(ByVal nombreCliente As String, ByVal numRegistro As String, ByVal nombrePrograma As String, ByVal webEmpresa As String) As String
        ' The slot indices below must be distinct and smaller than this length; an index past the
        ' end throws IndexOutOfRangeException, and two equal indices let the later assignment
        ' overwrite the earlier one.
        Dim aTrozos() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2764))

        aTrozos(Support.ConfigValues.GetFlag(2768)) = Support.StringTable.GetText(126087)
        aTrozos(Support.ConfigValues.GetFlag(2772)) = nombreCliente
        aTrozos(Support.ConfigValues.GetFlag(2776)) = Support.StringTable.GetText(130581)
        aTrozos(Support.ConfigValues.GetFlag(2780)) = nombrePrograma
        aTrozos(Support.ConfigValues.GetFlag(2784)) = Support.StringTable.GetText(130805)
        aTrozos(Support.ConfigValues.GetFlag(2788)) = numRegistro
        aTrozos(Support.ConfigValues.GetFlag(2792)) = Support.StringTable.GetText(131149)
        ' The program name and the registration number each appear twice in this body.
        aTrozos(Support.ConfigValues.GetFlag(2796)) = nombrePrograma
        aTrozos(Support.ConfigValues.GetFlag(2800)) = Support.StringTable.GetText(131335)
        aTrozos(Support.ConfigValues.GetFlag(2804)) = numRegistro
        aTrozos(Support.ConfigValues.GetFlag(2808)) = Support.StringTable.GetText(132941)
        aTrozos(Support.ConfigValues.GetFlag(2812)) = webEmpresa
        aTrozos(Support.ConfigValues.GetFlag(2816)) = Support.StringTable.GetText(93150)

        ' String.Concat joins the slots in index order and treats a Nothing slot, such as a
        ' Nothing caller value, as an empty string; the signature and closing fragments then
        ' follow the body.
        Return String.Concat(aTrozos) & GetSignature() & Support.StringTable.GetText(7752) & Support.StringTable.GetText(7779) & Support.StringTable.GetText(7794)
    End Function

    Private Function BuildTemporaryLicenceRegistrationMessage(ByVal nombreCliente As String, ByVal numRegistro As String, ByVal nombrePrograma As String, ByVal webEmpresa As String) As String
        ' Same pattern as the permanent licence body, with seven filled slots placing the
        ' customer, program and website between fixed fragments.
        Dim aTrozos() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2820))

        aTrozos(Support.ConfigValues.GetFlag(2824)) = Support.StringTable.GetText(126087)
        aTrozos(Support.ConfigValues.GetFlag(2828)) = nombreCliente
        aTrozos(Support.ConfigValues.GetFlag(2832)) = Support.StringTable.GetText(133887)
        aTrozos(Support.ConfigValues.GetFlag(2836)) = nombrePrograma
        aTrozos(Support.ConfigValues.GetFlag(2840)) = Support.StringTable.GetText(134351)
        aTrozos(Support.ConfigValues.GetFlag(2844)) = webEmpresa
        aTrozos(Support.ConfigValues.GetFlag(2848)) = Support.StringTable.GetText(93150)

        Return String.Concat(aTrozos) & GetSignature() & Support.StringTable.GetText(7752) & Support.StringTable.GetText(7779) & Support.StringTable.GetText(7794)
    End Function

    Private Function BuildNumberedPromotionMessage(ByVal nombreCliente As String, ByVal programa As String, ByVal numPromocion As String, ByVal webEmpresa As String) As String
        ' programa must not be Nothing. The stored prefix is added only when its length exceeds the
        ' configured limit.
        If programa.Length > Support.ConfigValues.GetFlag(2852) Then programa = Support.StringTable.GetText(135489) & programa

        ' Runs after the prefix check, so the program slot receives the possibly prefixed name.
        Dim aTrozos() As String = Support.StringArrayFactory.Create(Support.ConfigValues.GetFlag(2856))

        aTrozos(Support.ConfigValues.GetFlag(2860)) = Support.StringTable.GetText(135530)
        aTrozos(Support.ConfigValues.GetFlag(2864)) = programa
        aTrozos(Support.ConfigValues.GetFlag(2868)) = Support.StringTable.GetText(136062)
        aTrozos(Support.ConfigValues.GetFlag(2872)) = nombreCliente
        aTrozos(Support.ConfigValues.GetFlag(2876)) = Support.StringTable.GetText(136360)
        aTrozos(Support.ConfigValues.GetFlag(2880)) = numPromocion
        aTrozos(Support.ConfigValues.GetFlag(2884)) = Support.StringTable.GetText(136936)
        aTrozos(Support.ConfigValues.GetFlag(2888)) = webEmpresa
        aTrozos(Support.ConfigValues.GetFlag(2892)) = Support.StringTable.GetText(93150)

        ' Shares its closing sequence with the two licence bodies, so changing it here alone makes
        ' this notice end differently from them.
        Return String.Concat(aTrozos) & GetSignature() & Support.StringTable.GetText(7752) & Support.StringTable.GetText(7779) & Support.StringTable.GetText(7794)
    End Function

#End Region


End Class

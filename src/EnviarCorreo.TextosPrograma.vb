' Picks the greeting, closing and footnote texts for a mail from a numeric program code. It turns
' the code into an offset from a configured base and maps that offset to string-table entries. The
' only shared state is the three fields Greeting, Closing and Footnote, which each matched case
' overwrites together, so later readers see the texts of the last matched code. Many offsets share
' texts with a twin offset, and every matched case takes its footnote from one of three entries,
' so a text change often has to be repeated in more than one case.
Imports Support

Partial Public Class EnviarCorreo

    ''' <summary>
    ''' Sets the greeting, closing and footnote texts for one program code. Codes outside the
    ''' configured range, offset 10, and offsets with no case all leave the three fields unchanged.
    ''' </summary>
    Private Sub ApplyProgramTexts(ByVal codPrograma As Long)
        ' The offset is the code minus the base read from ConfigValues.GetFlag(2428). For example,
        ' with a base of 500, code 549 gives offset 49 and picks the same texts as code 500
        ' (offset 0), while code 499 gives offset -1, which the next check rejects.
        Dim offset As Long = codPrograma - ConfigValues.GetFlag(2428)
        ' The upper limit from ConfigValues.GetFlag(2432) is inclusive, so the Select only sees
        ' offsets from 0 up to that value. Any case label above it is never reached, and changing
        ' that setting changes which cases can run without touching this code.
        If offset >= 0 AndAlso offset <= ConfigValues.GetFlag(2432) Then
            ' Each matched case assigns all three fields, so values from an earlier call are fully
            ' replaced, with "" used to clear a text. Offsets that match no label, such as 11, 29
            ' to 41, 46 to 48, 79 to 84, 91 and 92, keep whatever texts were there before.
            Select Case offset
                ' Paired labels such as 0 and 49 share one body, so both offsets get identical
                ' texts. The pairs are not a fixed distance apart (1 with 50, 2 with 52, 3 with
                ' 51), so the twin of a new offset cannot be worked out by arithmetic.
                Case 0, 49
                    Greeting = StringTable.ReadString(112042)
                    Closing = StringTable.ReadString(112141)
                    Footnote = StringTable.ReadString(112289)
                Case 1, 50
                    Greeting = StringTable.ReadString(112312)
                    Closing = StringTable.ReadString(112407)
                    Footnote = StringTable.ReadString(112289)
                Case 2, 52
                    Greeting = StringTable.ReadString(112583)
                    Closing = StringTable.ReadString(112672)
                    Footnote = StringTable.ReadString(112289)
                Case 3, 51
                    Greeting = StringTable.ReadString(112830)
                    Closing = StringTable.ReadString(112909)
                    Footnote = StringTable.ReadString(112289)
                Case 4, 53
                    Greeting = StringTable.ReadString(113059)
                    Closing = StringTable.ReadString(113154)
                    Footnote = StringTable.ReadString(112289)
                ' Unlike the other paired offsets from 0 to 14, offsets 5 and 57 take their
                ' footnote from entry 113504 rather than 112289.
                Case 5, 57
                    Greeting = StringTable.ReadString(113328)
                    Closing = StringTable.ReadString(113431)
                    Footnote = StringTable.ReadString(113504)
                Case 6, 55
                    Greeting = StringTable.ReadString(113517)
                    Closing = StringTable.ReadString(113640)
                    Footnote = StringTable.ReadString(112289)
                ' Offsets 7 and 65 have separate cases with identical bodies, as do 8 with 67 and
                ' 9 with 66 below. Editing the texts of one offset leaves its twin unchanged, so
                ' both cases must be edited to keep them in step.
                Case 7
                    Greeting = StringTable.ReadString(113808)
                    Closing = StringTable.ReadString(113895)
                    Footnote = StringTable.ReadString(112289)
                Case 65
                    Greeting = StringTable.ReadString(113808)
                    Closing = StringTable.ReadString(113895)
                    Footnote = StringTable.ReadString(112289)
                Case 8
                    Greeting = StringTable.ReadString(114061)
                    Closing = StringTable.ReadString(114146)
                    Footnote = StringTable.ReadString(112289)
                Case 67
                    Greeting = StringTable.ReadString(114061)
                    Closing = StringTable.ReadString(114146)
                    Footnote = StringTable.ReadString(112289)
                Case 9
                    Greeting = StringTable.ReadString(114314)
                    Closing = StringTable.ReadString(114405)
                    Footnote = StringTable.ReadString(112289)
                Case 66
                    Greeting = StringTable.ReadString(114314)
                    Closing = StringTable.ReadString(114405)
                    Footnote = StringTable.ReadString(112289)
                ' Offset 10 exits at once. Since nothing follows the Select, this has the same
                ' effect as having no case: all three fields stay as they were.
                Case 10
                    Return
                Case 12, 54
                    Greeting = StringTable.ReadString(114585)
                    Closing = StringTable.ReadString(114686)
                    Footnote = StringTable.ReadString(112289)
                Case 13
                    Greeting = StringTable.ReadString(114870)
                    Closing = StringTable.ReadString(114963)
                    Footnote = StringTable.ReadString(112289)
                Case 14, 56
                    Greeting = StringTable.ReadString(115115)
                    Closing = StringTable.ReadString(115208)
                    Footnote = StringTable.ReadString(112289)
                ' From here on many cases set Greeting to "". For these offsets the mail gets a
                ' closing and a footnote but no greeting text, and any greeting from an earlier
                ' call is cleared.
                Case 58
                    Greeting = ""
                    Closing = StringTable.ReadString(115374)
                    Footnote = StringTable.ReadString(112289)
                Case 88
                    Greeting = ""
                    Closing = StringTable.ReadString(115538)
                    Footnote = StringTable.ReadString(112289)
                Case 89
                    Greeting = ""
                    Closing = StringTable.ReadString(115686)
                    Footnote = StringTable.ReadString(112289)
                ' Offsets 15, 20 and 28 clear both the greeting and the closing, leaving the
                ' footnote as the only text set by the call.
                Case 15
                    Greeting = ""
                    Closing = ""
                    Footnote = StringTable.ReadString(112289)
                Case 59
                    Greeting = StringTable.ReadString(115834)
                    Closing = StringTable.ReadString(115959)
                    Footnote = StringTable.ReadString(113504)
                ' Offset 16 repeats the body of offset 59 just above. Offsets 16 to 28 take their
                ' footnote from entry 113504, not the 112289 used by most offsets from 0 to 15.
                Case 16
                    Greeting = StringTable.ReadString(115834)
                    Closing = StringTable.ReadString(115959)
                    Footnote = StringTable.ReadString(113504)
                Case 17
                    Greeting = StringTable.ReadString(116046)
                    Closing = StringTable.ReadString(116165)
                    Footnote = StringTable.ReadString(113504)
                Case 18
                    Greeting = StringTable.ReadString(116276)
                    Closing = StringTable.ReadString(116408)
                    Footnote = StringTable.ReadString(113504)
                Case 19
                    Greeting = StringTable.ReadString(116495)
                    Closing = StringTable.ReadString(116622)
                    Footnote = StringTable.ReadString(113504)
                Case 93
                    Greeting = ""
                    Closing = StringTable.ReadString(116739)
                    Footnote = StringTable.ReadString(113504)
                Case 20
                    Greeting = ""
                    Closing = ""
                    Footnote = StringTable.ReadString(113504)
                Case 21
                    Greeting = StringTable.ReadString(116850)
                    Closing = StringTable.ReadString(116945)
                    Footnote = StringTable.ReadString(112289)
                ' Offset 95 clears the greeting but keeps footnote 112289, unlike the neighbouring
                ' blank-greeting offsets 90 and 93, which use 113504.
                Case 95
                    Greeting = ""
                    Closing = StringTable.ReadString(117111)
                    Footnote = StringTable.ReadString(112289)
                Case 22
                    Greeting = StringTable.ReadString(117251)
                    Closing = StringTable.ReadString(117372)
                    Footnote = StringTable.ReadString(113504)
                Case 60
                    Greeting = StringTable.ReadString(117251)
                    Closing = StringTable.ReadString(117372)
                    Footnote = StringTable.ReadString(113504)
                Case 23
                    Greeting = StringTable.ReadString(117463)
                    Closing = StringTable.ReadString(117578)
                    Footnote = StringTable.ReadString(113504)
                Case 61
                    Greeting = StringTable.ReadString(117463)
                    Closing = StringTable.ReadString(117578)
                    Footnote = StringTable.ReadString(113504)
                Case 24
                    Greeting = ""
                    Closing = StringTable.ReadString(117663)
                    Footnote = StringTable.ReadString(113504)
                Case 25
                    Greeting = ""
                    Closing = StringTable.ReadString(117762)
                    Footnote = StringTable.ReadString(113504)
                Case 90
                    Greeting = ""
                    Closing = StringTable.ReadString(117855)
                    Footnote = StringTable.ReadString(113504)
                Case 26
                    Greeting = ""
                    Closing = StringTable.ReadString(117970)
                    Footnote = StringTable.ReadString(113504)
                Case 27
                    Greeting = ""
                    Closing = StringTable.ReadString(118063)
                    Footnote = StringTable.ReadString(113504)
                Case 28
                    Greeting = ""
                    Closing = ""
                    Footnote = StringTable.ReadString(113504)
                ' Offsets 42 to 45 come straight after 28 in the list; nothing handles offsets 29
                ' to 41, so those codes leave the fields untouched.
                Case 42
                    Greeting = ""
                    Closing = StringTable.ReadString(118178)
                    Footnote = StringTable.ReadString(113504)
                Case 43
                    Greeting = ""
                    Closing = StringTable.ReadString(118291)
                    Footnote = StringTable.ReadString(113504)
                Case 44
                    Greeting = ""
                    Closing = StringTable.ReadString(118382)
                    Footnote = StringTable.ReadString(113504)
                Case 45
                    Greeting = ""
                    Closing = StringTable.ReadString(118501)
                    Footnote = StringTable.ReadString(113504)
                ' Offsets 62 to 64, 68 to 78, 85 to 87 and 94 clear the greeting and take their
                ' footnote from entry 2603. Offsets 65 to 67, which sit between them, keep
                ' footnote 112289 because they mirror offsets 7 to 9.
                Case 62
                    Greeting = ""
                    Closing = StringTable.ReadString(118530)
                    Footnote = StringTable.ReadString(2603)
                Case 63
                    Greeting = ""
                    Closing = StringTable.ReadString(118639)
                    Footnote = StringTable.ReadString(2603)
                Case 64
                    Greeting = ""
                    Closing = StringTable.ReadString(118754)
                    Footnote = StringTable.ReadString(2603)
                Case 68
                    Greeting = ""
                    Closing = StringTable.ReadString(118873)
                    Footnote = StringTable.ReadString(2603)
                Case 69
                    Greeting = ""
                    Closing = StringTable.ReadString(118978)
                    Footnote = StringTable.ReadString(2603)
                Case 70
                    Greeting = ""
                    Closing = StringTable.ReadString(119089)
                    Footnote = StringTable.ReadString(2603)
                Case 71
                    Greeting = ""
                    Closing = StringTable.ReadString(119194)
                    Footnote = StringTable.ReadString(2603)
                Case 72
                    Greeting = ""
                    Closing = StringTable.ReadString(119317)
                    Footnote = StringTable.ReadString(2603)
                Case 73
                    Greeting = ""
                    Closing = StringTable.ReadString(119444)
                    Footnote = StringTable.ReadString(2603)
                Case 74
                    Greeting = ""
                    Closing = StringTable.ReadString(119565)
                    Footnote = StringTable.ReadString(2603)
                Case 75
                    Greeting = ""
                    Closing = StringTable.ReadString(119678)
                    Footnote = StringTable.ReadString(2603)
                Case 76
                    Greeting = ""
                    Closing = StringTable.ReadString(119787)
                    Footnote = StringTable.ReadString(2603)
                Case 77
                    Greeting = ""
                    Closing = StringTable.ReadString(119898)
                    Footnote = StringTable.ReadString(2603)
                Case 78
                    Greeting = ""
                    Closing = StringTable.ReadString(120005)
                    Footnote = StringTable.ReadString(2603)
                Case 85
                    Greeting = ""
                    Closing = StringTable.ReadString(120128)
                    Footnote = StringTable.ReadString(2603)
                Case 86
                    Greeting = ""
                    Closing = StringTable.ReadString(120243)
                    Footnote = StringTable.ReadString(2603)
                Case 87
                    Greeting = ""
                    Closing = StringTable.ReadString(120370)
                    Footnote = StringTable.ReadString(2603)
                ' The highest label is 95. If GetFlag(2432) returns less than 95, the labels above
                ' that limit cannot run, and offsets above 95 reach no case and change nothing.
                Case 94
                    Greeting = ""
                    Closing = StringTable.ReadString(120504)
                    Footnote = StringTable.ReadString(2603)
            End Select
        End If
    End Sub

End Class

''' <summary>
''' Translates between the device's display character indexes and character codes. char_convert
''' reads char_array, so load_char_array has to be run for the current codepage before any
''' conversion.
''' </summary>
Module CharMap

    '****************************************************************************
    'notepad char table
    '****************************************************************************
    'this function takes a byte value in the direction ASCII->notepad char code
    'or notepad char code -> ASCII value. It uses the table "byte char_array()"
    '****************************************************************************
    Function char_convert(ByVal direction As Byte, ByVal lookup_value As Byte) As Byte
        ' A direction other than 1 or 2 leaves the return value at its default of 0.
        Dim count As Integer
        ' lookup_value is used directly as the index, so it has to fall within the entries loaded
        ' for the current table.
        If direction = 1 Then       'notepadchar - >ascii
            'lookup_value is a notepad table reference that has to be converted
            'to ASCII
            char_convert = char_array(lookup_value)
        ElseIf direction = 2 Then   'ascii -> notepadchar
            'lookup_value is an ASCII value that has to be converted
            'to the notepad table reference
            count = 0
            ' The search covers only entries 0 to 93 and stops at the first match. A code not
            ' matched there comes back as 94, which is also the answer for whatever entry 94
            ' holds. VB And evaluates both sides, so char_array(94) is read on the last pass.
            While lookup_value <> char_array(count) And count < 94
                count += 1
            End While
            ' Worked example with the Latin table: char_convert(2, &H41) returns 33, and
            ' char_convert(1, 33) gives &H41 back.
            char_convert = count
        End If
    End Function

    ''' <summary>
    ''' Fills char_array for the active codepage. Below 2 it loads a Latin table of 246 entries.
    ''' Otherwise it loads one of two Greek and Cyrillic tables, chosen by firmware version. Nothing
    ''' here clears the array, so after switching to a shorter table the entries past its end keep
    ''' the values of the table loaded before.
    ''' </summary>
    Sub load_char_array()

        If codepage < 2 Then

            ' Index 0 repeats the space at index 1, so the reverse lookup finds space at 0.
            char_array(0) = &H20
            char_array(1) = &H20    'dec 32 20 space
            char_array(2) = &H21    '! dec 33 21   exclamation mark 
            ' The double quote &H22 is not in the table. From '#' to '_' each index is the code
            ' minus 32, e.g. 'A' is &H41 = 65 at index 33.
            char_array(3) = &H23    '#  35 23 number sign
            char_array(4) = &H24    '$ 36 24   dollar sign
            char_array(5) = &H25    '% 37 25 percent sign
            char_array(6) = &H26    '& 38 26
            char_array(7) = &H27    '39 27
            char_array(8) = &H28    '( 40 28
            char_array(9) = &H29    ')  41 29
            char_array(10) = &H2A   '* 42  2A asterisk
            char_array(11) = &H2B   '+ 43 2B
            char_array(12) = &H2C   ', 44 2C comma
            char_array(13) = &H2D   '- 45 2D hyphen
            char_array(14) = &H2E   '. 46 2E
            char_array(15) = &H2F   '/ 47 2F
            char_array(16) = &H30   '0 48 30
            char_array(17) = &H31   '1 49 31
            char_array(18) = &H32   '2 50 32
            char_array(19) = &H33   '3 51 33
            char_array(20) = &H34   '4 52 34
            char_array(21) = &H35   '5 53 35
            char_array(22) = &H36   '6 54 36
            char_array(23) = &H37   '7 55 37
            char_array(24) = &H38   '8 56 38
            char_array(25) = &H39   '9 57 39
            char_array(26) = &H3A   ': 58 3A colon
            char_array(27) = &H3B   '; 59 3B semicolon
            char_array(28) = &H3C   '< 60 3C less th
            char_array(29) = &H3D   '= 61 3D
            char_array(30) = &H3E   '> 62 3E greater th
            char_array(31) = &H3F   '? 63 3F question mark
            char_array(32) = &H40   '@ 64 40
            char_array(33) = &H41   'A 65 41
            char_array(34) = &H42   'B 66 42
            char_array(35) = &H43   'C  67 43
            char_array(36) = &H44   'D 68 44
            char_array(37) = &H45   'E 69 45
            char_array(38) = &H46   'F 70 46
            char_array(39) = &H47   'G 71 47
            char_array(40) = &H48   'H 72 48
            char_array(41) = &H49   'I 73 49
            char_array(42) = &H4A   'J 74 4A
            char_array(43) = &H4B   'K 75 4B
            char_array(44) = &H4C   'L 76 4C
            char_array(45) = &H4D   'M 77 4D
            char_array(46) = &H4E   'N 78 4E
            char_array(47) = &H4F   'O 79 4F
            char_array(48) = &H50   'P 80 50
            char_array(49) = &H51   'Q 81 51
            char_array(50) = &H52   'R 82 52
            char_array(51) = &H53   'S 83 53
            char_array(52) = &H54   'T 84 54
            char_array(53) = &H55   'U 85 55
            char_array(54) = &H56   'V 86 56
            char_array(55) = &H57   'W 87 57
            char_array(56) = &H58   'X 88 58
            char_array(57) = &H59   'Y 89 59
            char_array(58) = &H5A   'Z 90 5A
            char_array(59) = &H5B   '[ 91 5B
            char_array(60) = &H5C   '\ 92 5C
            char_array(61) = &H5D   '] 93 5D
            char_array(62) = &H5E   '^  94 5E
            char_array(63) = &H5F    '_
            ' The backtick &H60 is left out, so lower case letters sit at the code minus 33, e.g.
            ' 'a' (97) at 64.
            char_array(64) = &H61   'a 97 61
            char_array(65) = &H62   'b 98 62
            char_array(66) = &H63   'c 99 63
            char_array(67) = &H64   'd 100 64
            char_array(68) = &H65   'e 101 65
            char_array(69) = &H66   'f 102 66
            char_array(70) = &H67   'g 103 67
            char_array(71) = &H68   'h 104 68
            char_array(72) = &H69   'i 105 69
            char_array(73) = &H6A   'j 106 6A
            char_array(74) = &H6B   'k 107 6B
            char_array(75) = &H6C   'l 108 6C
            char_array(76) = &H6D   'm 109 6D
            char_array(77) = &H6E   'n 110 6E
            char_array(78) = &H6F   'o 111 6F
            char_array(79) = &H70   'p 112 70
            char_array(80) = &H71   'q 113 71
            char_array(81) = &H72   'r 114 72
            char_array(82) = &H73   's 115 73
            char_array(83) = &H74   't 116 74
            char_array(84) = &H75   'u 117 75
            char_array(85) = &H76   'v 118 76
            char_array(86) = &H77   'w 119 77
            char_array(87) = &H78   'x 120 78
            char_array(88) = &H79   'y 121 79
            char_array(89) = &H7A   'z 122 7A
            char_array(90) = &H7B   '{ 123 7B
            ' '|' (&H7C) is also left out, so '}' and '~' sit at the code minus 34, e.g. '}' (125)
            ' at 91.
            char_array(91) = &H7D   '} 125 7D
            char_array(92) = &H7E    '~ 126 7E
            ' Index 93 is the last entry the reverse lookup in char_convert can find.
            char_array(93) = &HB0    'deg ° 176 B0

            ' Entries 94 to 155 hold the codes 192 to 255 in order, skipping 215 and 247, e.g. 192
            ' at 94 and 255 at 155. They lie past index 93, so direction 2 of char_convert never
            ' finds them.
            char_array(94) = 192 'A'
            char_array(95) = 193 'A'
            char_array(96) = 194 'A'
            char_array(97) = 195 'A'
            char_array(98) = 196 'A'
            char_array(99) = 197 'A'
            char_array(100) = 198 'Ae'
            char_array(101) = 199 'C'
            char_array(102) = 200 'E'
            char_array(103) = 201 'E'
            char_array(104) = 202 'E'
            char_array(105) = 203 'E'
            char_array(106) = 204 'I'
            char_array(107) = 205 'I'
            char_array(108) = 206 'I'
            char_array(109) = 207 'I'
            char_array(110) = 208 'D'
            char_array(111) = 209 'N'
            char_array(112) = 210 'O'
            char_array(113) = 211 'O'
            char_array(114) = 212 'O'
            char_array(115) = 213 'O'
            char_array(116) = 214 'Oe'
            char_array(117) = 216 'O'
            char_array(118) = 217 'U'
            char_array(119) = 218 'U'
            char_array(120) = 219 'U'
            char_array(121) = 220 'Ue'
            char_array(122) = 221 'Y'
            char_array(123) = 222 'Th
            char_array(124) = 223 'ss
            char_array(125) = 224
            char_array(126) = 225
            char_array(127) = 226
            char_array(128) = 227
            char_array(129) = 228
            char_array(130) = 229
            char_array(131) = 230
            char_array(132) = 231
            char_array(133) = 232
            char_array(134) = 233
            char_array(135) = 234
            char_array(136) = 235
            char_array(137) = 236
            char_array(138) = 237
            char_array(139) = 238
            char_array(140) = 239
            char_array(141) = 240
            char_array(142) = 241
            char_array(143) = 242
            char_array(144) = 243
            char_array(145) = 244
            char_array(146) = 245
            char_array(147) = 246
            char_array(148) = 248
            char_array(149) = 249
            char_array(150) = 250
            char_array(151) = 251
            char_array(152) = 252
            char_array(153) = 253
            char_array(154) = 254
            char_array(155) = 255
            ' Entries 156 to 240 use codes 256 to 382 with gaps, 241 to 244 use 536 to 539, and
            ' 245 uses 8217. Inserting an entry shifts every later index the device refers to.
            char_array(156) = 256
            char_array(157) = 257
            char_array(158) = 258
            char_array(159) = 259
            char_array(160) = 260
            char_array(161) = 261
            char_array(162) = 262
            char_array(163) = 263
            char_array(164) = 264
            char_array(165) = 265
            char_array(166) = 268
            char_array(167) = 269
            char_array(168) = 270
            char_array(169) = 271
            char_array(170) = 274
            char_array(171) = 275
            char_array(172) = 278
            char_array(173) = 279
            char_array(174) = 280
            char_array(175) = 281
            char_array(176) = 282
            char_array(177) = 283
            char_array(178) = 284
            char_array(179) = 285
            char_array(180) = 286
            char_array(181) = 287
            char_array(182) = 290
            char_array(183) = 291
            char_array(184) = 292
            char_array(185) = 293
            char_array(186) = 298
            char_array(187) = 299
            char_array(188) = 302
            char_array(189) = 303
            char_array(190) = 304
            char_array(191) = 305
            char_array(192) = 308
            char_array(193) = 309
            char_array(194) = 310
            char_array(195) = 311
            char_array(196) = 315
            char_array(197) = 316
            char_array(198) = 321
            char_array(199) = 322
            char_array(200) = 323
            char_array(201) = 324
            char_array(202) = 325
            char_array(203) = 326
            char_array(204) = 327
            char_array(205) = 328
            char_array(206) = 336
            char_array(207) = 337
            char_array(208) = 338
            char_array(209) = 339
            char_array(210) = 344
            char_array(211) = 345
            char_array(212) = 346
            char_array(213) = 347
            char_array(214) = 348
            char_array(215) = 349
            char_array(216) = 350
            char_array(217) = 351
            char_array(218) = 352
            char_array(219) = 353
            char_array(220) = 354
            char_array(221) = 355
            char_array(222) = 356
            char_array(223) = 357
            char_array(224) = 362
            char_array(225) = 363
            char_array(226) = 364
            char_array(227) = 365
            char_array(228) = 366
            char_array(229) = 367
            char_array(230) = 368
            char_array(231) = 369
            char_array(232) = 370
            char_array(233) = 371
            char_array(234) = 376
            char_array(235) = 377
            char_array(236) = 378
            char_array(237) = 379
            char_array(238) = 380
            char_array(239) = 381
            char_array(240) = 382
            char_array(241) = 536
            char_array(242) = 537
            char_array(243) = 538
            char_array(244) = 539
            char_array(245) = 8217


        Else

            ' Firmware 1003 and later uses a longer table. It adds '-', ':', 'G', 'V', '~' and the
            ' accented Greek letters, so every index from 5 on differs from the older table. The
            ' two must not be mixed.
            If CDbl(fw_version) >= 1003 Then

                ' Same repeated space at 0 as in the Latin table, so space converts back to 0.
                char_array(0) = &H20    'space
                char_array(1) = &H20    'dec 32 20 space
                char_array(2) = &H28    '( 40 28
                char_array(3) = &H29    ')  41 29
                char_array(4) = &H2C    ', 44 2C comma
                char_array(5) = &H2D    '- 45 2D hyphen
                char_array(6) = &H2E    '. 46 2E
                char_array(7) = &H3A    ': 58 3A colon
                char_array(8) = &H3D    '= 61 3D
                char_array(9) = &H47    'G
                char_array(10) = &H56   'V
                char_array(11) = &H7E   '~
                char_array(12) = 902    'Ά
                char_array(13) = 904    'Έ'
                char_array(14) = 905    'Ή
                char_array(15) = 906    'Ί
                char_array(16) = 908    'Ό
                char_array(17) = 910    'Ύ
                char_array(18) = 911    'Ώ
                char_array(19) = 912    'ΐ
                ' From here to index 36 the index is the code minus 893, e.g. Α (913) at 20. Code
                ' 930 is not used, so Σ (931) at 37 is the code minus 894.
                char_array(20) = 913    'Α
                char_array(21) = 914    'Β
                char_array(22) = 915    'Γ
                char_array(23) = 916    'Δ
                char_array(24) = 917    'Ε
                char_array(25) = 918    'Ζ
                char_array(26) = 919    'Η
                char_array(27) = 920    'Θ
                char_array(28) = 921    'Ι
                char_array(29) = 922    'Κ
                char_array(30) = 923    'Λ
                char_array(31) = 924    'Μ
                char_array(32) = 925    'Ν
                char_array(33) = 926    'Ξ
                char_array(34) = 927    'Ο
                char_array(35) = 928    'Π
                char_array(36) = 929    'Ρ
                char_array(37) = 931    'Σ
                char_array(38) = 932    'Τ
                char_array(39) = 933    'Υ
                char_array(40) = 934    'Φ
                char_array(41) = 935    'Χ
                char_array(42) = 936    'Ψ
                char_array(43) = 937    'Ω
                char_array(44) = 938    'Ϊ
                char_array(45) = 939    'Ϋ
                char_array(46) = 940    'ά
                char_array(47) = 941    'έ
                char_array(48) = 942    'ή
                char_array(49) = 943    'ί
                char_array(50) = 944    'ΰ
                char_array(51) = 945    'α
                char_array(52) = 946    'β
                char_array(53) = 947    'γ
                char_array(54) = 948    'δ
                char_array(55) = 949    'ε
                char_array(56) = 950    'ζ
                char_array(57) = 951    'η
                char_array(58) = 952    'θ
                char_array(59) = 953    'ι
                char_array(60) = 954    'κ
                char_array(61) = 955    'λ
                char_array(62) = 956    'μ
                char_array(63) = 957    'ν
                char_array(64) = 958    'ξ
                char_array(65) = 959    'ο
                char_array(66) = 960    'π
                char_array(67) = 961    'ρ
                char_array(68) = 962    'sigma final
                char_array(69) = 963    'σ
                char_array(70) = 964    'τ
                char_array(71) = 965    'υ
                char_array(72) = 966    'φ
                char_array(73) = 967    'χ
                char_array(74) = 968    'ψ
                char_array(75) = 969    'ω
                char_array(76) = 970    'ϊ
                char_array(77) = 971    'ϋ
                char_array(78) = 972    'ό
                char_array(79) = 973    'ύ
                char_array(80) = 974    'ώ
                char_array(81) = 1025   'Ё
                char_array(82) = 1028   'Є
                char_array(83) = 1030   'І
                char_array(84) = 1031   'Ї
                char_array(85) = 1038   'Ў
                char_array(86) = 1040   'А'
                char_array(87) = 1041   'Б'
                char_array(88) = 1042   'В'
                char_array(89) = 1043   'Г'
                char_array(90) = 1044   'Д'
                char_array(91) = 1045   'Е'
                char_array(92) = 1046   'Ж'
                char_array(93) = 1047   'З'
                char_array(94) = 1048   'И'
                ' Entries from 94 on, starting with И, lie past the range char_convert searches in
                ' direction 2.
                char_array(95) = 1049   'Й'
                char_array(96) = 1050   'К'
                char_array(97) = 1051   'Л'
                char_array(98) = 1052   'М'
                char_array(99) = 1053   'Н'
                char_array(100) = 1054  'О'
                char_array(101) = 1055  'П'
                char_array(102) = 1056  'Р'
                char_array(103) = 1057  'С'
                char_array(104) = 1058  'Т'
                char_array(105) = 1059  'У'
                char_array(106) = 1060  'Ф'
                char_array(107) = 1061  'Х
                char_array(108) = 1062  'Ц'
                char_array(109) = 1063  'Ч'
                char_array(110) = 1064  'Ш'
                char_array(111) = 1065  'Щ'
                char_array(112) = 1066  'Ъ'
                char_array(113) = 1067  'Ы'
                char_array(114) = 1068  'Ь'
                char_array(115) = 1069  'Э'
                char_array(116) = 1070  'Ю'
                char_array(117) = 1071  'Я'
                char_array(118) = 1072  'а'
                char_array(119) = 1073  'б'
                char_array(120) = 1074  'в'
                char_array(121) = 1075  'г'
                char_array(122) = 1076  'д'
                char_array(123) = 1077  'е'
                char_array(124) = 1078  'ж'
                char_array(125) = 1079  'з'
                char_array(126) = 1080  'и'
                char_array(127) = 1081  'й'
                char_array(128) = 1082  'к'
                char_array(129) = 1083  'л'
                char_array(130) = 1084  'м'
                char_array(131) = 1085  'н'
                char_array(132) = 1086  'о'
                char_array(133) = 1087  'п'
                char_array(134) = 1088  'р'
                char_array(135) = 1089  'с'
                char_array(136) = 1090  'т'
                char_array(137) = 1091  'у'
                char_array(138) = 1092  'ф'
                char_array(139) = 1093  'х'
                char_array(140) = 1094  'ц'
                char_array(141) = 1095  'ч'
                char_array(142) = 1096  'ш'
                char_array(143) = 1097  'щ'
                char_array(144) = 1098  'ъ'
                char_array(145) = 1099  'ы'
                char_array(146) = 1100  'ь'
                char_array(147) = 1101  'э'
                char_array(148) = 1102  'ю'
                char_array(149) = 1103  'я'
                char_array(150) = 1105  'ё
                char_array(151) = 1108  'є
                char_array(152) = 1110  'і
                char_array(153) = 1111  'ї
                char_array(154) = 1118  'ў
                ' Last entry of this table is 155.
                char_array(155) = 1168  'Ґ
            Else
                ' Firmware below 1003 uses this table of 132 entries. It has '.' at 5 and '=' at 6
                ' and no accented Greek letters.
                char_array(0) = &H20    'dec 32 20 space
                char_array(1) = &H20    'dec 32 20 space
                char_array(2) = &H28    '( 40 28
                char_array(3) = &H29    ')  41 29
                char_array(4) = &H2C    ', 44 2C comma
                char_array(5) = &H2E    '. 46 2E
                char_array(6) = &H3D    '= 61 3D
                ' Greek capitals start at 7 here, with the index equal to the code minus 906 up to
                ' Ρ (929) at 23. After the gap at 930 it is the code minus 907, e.g. Σ (931) at
                ' 24.
                char_array(7) = 913 'Α'
                char_array(8) = 914 'Β'
                char_array(9) = 915 'Γ'
                char_array(10) = 916 'Δ'
                char_array(11) = 917 'Ε'
                char_array(12) = 918 'Ζ'
                char_array(13) = 919 'Η'
                char_array(14) = 920 'Θ'
                char_array(15) = 921 'Ι'
                char_array(16) = 922 'Κ'
                char_array(17) = 923 'Λ'
                char_array(18) = 924 'Μ'
                char_array(19) = 925 'Ν'
                char_array(20) = 926 'Ξ'
                char_array(21) = 927 'Ο'
                char_array(22) = 928 'Π'
                char_array(23) = 929 'Ρ'
                char_array(24) = 931 'Σ'
                char_array(25) = 932 'Τ'
                char_array(26) = 933 'Υ'
                char_array(27) = 934 'Φ'
                char_array(28) = 935 'Χ'
                char_array(29) = 936 'Ψ'
                char_array(30) = 937 'Ω'
                char_array(31) = 945 'α'
                char_array(32) = 946 'β'
                char_array(33) = 947 'γ'
                char_array(34) = 948 'δ'
                char_array(35) = 949 'ε'
                char_array(36) = 950 'ζ'
                char_array(37) = 951 'η'
                char_array(38) = 952 'θ'
                char_array(39) = 953 'ι'
                char_array(40) = 954 'κ'
                char_array(41) = 955 'λ'
                char_array(42) = 956 'μ'
                char_array(43) = 957 'ν'
                char_array(44) = 958 'ξ'
                char_array(45) = 959 'ο'
                char_array(46) = 960 'π'
                char_array(47) = 961 'ρ'
                char_array(48) = 962 'sigma final
                char_array(49) = 963 'σ'
                char_array(50) = 964 'τ'
                char_array(51) = 965 'υ'
                char_array(52) = 966 'φ'
                char_array(53) = 967 'χ'
                char_array(54) = 968 'ψ'
                char_array(55) = 969 'ω'
                char_array(56) = 1025 'Ё
                char_array(57) = 1028 'Є
                char_array(58) = 1030 'І
                char_array(59) = 1031 'Ї
                char_array(60) = 1038 'Ў
                char_array(61) = 1040 'А'
                char_array(62) = 1041 'Б'
                char_array(63) = 1042 'В'
                char_array(64) = 1043 'Г'
                char_array(65) = 1044 'Д'
                char_array(66) = 1045 'Е'
                char_array(67) = 1046 'Ж'
                char_array(68) = 1047 'З'
                char_array(69) = 1048 'И'
                char_array(70) = 1049 'Й'
                char_array(71) = 1050 'К'
                char_array(72) = 1051 'Л'
                char_array(73) = 1052 'М'
                char_array(74) = 1053 'Н'
                char_array(75) = 1054 'О'
                char_array(76) = 1055 'П'
                char_array(77) = 1056 'Р'
                char_array(78) = 1057 'С'
                char_array(79) = 1058 'Т'
                char_array(80) = 1059 'У'
                char_array(81) = 1060 'Ф'
                char_array(82) = 1061 'Х'
                char_array(83) = 1062 'Ц'
                char_array(84) = 1063 'Ч'
                char_array(85) = 1064 'Ш'
                char_array(86) = 1065 'Щ'
                char_array(87) = 1066 'Ъ'
                char_array(88) = 1067 'Ы'
                char_array(89) = 1068 'Ь'
                char_array(90) = 1069 'Э'
                char_array(91) = 1070 'Ю'
                char_array(92) = 1071 'Я'
                ' Entry 94 (б) and later lie past the range char_convert searches in direction 2.
                char_array(93) = 1072 'а'
                char_array(94) = 1073 'б'
                char_array(95) = 1074 'в'
                char_array(96) = 1075 'г'
                char_array(97) = 1076 'д'
                char_array(98) = 1077 'е'
                char_array(99) = 1078 'ж'
                char_array(100) = 1079 'з'
                char_array(101) = 1080 'и'
                char_array(102) = 1081 'й'
                char_array(103) = 1082 'к'
                char_array(104) = 1083 'л'
                char_array(105) = 1084 'м'
                char_array(106) = 1085 'н'
                char_array(107) = 1086 'о'
                char_array(108) = 1087 'п'
                char_array(109) = 1088 'р'
                char_array(110) = 1089 'с'
                char_array(111) = 1090 'т'
                char_array(112) = 1091 'у'
                char_array(113) = 1092 'ф'
                char_array(114) = 1093 'х'
                char_array(115) = 1094 'ц'
                char_array(116) = 1095 'ч'
                char_array(117) = 1096 'ш'
                char_array(118) = 1097 'щ'
                char_array(119) = 1098 'ъ'
                char_array(120) = 1099 'ы'
                char_array(121) = 1100 'ь'
                char_array(122) = 1101 'э'
                char_array(123) = 1102 'ю'
                char_array(124) = 1103 'я'
                char_array(125) = 1105 'ё
                char_array(126) = 1108 'є
                char_array(127) = 1110 'і
                char_array(128) = 1111 'ї
                char_array(129) = 1118 'ў
                char_array(130) = 1168 'Ґ
                ' This table ends at 131 with ґ, which the newer table does not contain.
                char_array(131) = 1169 'ґ
            End If
        End If
    End Sub

End Module

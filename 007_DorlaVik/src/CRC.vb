' Computes a 16-bit check value over a range of a byte array by table lookup. The constructor
' fills a 512-entry lookup table once, and CRC16 then reads it for every byte it processes, so the
' table must be complete before any checksum is taken. The running value is kept as two separate
' 8-bit halves: each input byte selects one row of the table, and that row supplies a byte for the
' high half and a byte for the low half. At the end the two halves are packed into one Integer,
' with the high half in the upper 8 bits.
Option Explicit On
''' <summary>
''' Each instance builds and owns its own copy of the table, so creating many instances repeats the
''' 512 assignments each time.
''' </summary>
Public Class CRC
    ''' <summary>
    ''' VB sizes arrays by upper bound, so this holds 513 bytes (indexes 0 to 512). Only 0 to 511
    ''' are filled and read, and element 512 stays 0. The field is public and CRC16 reads it
    ''' directly, so any change a caller makes to it alters every later result from this instance.
    ''' </summary>
    Public CRC_Table(512) As Byte
    ''' <summary>
    ''' The constructor fills the table, so CRC16 can be called on any instance without a separate
    ''' setup call.
    ''' </summary>
    Sub New()
        ConstructTable()

    End Sub


    ''' <summary>
    ''' Writes fixed constants into the table in two halves of 256 entries. The byte index that
    ''' CRC16 computes is always 0 to 255. That same index selects an entry here for the high half
    ''' and the entry 256 places later for the low half, so the two halves must stay aligned entry
    ''' for entry.
    ''' </summary>
    Private Sub ConstructTable()
        ' Indexes 0 to 255 are the bytes CRC16 XORs with the current low half to produce the next
        ' high half.
        CRC_Table(0) = 0
        CRC_Table(1) = 193
        CRC_Table(2) = 129
        CRC_Table(3) = 64
        CRC_Table(4) = 1
        CRC_Table(5) = 192
        CRC_Table(6) = 128
        CRC_Table(7) = 65
        CRC_Table(8) = 1
        CRC_Table(9) = 192
        CRC_Table(10) = 128
        CRC_Table(11) = 65
        CRC_Table(12) = 0
        CRC_Table(13) = 193
        CRC_Table(14) = 129
        CRC_Table(15) = 64
        CRC_Table(16) = 1
        CRC_Table(17) = 192
        CRC_Table(18) = 128
        CRC_Table(19) = 65
        CRC_Table(20) = 0
        CRC_Table(21) = 193
        CRC_Table(22) = 129
        CRC_Table(23) = 64
        CRC_Table(24) = 0
        CRC_Table(25) = 193
        CRC_Table(26) = 129
        CRC_Table(27) = 64
        CRC_Table(28) = 1
        CRC_Table(29) = 192
        CRC_Table(30) = 128
        CRC_Table(31) = 65
        CRC_Table(32) = 1
        CRC_Table(33) = 192
        CRC_Table(34) = 128
        CRC_Table(35) = 65
        CRC_Table(36) = 0
        CRC_Table(37) = 193
        CRC_Table(38) = 129
        CRC_Table(39) = 64
        CRC_Table(40) = 0
        CRC_Table(41) = 193
        CRC_Table(42) = 129
        CRC_Table(43) = 64
        CRC_Table(44) = 1
        CRC_Table(45) = 192
        CRC_Table(46) = 128
        CRC_Table(47) = 65
        CRC_Table(48) = 0
        CRC_Table(49) = 193
        CRC_Table(50) = 129
        CRC_Table(51) = 64
        CRC_Table(52) = 1
        CRC_Table(53) = 192
        CRC_Table(54) = 128
        CRC_Table(55) = 65
        CRC_Table(56) = 1
        CRC_Table(57) = 192
        CRC_Table(58) = 128
        CRC_Table(59) = 65
        CRC_Table(60) = 0
        CRC_Table(61) = 193
        CRC_Table(62) = 129
        CRC_Table(63) = 64
        CRC_Table(64) = 1
        CRC_Table(65) = 192
        CRC_Table(66) = 128
        CRC_Table(67) = 65
        CRC_Table(68) = 0
        CRC_Table(69) = 193
        CRC_Table(70) = 129
        CRC_Table(71) = 64
        CRC_Table(72) = 0
        CRC_Table(73) = 193
        CRC_Table(74) = 129
        CRC_Table(75) = 64
        CRC_Table(76) = 1
        CRC_Table(77) = 192
        CRC_Table(78) = 128
        CRC_Table(79) = 65
        CRC_Table(80) = 0
        CRC_Table(81) = 193
        CRC_Table(82) = 129
        CRC_Table(83) = 64
        CRC_Table(84) = 1
        CRC_Table(85) = 192
        CRC_Table(86) = 128
        CRC_Table(87) = 65
        CRC_Table(88) = 1
        CRC_Table(89) = 192
        CRC_Table(90) = 128
        CRC_Table(91) = 65
        CRC_Table(92) = 0
        CRC_Table(93) = 193
        CRC_Table(94) = 129
        CRC_Table(95) = 64
        CRC_Table(96) = 0
        CRC_Table(97) = 193
        CRC_Table(98) = 129
        CRC_Table(99) = 64
        CRC_Table(100) = 1
        CRC_Table(101) = 192
        CRC_Table(102) = 128
        CRC_Table(103) = 65
        CRC_Table(104) = 1
        CRC_Table(105) = 192
        CRC_Table(106) = 128
        CRC_Table(107) = 65
        CRC_Table(108) = 0
        CRC_Table(109) = 193
        CRC_Table(110) = 129
        CRC_Table(111) = 64
        CRC_Table(112) = 1
        CRC_Table(113) = 192
        CRC_Table(114) = 128
        CRC_Table(115) = 65
        CRC_Table(116) = 0
        CRC_Table(117) = 193
        CRC_Table(118) = 129
        CRC_Table(119) = 64
        CRC_Table(120) = 0
        CRC_Table(121) = 193
        CRC_Table(122) = 129
        CRC_Table(123) = 64
        CRC_Table(124) = 1
        CRC_Table(125) = 192
        CRC_Table(126) = 128
        CRC_Table(127) = 65
        CRC_Table(128) = 1
        CRC_Table(129) = 192
        CRC_Table(130) = 128
        CRC_Table(131) = 65
        CRC_Table(132) = 0
        CRC_Table(133) = 193
        CRC_Table(134) = 129
        CRC_Table(135) = 64
        CRC_Table(136) = 0
        CRC_Table(137) = 193
        CRC_Table(138) = 129
        CRC_Table(139) = 64
        CRC_Table(140) = 1
        CRC_Table(141) = 192
        CRC_Table(142) = 128
        CRC_Table(143) = 65
        CRC_Table(144) = 0
        CRC_Table(145) = 193
        CRC_Table(146) = 129
        CRC_Table(147) = 64
        CRC_Table(148) = 1
        CRC_Table(149) = 192
        CRC_Table(150) = 128
        CRC_Table(151) = 65
        CRC_Table(152) = 1
        CRC_Table(153) = 192
        CRC_Table(154) = 128
        CRC_Table(155) = 65
        CRC_Table(156) = 0
        CRC_Table(157) = 193
        CRC_Table(158) = 129
        CRC_Table(159) = 64
        CRC_Table(160) = 0
        CRC_Table(161) = 193
        CRC_Table(162) = 129
        CRC_Table(163) = 64
        CRC_Table(164) = 1
        CRC_Table(165) = 192
        CRC_Table(166) = 128
        CRC_Table(167) = 65
        CRC_Table(168) = 1
        CRC_Table(169) = 192
        CRC_Table(170) = 128
        CRC_Table(171) = 65
        CRC_Table(172) = 0
        CRC_Table(173) = 193
        CRC_Table(174) = 129
        CRC_Table(175) = 64
        CRC_Table(176) = 1
        CRC_Table(177) = 192
        CRC_Table(178) = 128
        CRC_Table(179) = 65
        CRC_Table(180) = 0
        CRC_Table(181) = 193
        CRC_Table(182) = 129
        CRC_Table(183) = 64
        CRC_Table(184) = 0
        CRC_Table(185) = 193
        CRC_Table(186) = 129
        CRC_Table(187) = 64
        CRC_Table(188) = 1
        CRC_Table(189) = 192
        CRC_Table(190) = 128
        CRC_Table(191) = 65
        CRC_Table(192) = 0
        CRC_Table(193) = 193
        CRC_Table(194) = 129
        CRC_Table(195) = 64
        CRC_Table(196) = 1
        CRC_Table(197) = 192
        CRC_Table(198) = 128
        CRC_Table(199) = 65
        CRC_Table(200) = 1
        CRC_Table(201) = 192
        CRC_Table(202) = 128
        CRC_Table(203) = 65
        CRC_Table(204) = 0
        CRC_Table(205) = 193
        CRC_Table(206) = 129
        CRC_Table(207) = 64
        CRC_Table(208) = 1
        CRC_Table(209) = 192
        CRC_Table(210) = 128
        CRC_Table(211) = 65
        CRC_Table(212) = 0
        CRC_Table(213) = 193
        CRC_Table(214) = 129
        CRC_Table(215) = 64
        CRC_Table(216) = 0
        CRC_Table(217) = 193
        CRC_Table(218) = 129
        CRC_Table(219) = 64
        CRC_Table(220) = 1
        CRC_Table(221) = 192
        CRC_Table(222) = 128
        CRC_Table(223) = 65
        CRC_Table(224) = 1
        CRC_Table(225) = 192
        CRC_Table(226) = 128
        CRC_Table(227) = 65
        CRC_Table(228) = 0
        CRC_Table(229) = 193
        CRC_Table(230) = 129
        CRC_Table(231) = 64
        CRC_Table(232) = 0
        CRC_Table(233) = 193
        CRC_Table(234) = 129
        CRC_Table(235) = 64
        CRC_Table(236) = 1
        CRC_Table(237) = 192
        CRC_Table(238) = 128
        CRC_Table(239) = 65
        CRC_Table(240) = 0
        CRC_Table(241) = 193
        CRC_Table(242) = 129
        CRC_Table(243) = 64
        CRC_Table(244) = 1
        CRC_Table(245) = 192
        CRC_Table(246) = 128
        CRC_Table(247) = 65
        CRC_Table(248) = 1
        CRC_Table(249) = 192
        CRC_Table(250) = 128
        CRC_Table(251) = 65
        CRC_Table(252) = 0
        CRC_Table(253) = 193
        CRC_Table(254) = 129
        CRC_Table(255) = 64


        ' Indexes 256 to 511 are the bytes CRC16 copies straight into the low half. Entry n + 256
        ' pairs with entry n of the first half for the same lookup index n.
        CRC_Table(0 + 256) = 0
        CRC_Table(257) = 192
        CRC_Table(258) = 193
        CRC_Table(259) = 1
        CRC_Table(260) = 195
        CRC_Table(261) = 3
        CRC_Table(262) = 2
        CRC_Table(263) = 194
        CRC_Table(264) = 198
        CRC_Table(265) = 6
        CRC_Table(266) = 7
        CRC_Table(267) = 199
        CRC_Table(268) = 5
        CRC_Table(269) = 197
        CRC_Table(270) = 196
        CRC_Table(271) = 4
        CRC_Table(272) = 204
        CRC_Table(273) = 12
        CRC_Table(274) = 13
        CRC_Table(275) = 205
        CRC_Table(276) = 15
        CRC_Table(277) = 207
        CRC_Table(278) = 206
        CRC_Table(279) = 14
        CRC_Table(280) = 10
        CRC_Table(281) = 202
        CRC_Table(282) = 203
        CRC_Table(283) = 11
        CRC_Table(284) = 201
        CRC_Table(285) = 9
        CRC_Table(286) = 8
        CRC_Table(287) = 200
        CRC_Table(288) = 216
        CRC_Table(289) = 24
        CRC_Table(290) = 25
        CRC_Table(291) = 217
        CRC_Table(292) = 27
        CRC_Table(293) = 219
        CRC_Table(294) = 218
        CRC_Table(295) = 26
        CRC_Table(296) = 30
        CRC_Table(297) = 222
        CRC_Table(298) = 223
        CRC_Table(299) = 31
        CRC_Table(300) = 221
        CRC_Table(301) = 29
        CRC_Table(302) = 28
        CRC_Table(303) = 220
        CRC_Table(304) = 20
        CRC_Table(305) = 212
        CRC_Table(306) = 213
        CRC_Table(307) = 21
        CRC_Table(308) = 215
        CRC_Table(309) = 23
        CRC_Table(310) = 22
        CRC_Table(311) = 214
        CRC_Table(312) = 210
        CRC_Table(313) = 18
        CRC_Table(314) = 19
        CRC_Table(315) = 211
        CRC_Table(316) = 17
        CRC_Table(317) = 209
        CRC_Table(318) = 208
        CRC_Table(319) = 16
        CRC_Table(320) = 240
        CRC_Table(321) = 48
        CRC_Table(322) = 49
        CRC_Table(323) = 241
        CRC_Table(324) = 51
        CRC_Table(325) = 243
        CRC_Table(326) = 242
        CRC_Table(327) = 50
        CRC_Table(328) = 54
        CRC_Table(329) = 246
        CRC_Table(330) = 247
        CRC_Table(331) = 55
        CRC_Table(332) = 245
        CRC_Table(333) = 53
        CRC_Table(334) = 52
        CRC_Table(335) = 244
        CRC_Table(336) = 60
        CRC_Table(337) = 252
        CRC_Table(338) = 253
        CRC_Table(339) = 61
        CRC_Table(340) = 255
        CRC_Table(341) = 63
        CRC_Table(342) = 62
        CRC_Table(343) = 254
        CRC_Table(344) = 250
        CRC_Table(345) = 58
        CRC_Table(346) = 59
        CRC_Table(347) = 251
        CRC_Table(348) = 57
        CRC_Table(349) = 249
        CRC_Table(350) = 248
        CRC_Table(351) = 56
        CRC_Table(352) = 40
        CRC_Table(353) = 232
        CRC_Table(354) = 233
        CRC_Table(355) = 41
        CRC_Table(356) = 235
        CRC_Table(357) = 43
        CRC_Table(358) = 42
        CRC_Table(359) = 234
        CRC_Table(360) = 238
        CRC_Table(361) = 46
        CRC_Table(362) = 47
        CRC_Table(363) = 239
        CRC_Table(364) = 45
        CRC_Table(365) = 237
        CRC_Table(366) = 236
        CRC_Table(367) = 44
        CRC_Table(368) = 228
        CRC_Table(369) = 36
        CRC_Table(370) = 37
        CRC_Table(371) = 229
        CRC_Table(372) = 39
        CRC_Table(373) = 231
        CRC_Table(374) = 230
        CRC_Table(375) = 38
        CRC_Table(376) = 34
        CRC_Table(377) = 226
        CRC_Table(378) = 227
        CRC_Table(379) = 35
        CRC_Table(380) = 225
        CRC_Table(381) = 33
        CRC_Table(382) = 32
        CRC_Table(383) = 224
        CRC_Table(384) = 160
        CRC_Table(385) = 96
        CRC_Table(386) = 97
        CRC_Table(387) = 161
        CRC_Table(388) = 99
        CRC_Table(389) = 163
        CRC_Table(390) = 162
        CRC_Table(391) = 98
        CRC_Table(392) = 102
        CRC_Table(393) = 166
        CRC_Table(394) = 167
        CRC_Table(395) = 103
        CRC_Table(396) = 165
        CRC_Table(397) = 101
        CRC_Table(398) = 100
        CRC_Table(399) = 164
        CRC_Table(400) = 108
        CRC_Table(401) = 172
        CRC_Table(402) = 173
        CRC_Table(403) = 109
        CRC_Table(404) = 175
        CRC_Table(405) = 111
        CRC_Table(406) = 110
        CRC_Table(407) = 174
        CRC_Table(408) = 170
        CRC_Table(409) = 106
        CRC_Table(410) = 107
        CRC_Table(411) = 171
        CRC_Table(412) = 105
        CRC_Table(413) = 169
        CRC_Table(414) = 168
        CRC_Table(415) = 104
        CRC_Table(416) = 120
        CRC_Table(417) = 184
        CRC_Table(418) = 185
        CRC_Table(419) = 121
        CRC_Table(420) = 187
        CRC_Table(421) = 123
        CRC_Table(422) = 122
        CRC_Table(423) = 186
        CRC_Table(424) = 190
        CRC_Table(425) = 126
        CRC_Table(426) = 127
        CRC_Table(427) = 191
        CRC_Table(428) = 125
        CRC_Table(429) = 189
        CRC_Table(430) = 188
        CRC_Table(431) = 124
        CRC_Table(432) = 180
        CRC_Table(433) = 116
        CRC_Table(434) = 117
        CRC_Table(435) = 181
        CRC_Table(436) = 119
        CRC_Table(437) = 183
        CRC_Table(438) = 182
        CRC_Table(439) = 118
        CRC_Table(440) = 114
        CRC_Table(441) = 178
        CRC_Table(442) = 179
        CRC_Table(443) = 115
        CRC_Table(444) = 177
        CRC_Table(445) = 113
        CRC_Table(446) = 112
        CRC_Table(447) = 176
        CRC_Table(448) = 80
        CRC_Table(449) = 144
        CRC_Table(450) = 145
        CRC_Table(451) = 81
        CRC_Table(452) = 147
        CRC_Table(453) = 83
        CRC_Table(454) = 82
        CRC_Table(455) = 146
        CRC_Table(456) = 150
        CRC_Table(457) = 86
        CRC_Table(458) = 87
        CRC_Table(459) = 151
        CRC_Table(460) = 85
        CRC_Table(461) = 149
        CRC_Table(462) = 148
        CRC_Table(463) = 84
        CRC_Table(464) = 156
        CRC_Table(465) = 92
        CRC_Table(466) = 93
        CRC_Table(467) = 157
        CRC_Table(468) = 95
        CRC_Table(469) = 159
        CRC_Table(470) = 158
        CRC_Table(471) = 94
        CRC_Table(472) = 90
        CRC_Table(473) = 154
        CRC_Table(474) = 155
        CRC_Table(475) = 91
        CRC_Table(476) = 153
        CRC_Table(477) = 89
        CRC_Table(478) = 88
        CRC_Table(479) = 152
        CRC_Table(480) = 136
        CRC_Table(481) = 72
        CRC_Table(482) = 73
        CRC_Table(483) = 137
        CRC_Table(484) = 75
        CRC_Table(485) = 139
        CRC_Table(486) = 138
        CRC_Table(487) = 74
        CRC_Table(488) = 78
        CRC_Table(489) = 142
        CRC_Table(490) = 143
        CRC_Table(491) = 79
        CRC_Table(492) = 141
        CRC_Table(493) = 77
        CRC_Table(494) = 76
        CRC_Table(495) = 140
        CRC_Table(496) = 68
        CRC_Table(497) = 132
        CRC_Table(498) = 133
        CRC_Table(499) = 69
        CRC_Table(500) = 135
        CRC_Table(501) = 71
        CRC_Table(502) = 70
        CRC_Table(503) = 134
        CRC_Table(504) = 130
        CRC_Table(505) = 66
        CRC_Table(506) = 67
        CRC_Table(507) = 131
        CRC_Table(508) = 65
        CRC_Table(509) = 129
        CRC_Table(510) = 128
        CRC_Table(511) = 64

    End Sub

    ''' <summary>
    ''' Processes array positions offset through dataLength - 1, so dataLength acts as an exclusive
    ''' end position, not a count from offset. For example, offset 2 and dataLength 5 cover
    ''' positions 2, 3 and 4. If dataLength is not greater than offset, the loop does not run and
    ''' the result is the starting value 255 * 256 + 255 = 65535. A dataLength beyond the array's
    ''' length raises an index-out-of-range exception once the loop reaches the missing position.
    ''' The return value is always 0 to 65535.
    ''' </summary>
    Public Function CRC16(ByVal dataFrame() As Byte, ByVal offset As Short, ByVal dataLength As Short) As Integer
        ' Both halves are declared Short, but each only ever holds 0 to 255, because every value
        ' assigned to them is a table byte, an XOR of two such bytes, or the starting 255.
        Dim uchCRCHi As Short
        Dim uchCRCLo As Short
        Dim Ndx As Short
        ' Both halves start at 255, so even an empty range returns a nonzero value, and leading
        ' zero bytes still change the result.
        uchCRCHi = 255
        uchCRCLo = 255
        ' Ndx is a Short, so positions above 32767 cannot be reached through this signature.
        For Ndx = offset To dataLength - 1
            ' Mixing the input byte into the high half gives the row for this step. Both operands
            ' are 0 to 255, so the index is also 0 to 255, and the index + 256 used below stays
            ' within the filled range 256 to 511.
            Dim uchIndex As Short = uchCRCHi Xor dataFrame(Ndx)
            ' The new high half combines the old low half with the first-half entry, which carries
            ' part of the running value forward. This line must run before the next one, because
            ' the next line overwrites the low half that this XOR needs. Example with a single
            ' input byte 0: the index is 255 Xor 0 = 255, and the high half becomes 255 Xor 64 =
            ' 191.
            uchCRCHi = uchCRCLo Xor CRC_Table(uchIndex)
            ' The low half is replaced outright by the second-half entry for the same index, with
            ' no XOR against its old value. Continuing the example, index 255 reads entry 511, so
            ' the low half becomes 64.
            uchCRCLo = Convert.ToByte(CRC_Table(uchIndex + 256))

        Next
        ' The literal 256 is an Integer, so the multiplication is done in Integer and cannot
        ' overflow Short even at the maximum 65535. Finishing the single-byte-0 example gives 191
        ' * 256 + 64 = 48960. A single byte 255 gives index 0, high half 255 Xor 0 = 255 and low
        ' half 0, so 255 * 256 + 0 = 65280.
        CRC16 = (uchCRCHi * 256) + uchCRCLo
    End Function
End Class

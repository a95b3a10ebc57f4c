''' <summary>
''' Replaces character codes above 128 in a string through the lookup table KZ, indexed by code
''' minus 127, and can reverse the replacement. Inic_KZ must be called before either conversion,
''' because the constructor does not fill the table. L2toWIN looks each high code up directly, while
''' WINtoL2 searches the table for a matching entry and rebuilds the code from its index.
''' </summary>
Public Class L2W

  ''' <summary>
  ''' Indexed 0 to 128. L2toWIN reads index 2 for code 129 up to index 128 for code 255, and WINtoL2
  ''' searches indices 1 to 128.
  ''' </summary>
  Public KZ(128) As Integer

  Public Sub New()


  End Sub

  ''' <summary>
  ''' Fills the table, and must run on each new instance before L2toWIN or WINtoL2.
  ''' </summary>
  Public Sub Inic_KZ()
    KZ(0) = 0
    KZ(1) = 199
    KZ(2) = 252
    KZ(3) = 233
    KZ(4) = 226
    KZ(5) = 228
    KZ(6) = 249
    KZ(7) = 230
    KZ(8) = 231
    KZ(9) = 179
    KZ(10) = 235
    KZ(11) = 213
    KZ(12) = 245
    KZ(13) = 238
    KZ(14) = 143
    KZ(15) = 196
    KZ(16) = 198
    KZ(17) = 201
    KZ(18) = 197
    KZ(19) = 229
    KZ(20) = 244
    KZ(21) = 246
    KZ(22) = 188
    KZ(23) = 190
    KZ(24) = 140
    KZ(25) = 156
    KZ(26) = 214
    KZ(27) = 220
    KZ(28) = 141
    KZ(29) = 157
    KZ(30) = 163
    KZ(31) = 215
    KZ(32) = 232
    KZ(33) = 225
    KZ(34) = 237
    KZ(35) = 243
    KZ(36) = 250
    KZ(37) = 165
    KZ(38) = 185
    KZ(39) = 142
    KZ(40) = 158
    KZ(41) = 202
    KZ(42) = 234
    KZ(43) = 172
    KZ(44) = 159
    KZ(45) = 200
    KZ(46) = 186
    KZ(47) = 171
    KZ(48) = 187
    KZ(49) = 20
    KZ(50) = 177
    KZ(51) = 128
    KZ(52) = 129
    KZ(53) = 130
    KZ(54) = 193
    KZ(55) = 194
    KZ(56) = 204
    KZ(57) = 170
    KZ(58) = 131
    KZ(59) = 132
    KZ(60) = 133
    KZ(61) = 134
    KZ(62) = 175
    KZ(63) = 191
    KZ(64) = 135
    KZ(65) = 136
    KZ(66) = 137
    KZ(67) = 139
    KZ(68) = 144
    KZ(69) = 145
    KZ(70) = 146
    KZ(71) = 195
    KZ(72) = 227
    KZ(73) = 147
    KZ(74) = 148
    KZ(75) = 149
    KZ(76) = 150
    KZ(77) = 151
    KZ(78) = 152
    KZ(79) = 153
    KZ(80) = 164
    KZ(81) = 240
    KZ(82) = 208
    KZ(83) = 207
    KZ(84) = 203
    KZ(85) = 239
    KZ(86) = 210
    KZ(87) = 205
    KZ(88) = 206
    KZ(89) = 236
    KZ(90) = 155
    KZ(91) = 160
    KZ(92) = 166
    KZ(93) = 169
    KZ(94) = 222
    KZ(95) = 217
    KZ(96) = 174
    KZ(97) = 211
    KZ(98) = 223
    KZ(99) = 212
    KZ(100) = 209
    KZ(101) = 241
    KZ(102) = 242
    KZ(103) = 138
    KZ(104) = 154
    KZ(105) = 192
    KZ(106) = 218
    KZ(107) = 224
    KZ(108) = 219
    KZ(109) = 253
    KZ(110) = 221
    KZ(111) = 254
    KZ(112) = 180
    KZ(113) = 173
    KZ(114) = 189
    KZ(115) = 178
    KZ(116) = 162
    KZ(117) = 161
    KZ(118) = 167
    KZ(119) = 247
    KZ(120) = 184
    KZ(121) = 176
    KZ(122) = 168
    KZ(123) = 255
    KZ(124) = 251
    KZ(125) = 216
    KZ(126) = 248
    KZ(127) = 181
    KZ(128) = 183
  End Sub

  ''' <summary>
  ''' Trims the input, then copies codes up to 128 unchanged and replaces each higher code k with
  ''' Chr(KZ(k - 127)). Code 200, for example, is replaced by Chr(KZ(73)). Empty input returns an
  ''' empty string.
  ''' </summary>
  Public Function L2toWIN(ByVal ORIGstr As String) As String
    Dim strlen, i, j, k As Integer
    Dim NewStr

    If ORIGstr = "" Then
      L2toWIN = ""
      Exit Function
    End If

    ORIGstr = Trim(ORIGstr)
    strlen = Len(ORIGstr)
    For i = 1 To strlen
      k = Asc(Mid(ORIGstr, i, 1))
      If (k > 128) Then
        NewStr = NewStr & Chr(KZ(k - 127))
      Else
        NewStr = NewStr & Chr(k)
      End If
    Next
    L2toWIN = NewStr
  End Function

  ''' <summary>
  ''' Trims the input and keeps codes up to 128. For a higher code it scans KZ from index 1 and
  ''' emits Chr(index + 127) for the first match. A high code found nowhere in the table is dropped
  ''' from the result.
  ''' </summary>
  Public Function WINtoL2(ByVal ORIGstr As String) As String
    Dim i, j, k, pom As Integer
    Dim PSTR As String

    If ORIGstr = "" Then
      WINtoL2 = ""
      Exit Function
    End If

    ORIGstr = Trim(ORIGstr)
    For i = 1 To Len(ORIGstr)
      j = Asc(Mid(ORIGstr, i, 1))
      If (j > 128) Then
        For k = 1 To 128
          If KZ(k) = j Then
            PSTR = PSTR & Chr(k + 127)
            Exit For
          End If
        Next k
      Else
        PSTR = PSTR & Chr(j)
      End If
    Next i
    WINtoL2 = PSTR
  End Function

End Class

''' <summary>
''' Builds Modbus request frames in the shared OutBuf, adds a two-byte checksum from CRC16, and
''' writes them to frmMain's serial port; when TCP_On is set, most builders also hand the
''' unchecksummed frame to AdjustToTCP, which wraps it for SendModbusTCP. Every request builder
''' first stores the reply it expects (slave address, function code, start and count) in the Rx*
''' fields. OldReadComPort_Modbus then gathers reply bytes into InBuf, checks their CRC and calls
''' StoreReadings_Modbus. That routine accepts only a frame matching the Rx* fields and copies its
''' bits into CoilStatus or its words into HoldRegs. All buffers and Rx* fields are module-level, so
''' each new request overwrites the expectation that the previous reply is checked against.
''' </summary>
Module Module2
    Public Enum ReturnType
        NOERROR = 0
        TIMEOUT = 1
    End Enum

    Public Const MAX_CONNS As Short = 20                    'Maximum available connections to the PC
    Public Const MAX_CMDS As Short = 50                     'Maximum available commands
    Public Const MAX_DTS As Short = 3                       'Maximum allowed instrument errors
    Public Const MAX_REGS As Short = 400                    'Maximum mmemory locations for the modbus protocol
    Public Const MAXSTATUS As Short = 400
    Public Const MAXBUF As Short = 400

    Public Const INP As Short = 0
    Public Const OUTP As Short = 1
    Public Const MAX_OD_PULSE As Short = 10

    ''' <summary>
    ''' Arrays declared with MAXSTATUS or MAXBUF as upper bound have 401 elements, indices 0 to 400;
    ''' callers must keep every computed index inside that range.
    ''' </summary>
    Public CoilStatus(MAXSTATUS) As Byte          'Coil status
    Public InputStatus(MAXSTATUS) As Integer    ' Discrete input status
    Public InputRegs(MAXSTATUS) As Short        ' Input registers
    Public HoldRegs(MAXSTATUS) As Integer       'Holding registers
    Public RxStartReg As Short                  'The start register of the response (in MODBUS)
    Public RxRTUAddr As Short                   'Slave address of the response (in MODBUS)
    Public RxModFunc As Short                   'Function code of the response (in MODBUS)
    Public RxNoOfRegs As Short                  'Number of registers of the response (in MODBUS)
    Public CRCHi As Short, CRCLo As Short       'The 2 bytes of the CRC checksum (in MODBUS)
    ''' <summary>
    ''' InitArrays fills both tables and CRC16 reads them; entries at the same index in CRCH and
    ''' CRCL are used together, so they must stay paired.
    ''' </summary>
    Public CRCH(255) As Short                   'Array of the first  CRC byte (in MODBUS)
    Public CRCL(255) As Short                   'Array of the second CRC byte (in MODBUS)
    ''' <summary>
    ''' Declared Short but only ever given single received bytes; OldReadComPort_Modbus writes
    ''' InBuf(stage), and CRC16 with INP reads from index 0.
    ''' </summary>
    Public InBuf(MAXBUF) As Short               'The received (Input) bytes
    ''' <summary>
    ''' Every frame builder writes its frame starting at index 0. SerialOut sends indices 0 to its
    ''' argument inclusive, and CRC16 with OUTP reads from index 0.
    ''' </summary>
    Public OutBuf(MAXBUF) As Byte               'The sent (Output) bytes
    Public lwd32 As Integer                     'Relays-output
    Public lwd10 As Integer                     'Open-drain-output

    ''' <summary>
    ''' OldReadComPort_Modbus declares its own Static variable with this name, so its state machine
    ''' does not read or change this field.
    ''' </summary>
    Public stage As Short
    ''' <summary>
    ''' SerialOut and AdjustToTCP set this to an empty string before each send.
    ''' </summary>
    Public gMsg As String

    ''' <summary>
    ''' Index must lie between 0 and MAXSTATUS, or the array access throws.
    ''' </summary>
    Function coil_modbus(ByVal Index As Short) As Byte
        coil_modbus = CoilStatus(Index)
    End Function

    'Out to the serial port
    Sub SerialOut(ByVal iNumCh As Short)
        ' iNumCh is the index of the last byte to send, not a count; SerialOut(7) shows and writes
        ' eight bytes, OutBuf(0) to OutBuf(7).
        Dim i As Short
        Dim Msg As String
' With this in effect, any error in the rest of the routine, including a failed port write, is
' skipped silently and never reaches the caller.
On Error Resume Next
    
        ' Both display boxes are cleared before every send. OldReadComPort_Modbus appends received
        ' bytes to txtRX, so afterwards that box shows only what arrived after this request.
        frmMain.txtTX.Text = ""
        frmMain.txtRX.Text = ""
        gMsg = ""
        frmMain.txtRX.ForeColor = Drawing.Color.Black
    
        Msg = ""

        For i = 0 To iNumCh
            ' Hex gives no leading zero, so one is added for values under 16; a byte of 6 shows as
            ' "[06]" and 200 shows as "[C8]".
            Msg = Msg & "[" & IIf(OutBuf(i) < 16, "0", "") & Hex(OutBuf(i)) & "]"
        Next
        ' When the port is closed nothing is written and txtTX stays empty, although Msg was still
        ' built.
        If frmMain.SerialPort1.IsOpen Then
            frmMain.SerialPort1.Write(OutBuf, 0, iNumCh + 1)
            frmMain.txtTX.Text = Msg
        End If
        
    End Sub

    '====================================================================================
    Function CRC16(ByVal ind As Short, ByVal Datalen As Short, ByVal direction As Short) As Integer
        ' Walks Datalen bytes from index 0 of InBuf (direction INP) or OutBuf (any other
        ' direction). The register starts at FF/FF. For each byte, the byte XOR the high half
        ' gives a table index; the new high half is the old low half XOR CRCH at that index, and
        ' the new low half is CRCL at that index. The two halves are also left in CRCHi and CRCLo,
        ' which the callers copy into the frame high byte first.
        Dim iByteInd As Short, uc1 As Short
        ' InitArrays puts a nonzero value in CRCH(1), so a zero there means the tables are still
        ' at their all-zero defaults and must be filled before the first checksum.
        If CRCH(1) = 0 Then InitArrays()

        CRCHi = &HFF
        CRCLo = &HFF
        ' With Datalen 0 the loop does not run and the result stays at both halves FF, which
        ' returns 65535.
        For iByteInd = 0 To Datalen - 1
            If direction = INP Then
                uc1 = CRCHi Xor InBuf(iByteInd)                  'INPUT DIRECTION
            Else
                uc1 = CRCHi Xor OutBuf(iByteInd)                 'OUTPUT DIRECTION
            End If
            ' InBuf holds Shorts, so the mask keeps the table index within 0 to 255 even if a
            ' stored value were larger.
            uc1 = uc1 And &HFF
            CRCHi = CRCLo Xor CRCH(uc1)
            CRCHi = CRCHi And &HFF
            CRCLo = CRCL(uc1)
        Next

        ' The combined value can reach 65535, more than a Short holds, which is why the function
        ' returns Integer.
        CRC16 = (CRCHi And 255) * 256 + (CRCLo And 255)
    End Function
    '====================================================================================
    Sub InitArrays()
        ' Fills the 256-entry tables that CRC16 indexes. The values are fixed data and must not be
        ' reordered, because CRC16 depends on each index's pair of entries.
        CRCH(0) = &H0
        CRCH(1) = &HC1
        CRCH(2) = &H81
        CRCH(3) = &H40
        CRCH(4) = &H1
        CRCH(5) = &HC0
        CRCH(6) = &H80
        CRCH(7) = &H41
        CRCH(8) = &H1
        CRCH(9) = &HC0
        CRCH(10) = &H80
        CRCH(11) = &H41
        CRCH(12) = &H0
        CRCH(13) = &HC1
        CRCH(14) = &H81
        CRCH(15) = &H40
        CRCH(16) = &H1
        CRCH(17) = &HC0
        CRCH(18) = &H80
        CRCH(19) = &H41
        CRCH(20) = &H0
        CRCH(21) = &HC1
        CRCH(22) = &H81
        CRCH(23) = &H40
        CRCH(24) = &H0
        CRCH(25) = &HC1
        CRCH(26) = &H81
        CRCH(27) = &H40
        CRCH(28) = &H1
        CRCH(29) = &HC0
        CRCH(30) = &H80
        CRCH(31) = &H41
        CRCH(32) = &H1
        CRCH(33) = &HC0
        CRCH(34) = &H80
        CRCH(35) = &H41
        CRCH(36) = &H0
        CRCH(37) = &HC1
        CRCH(38) = &H81
        CRCH(39) = &H40
        CRCH(40) = &H0
        CRCH(41) = &HC1
        CRCH(42) = &H81
        CRCH(43) = &H40
        CRCH(44) = &H1
        CRCH(45) = &HC0
        CRCH(46) = &H80
        CRCH(47) = &H41
        CRCH(48) = &H0
        CRCH(49) = &HC1
        CRCH(50) = &H81
        CRCH(51) = &H40
        CRCH(52) = &H1
        CRCH(53) = &HC0
        CRCH(54) = &H80
        CRCH(55) = &H41
        CRCH(56) = &H1
        CRCH(57) = &HC0
        CRCH(58) = &H80
        CRCH(59) = &H41
        CRCH(60) = &H0
        CRCH(61) = &HC1
        CRCH(62) = &H81
        CRCH(63) = &H40
        CRCH(64) = &H1
        CRCH(65) = &HC0
        CRCH(66) = &H80
        CRCH(67) = &H41
        CRCH(68) = &H0
        CRCH(69) = &HC1
        CRCH(70) = &H81
        CRCH(71) = &H40
        CRCH(72) = &H0
        CRCH(73) = &HC1
        CRCH(74) = &H81
        CRCH(75) = &H40
        CRCH(76) = &H1
        CRCH(77) = &HC0
        CRCH(78) = &H80
        CRCH(79) = &H41
        CRCH(80) = &H0
        CRCH(81) = &HC1
        CRCH(82) = &H81
        CRCH(83) = &H40
        CRCH(84) = &H1
        CRCH(85) = &HC0
        CRCH(86) = &H80
        CRCH(87) = &H41
        CRCH(88) = &H1
        CRCH(89) = &HC0
        CRCH(90) = &H80
        CRCH(91) = &H41
        CRCH(92) = &H0
        CRCH(93) = &HC1
        CRCH(94) = &H81
        CRCH(95) = &H40
        CRCH(96) = &H0
        CRCH(97) = &HC1
        CRCH(98) = &H81
        CRCH(99) = &H40
        CRCH(100) = &H1
        CRCH(101) = &HC0
        CRCH(102) = &H80
        CRCH(103) = &H41
        CRCH(104) = &H1
        CRCH(105) = &HC0
        CRCH(106) = &H80
        CRCH(107) = &H41
        CRCH(108) = &H0
        CRCH(109) = &HC1
        CRCH(110) = &H81
        CRCH(111) = &H40
        CRCH(112) = &H1
        CRCH(113) = &HC0
        CRCH(114) = &H80
        CRCH(115) = &H41
        CRCH(116) = &H0
        CRCH(117) = &HC1
        CRCH(118) = &H81
        CRCH(119) = &H40
        CRCH(120) = &H0
        CRCH(121) = &HC1
        CRCH(122) = &H81
        CRCH(123) = &H40
        CRCH(124) = &H1
        CRCH(125) = &HC0
        CRCH(126) = &H80
        CRCH(127) = &H41
        CRCH(128) = &H1
        CRCH(129) = &HC0
        CRCH(130) = &H80
        CRCH(131) = &H41
        CRCH(132) = &H0
        CRCH(133) = &HC1
        CRCH(134) = &H81
        CRCH(135) = &H40
        CRCH(136) = &H0
        CRCH(137) = &HC1
        CRCH(138) = &H81
        CRCH(139) = &H40
        CRCH(140) = &H1
        CRCH(141) = &HC0
        CRCH(142) = &H80
        CRCH(143) = &H41
        CRCH(144) = &H0
        CRCH(145) = &HC1
        CRCH(146) = &H81
        CRCH(147) = &H40
        CRCH(148) = &H1
        CRCH(149) = &HC0
        CRCH(150) = &H80
        CRCH(151) = &H41
        CRCH(152) = &H1
        CRCH(153) = &HC0
        CRCH(154) = &H80
        CRCH(155) = &H41
        CRCH(156) = &H0
        CRCH(157) = &HC1
        CRCH(158) = &H81
        CRCH(159) = &H40
        CRCH(160) = &H0
        CRCH(161) = &HC1
        CRCH(162) = &H81
        CRCH(163) = &H40
        CRCH(164) = &H1
        CRCH(165) = &HC0
        CRCH(166) = &H80
        CRCH(167) = &H41
        CRCH(168) = &H1
        CRCH(169) = &HC0
        CRCH(170) = &H80
        CRCH(171) = &H41
        CRCH(172) = &H0
        CRCH(173) = &HC1
        CRCH(174) = &H81
        CRCH(175) = &H40
        CRCH(176) = &H1
        CRCH(177) = &HC0
        CRCH(178) = &H80
        CRCH(179) = &H41
        CRCH(180) = &H0
        CRCH(181) = &HC1
        CRCH(182) = &H81
        CRCH(183) = &H40
        CRCH(184) = &H0
        CRCH(185) = &HC1
        CRCH(186) = &H81
        CRCH(187) = &H40
        CRCH(188) = &H1
        CRCH(189) = &HC0
        CRCH(190) = &H80
        CRCH(191) = &H41
        CRCH(192) = &H0
        CRCH(193) = &HC1
        CRCH(194) = &H81
        CRCH(195) = &H40
        CRCH(196) = &H1
        CRCH(197) = &HC0
        CRCH(198) = &H80
        CRCH(199) = &H41
        CRCH(200) = &H1
        CRCH(201) = &HC0
        CRCH(202) = &H80
        CRCH(203) = &H41
        CRCH(204) = &H0
        CRCH(205) = &HC1
        CRCH(206) = &H81
        CRCH(207) = &H40
        CRCH(208) = &H1
        CRCH(209) = &HC0
        CRCH(210) = &H80
        CRCH(211) = &H41
        CRCH(212) = &H0
        CRCH(213) = &HC1
        CRCH(214) = &H81
        CRCH(215) = &H40
        CRCH(216) = &H0
        CRCH(217) = &HC1
        CRCH(218) = &H81
        CRCH(219) = &H40
        CRCH(220) = &H1
        CRCH(221) = &HC0
        CRCH(222) = &H80
        CRCH(223) = &H41
        CRCH(224) = &H1
        CRCH(225) = &HC0
        CRCH(226) = &H80
        CRCH(227) = &H41
        CRCH(228) = &H0
        CRCH(229) = &HC1
        CRCH(230) = &H81
        CRCH(231) = &H40
        CRCH(232) = &H0
        CRCH(233) = &HC1
        CRCH(234) = &H81
        CRCH(235) = &H40
        CRCH(236) = &H1
        CRCH(237) = &HC0
        CRCH(238) = &H80
        CRCH(239) = &H41
        CRCH(240) = &H0
        CRCH(241) = &HC1
        CRCH(242) = &H81
        CRCH(243) = &H40
        CRCH(244) = &H1
        CRCH(245) = &HC0
        CRCH(246) = &H80
        CRCH(247) = &H41
        CRCH(248) = &H1
        CRCH(249) = &HC0
        CRCH(250) = &H80
        CRCH(251) = &H41
        CRCH(252) = &H0
        CRCH(253) = &HC1
        CRCH(254) = &H81
        CRCH(255) = &H40

        ' CRCL is filled index for index alongside CRCH; CRC16 takes the new low byte straight
        ' from this table.
        CRCL(0) = &H0
        CRCL(1) = &HC0
        CRCL(2) = &HC1
        CRCL(3) = &H1
        CRCL(4) = &HC3
        CRCL(5) = &H3
        CRCL(6) = &H2
        CRCL(7) = &HC2
        CRCL(8) = &HC6
        CRCL(9) = &H6
        CRCL(10) = &H7
        CRCL(11) = &HC7
        CRCL(12) = &H5
        CRCL(13) = &HC5
        CRCL(14) = &HC4
        CRCL(15) = &H4
        CRCL(16) = &HCC
        CRCL(17) = &HC
        CRCL(18) = &HD
        CRCL(19) = &HCD
        CRCL(20) = &HF
        CRCL(21) = &HCF
        CRCL(22) = &HCE
        CRCL(23) = &HE
        CRCL(24) = &HA
        CRCL(25) = &HCA
        CRCL(26) = &HCB
        CRCL(27) = &HB
        CRCL(28) = &HC9
        CRCL(29) = &H9
        CRCL(30) = &H8
        CRCL(31) = &HC8
        CRCL(32) = &HD8
        CRCL(33) = &H18
        CRCL(34) = &H19
        CRCL(35) = &HD9
        CRCL(36) = &H1B
        CRCL(37) = &HDB
        CRCL(38) = &HDA
        CRCL(39) = &H1A
        CRCL(40) = &H1E
        CRCL(41) = &HDE
        CRCL(42) = &HDF
        CRCL(43) = &H1F
        CRCL(44) = &HDD
        CRCL(45) = &H1D
        CRCL(46) = &H1C
        CRCL(47) = &HDC
        CRCL(48) = &H14
        CRCL(49) = &HD4
        CRCL(50) = &HD5
        CRCL(51) = &H15
        CRCL(52) = &HD7
        CRCL(53) = &H17
        CRCL(54) = &H16
        CRCL(55) = &HD6
        CRCL(56) = &HD2
        CRCL(57) = &H12
        CRCL(58) = &H13
        CRCL(59) = &HD3
        CRCL(60) = &H11
        CRCL(61) = &HD1
        CRCL(62) = &HD0
        CRCL(63) = &H10
        CRCL(64) = &HF0
        CRCL(65) = &H30
        CRCL(66) = &H31
        CRCL(67) = &HF1
        CRCL(68) = &H33
        CRCL(69) = &HF3
        CRCL(70) = &HF2
        CRCL(71) = &H32
        CRCL(72) = &H36
        CRCL(73) = &HF6
        CRCL(74) = &HF7
        CRCL(75) = &H37
        CRCL(76) = &HF5
        CRCL(77) = &H35
        CRCL(78) = &H34
        CRCL(79) = &HF4
        CRCL(80) = &H3C
        CRCL(81) = &HFC
        CRCL(82) = &HFD
        CRCL(83) = &H3D
        CRCL(84) = &HFF
        CRCL(85) = &H3F
        CRCL(86) = &H3E
        CRCL(87) = &HFE
        CRCL(88) = &HFA
        CRCL(89) = &H3A
        CRCL(90) = &H3B
        CRCL(91) = &HFB
        CRCL(92) = &H39
        CRCL(93) = &HF9
        CRCL(94) = &HF8
        CRCL(95) = &H38
        CRCL(96) = &H28
        CRCL(97) = &HE8
        CRCL(98) = &HE9
        CRCL(99) = &H29
        CRCL(100) = &HEB
        CRCL(101) = &H2B
        CRCL(102) = &H2A
        CRCL(103) = &HEA
        CRCL(104) = &HEE
        CRCL(105) = &H2E
        CRCL(106) = &H2F
        CRCL(107) = &HEF
        CRCL(108) = &H2D
        CRCL(109) = &HED
        CRCL(110) = &HEC
        CRCL(111) = &H2C
        CRCL(112) = &HE4
        CRCL(113) = &H24
        CRCL(114) = &H25
        CRCL(115) = &HE5
        CRCL(116) = &H27
        CRCL(117) = &HE7
        CRCL(118) = &HE6
        CRCL(119) = &H26
        CRCL(120) = &H22
        CRCL(121) = &HE2
        CRCL(122) = &HE3
        CRCL(123) = &H23
        CRCL(124) = &HE1
        CRCL(125) = &H21
        CRCL(126) = &H20
        CRCL(127) = &HE0
        CRCL(128) = &HA0
        CRCL(129) = &H60
        CRCL(130) = &H61
        CRCL(131) = &HA1
        CRCL(132) = &H63
        CRCL(133) = &HA3
        CRCL(134) = &HA2
        CRCL(135) = &H62
        CRCL(136) = &H66
        CRCL(137) = &HA6
        CRCL(138) = &HA7
        CRCL(139) = &H67
        CRCL(140) = &HA5
        CRCL(141) = &H65
        CRCL(142) = &H64
        CRCL(143) = &HA4
        CRCL(144) = &H6C
        CRCL(145) = &HAC
        CRCL(146) = &HAD
        CRCL(147) = &H6D
        CRCL(148) = &HAF
        CRCL(149) = &H6F
        CRCL(150) = &H6E
        CRCL(151) = &HAE
        CRCL(152) = &HAA
        CRCL(153) = &H6A
        CRCL(154) = &H6B
        CRCL(155) = &HAB
        CRCL(156) = &H69
        CRCL(157) = &HA9
        CRCL(158) = &HA8
        CRCL(159) = &H68
        CRCL(160) = &H78
        CRCL(161) = &HB8
        CRCL(162) = &HB9
        CRCL(163) = &H79
        CRCL(164) = &HBB
        CRCL(165) = &H7B
        CRCL(166) = &H7A
        CRCL(167) = &HBA
        CRCL(168) = &HBE
        CRCL(169) = &H7E
        CRCL(170) = &H7F
        CRCL(171) = &HBF
        CRCL(172) = &H7D
        CRCL(173) = &HBD
        CRCL(174) = &HBC
        CRCL(175) = &H7C
        CRCL(176) = &HB4
        CRCL(177) = &H74
        CRCL(178) = &H75
        CRCL(179) = &HB5
        CRCL(180) = &H77
        CRCL(181) = &HB7
        CRCL(182) = &HB6
        CRCL(183) = &H76
        CRCL(184) = &H72
        CRCL(185) = &HB2
        CRCL(186) = &HB3
        CRCL(187) = &H73
        CRCL(188) = &HB1
        CRCL(189) = &H71
        CRCL(190) = &H70
        CRCL(191) = &HB0
        CRCL(192) = &H50
        CRCL(193) = &H90
        CRCL(194) = &H91
        CRCL(195) = &H51
        CRCL(196) = &H93
        CRCL(197) = &H53
        CRCL(198) = &H52
        CRCL(199) = &H92
        CRCL(200) = &H96
        CRCL(201) = &H56
        CRCL(202) = &H57
        CRCL(203) = &H97
        CRCL(204) = &H55
        CRCL(205) = &H95
        CRCL(206) = &H94
        CRCL(207) = &H54
        CRCL(208) = &H9C
        CRCL(209) = &H5C
        CRCL(210) = &H5D
        CRCL(211) = &H9D
        CRCL(212) = &H5F
        CRCL(213) = &H9F
        CRCL(214) = &H9E
        CRCL(215) = &H5E
        CRCL(216) = &H5A
        CRCL(217) = &H9A
        CRCL(218) = &H9B
        CRCL(219) = &H5B
        CRCL(220) = &H99
        CRCL(221) = &H59
        CRCL(222) = &H58
        CRCL(223) = &H98
        CRCL(224) = &H88
        CRCL(225) = &H48
        CRCL(226) = &H49
        CRCL(227) = &H89
        CRCL(228) = &H4B
        CRCL(229) = &H8B
        CRCL(230) = &H8A
        CRCL(231) = &H4A
        CRCL(232) = &H4E
        CRCL(233) = &H8E
        CRCL(234) = &H8F
        CRCL(235) = &H4F
        CRCL(236) = &H8D
        CRCL(237) = &H4D
        CRCL(238) = &H4C
        CRCL(239) = &H8C
        CRCL(240) = &H44
        CRCL(241) = &H84
        CRCL(242) = &H85
        CRCL(243) = &H45
        CRCL(244) = &H87
        CRCL(245) = &H47
        CRCL(246) = &H46
        CRCL(247) = &H86
        CRCL(248) = &H82
        CRCL(249) = &H42
        CRCL(250) = &H43
        CRCL(251) = &H83
        CRCL(252) = &H41
        CRCL(253) = &H81
        CRCL(254) = &H80
        CRCL(255) = &H40
    End Sub

    '====================================================================================
    Sub WriteHoldReg_Modbus(ByVal RTUAddr As Short, ByVal StartReg As Short, ByVal lReg As Short)
        ' Stores the expected function 6 reply. StoreReadings_Modbus has no branch for code 6, so
        ' these values only let the reply pass its address and code check, and nothing is stored.
        RxStartReg = StartReg
        RxModFunc = 6
        RxRTUAddr = RTUAddr
        RxNoOfRegs = 1

        ' Callers give a 1-based register number and the frame carries it 0-based; register 1 goes
        ' out as bytes 0, 0. RxStartReg keeps the 1-based value.
        StartReg = StartReg - 1                 'Base address changed from 1

        OutBuf(0) = RTUAddr                     'Slave address (2 for Panel 1)
        OutBuf(1) = 6                           'F-Code
        ' The address is sent high byte first. Register 300 becomes 299, sent as 1 and 43.
        OutBuf(2) = StartReg \ 256              'Reg address Ex. Hi Byte
        OutBuf(3) = StartReg Mod 256            'Lo Byte
        ' The value is split the same way, high byte first; 1000 goes out as 3 and 232.
        lReg = lReg And &HFFFF
        OutBuf(4) = lReg \ 256
        OutBuf(5) = lReg Mod 256

        ' The checksum covers bytes 0 to 5 and fills bytes 6 and 7. This builder sends straight to
        ' SerialOut without the TCP_On branch the other builders use.
        Call CRC16(1, 6, OUTP)                  'CRC
        OutBuf(6) = CRCHi                       'Val1
        OutBuf(7) = CRCLo
        Call SerialOut(7)
    End Sub
    '====================================================================================
    Sub WriteHoldRegs_Modbus(ByVal Index As Short, ByVal RTUAddr As Short, ByVal StartReg As Short, ByVal NoOfRegs As Short)
        Dim i As Short, ch As Short, EndReg As Short
        ' Stores the expected function 16 reply; StoreReadings_Modbus stores nothing for that
        ' code.
        RxStartReg = StartReg
        RxModFunc = 16
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        ' Converts to 0-based for the frame only. StartReg is rebuilt below to index HoldRegs.
        StartReg = StartReg - 1                 'Base address changed from 1
        OutBuf(0) = RTUAddr                     'Slave address
        OutBuf(1) = RxModFunc                   'F-Code
        OutBuf(2) = StartReg \ 256              'Reg address Ex. Hi Byte
        OutBuf(3) = StartReg Mod 256            'Lo Byte
        OutBuf(4) = NoOfRegs \ 256              'No of registers
        OutBuf(5) = NoOfRegs Mod 256            'Lo Byte
        ' Two data bytes per register, so three registers give a byte count of 6. Each register
        ' value is read from HoldRegs.
        OutBuf(6) = NoOfRegs * 2                'Byte Count
        ' ch is the next free index in OutBuf; the header takes indices 0 to 6.
        ch = 7
        ' Each slave has its own block of 20 slots in HoldRegs. For RTUAddr 2 and register 5,
        ' StartReg is 4 at this point and becomes 1*20 + 4 + 1 = 25, so values come from
        ' HoldRegs(25) onward. The last slot, StartReg + NoOfRegs - 1, must not exceed MAXSTATUS.
        StartReg = (RTUAddr - 1) * 20 + StartReg + 1         'Base Addr.=1
        EndReg = StartReg + NoOfRegs - 1
        For i = StartReg To EndReg
            ' HoldRegs is Integer, so values up to 65535 split into high and low bytes; 1000 gives
            ' 3 and 232.
            OutBuf(ch) = HoldRegs(i) \ 256         'Val1
            OutBuf(ch + 1) = HoldRegs(i) Mod 256
            ch = ch + 2                         'Val2
        Next

        ' For three registers ch is 13: the checksum covers bytes 0 to 12 and goes into 13 and 14,
        ' and SerialOut(14) sends 15 bytes. The frame, ch + 2 bytes, must fit in OutBuf's 401
        ' entries.
        Call CRC16(Index, ch, OUTP)             'CRC
        OutBuf(ch) = CRCHi                      'Val1
        OutBuf(ch + 1) = CRCLo
        Call SerialOut(ch + 1)
      
    End Sub

    ''' <summary>
    ''' Writes a single coil with function 5. The value field is &amp;HFF followed by 0 for on, or 0
    ''' followed by 0 for off.
    ''' </summary>
    Sub WriteCoil_Modbus(ByVal RTUAddr As Short, ByVal StartReg As Short, ByVal State As Short)
        
        ' Any nonzero State, such as 1 or -1, is sent as &HFF; only 0 switches the coil off.
        If State <> 0 Then State = &HFF
        
        RxStartReg = StartReg
        RxModFunc = 5
        RxRTUAddr = RTUAddr
        RxNoOfRegs = 1

        StartReg = StartReg - 1                 'Base address changed from 1

        OutBuf(0) = RTUAddr                     'Slave address
        OutBuf(1) = 5                          'F-Code
        OutBuf(2) = StartReg \ 256              'Reg address Ex. Hi Byte
        OutBuf(3) = StartReg Mod 256            'Lo Byte
        OutBuf(4) = State
        OutBuf(5) = 0

        ' AdjustToTCP receives the six bytes before any checksum is added and sends them with its
        ' own header. If the serial port is also open, the serial send below still happens.
        If TCP_On Then
            Call AdjustToTCP(6)                       '<--- KLUDGE
        End If
        ' The checksum is only added for the serial send, after the TCP copy has been made, so the
        ' TCP frame carries no CRC bytes.
        If frmMain.SerialPort1.IsOpen Then
            Call CRC16(0, 6, OUTP)                  'CRC
            OutBuf(6) = CRCHi                       'Val1
            OutBuf(7) = CRCLo
            Call SerialOut(7)
        End If
    End Sub

    ''' <summary>
    ''' Forces length coils with function 15, taking states from coils(0) onward; any nonzero entry
    ''' counts as on. modbus_first_coil goes into the frame as given, with no 1-based adjustment.
    ''' </summary>
    Sub WriteCoils_Modbus(ByVal modbus_rtu_address As Byte, ByVal modbus_first_coil As Short, ByRef length As Short, ByRef coils() As Byte)
        Dim ch As Byte, j As Short, i As Short, k As Short, LastCoil As Short

        LastCoil = length - 1
        RxStartReg = modbus_first_coil
        RxModFunc = 15
        RxRTUAddr = modbus_rtu_address
        ' Stores length - 1, not length, as the expected count; StoreReadings_Modbus has no branch
        ' for code 15.
        RxNoOfRegs = LastCoil

        OutBuf(0) = modbus_rtu_address          'Slave address
        OutBuf(1) = 15                          'F-Code
        OutBuf(2) = modbus_first_coil \ 256     'Reg address Ex. Hi Byte
        OutBuf(3) = modbus_first_coil Mod 256   'Lo Byte
        OutBuf(4) = length \ 256                 'No of registers(coils)
        OutBuf(5) = length Mod 256               'Lo Byte
        ' For length 10, LastCoil is 9 and the frame carries 9 \ 8 + 1 = 2 data bytes; for length
        ' 8 it carries 1.
        OutBuf(6) = (LastCoil \ 8) + 1          'Byte Count
        i = 7
        ' k starts at 8 and falls by one before each bit is added, so the first byte takes coils 7
        ' down to 0. After eight left shifts, coil j ends up in bit j. Adding 16 after each byte
        ' moves k to the top of the next group: 16 for coils 15 down to 8, and so on.
        k = 8
        For j = 1 To (LastCoil \ 8) + 1
            OutBuf(i) = 0
            For ch = 0 To 7
                ' The byte starts at 0 and takes at most eight shifts with bits added, so it never
                ' exceeds 255.
                OutBuf(i) = OutBuf(i) * 2       'shl
                k = k - 1
                ' Positions above LastCoil add nothing, leaving zero bits. With length 10, the
                ' second byte holds coils 9 and 8 in bits 1 and 0, and its upper six bits are 0.
                If k > LastCoil Then    'This is to ensure that
                Else
                    If coils(k) <> 0 Then OutBuf(i) = OutBuf(i) + 1      'Shift this in
                End If
            Next                                'Get the byte
            i = i + 1
            k = k + 16
        Next
        ' i is now the frame length without a checksum: 7 header bytes plus the data bytes. For
        ' length 10 that is 9.
        If TCP_On Then
            Call AdjustToTCP(i)                     '<--- KLUDGE
        End If

        ' The checksum covers i bytes. i is then moved to the index of the last byte, so for
        ' length 10 the CRC fills indices 9 and 10 and SerialOut(10) sends 11 bytes.
        If frmMain.SerialPort1.IsOpen Then
            Call CRC16(0, i, OUTP)                  'CRC
            OutBuf(i) = CRCHi                       'Val1
            i = i + 1
            OutBuf(i) = CRCLo
            Call SerialOut(i)
        End If
    End Sub

    ''' <summary>
    ''' Requests coils with function 1. first_coil goes into the frame unchanged and is also
    ''' RxStartReg, so replies are stored in CoilStatus from that index; first_coil 0 with 16 coils
    ''' fills CoilStatus(0) to CoilStatus(15).
    ''' </summary>
    Sub ReadCoils_Modbus(ByVal RTUAddr As Byte, ByVal first_coil As Short, ByVal number_of_coils As Short)
        
        RxStartReg = first_coil
        RxModFunc = 1
        RxRTUAddr = RTUAddr
        RxNoOfRegs = number_of_coils
        
        OutBuf(0) = RTUAddr                    'Slave address
        OutBuf(1) = 1                           'F-Code
        OutBuf(2) = first_coil \ 256            'Start Reg address
        OutBuf(3) = first_coil Mod 256
        OutBuf(4) = number_of_coils \ 256       'No of registers
        OutBuf(5) = number_of_coils Mod 256
        
        ' As in the other builders, the TCP copy gets six bytes with no checksum.
        If TCP_On Then
            Call AdjustToTCP(6)                     '<--- KLUDGE
        End If

        ' A serial request is always eight bytes here: six header bytes, then the checksum in
        ' bytes 6 and 7.
        If frmMain.SerialPort1.IsOpen Then
            Call CRC16(0, 6, OUTP)                  'CRC
            OutBuf(6) = CRCHi                       'Val1
            OutBuf(7) = CRCLo
            Call SerialOut(7)
        End If
    End Sub

    ''' <summary>
    ''' Requests registers with function 3. StartReg goes into the frame unchanged, with no 1-based
    ''' adjustment. StoreReadings_Modbus puts the returned words into HoldRegs(1) onward, whatever
    ''' StartReg was.
    ''' </summary>
    Sub ReadHoldRegs_Modbus(ByVal RTUAddr As Short, ByVal StartReg As Short, ByVal NoOfRegs As Short)

        RxStartReg = StartReg
        RxModFunc = 3
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        OutBuf(0) = RTUAddr                    'Slave address
        OutBuf(1) = 3                           'F-Code
        OutBuf(2) = StartReg \ 256              'Reg address Ex. Hi Byte
        OutBuf(3) = StartReg Mod 256            'Lo Byte
        OutBuf(4) = NoOfRegs \ 256              'No of registers
        OutBuf(5) = NoOfRegs Mod 256

        If TCP_On Then
            Call AdjustToTCP(6)                     '<--- KLUDGE
        End If

        If frmMain.SerialPort1.IsOpen Then
            Call CRC16(0, 6, OUTP)                  'CRC
            OutBuf(6) = CRCHi                       'Val1
            OutBuf(7) = CRCLo
            Call SerialOut(7)
        End If
    End Sub
    '====================================================================================
    Sub ReadInputRegs_Modbus(ByVal Index As Short, ByVal RTUAddr As Short, ByVal StartReg As Short, ByVal NoOfRegs As Short)
        
        ' Requests registers with function 4. StoreReadings_Modbus handles codes 3 and 4 alike, so
        ' these replies also land in HoldRegs(1) onward rather than InputRegs.
        RxStartReg = StartReg
        RxModFunc = 4
        RxRTUAddr = RTUAddr
        RxNoOfRegs = NoOfRegs

        ' The frame carries the 0-based address; RxStartReg keeps the 1-based value.
        StartReg = StartReg - 1                 'Base address changed from 1

        OutBuf(0) = RTUAddr                    'Slave address
        OutBuf(1) = 4                           'F-Code
        OutBuf(2) = StartReg \ 256              'Reg address Ex. Hi Byte
        OutBuf(3) = StartReg Mod 256            'Lo Byte
        OutBuf(4) = NoOfRegs \ 256              'No of registers
        OutBuf(5) = NoOfRegs Mod 256

        If TCP_On Then
            Call AdjustToTCP(6)                     '<--- KLUDGE
        End If

        If frmMain.SerialPort1.IsOpen Then
            Call CRC16(0, 6, OUTP)                  'CRC
            OutBuf(6) = CRCHi                       'Val1
            OutBuf(7) = CRCLo
            Call SerialOut(7)
        End If
    End Sub

    ''' <summary>
    ''' Requests discrete inputs with function 2. The reply is unpacked by the same bit branch as
    ''' coils, into CoilStatus from the 1-based RxStartReg; StartReg 1 with 8 inputs sends address 0
    ''' and fills CoilStatus(1) to CoilStatus(8).
    ''' </summary>
    Sub ReadInputStatus_Modbus(ByVal Index As Short, ByVal RTUAddr As Short, ByVal StartReg As Short, ByVal NoOfRegs As Short)
        
        RxStartReg = StartReg                               'The Response start register for MODBUS
        RxModFunc = 2                                       'The Response function code
        RxRTUAddr = RTUAddr                                 'The Response RTU address (the slave address)
        RxNoOfRegs = NoOfRegs                               'The Response number of registers
        
        StartReg = StartReg - 1
        OutBuf(0) = RTUAddr                                 'Slave address
        OutBuf(1) = 2                                       'F-Code
        OutBuf(2) = StartReg \ 256                          'Reg address Ex. Hi Byte
        OutBuf(3) = StartReg Mod 256                        'Lo Byte
        OutBuf(4) = NoOfRegs \ 256                          'No of registers
        OutBuf(5) = NoOfRegs Mod 256

        ' The single-line If covers only the AdjustToTCP call; the serial block below runs on its
        ' own test.
        If TCP_On Then Call AdjustToTCP(6)                      '<-------------- KLUDGE

        If frmMain.SerialPort1.IsOpen Then
            Call CRC16(0, 6, OUTP)                              'CRC
            OutBuf(6) = CRCHi                                   'Val1
            OutBuf(7) = CRCLo
            Call SerialOut(7)
        End If
    End Sub

    ''' <summary>
    ''' Consumes every byte waiting on the port, one state-machine step per byte. Because stage,
    ''' FuncCode and Count are Static, a reply split across several calls continues where the last
    ''' call stopped. Returns 1 if a frame with a matching CRC was stored during this call,
    ''' otherwise 0.
    ''' </summary>
    Function OldReadComPort_Modbus(ByVal Index As Short, ByVal iRTU As Short) As Short          'Need to know the size and CRC
        ' Static locals persist between calls; this stage is separate from the module-level field
        ' of the same name.
        Static stage As Short, FuncCode As Short, Count As Short
        Dim lBytes As Byte, k As Short

        'This is a finite state machine for reading the response
        If frmMain.SerialPort1.IsOpen Then
            Do While frmMain.SerialPort1.BytesToRead > 0           'Loops the characters read...
                lBytes = frmMain.SerialPort1.ReadByte
                ' Every received byte is shown in hex, including bytes the state machine later
                ' throws away.
                frmMain.txtRX.Text = frmMain.txtRX.Text & "[" & IIf(lBytes < 16, "0", "") & Hex(lBytes) & "]"
                ' k = -1 means "advance to the next stage after this byte". Each branch that sets
                ' k to 0 leaves stage at 0, so the next byte is tested as a possible frame start.
                k = -1
                ' Only a byte equal to iRTU can start a frame; any other byte is discarded and
                ' stage stays 0.
                If stage = 0 Then
                    FuncCode = 0
                    If lBytes = iRTU Then
                        InBuf(stage) = lBytes
                    Else
                        k = 0
                    End If
                End If

                ' Only the listed function codes are kept. Any other byte, including a code with
                ' its high bit set, resets to stage 0 and is not tested again as an address byte.
                If stage = 1 Then           'check the function code
                    Select Case lBytes
                        Case 1, 2, 3, 4, 5, 6, 15, 16
                            InBuf(stage) = lBytes
                            FuncCode = lBytes
                        Case Else
                            stage = 0
                            k = 0
                    End Select
                End If

                ' Count is the full frame length, and the frame ends when stage reaches Count - 1.
                ' For codes 1 to 4 the third byte is a byte count, so a byte count of 4 gives
                ' Count = 9: address, code, count, four data bytes and two CRC bytes. The largest
                ' byte count, 255, gives Count 260, well within InBuf. Echo replies for codes 5,
                ' 6, 15 and 16 are fixed at 8 bytes.
                If stage = 2 Then
                    Select Case FuncCode
                        Case 1, 2
                            InBuf(stage) = lBytes
                            Count = lBytes + 5
                        Case 3, 4
                            InBuf(stage) = lBytes
                            Count = lBytes + 5
                        Case 5, 6, 15, 16
                            InBuf(stage) = lBytes
                            Count = 8
                        Case Else
                            stage = 0
                            k = 0
                    End Select
                End If

                If stage > 2 Then
                    InBuf(stage) = lBytes
                End If

                'End of this response message
                If stage = Count - 1 Then
                    ' The checksum is computed over every byte except the last two and compared
                    ' with them high byte first; for Count 9, it covers InBuf(0) to InBuf(6) and
                    ' is checked against InBuf(7) and InBuf(8).
                    Call CRC16(1, Count - 2, INP)
                    If (CRCHi = InBuf(stage - 1)) And (CRCLo = InBuf(stage)) Then
                        Call StoreReadings_Modbus()
                        OldReadComPort_Modbus = 1
                    Else
                        ' A frame whose CRC does not check is dropped.
                    End If
                    ' Resetting here and setting k to 0 stops the increment below, so the next
                    ' byte is tested as a new address.
                    stage = 0
                    k = 0
                End If
                If k = -1 Then stage = stage + 1
            Loop
        End If
    End Function

    ''' <summary>
    ''' Decodes the frame in InBuf only if its address and function code match the last request.
    ''' Codes 1 and 2 unpack bits into CoilStatus; codes 3 and 4 copy words into HoldRegs. Any other
    ''' matching code stores nothing.
    ''' </summary>
    Sub StoreReadings_Modbus()
        Dim RTU As Short, fcode As Short, k As Short, i As Short, j As Short, ByteCount As Short
        Dim lBit As Short, RegAddr As Short, RegCount As Short

        RTU = InBuf(0)                  'The slave address
        fcode = InBuf(1)                'The function code
        If (RTU <> RxRTUAddr Or fcode <> RxModFunc) Then
            Exit Sub
        ElseIf (fcode = 1 Or fcode = 2) Then
            ByteCount = InBuf(2)                                'The first is the byte count
            ' N bits need (N - 1) \ 8 + 1 bytes, so 10 coils must arrive as 2 bytes. On a mismatch
            ' the routine shows a message box and stores nothing.
            If ByteCount <> (RxNoOfRegs - 1) \ 8 + 1 Then
                MsgBox("Unexpected response")
                Exit Sub
            End If
            ' The loop runs ByteCount + 1 times, but the check at the next inner step stops
            ' writing once RxNoOfRegs bits are stored. Bit j of data byte k belongs to position
            ' RxStartReg + k*8 + j, lowest bit first. With RxStartReg 1, 10 coils and a first data
            ' byte of &H05, CoilStatus(1) and CoilStatus(3) become 1 and CoilStatus(2) and
            ' CoilStatus(4) to CoilStatus(8) become 0.
            For k = 0 To ByteCount
                For j = 0 To 7
                    ' j runs 0 to 7, giving the masks 1, 2, 4 up to 128.
                    lBit = 2 ^ j
                    If ((k * 8) + j < RxNoOfRegs) Then
                        If (InBuf(3 + k) And lBit) Then
                            CoilStatus(RxStartReg + (k * 8) + j) = 1
                        Else
                            CoilStatus(RxStartReg + (k * 8) + j) = 0
                        End If
                    End If
                Next
            Next
        ElseIf (fcode = 3 Or fcode = 4) Then
            ' Two bytes per register; a byte count that does not give RxNoOfRegs makes the routine
            ' leave without a message.
            RegCount = InBuf(2) \ 2                     'ByteCount ' The first is the byte count
            If RegCount <> RxNoOfRegs Then Exit Sub
            RegAddr = 3
            ' Words are stored from HoldRegs(1) upward, high byte first; bytes 3 and 232 give
            ' 1000. HoldRegs is Integer, so values up to 65535 stay unsigned.
            i = 1
            For k = 1 To RxNoOfRegs
                HoldRegs(i) = InBuf(RegAddr)
                HoldRegs(i) = (HoldRegs(i) * 256) + InBuf(RegAddr + 1)
                i = i + 1
                RegAddr = RegAddr + 2
            Next
        End If
    End Sub
    '====================================================================================
    Public Sub AdjustToTCP(ByVal Num As Integer)
        ' Prefixes the first Num bytes of OutBuf with a six-byte header: two bytes of PollID, two
        ' zero bytes, and Num as two bytes, each pair high byte first. TCPBuf has 51 entries, so
        ' Num may be at most 45.
        Dim TCPBuf(50) As Byte, yy As Integer, Msg1 As String, Msg As String
        ' Clears the displays as SerialOut does. When the serial port is also open, the later
        ' SerialOut call clears txtTX again and replaces this TCP frame with the serial one.
        frmMain.txtTX.Text = ""
        frmMain.txtRX.Text = ""
        gMsg = ""
        ' PollID counts 1 to 32000 and wraps: after 32000 the next value is 1.
        PollID = PollID + 1
        If PollID > 32000 Then PollID = 1
        TCPBuf(0) = PollID \ 256
        TCPBuf(1) = PollID Mod 256
        TCPBuf(2) = 0
        TCPBuf(3) = 0
        TCPBuf(4) = Num \ 256
        TCPBuf(5) = Num Mod 256
        ' The callers add their checksum only after this call, so the copied bytes never include
        ' CRC bytes.
        For yy = 0 To Num - 1             'Put the pieces together
            TCPBuf(yy + 6) = OutBuf(yy)
        Next
        ' Msg1 shows the header and body in hex without leading-zero padding. Msg carries the same
        ' Num + 6 bytes as one character each, for SendModbusTCP.
        For yy = 0 To Num + 5             'Put the pieces together
            Msg1 = Msg1 & "[" & Hex(TCPBuf(yy)) & "]"
            Msg = Msg & Chr(TCPBuf(yy))
        Next
        Call SendModbusTCP(Msg)
        ' This display is overwritten if the caller then sends the serial frame too.
        frmMain.txtTX.Text = Msg1
    End Sub
    '====================================================================================
End Module

''' <summary>
''' Holds a fixed table of byte rows and a two-value header as module-level shared state, which a
''' single loader routine fills in. EmojiLoad must run before anything reads the table, because
''' until then every slot, the count and the header are zero. It writes forty nine-byte rows into
''' the first forty of the table's five hundred row slots and sets the count to match. The remaining
''' rows stay zero. The fields are Public members of a Module, so any code in the project can read
''' or overwrite them directly, and calling the loader again rewrites the same values.
''' </summary>
Module EmojiData
    ''' <summary>
    ''' Number of rows of EmojiArray that hold loaded data. After EmojiLoad it is 40, so valid row
    ''' indexes run from 0 to EmojiMax - 1, that is 0 to 39. A reader that loops to EmojiArray's
    ''' upper bound (499) instead of this count would also visit the 460 rows that stay zero.
    ''' </summary>
    Public EmojiMax As Integer
    ''' <summary>
    ''' VB array bounds are inclusive upper bounds, so this declares 500 rows (0 to 499) of 9 byte
    ''' columns (0 to 8), 4,500 bytes in all, zeroed until EmojiLoad writes into them. New rows
    ''' would go at index 40 onward, with EmojiMax raised to match, and there is room for at most
    ''' 500 rows before an index goes out of range.
    ''' </summary>
    Public EmojiArray(499, 8) As Byte
    ''' <summary>
    ''' A single-row, two-column Integer table. Because it is declared two-dimensional with only row
    ''' 0, every read must pass 0 as the first index; any other first index raises an out-of-range
    ''' error.
    ''' </summary>
    Public Header(0, 1) As Integer

    ''' <summary>
    ''' Takes no input and assigns every value by direct constant assignment, so each call produces
    ''' the same count, header and rows. It never clears rows 40 to 499, so anything another routine
    ''' wrote there survives a reload. It also sets EmojiMax before any row is written, so code
    ''' running during the load could see a count that runs ahead of the filled rows.
    ''' </summary>
    Public Sub EmojiLoad()

        ' This value is correct only because the row blocks below are numbered 0 through 39 with
        ' no gaps. Adding or removing a block without changing this number breaks every loop that
        ' uses EmojiMax as its bound.
        EmojiMax = 40
        ' The header pair is kept apart from EmojiArray and belongs to no row, so the row count
        ' and row indexes do not include it.
        Header(0, 0) = &H26
        Header(0, 1) = &H3B

        ' Each block writes one row in column order 0 to 8. All nine columns of every loaded row
        ' are assigned nonzero values, so no loaded column keeps the zero it had from the
        ' declaration.
        EmojiArray(0, 0) = &H30
        EmojiArray(0, 1) = &H30
        ' These literals are Integer constants narrowed to Byte. Each one here is at most &HFF,
        ' which fits the Byte range of 0 to 255; a literal above &HFF would fail to convert.
        EmojiArray(0, 2) = &HF6
        EmojiArray(0, 3) = &H49
        EmojiArray(0, 4) = &HF9
        EmojiArray(0, 5) = &H95
        EmojiArray(0, 6) = &HEE
        EmojiArray(0, 7) = &H81
        EmojiArray(0, 8) = &H96

        ' Each block is independent of the others. The first index alone decides where a row
        ' lands, so reordering blocks changes nothing, but editing that index moves the row or
        ' overwrites another.
        EmojiArray(1, 0) = &H30
        EmojiArray(1, 1) = &H31
        EmojiArray(1, 2) = &HF7
        EmojiArray(1, 3) = &HF6
        EmojiArray(1, 4) = &HF9
        EmojiArray(1, 5) = &HC8
        EmojiArray(1, 6) = &HEE
        EmojiArray(1, 7) = &H90
        EmojiArray(1, 8) = &H81

        EmojiArray(2, 0) = &H30
        EmojiArray(2, 1) = &H32
        EmojiArray(2, 2) = &HF6
        EmojiArray(2, 3) = &H4B
        EmojiArray(2, 4) = &HF9
        EmojiArray(2, 5) = &HD3
        EmojiArray(2, 6) = &HEE
        EmojiArray(2, 7) = &H90
        EmojiArray(2, 8) = &H93

        EmojiArray(3, 0) = &H30
        EmojiArray(3, 1) = &H33
        EmojiArray(3, 2) = &HF6
        EmojiArray(3, 3) = &H4C
        EmojiArray(3, 4) = &HF9
        EmojiArray(3, 5) = &H99
        EmojiArray(3, 6) = &HEE
        EmojiArray(3, 7) = &H90
        EmojiArray(3, 8) = &H86

        EmojiArray(4, 0) = &H30
        EmojiArray(4, 1) = &H34
        EmojiArray(4, 2) = &HF3
        EmojiArray(4, 3) = &H9E
        EmojiArray(4, 4) = &HF9
        EmojiArray(4, 5) = &HFC
        EmojiArray(4, 6) = &HEE
        EmojiArray(4, 7) = &H90
        EmojiArray(4, 8) = &H90

        EmojiArray(5, 0) = &H30
        EmojiArray(5, 1) = &H35
        EmojiArray(5, 2) = &HF7
        EmojiArray(5, 3) = &HEE
        EmojiArray(5, 4) = &HF9
        EmojiArray(5, 5) = &H9B
        EmojiArray(5, 6) = &HEE
        EmojiArray(5, 7) = &H80
        EmojiArray(5, 8) = &HBE

        EmojiArray(6, 0) = &H30
        EmojiArray(6, 1) = &H36
        EmojiArray(6, 2) = &HF3
        EmojiArray(6, 3) = &H7E
        EmojiArray(6, 4) = &HF9
        EmojiArray(6, 5) = &H9F
        EmojiArray(6, 6) = &HEE
        EmojiArray(6, 7) = &H8C
        EmojiArray(6, 8) = &HAE

        EmojiArray(7, 0) = &H30
        EmojiArray(7, 1) = &H37
        EmojiArray(7, 2) = &HF7
        EmojiArray(7, 3) = &HB2
        EmojiArray(7, 4) = &HF9
        EmojiArray(7, 5) = &H91
        EmojiArray(7, 6) = &HEE
        EmojiArray(7, 7) = &H80
        EmojiArray(7, 8) = &HA2

        EmojiArray(8, 0) = &H30
        EmojiArray(8, 1) = &H38
        EmojiArray(8, 2) = &HF7
        EmojiArray(8, 3) = &HCE
        EmojiArray(8, 4) = &HF9
        EmojiArray(8, 5) = &HAB
        EmojiArray(8, 6) = &HEE
        EmojiArray(8, 7) = &H8C
        EmojiArray(8, 8) = &HB1

        EmojiArray(9, 0) = &H30
        EmojiArray(9, 1) = &H39
        EmojiArray(9, 2) = &HF6
        EmojiArray(9, 3) = &H4D
        EmojiArray(9, 4) = &HF9
        EmojiArray(9, 5) = &HA6
        EmojiArray(9, 6) = &HEE
        EmojiArray(9, 7) = &H84
        EmojiArray(9, 8) = &HBC

        ' Row numbering continues without a gap past single-digit indexes. A skipped index would
        ' leave an all-zero row inside the range bounded by EmojiMax.
        EmojiArray(10, 0) = &H31
        EmojiArray(10, 1) = &H30
        EmojiArray(10, 2) = &HF6
        EmojiArray(10, 3) = &HBA
        EmojiArray(10, 4) = &HF9
        EmojiArray(10, 5) = &H45
        EmojiArray(10, 6) = &HEE
        EmojiArray(10, 7) = &H81
        EmojiArray(10, 8) = &H92

        EmojiArray(11, 0) = &H31
        EmojiArray(11, 1) = &H31
        EmojiArray(11, 2) = &HF4
        EmojiArray(11, 3) = &H65
        EmojiArray(11, 4) = &HF9
        EmojiArray(11, 5) = &H46
        EmojiArray(11, 6) = &HEE
        EmojiArray(11, 7) = &H81
        EmojiArray(11, 8) = &H8F

        EmojiArray(12, 0) = &H31
        EmojiArray(12, 1) = &H32
        EmojiArray(12, 2) = &HF6
        EmojiArray(12, 3) = &HB5
        EmojiArray(12, 4) = &HF9
        EmojiArray(12, 5) = &HF5
        EmojiArray(12, 6) = &HEE
        EmojiArray(12, 7) = &H81
        EmojiArray(12, 8) = &H95

        EmojiArray(13, 0) = &H31
        EmojiArray(13, 1) = &H33
        EmojiArray(13, 2) = &HF4
        EmojiArray(13, 3) = &H7A
        EmojiArray(13, 4) = &HF9
        EmojiArray(13, 5) = &HF4
        EmojiArray(13, 6) = &HEE
        EmojiArray(13, 7) = &H94
        EmojiArray(13, 8) = &HA3

        EmojiArray(14, 0) = &H31
        EmojiArray(14, 1) = &H34
        EmojiArray(14, 2) = &HF6
        EmojiArray(14, 3) = &HB7
        EmojiArray(14, 4) = &HF9
        EmojiArray(14, 5) = &HFA
        EmojiArray(14, 6) = &HEE
        EmojiArray(14, 7) = &H84
        EmojiArray(14, 8) = &H8B

        EmojiArray(15, 0) = &H31
        EmojiArray(15, 1) = &H35
        EmojiArray(15, 2) = &HF6
        EmojiArray(15, 3) = &HA7
        EmojiArray(15, 4) = &HF9
        EmojiArray(15, 5) = &HEC
        EmojiArray(15, 6) = &HEE
        EmojiArray(15, 7) = &H84
        EmojiArray(15, 8) = &H98

        EmojiArray(16, 0) = &H31
        EmojiArray(16, 1) = &H36
        EmojiArray(16, 2) = &HF6
        EmojiArray(16, 3) = &HEC
        EmojiArray(16, 4) = &HF9
        EmojiArray(16, 5) = &HE6
        EmojiArray(16, 6) = &HEE
        EmojiArray(16, 7) = &H84
        EmojiArray(16, 8) = &H90

        EmojiArray(17, 0) = &H31
        EmojiArray(17, 1) = &H37
        EmojiArray(17, 2) = &HF6
        EmojiArray(17, 3) = &HA3
        EmojiArray(17, 4) = &HF9
        EmojiArray(17, 5) = &HED
        EmojiArray(17, 6) = &HEE
        EmojiArray(17, 7) = &H80
        EmojiArray(17, 8) = &HB0

        EmojiArray(18, 0) = &H31
        EmojiArray(18, 1) = &H38
        EmojiArray(18, 2) = &HF6
        EmojiArray(18, 3) = &HBD
        EmojiArray(18, 4) = &HF9
        EmojiArray(18, 5) = &HE8
        EmojiArray(18, 6) = &HEE
        EmojiArray(18, 7) = &H80
        EmojiArray(18, 8) = &HB2

        EmojiArray(19, 0) = &H31
        EmojiArray(19, 1) = &H39
        EmojiArray(19, 2) = &HF7
        EmojiArray(19, 3) = &HED
        EmojiArray(19, 4) = &HF9
        EmojiArray(19, 5) = &HE5
        EmojiArray(19, 6) = &HEE
        EmojiArray(19, 7) = &H80
        EmojiArray(19, 8) = &HBB

        ' Rows from here on follow the same nine-column layout. Readers get no per-row length or
        ' marker, so every row is taken to be exactly nine bytes.
        EmojiArray(20, 0) = &H32
        EmojiArray(20, 1) = &H30
        EmojiArray(20, 2) = &HF6
        EmojiArray(20, 3) = &H60
        EmojiArray(20, 4) = &HF8
        EmojiArray(20, 5) = &H9F
        EmojiArray(20, 6) = &HEE
        EmojiArray(20, 7) = &H81
        EmojiArray(20, 8) = &H8A

        EmojiArray(21, 0) = &H32
        EmojiArray(21, 1) = &H31
        EmojiArray(21, 2) = &HF6
        EmojiArray(21, 3) = &H65
        EmojiArray(21, 4) = &HF8
        EmojiArray(21, 5) = &HA0
        EmojiArray(21, 6) = &HEE
        EmojiArray(21, 7) = &H81
        EmojiArray(21, 8) = &H89

        EmojiArray(22, 0) = &H32
        EmojiArray(22, 1) = &H32
        EmojiArray(22, 2) = &HF6
        EmojiArray(22, 3) = &H64
        EmojiArray(22, 4) = &HF8
        EmojiArray(22, 5) = &HA1
        EmojiArray(22, 6) = &HEE
        EmojiArray(22, 7) = &H81
        EmojiArray(22, 8) = &H8B

        EmojiArray(23, 0) = &H32
        EmojiArray(23, 1) = &H33
        EmojiArray(23, 2) = &HF6
        EmojiArray(23, 3) = &H5D
        EmojiArray(23, 4) = &HF8
        EmojiArray(23, 5) = &HA2
        EmojiArray(23, 6) = &HEE
        EmojiArray(23, 7) = &H81
        EmojiArray(23, 8) = &H88

        EmojiArray(24, 0) = &H32
        EmojiArray(24, 1) = &H34
        EmojiArray(24, 2) = &HF6
        EmojiArray(24, 3) = &H5F
        EmojiArray(24, 4) = &HF8
        EmojiArray(24, 5) = &HA3
        EmojiArray(24, 6) = &HEE
        EmojiArray(24, 7) = &H84
        EmojiArray(24, 8) = &HBD

        EmojiArray(25, 0) = &H32
        EmojiArray(25, 1) = &H35
        EmojiArray(25, 2) = &HF6
        EmojiArray(25, 3) = &H8E
        EmojiArray(25, 4) = &HF8
        EmojiArray(25, 5) = &HBC
        EmojiArray(25, 6) = &HEE
        EmojiArray(25, 7) = &H80
        EmojiArray(25, 8) = &H9E

        EmojiArray(26, 0) = &H32
        EmojiArray(26, 1) = &H36
        EmojiArray(26, 2) = &HF6
        EmojiArray(26, 3) = &H8A
        EmojiArray(26, 4) = &HF8
        EmojiArray(26, 5) = &HBF
        EmojiArray(26, 6) = &HEE
        EmojiArray(26, 7) = &H90
        EmojiArray(26, 8) = &HAE

        EmojiArray(27, 0) = &H32
        EmojiArray(27, 1) = &H37
        EmojiArray(27, 2) = &HF6
        EmojiArray(27, 3) = &H88
        EmojiArray(27, 4) = &HF8
        EmojiArray(27, 5) = &HC1
        EmojiArray(27, 6) = &HEE
        EmojiArray(27, 7) = &H85
        EmojiArray(27, 8) = &H99

        EmojiArray(28, 0) = &H32
        EmojiArray(28, 1) = &H38
        EmojiArray(28, 2) = &HF6
        EmojiArray(28, 3) = &H8C
        EmojiArray(28, 4) = &HF8
        EmojiArray(28, 5) = &HC3
        EmojiArray(28, 6) = &HEE
        EmojiArray(28, 7) = &H80
        EmojiArray(28, 8) = &H9D

        EmojiArray(29, 0) = &H32
        EmojiArray(29, 1) = &H39
        EmojiArray(29, 2) = &HF6
        EmojiArray(29, 3) = &H89
        EmojiArray(29, 4) = &HF8
        EmojiArray(29, 5) = &HBE
        EmojiArray(29, 6) = &HEE
        EmojiArray(29, 7) = &H90
        EmojiArray(29, 8) = &HB5

        EmojiArray(30, 0) = &H33
        EmojiArray(30, 1) = &H30
        EmojiArray(30, 2) = &HF6
        EmojiArray(30, 3) = &H85
        EmojiArray(30, 4) = &HF8
        EmojiArray(30, 5) = &HD0
        EmojiArray(30, 6) = &HEE
        EmojiArray(30, 7) = &H81
        EmojiArray(30, 8) = &H83

        EmojiArray(31, 0) = &H33
        EmojiArray(31, 1) = &H31
        EmojiArray(31, 2) = &HF7
        EmojiArray(31, 3) = &HB4
        EmojiArray(31, 4) = &HF8
        EmojiArray(31, 5) = &HD1
        EmojiArray(31, 6) = &HEE
        EmojiArray(31, 7) = &H81
        EmojiArray(31, 8) = &H85

        EmojiArray(32, 0) = &H33
        EmojiArray(32, 1) = &H32
        EmojiArray(32, 2) = &HF6
        EmojiArray(32, 3) = &H9B
        EmojiArray(32, 4) = &HF8
        EmojiArray(32, 5) = &HD2
        EmojiArray(32, 6) = &HEE
        EmojiArray(32, 7) = &H81
        EmojiArray(32, 8) = &H84

        EmojiArray(33, 0) = &H33
        EmojiArray(33, 1) = &H33
        EmojiArray(33, 2) = &HF6
        EmojiArray(33, 3) = &H9C
        EmojiArray(33, 4) = &HF8
        EmojiArray(33, 5) = &HD3
        EmojiArray(33, 6) = &HEE
        EmojiArray(33, 7) = &H81
        EmojiArray(33, 8) = &H87

        EmojiArray(34, 0) = &H33
        EmojiArray(34, 1) = &H34
        EmojiArray(34, 2) = &HF6
        EmojiArray(34, 3) = &HA9
        EmojiArray(34, 4) = &HF9
        EmojiArray(34, 5) = &HEF
        EmojiArray(34, 6) = &HEE
        EmojiArray(34, 7) = &H81
        EmojiArray(34, 8) = &H86

        EmojiArray(35, 0) = &H33
        EmojiArray(35, 1) = &H35
        EmojiArray(35, 2) = &HF6
        EmojiArray(35, 3) = &H4E
        EmojiArray(35, 4) = &HF9
        EmojiArray(35, 5) = &HA0
        EmojiArray(35, 6) = &HEE
        EmojiArray(35, 7) = &H84
        EmojiArray(35, 8) = &H8F

        EmojiArray(36, 0) = &H33
        EmojiArray(36, 1) = &H36
        EmojiArray(36, 2) = &HF6
        EmojiArray(36, 3) = &HD2
        EmojiArray(36, 4) = &HF9
        EmojiArray(36, 5) = &HCC
        EmojiArray(36, 6) = &HEE
        EmojiArray(36, 7) = &H80
        EmojiArray(36, 8) = &H8E

        EmojiArray(37, 0) = &H33
        EmojiArray(37, 1) = &H37
        EmojiArray(37, 2) = &HF7
        EmojiArray(37, 3) = &HC3
        EmojiArray(37, 4) = &HF8
        EmojiArray(37, 5) = &HF5
        EmojiArray(37, 6) = &HEE
        EmojiArray(37, 7) = &H80
        EmojiArray(37, 8) = &H91

        EmojiArray(38, 0) = &H33
        EmojiArray(38, 1) = &H38
        EmojiArray(38, 2) = &HF6
        EmojiArray(38, 3) = &HCD
        EmojiArray(38, 4) = &HF9
        EmojiArray(38, 5) = &HAD
        EmojiArray(38, 6) = &HEE
        EmojiArray(38, 7) = &H8C
        EmojiArray(38, 8) = &HB0

        ' Last row written. Its index 39 equals EmojiMax - 1. A row appended after it belongs at
        ' index 40, and EmojiMax must be raised to 41 for count-bounded readers to reach it.
        EmojiArray(39, 0) = &H33
        EmojiArray(39, 1) = &H39
        EmojiArray(39, 2) = &HF6
        EmojiArray(39, 3) = &H79
        EmojiArray(39, 4) = &HF9
        EmojiArray(39, 5) = &HBE
        EmojiArray(39, 6) = &HEE
        EmojiArray(39, 7) = &H8C
        EmojiArray(39, 8) = &H81

    End Sub

End Module

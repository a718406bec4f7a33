''' <summary>
''' Works on blocks whose final two bytes hold the stored checksum, high byte first, so every block
''' helper needs NbytesTotal of at least 2.
''' </summary>
Public Class crc16
    'Using a CrcTable gains data processing speed.
    Dim CrcTable() As UShort = {&H0, &HC0C1, &HC181, &H140, &HC301, &H3C0, &H280, &HC241, _
        &HC601, &H6C0, &H780, &HC741, &H500, &HC5C1, &HC481, &H440, &HCC01, &HCC0, _
        &HD80, &HCD41, &HF00, &HCFC1, &HCE81, &HE40, &HA00, &HCAC1, &HCB81, &HB40, _
        &HC901, &H9C0, &H880, &HC841, &HD801, &H18C0, &H1980, &HD941, &H1B00, &HDBC1, _
        &HDA81, &H1A40, &H1E00, &HDEC1, &HDF81, &H1F40, &HDD01, &H1DC0, &H1C80, &HDC41, _
        &H1400, &HD4C1, &HD581, &H1540, &HD701, &H17C0, &H1680, &HD641, &HD201, &H12C0, _
        &H1380, &HD341, &H1100, &HD1C1, &HD081, &H1040, &HF001, &H30C0, &H3180, &HF141, _
        &H3300, &HF3C1, &HF281, &H3240, &H3600, &HF6C1, &HF781, &H3740, &HF501, &H35C0, _
        &H3480, &HF441, &H3C00, &HFCC1, &HFD81, &H3D40, &HFF01, &H3FC0, &H3E80, &HFE41, _
        &HFA01, &H3AC0, &H3B80, &HFB41, &H3900, &HF9C1, &HF881, &H3840, &H2800, &HE8C1, _
        &HE981, &H2940, &HEB01, &H2BC0, &H2A80, &HEA41, &HEE01, &H2EC0, &H2F80, &HEF41, _
        &H2D00, &HEDC1, &HEC81, &H2C40, &HE401, &H24C0, &H2580, &HE541, &H2700, &HE7C1, _
        &HE681, &H2640, &H2200, &HE2C1, &HE381, &H2340, &HE101, &H21C0, &H2080, &HE041, _
        &HA001, &H60C0, &H6180, &HA141, &H6300, &HA3C1, &HA281, &H6240, &H6600, &HA6C1, _
        &HA781, &H6740, &HA501, &H65C0, &H6480, &HA441, &H6C00, &HACC1, &HAD81, &H6D40, _
        &HAF01, &H6FC0, &H6E80, &HAE41, &HAA01, &H6AC0, &H6B80, &HAB41, &H6900, &HA9C1, _
        &HA881, &H6840, &H7800, &HB8C1, &HB981, &H7940, &HBB01, &H7BC0, &H7A80, &HBA41, _
        &HBE01, &H7EC0, &H7F80, &HBF41, &H7D00, &HBDC1, &HBC81, &H7C40, &HB401, &H74C0, _
        &H7580, &HB541, &H7700, &HB7C1, &HB681, &H7640, &H7200, &HB2C1, &HB381, &H7340, _
        &HB101, &H71C0, &H7080, &HB041, &H5000, &H90C1, &H9181, &H5140, &H9301, &H53C0, _
        &H5280, &H9241, &H9601, &H56C0, &H5780, &H9741, &H5500, &H95C1, &H9481, &H5440, _
        &H9C01, &H5CC0, &H5D80, &H9D41, &H5F00, &H9FC1, &H9E81, &H5E40, &H5A00, &H9AC1, _
        &H9B81, &H5B40, &H9901, &H59C0, &H5880, &H9841, &H8801, &H48C0, &H4980, &H8941, _
        &H4B00, &H8BC1, &H8A81, &H4A40, &H4E00, &H8EC1, &H8F81, &H4F40, &H8D01, &H4DC0, _
        &H4C80, &H8C41, &H4400, &H84C1, &H8581, &H4540, &H8701, &H47C0, &H4680, &H8641, _
        &H8201, &H42C0, &H4380, &H8341, &H4100, &H81C1, &H8081, &H4040}

    ' IMPORTANT! LAST TWO BYTES OF BUFFER ARE RESERVED FOR CRC BYTES

    Public Function GetCrc16(ByVal buf() As Byte, ByVal buflen As Integer, ByVal CrcInit As UInt16) As UInt16

        'optimized for fast operation
        Dim CrcResult As UInt16
        Dim i As Integer
        Dim j As Integer
        CrcResult = CrcInit
        ' A zero or negative length returns CrcInit unchanged; a length past the end of the array
        ' throws.
        If buflen > 0 Then
            For i = LBound(buf) To LBound(buf) + buflen - 1
                ' The low byte of the running value mixed with the data byte picks one of the 256
                ' table entries.
                j = ((CrcResult And &HFF) Xor buf(i)) And &HFF
                ' The running value shifts right, so the table entries must suit this
                ' low-bit-first update order.
                CrcResult = (CrcResult >> 8) Xor CrcTable(j)
            Next i
        End If

        GetCrc16 = CrcResult
    End Function
    ' check CRC
    '       param        data() - reference to byte array containing bytes of data to be checked
    '                   byte containing CRC MSbyte is data(NbytesTotal-2), doesn't matter if array size is larger
    '                   byte containing CRC LSbyte is next after MSbyte
    '                   must calculate CRC for  NbytesTotal-2 first bytes to compare with content of data(NbytesTotal-2) and data(NbytesTotal-1)
    '                   CRC bytes
    '       return CRC OK - returns true; else return false
    '
    Public Function IsCrcOk(ByVal buf() As Byte, ByVal NbytesTotal As Integer) As Boolean
        Dim CrcCalculatedLocal As UInt16
        Dim CrcAtBufferEnd As UInt16
        ' Both values come from the same NbytesTotal, so checking with a length other than the one
        ' given to CrcAppend fails.
        CrcCalculatedLocal = CrcCalculated(buf, NbytesTotal)
        CrcAtBufferEnd = GetCrcAtBufferEnd(buf, NbytesTotal)
        If (CrcCalculatedLocal = CrcAtBufferEnd) Then
            Return True
        Else
            Return False
        End If
    End Function  ' IsCrcOk

    ' Add to data CRC bytes
    '       param        data() - reference to byte array 
    '                    NbytesTotal - integer; total number of bytes in data, last two of them reserved for CRC bytes
    Sub CrcAppend(ByVal buf() As Byte, ByVal NbytesTotal As Integer)
        Dim CrcCalculatedLocal As UInt16
        CrcCalculatedLocal = CrcCalculated(buf, NbytesTotal)
        'assumes that two bytes for CRC exists or reserved at (NbytesTotal-2) and (NbytesTotal-1) positions of buf array
        buf(NbytesTotal - 2) = (CrcCalculatedLocal >> 8) And &HFF 'MSB
        buf(NbytesTotal - 1) = CrcCalculatedLocal And &HFF      'LSB
    End Sub ' CrcAppend

    ' calculates CRC for buffer
    '       param        data() - byte array containing bytes of data
    '                    NbytesTotal - integer; total number of bytes in data]
    '       return value - UInt16 - CRC value
    Function CrcCalculated(ByVal buf() As Byte, ByVal NbytesTotal As Integer) As UInt16
        Dim CrcCalculatedLocal As UInt16
        ' Only the first NbytesTotal-2 bytes are covered, starting from &HFFFF, so the stored
        ' checksum never feeds into its own calculation; with NbytesTotal = 10, bytes 0 to 7 are
        ' covered.
        CrcCalculatedLocal = GetCrc16(buf, NbytesTotal - 2, &HFFFF)
        CrcCalculated = CrcCalculatedLocal
    End Function      '  CrcCalculated

    ' get CRC out of the data 
    '       param        data() - byte array containing bytes of data
    '                    NbytesTotal - integer; total number of bytes in data]
    '       return CRC bytes
    '       assumes that LSB CRC byte is located after MSB CRC byte. LSB is the last byte in data storage
    Function GetCrcAtBufferEnd(ByVal buf() As Byte, ByVal NbytesTotal As Integer) As UInt16
        ' Reads the stored value high byte first: &H12 then &H34 gives &H1234. NbytesTotal below 2
        ' indexes outside the array.
        GetCrcAtBufferEnd = CInt(buf(NbytesTotal - 1)) Or (CInt(buf(NbytesTotal - 2)) * 256)
    End Function ' GetCrcAtBufferEnd 

End Class

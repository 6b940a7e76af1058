''' <summary>
''' Holds one motor loss record and moves it to and from a fixed 31-byte binary layout. The layout
''' is machine type and run type as single bytes, then capacity, pole count, voltage and frequency
''' as 16-bit values, an enable byte and five 32-bit losses. ReadData fills the fields from the
''' stream's current position and WriteData emits the same layout. Both use BitConverter, so the
''' byte order is the machine's own. ConvertData changes selected fields in place according to a
''' method number; CCalcEff calls it right after each ReadData, cycling the method per record,
''' before comparing keys.
''' </summary>
Public Class CMotorParameter

    Protected m_byteMachineType As Byte                         ' 1    ex:SFJR, SFHR, SFPR
    Protected m_byteRunType As Byte                             ' 1    ex:Commercial, Inverter
    ''' <summary>
    ''' Capacity is held as kW × 100, matching CCalcEff's comparison with CShort(dVolume * 100).
    ''' </summary>
    Protected m_shortVolume As Short                            ' 2    ex:7.5, 11, 15
    Protected m_shortPole As Short                              ' 2    ex:4, 6, 8, 10
    Protected m_shortVolt As Short                              ' 2    ex:200, 400
    Protected m_shortFreq As Short                              ' 2    ex:50, 60
    ''' <summary>
    ''' CCalcEff treats only 1 as usable; a matching record with any other value ends its search
    ''' with no result.
    ''' </summary>
    Protected m_byteEnable As Byte                              ' 1
    ''' <summary>
    ''' Five losses in watts, aligned by index with the 25 to 125 percent load points used in
    ''' CCalcEff.
    ''' </summary>
    Protected m_intLoss() As Integer                            ' 4*5  ex 30%, 50%, 75%, 100%, 125% W loss

    Public Sub New()
        ' Allocates six slots (indexes 0 to 5), but only indexes 0 to 4 are read, written or
        ' converted.
        ReDim m_intLoss(5)
    End Sub

    Public Property MachineType() As Byte                           ' 機型ex:SFJR, SFHR, SFPR
        Get
            Return m_byteMachineType
        End Get
        Set(ByVal Value As Byte)
            m_byteMachineType = Value
        End Set
    End Property

    Public Property RunType() As Byte                           ' 機型ex:Commercial, Inverter
        Get
            Return m_byteRunType
        End Get
        Set(ByVal Value As Byte)
            m_byteRunType = Value
        End Set
    End Property

    Public Property Volume() As Short                           '容量ex:7.5, 11, 15
        Get
            Return m_shortVolume
        End Get
        Set(ByVal Value As Short)
            m_shortVolume = Value
        End Set
    End Property

    Public Property Pole() As Short                             ' 機型ex:4, 6, 8, 10
        Get
            Return m_shortPole
        End Get
        Set(ByVal Value As Short)
            m_shortPole = Value
        End Set
    End Property

    Public Property Volt() As Short                              ' 電壓ex:200, 400
        Get
            Return m_shortVolt
        End Get
        Set(ByVal Value As Short)
            m_shortVolt = Value
        End Set
    End Property

    Public Property Freq() As Short                              ' 電流頻率ex:50, 60
        Get
            Return m_shortFreq
        End Get
        Set(ByVal Value As Short)
            m_shortFreq = Value
        End Set
    End Property

    Public Property Enable() As Byte                              ' 是否記錄該筆資料（鍵值）
        Get
            Return m_byteEnable
        End Get
        Set(ByVal Value As Byte)
            m_byteEnable = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the internal array itself, so changes made through it alter this record.
    ''' A replacement array needs at least five elements for ReadData, WriteData and ConvertData.
    ''' </summary>
    Public Property Loss() As Integer()
        Get
            Return m_intLoss
        End Get
        Set(ByVal Value As Integer())
            m_intLoss = Value
        End Set
    End Property

    Public Sub WriteData(ByVal fs As System.IO.FileStream)
        Dim byteArray() As Byte
        ' The 31-byte buffer (indexes 0 to 30) is filled in the same order ReadData parses: 1 + 1
        ' + 2 × 4 + 1 + 4 × 5 = 31.
        Dim byteData(30) As Byte
        Dim byteIndex As Integer = 0
        Dim iTemp, i, j As Integer

        byteData(byteIndex) = m_byteMachineType
        byteIndex += 1
        byteData(byteIndex) = m_byteRunType
        byteIndex += 1

        byteArray = BitConverter.GetBytes(m_shortVolume)
        For i = 0 To byteArray.Length - 1
            byteData(byteIndex) = byteArray(i)
            byteIndex += 1
        Next

        byteArray = BitConverter.GetBytes(m_shortPole)
        For i = 0 To byteArray.Length - 1
            byteData(byteIndex) = byteArray(i)
            byteIndex += 1
        Next

        byteArray = BitConverter.GetBytes(m_shortVolt)
        For i = 0 To byteArray.Length - 1
            byteData(byteIndex) = byteArray(i)
            byteIndex += 1
        Next

        byteArray = BitConverter.GetBytes(m_shortFreq)
        For i = 0 To byteArray.Length - 1
            byteData(byteIndex) = byteArray(i)
            byteIndex += 1
        Next

        byteData(byteIndex) = m_byteEnable
        byteIndex += 1

        ' Each loss contributes four bytes, bringing byteIndex from 11 to 31.
        For iTemp = 0 To 4
            byteArray = BitConverter.GetBytes(m_intLoss(iTemp))
            For j = 0 To byteArray.Length - 1
                byteData(byteIndex) = byteArray(j)
                byteIndex += 1
            Next
        Next

        ' Writes at the stream's current position and advances it, so records land in the file in
        ' call order.
        fs.Write(byteData, 0, 31)

    End Sub

    Public Sub ReadData(ByVal fs As System.IO.FileStream)
        Dim byteData(30) As Byte
        Dim byteIndex As Integer = 0
        Dim iTemp As Integer

        ' Reads the next 31 bytes from the current position, moving the stream forward one record
        ' per call. Repeated calls walk the file sequentially, which the position-based method
        ' cycle in CCalcEff relies on.
        fs.Read(byteData, 0, 31)
        m_byteMachineType = byteData(byteIndex)
        byteIndex += 1
        m_byteRunType = byteData(byteIndex)
        byteIndex += 1
        ' Fixed offsets: volume at 2, pole at 4, volt at 6, freq at 8, enable at 10, and losses at
        ' 11, 15, 19, 23 and 27.
        m_shortVolume = BitConverter.ToInt16(byteData, byteIndex)
        byteIndex += 2
        m_shortPole = BitConverter.ToInt16(byteData, byteIndex)
        byteIndex += 2
        m_shortVolt = BitConverter.ToInt16(byteData, byteIndex)
        byteIndex += 2
        m_shortFreq = BitConverter.ToInt16(byteData, byteIndex)
        byteIndex += 2
        m_byteEnable = byteData(byteIndex)
        byteIndex += 1

        For iTemp = 0 To 4
            m_intLoss(iTemp) = BitConverter.ToInt32(byteData, byteIndex)
            byteIndex += 4
        Next
    End Sub


    ''' <summary>
    ''' Applies the field changes selected by Method (1 to 3) in place; any other value changes
    ''' nothing. Each step is an XOR with a constant or a bitwise Not, and both undo themselves, so
    ''' calling twice with the same Method restores the fields. Pole, Freq and Enable are never
    ''' touched.
    ''' </summary>
    Public Sub ConvertData(ByVal Method As Integer)
        Dim ConvertKey As Byte
        Dim VolumeTemp As Short
        Dim LossTemp As Integer
        VolumeTemp = 0
        LossTemp = 0
        ' The affected fields differ per method. Method 1 changes losses 0, 1 and 3, method 2
        ' changes losses 2, 3 and 4, and method 3 changes all five losses but leaves RunType
        ' unchanged.
        SELECT CASE Method
            case 1
                ConvertKey = &H2D
                VolumeTemp = &H349B
                m_byteMachineType = Not m_byteMachineType
                m_byteRunType = m_byteRunType xor ConvertKey
                m_shortVolume = m_shortVolume xor VolumeTemp
                m_shortVolt = not m_shortVolt
                LossTemp = &H2FF1508
                m_intLoss(0) = m_intLoss(0) xor LossTemp
                m_intLoss(1) = Not m_intLoss(1)
                m_intLoss(3) = m_intLoss(3) xor LossTemp
            case 2
                ConvertKey = &H60        'bit4~7 outter key
                VolumeTemp = &H9B1      'as usd key for volume
                m_byteMachineType = not m_byteMachineType
                m_byteRunType = m_byteRunType xor ConvertKey
                m_shortVolume = m_shortVolume xor VolumeTemp
                m_shortVolt = not m_shortVolt
                LossTemp = &HA9428
                m_intLoss(2) = m_intLoss(2) xor LossTemp
                m_intLoss(3) = Not m_intLoss(3)
                m_intLoss(4) = m_intLoss(4) Xor LossTemp
            case 3
                ConvertKey = &H1A
                VolumeTemp = &H27ED
                m_byteMachineType = m_byteMachineType xor ConvertKey
                m_shortVolume = not m_shortVolume
                m_shortVolt = m_shortVolt xor VolumeTemp
                LossTemp = &HBDAE74
                m_intLoss(0) = m_intLoss(0) Xor LossTemp
                m_intLoss(1) = m_intLoss(1) Xor LossTemp
                m_intLoss(2) = Not m_intLoss(2)
                m_intLoss(3) = Not m_intLoss(3)
                m_intLoss(4) = Not m_intLoss(4)
        END SELECT
    End Sub

End Class

''' <summary>
''' Reads a binary YSI .DAT file. It has a signature byte and a 110-byte header, then 15-byte field
''' descriptors, each starting with a field marker. Data records, each starting with a record
''' marker, follow.
''' </summary>
Public Class clsDataYSI
    Inherits clsData

    Dim _br As IO.BinaryReader

    Private Const YSIErrorText As String = "An error occurred while trying to interpret the binary YSI data file. " _
                & "Please note that support for this format is relatively new and the file format is poorly documented. " _
                & "If you encounter problems, please contact the developer. " _
                & "Alternatively, use the YSI EcoWatch program to export information from the binary file to a " _
                & "text file which WRDB can more easily interpret."

    ''' <summary>
    ''' Position in this array is the enumFieldType ordinal, so the two must stay in the same order
    ''' and length (19).
    ''' </summary>
    Private ReadOnly FieldCode As Byte() = {1, 2, 3, 6, 7, 4, 5, 9, 8, 94, 10, 95, 12, 14, 15, 18, 17, 19, &H75}
    Private ReadOnly RawDataFields As New List(Of enumFieldType)

    Enum enumFieldType
        Temp_C
        Temp_F
        Temp_K
        SpCond_ms_cm
        SpCond_us_cm
        Cond_ms_cm
        Cond_us_cm
        Resist_mOhm_cm
        Resist_kOhm_cm
        Resist_Ohm_cm
        TDS_g_L
        TDS_kg_L
        Sal_ppt
        DOSat_pct
        DO_mg_l
        pH_su
        pH_mV
        Orp_mV
        Site
    End Enum

    Public Overrides Sub Initialize(_Filename As String)
        Try
            MyBase.Initialize(_Filename)
            _br = New IO.BinaryReader(IO.File.Open(_Filename, IO.FileMode.Open, IO.FileAccess.Read))
            mDataType = enumDataType.YSI
            mFieldNames.Clear()
            mFieldNames.Add("Date_Time")
            RawDataFields.Clear()

            Dim headerChar As Byte = _br.ReadByte 'check that file starts with "A"
            If headerChar <> &H41 Then Throw New IO.IOException("Unexpected data found in YSI .DAT file for file signature.")
            ' The field descriptors start at byte 111.
            _br.ReadBytes(110) 'skip header information for now

            Dim fields As Integer = 1
            Do
                Dim recordChar As Byte = _br.ReadByte
                If recordChar <> &H42 Then Throw New IO.IOException("Unexpected data found in YSI .DAT file for field marker.")
                _br.ReadBytes(2) 'skips field number bytes; assumes these fields are in the correct order
                Dim fieldByte As Byte = _br.ReadByte
                Dim fieldType As Integer = Array.IndexOf(FieldCode, fieldByte) 'determine the field type
                ' Every descriptor adds an entry, unknown codes as -1. The count therefore equals
                ' the number of 4-byte Single values in each data record.
                RawDataFields.Add(fieldType)
                Dim fieldName As String = "Unknown"
                If fieldType <> -1 Then 'if type found, get the field name
                    fieldName = [Enum].GetName(GetType(enumFieldType), fieldType)
                End If
                fieldName &= "(" & fieldByte & ")"

                _br.ReadBytes(11) 'skip remainder of record for now
                fields += 1
            Loop Until _br.PeekChar = &H44

            ' Output column order; Read must add items in exactly this order after Date_Time.
            mFieldNames.AddRange({"Temp", "Cond", "SpCond", "DO", "pH", "Site", "Salinity", "TDS", "DOPctSat"})

        Catch ex As Exception
            If _br IsNot Nothing Then _br.Close()
            Throw New Exception(YSIErrorText, ex)

        End Try
    End Sub

    Public Overrides Function Read() As Boolean
        Try
            If MyBase.Read Then
                ' Stops when at most one byte remains, and closes the reader.
                If _br.BaseStream.Position >= _br.BaseStream.Length - 1 Then
                    _br.Close()
                    Return False
                End If
                Dim fieldValues As New List(Of Single)
                mItems.Clear()

                Dim recordChar As Byte = _br.ReadByte
                If recordChar <> &H44 Then Throw New IO.IOException("Unexpected data found in YSI .DAT file for record marker.")
                ' Seconds since 1984-03-01. The format drops seconds, e.g. 90 prints as 00:01. "/"
                ' in the format becomes the current culture's date separator.
                Dim rawDate As UInt32 = _br.ReadUInt32
                mItems.Add(New Date(1984, 3, 1).AddSeconds(rawDate).ToString("MM/dd/yyyy HH:mm"))

                'read and store fieldvalues in a temporary list
                For i = 0 To RawDataFields.Count - 1
                    Dim fieldValue As Single = _br.ReadSingle.ToString
                    fieldValues.Add(fieldValue)
                Next

                'add temporary list of field values to items list in desired order; a quantity the
                'sonde did not log is NaN, and so is every value computed from it
                Dim LoggedValue = Function(t As enumFieldType) If(RawDataFields.Contains(t), fieldValues(RawDataFields.IndexOf(t)), Single.NaN)
                Dim temp As Single = LoggedValue(enumFieldType.Temp_C)
                Dim rawDOatStation As Single = LoggedValue(enumFieldType.DOSat_pct)
                Dim rawCondAtStation As Single = LoggedValue(enumFieldType.Cond_ms_cm)
                mItems.Add(temp)
                mItems.Add(rawCondAtStation)
                mItems.Add(SpCond(rawCondAtStation, temp))
                mItems.Add(DoConc(rawDOatStation, temp, Salinity(rawCondAtStation, temp)))
                mItems.Add(LoggedValue(enumFieldType.pH_su))
                mItems.Add(LoggedValue(enumFieldType.Site))
                mItems.Add(Salinity(rawCondAtStation, temp))
                ' TDS receives the SpCond result, e.g. 1.0 mS/cm at 25 °C gives 1000, so TDS
                ' returns 650.
                mItems.Add(TDS(SpCond(rawCondAtStation, temp)))
                mItems.Add(rawDOatStation)
                ' A NaN value is left blank, as a field the file lacks reads.
                For i = 1 To mItems.Count - 1
                    If mItems(i) = Single.NaN.ToString Then mItems(i) = ""
                Next
                Return True

            End If
        Catch ex As Exception
            _br.Close()
            Throw New Exception(YSIErrorText, ex)

        End Try
    End Function

    Public Overrides Sub Rewind()
        MyBase.Rewind()
        _br.Close()
        ' Rewinds by reparsing the header from a newly opened file.
        Initialize(FileName)
    End Sub

    Public Overrides Function PercentComplete() As Double
        Return _br.BaseStream.Position * 100 / _br.BaseStream.Length
    End Function

    Public Overrides Sub Close()
        MyBase.Close()
        _br.Close()
    End Sub

    ''' <summary>
    ''' Convert from mS/cm to uS/cm;
    ''' corrects for 25 degree C
    ''' </summary>
    ''' <param name="Cond_mS_cm">Measured conductivity in mS/cm</param>
    ''' <param name="Temp_C">Water temperature in degrees C</param>
    ''' <returns>Corresponding specific conductivity in uS/cm</returns>
    ''' <remarks></remarks>
    Private Function SpCond(Cond_mS_cm As Single, Temp_C As Single) As Single
        ' Linear compensation of 1.91% per °C to 25 °C. For example, 1.0 mS/cm at 15 °C gives 1000
        ' / 0.809 ≈ 1236 uS/cm, and at 25 °C exactly 1000.
        Return (Cond_mS_cm * 1000 / (1 + 0.0191 * (Temp_C - 25)))
    End Function

    ''' <summary>
    ''' Calculates theoretical saturated DO mg/l for fresh and salt water
    ''' </summary>
    ''' <param name="Temp_C">Water temperature in degrees C</param>
    ''' <param name="Salinity_ppt">Salinity in parts-per-thousand</param>
    ''' <returns>Saturated DO mg/l</returns>
    ''' <remarks>Based on Genet and others, USGS Quality Of Water Branch Technical
    '''Memorandum #  79.08, 11/28/79, eq. 6 and eq. 7) (1979)</remarks>
    Public Shared Function DoSat(Temp_C As Single, Salinity_ppt As Single) As Single
        Dim Temp_K As Single = Temp_C + 273.15
        ' Chlorinity in ppt is salinity divided by 1.80655.
        Dim DO_ChlorinityPpt As Single = (Salinity_ppt / 1.80655)
        ' Fresh water at 20 °C gives about 9.1 mg/L. The Double result narrows to Single.
        Return Math.Exp(-139.34411 + (157570.1 / Temp_K) - (66423080 / (Temp_K ^ 2)) + ((12438000000 / (Temp_K ^ 3)) - (862194900000 / (Temp_K ^ 4))) - (DO_ChlorinityPpt * (0.0319290 - (19.428 / Temp_K) + (3867.3 / (Temp_K ^ 2)))))
    End Function

    ''' <summary>
    ''' Calculates DO mg/l based on DOSat and Salinity
    ''' </summary>
    ''' <param name="DoPctSat">Measured relative dissolved oxygen in percent saturation</param>
    ''' <param name="Temp_C">Water temperature in degrees C</param>
    ''' <param name="Salinity_ppt">Salinity in parts-per-thousand</param>
    ''' <returns>Corresponding DO in mg/l</returns>
    ''' <remarks>Based on Genet and others, USGS Quality Of Water Branch Technical
    '''Memorandum #  79.08, 11/28/79, eq. 6 and eq. 7)</remarks>
    Private Function DoConc(DoPctSat As Single, Temp_C As Single, Salinity_ppt As Single) As Single
        ' For example, 80% saturation at 20 °C in fresh water is about 0.8 × 9.1 ≈ 7.3 mg/L.
        Return ((DoPctSat / 100) * DoSat(Temp_C, Salinity_ppt))
    End Function

    ''' <summary>
    ''' Calculates salinity based on equation from UNESCO technical paper 44
    ''' Computation of Salinity;
    ''' Adapted from: http://www.mathworks.com/matlabcentral/fileexchange/46644-gibbs-seawater-gsw-oceanographic-toolbox/content/gibbs_seawater_gsw_oceanographic_toolbox/html/contents.html
    ''' </summary>
    ''' <param name="Cond_mS_cm">Conductivity in mS/cm</param>
    ''' <param name="Temp_C">Temperature in degrees Celsius</param>
    ''' <param name="Pressure_dBar">Defaults to zero (appropriate for shallow water)</param>
    ''' <returns>Salinity in Practical Salinity Units (PSU) and parts-per-thousand (ppt)</returns>
    ''' <remarks>Because all temperature constants are given to four decimal place
    ''' for complying with the knots of the ITS-78 temperature scale, this syntax 
    ''' returns questionable results for temperatures less than zero degrees Celsius.
    ''' See UNESCO Report No. 160, available at http://www.agu.org/journals/jc/v088/iC04/2002JC001484/2002JC001484-app.pdf, p.  21.</remarks>
    Private Function Salinity(Cond_mS_cm As Single, Temp_C As Single, Optional Pressure_dBar As Single = 0) As Single
        Dim a() As Single = {0.008, -0.1692, 25.3851, 14.0941, -7.0261, 2.7081}
        Dim b() As Single = {0.0005, -0.0056, -0.0066, -0.0375, 0.0636, -0.0144}
        Dim k As Single = 0.0162 'coefficient of cond.-salinity eq. in mS/cm
        Dim c() As Single = {0.6766097, 0.0200564, 0.0001104259, -0.00000069698,
            0.0000000010031} 'Cp

        Dim d() As Single = {0.03426, 0.0004464, 0.4215, -0.003107}
        Dim e() As Single = {0.000207, -0.00000006370, 0.000000000003989}

        ' 42.914 mS/cm is the reference conductivity. At 15 °C it gives R = 1, R_sw_ctp ≈ 1, DS =
        ' 0, and the a-coefficients sum to 35.
        Dim R As Single = Cond_mS_cm / 42.914 'cond_ratio
        ' With the default pressure of 0, Rp is exactly 1.
        Dim Rp As Single = 1 + Pressure_dBar * (e(0) + e(1) * Pressure_dBar _
            + e(2) * Pressure_dBar ^ 2) / (1 + d(0) * Temp_C + d(1) * Temp_C ^ 2 _
            + (d(2) + d(3) * Temp_C) * R) 'pressure corr, to compute lowest cond., R_sw_ctp
        Dim R_sw_ctp As Single = c(0) + c(1) * Temp_C + c(2) * Temp_C ^ 2 _
            + c(3) * Temp_C ^ 3 + c(4) * Temp_C ^ 4
        Dim R_t As Single = R / (Rp * R_sw_ctp) 'cond_ratio for (temp != 15ºC)
        ' Zero at 15 °C, where the temperature term vanishes.
        Dim DS As Single = (Temp_C - 15) / (1 + k * (Temp_C - 15)) * (b(0) + b(1) _
            * R_t ^ 0.5 + b(2) * R_t + b(3) * R_t ^ 1.5 + b(4) * R_t ^ 2 _
            + b(5) * R_t ^ 2.5) 'salinity anomaly

        Salinity = a(0) + a(1) * R_t ^ 0.5 + a(2) * R_t + a(3) _
            * R_t ^ 1.5 + a(4) * R_t ^ 2 + a(5) * R_t ^ 2.5 + DS 'valid for 2>S>42 psu, 0C<T<35C, p=0
    End Function

    Private Function TDS(SpCond_mS_cm As Single) As Single
        ' Dissolved solids are taken as 0.65 times the value passed in.
        Return SpCond_mS_cm * 0.65
    End Function
End Class

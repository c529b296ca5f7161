' Packs the meter settings held in FormMain's shared structures into fixed-layout byte arrays,
' unpacks them again, and moves such an array to and from a file. CreateBinaryDatabase walks the
' settings in a fixed order, writing single bytes, floats and zero-padded ASCII strings at a
' running index, and records how many bytes it used. ParseBinaryDatabase walks the same order to
' restore the settings. WriteDatabase stores a size byte followed by the array, and ReadDatabase
' reads that size byte and then that many bytes. Smaller helpers build the verify-mode block, the
' calibration block and a bit mask of diagnostic outputs, and errors are shown in a message box
' rather than thrown.
Imports System.IO
Imports System.Text

'This module contains code to create the binary database from the scattered information in the
'various structures and then vice versa.
''' <summary>
''' The field order and fixed field widths in CreateBinaryDatabase must match ParseBinaryDatabase
''' exactly. Changing one without the other shifts every later field.
''' </summary>
Module DatabaseComm

    'Constants for field sizes
    Private Const MAX_UNITS_STRING As Integer = 10
    ''' <summary>
    ''' Each units string occupies MAX_UNITS_STRING + 1 = 11 bytes and the security code
    ''' MAX_SECURITY_CODE + 1 = 9 bytes, so a string shorter than its field is always followed by a
    ''' zero that ends it when parsed.
    ''' </summary>
    Private Const MAX_SECURITY_CODE As Integer = 8

    'Database
    Public bytBinaryDatabase(255) As Byte
    ''' <summary>
    ''' Holds the count of bytes actually filled by CreateBinaryDatabase, or the size read back by
    ''' ReadDatabase; being a Byte, it can only express 0 to 255.
    ''' </summary>
    Public bytBinaryDatabaseSize As Byte

    'Verify Mode information
    Public bytBinaryVerifyModeInfo(255) As Byte
    ''' <summary>
    ''' Set by CreateBinaryVerifyModeInfo to the number of bytes it wrote into
    ''' bytBinaryVerifyModeInfo.
    ''' </summary>
    Public bytBinaryVerifyModeSize As Byte

    'Diagnostics Mode information
    Public bytBinaryDiagnosticsModeInfo(255) As Byte
    Public bytBinaryDiagnosticsModeSize As Byte

    'Analog output calibration info
    Public bytBinaryAnalogOutputCalInfo(255) As Byte
    ''' <summary>
    ''' Set by CreateBinaryAnalogOutputCalInfo to the number of bytes it wrote into
    ''' bytBinaryAnalogOutputCalInfo.
    ''' </summary>
    Public bytBinaryAnalogOutputCalSize As Byte

    'Converts settings into a byte array
    Public Sub CreateBinaryDatabase()

        Dim bcServize As New BinaryConvertor.Convertor
        Dim aucDataChar As Encoding = System.Text.Encoding.ASCII
        Dim intSpace As Integer
        Dim i As Integer
        Dim intIndex As Integer = 0

        'Convert all general info into binary stored in bytBinaryDatabase
        Try

            'set all to zero
            ReDim bytBinaryDatabase(255)
            ' Clearing the buffer first matters because string fields are written only for their
            ' actual length, and the unused slots must be zero to act as terminators for
            ' ParseBinaryDatabase.
            For intSpace = 0 To 254
                bytBinaryDatabase(intSpace) = 0
            Next

            'Tachometer model and meter mode
            bytBinaryDatabase(intIndex) = FormMain.DefInstance.m_bytMeterMode
            intIndex += 1
            ' The model enum is stored as its numeric value in one byte, and the parser casts it
            ' back.
            bytBinaryDatabase(intIndex) = FormMain.DefInstance.m_enmTachModel
            intIndex += 1

            'Input setup
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytDirection
            intIndex += 1
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytEquation
            intIndex += 1
            ' A Nothing units string is replaced with an empty string in the settings structure
            ' itself, so GetBytes gets a valid source; the field then stays all zeros.
            If IsNothing(FormMain.stDigitalInputSetup.strEquationUnits) Then
                FormMain.stDigitalInputSetup.strEquationUnits = System.String.Empty
            End If
            ' Only the string's own bytes are written, then the index jumps a fixed 11 bytes.
            ' Example: "RPM" writes 3 bytes, the other 8 stay zero from the clearing, and the next
            ' field starts 11 bytes after the first.
            aucDataChar.GetBytes(FormMain.stDigitalInputSetup.strEquationUnits, 0, FormMain.stDigitalInputSetup.strEquationUnits.Length, bytBinaryDatabase, intIndex)
            intIndex += (MAX_UNITS_STRING + 1)
            ' Unlike single bytes, float writes are never followed by an intIndex increment, so
            ' the layout relies on FloatToBytes moving the index past the bytes it writes.
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngLogicLowLevel, bytBinaryDatabase, intIndex)
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngLogicHighLevel, bytBinaryDatabase, intIndex)
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytAveraging
            intIndex += 1
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngAveragingPeriod, bytBinaryDatabase, intIndex)

            'Input A setup
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytInputAType
            intIndex += 1
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngAMinFrequency, bytBinaryDatabase, intIndex)
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngANormalization, bytBinaryDatabase, intIndex)
            If IsNothing(FormMain.stDigitalInputSetup.strAUnits) Then
                FormMain.stDigitalInputSetup.strAUnits = System.String.Empty
            End If
            aucDataChar.GetBytes(FormMain.stDigitalInputSetup.strAUnits, 0, FormMain.stDigitalInputSetup.strAUnits.Length, bytBinaryDatabase, intIndex)
            intIndex += (MAX_UNITS_STRING + 1)

            'Input B setup
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytInputBType
            intIndex += 1
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngBMinFrequency, bytBinaryDatabase, intIndex)
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngBNormalization, bytBinaryDatabase, intIndex)
            If IsNothing(FormMain.stDigitalInputSetup.strBUnits) Then
                FormMain.stDigitalInputSetup.strBUnits = System.String.Empty
            End If
            aucDataChar.GetBytes(FormMain.stDigitalInputSetup.strBUnits, 0, FormMain.stDigitalInputSetup.strBUnits.Length, bytBinaryDatabase, intIndex)
            intIndex += (MAX_UNITS_STRING + 1)

            'Counter Preset setup
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytCounterAType
            intIndex += 1
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngCounterAPreset, bytBinaryDatabase, intIndex)
            bytBinaryDatabase(intIndex) = FormMain.stDigitalInputSetup.bytCounterBType
            intIndex += 1
            bcServize.FloatToBytes(FormMain.stDigitalInputSetup.sngCounterBPreset, bytBinaryDatabase, intIndex)

            'Digital Output setup (for 4 outputs)
            For i = 0 To 3
                bytBinaryDatabase(intIndex) = FormMain.stDigitalOutputSetup(i).bytSource
                intIndex += 1
                bytBinaryDatabase(intIndex) = FormMain.stDigitalOutputSetup(i).bytLatchMode
                intIndex += 1
                bcServize.FloatToBytes(FormMain.stDigitalOutputSetup(i).sngTurnOnDelayTime, bytBinaryDatabase, intIndex)
                bcServize.FloatToBytes(FormMain.stDigitalOutputSetup(i).sngTurnOffDelayTime, bytBinaryDatabase, intIndex)
                bytBinaryDatabase(intIndex) = FormMain.stDigitalOutputSetup(i).bytOutputSwitching
                intIndex += 1
                bcServize.FloatToBytes(FormMain.stDigitalOutputSetup(i).sngOutputSetpoint1, bytBinaryDatabase, intIndex)
                bcServize.FloatToBytes(FormMain.stDigitalOutputSetup(i).sngOutputSetpoint2, bytBinaryDatabase, intIndex)
            Next

            'Analog output setup.
            bytBinaryDatabase(intIndex) = FormMain.stAnalogOutputSetup.bytSource
            intIndex += 1
            bytBinaryDatabase(intIndex) = FormMain.stAnalogOutputSetup.bytRange
            intIndex += 1
            bcServize.FloatToBytes(FormMain.stAnalogOutputSetup.sngMinValue, bytBinaryDatabase, intIndex)
            bcServize.FloatToBytes(FormMain.stAnalogOutputSetup.sngMaxValue, bytBinaryDatabase, intIndex)

            'System Security Code
            aucDataChar.GetBytes(FormMain.DefInstance.strSystemSecurityCode, 0, FormMain.DefInstance.strSystemSecurityCode.Length, bytBinaryDatabase, intIndex)
            intIndex += (MAX_SECURITY_CODE + 1)

            'Input voltages (Tach 1500C & 2000A)
            bcServize.FloatToBytes(FormMain.stVerifySetup.sngInputAValue, bytBinaryDatabase, intIndex)
            bcServize.FloatToBytes(FormMain.stVerifySetup.sngInputBValue, bytBinaryDatabase, intIndex)

            ' intIndex started at 0, so it now equals the number of bytes used. The conversion to
            ' Byte only succeeds while that count stays within 0 to 255; otherwise it lands in the
            ' Catch and the size keeps its previous value.
            bytBinaryDatabaseSize = CType(intIndex, Byte)
        Catch ex As Exception
            ' Errors are reported but not rethrown, so callers cannot tell a failed build from a
            ' good one, and the buffer may be partly filled.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Create Binary Database")
        End Try
    End Sub

    'Parses the byte array into different settings structures
    Public Sub ParseBinaryDatabase(ByRef bytBinaryDatabase() As Byte, ByVal intStartingIndex As Integer)

        ' The bytBinaryDatabase parameter shadows the module field, so any array can be parsed.
        ' intStartingIndex lets parsing begin past leading bytes that are not settings.
        Dim bcServize As New BinaryConvertor.Convertor
        Dim aucDataChar As Encoding = System.Text.Encoding.ASCII
        ' The array holds 11 bytes, enough for the widest string field. It is reused for every
        ' string, and GetString reads only the first intFound bytes, so leftovers from an earlier
        ' field never leak into a later one.
        Dim bytTempStringArray(10) As Byte
        Dim intCount As Integer
        Dim intFound As Integer
        Dim bytInfoChar As Byte
        Dim i As Integer
        Dim intIndex As Integer = intStartingIndex

        Try

            'Tachometer model and meter mode
            FormMain.DefInstance.m_bytMeterMode = bytBinaryDatabase(intIndex)
            intIndex += 1
            ' The byte is cast straight to TACH_MODELS with no range check, so any stored value is
            ' accepted.
            FormMain.DefInstance.m_enmTachModel = CType(bytBinaryDatabase(intIndex), FormMain.TACH_MODELS)
            intIndex += 1

            'Input setup
            FormMain.stDigitalInputSetup.bytDirection = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.bytEquation = bytBinaryDatabase(intIndex)
            intIndex += 1
            intFound = 0
            Dim blnFoundEnd As Boolean = False
            ' Characters are copied until the first zero, but the loop still steps through all 11
            ' slots so intIndex lands on the next field whatever the string length. Example:
            ' R,P,M,0,… gives intFound = 3 and "RPM". Nonzero bytes after the first zero are
            ' ignored because blnFoundEnd stays True, and if no zero appears, all 11 bytes are
            ' taken.
            For intCount = 0 To MAX_UNITS_STRING
                bytInfoChar = bytBinaryDatabase(intIndex)
                If Not blnFoundEnd And (bytInfoChar <> 0) Then
                    bytTempStringArray(intCount) = bytInfoChar
                    intFound += 1
                Else
                    blnFoundEnd = True
                End If
                intIndex += 1
            Next intCount
            ' intFound is 0 only when the field's first byte is zero, which gives an empty string.
            If intFound = 0 Then
                FormMain.stDigitalInputSetup.strEquationUnits = System.String.Empty
            Else
                FormMain.stDigitalInputSetup.strEquationUnits = aucDataChar.GetString(bytTempStringArray, 0, intFound)
            End If
            ' As in CreateBinaryDatabase, the index is never advanced here, so it relies on
            ' BytesToFloat moving it past each float.
            FormMain.stDigitalInputSetup.sngLogicLowLevel = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.sngLogicHighLevel = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.bytAveraging = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngAveragingPeriod = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)

            'Input A setup
            FormMain.stDigitalInputSetup.bytInputAType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngAMinFrequency = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.sngANormalization = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            intFound = 0
            blnFoundEnd = False
            ' Same terminator scan as for the equation units, applied to the Input A units field.
            For intCount = 0 To MAX_UNITS_STRING
                bytInfoChar = bytBinaryDatabase(intIndex)
                If Not blnFoundEnd And (bytInfoChar <> 0) Then
                    bytTempStringArray(intCount) = bytInfoChar
                    intFound += 1
                Else
                    blnFoundEnd = True
                End If
                intIndex += 1
            Next intCount
            If intFound = 0 Then
                FormMain.stDigitalInputSetup.strAUnits = System.String.Empty
            Else
                FormMain.stDigitalInputSetup.strAUnits = aucDataChar.GetString(bytTempStringArray, 0, intFound)
            End If

            'Input B setup

            FormMain.stDigitalInputSetup.bytInputBType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngBMinFrequency = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.sngBNormalization = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            intFound = 0
            blnFoundEnd = False
            ' Same terminator scan again, for the Input B units field.
            For intCount = 0 To MAX_UNITS_STRING
                bytInfoChar = bytBinaryDatabase(intIndex)
                If Not blnFoundEnd And (bytInfoChar <> 0) Then
                    bytTempStringArray(intCount) = bytInfoChar
                    intFound += 1
                Else
                    blnFoundEnd = True
                End If
                intIndex += 1
            Next intCount
            If intFound = 0 Then
                FormMain.stDigitalInputSetup.strBUnits = System.String.Empty
            Else
                FormMain.stDigitalInputSetup.strBUnits = aucDataChar.GetString(bytTempStringArray, 0, intFound)
            End If

            'Counter preset values
            FormMain.stDigitalInputSetup.bytCounterAType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngCounterAPreset = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stDigitalInputSetup.bytCounterBType = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stDigitalInputSetup.sngCounterBPreset = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)

            'Setup for 4 digital outputs

            For i = 0 To 3
                FormMain.stDigitalOutputSetup(i).bytSource = bytBinaryDatabase(intIndex)
                intIndex += 1
                FormMain.stDigitalOutputSetup(i).bytLatchMode = bytBinaryDatabase(intIndex)
                intIndex += 1
                FormMain.stDigitalOutputSetup(i).sngTurnOnDelayTime = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
                FormMain.stDigitalOutputSetup(i).sngTurnOffDelayTime = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
                FormMain.stDigitalOutputSetup(i).bytOutputSwitching = bytBinaryDatabase(intIndex)
                intIndex += 1
                FormMain.stDigitalOutputSetup(i).sngOutputSetpoint1 = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
                FormMain.stDigitalOutputSetup(i).sngOutputSetpoint2 = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            Next

            'Analog output setup.
            FormMain.stAnalogOutputSetup.bytSource = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stAnalogOutputSetup.bytRange = bytBinaryDatabase(intIndex)
            intIndex += 1
            FormMain.stAnalogOutputSetup.sngMinValue = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stAnalogOutputSetup.sngMaxValue = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)

            'System security code
            intFound = 0
            blnFoundEnd = False
            ' The security code field spans 9 slots (0 to MAX_SECURITY_CODE), which fits inside
            ' the 11-byte temporary array.
            For intCount = 0 To MAX_SECURITY_CODE
                bytInfoChar = bytBinaryDatabase(intIndex)
                If Not blnFoundEnd And (bytInfoChar <> 0) Then
                    bytTempStringArray(intCount) = bytInfoChar
                    intFound += 1
                Else
                    blnFoundEnd = True
                End If
                intIndex += 1
            Next intCount
            If intFound = 0 Then
                FormMain.DefInstance.strSystemSecurityCode = System.String.Empty
            Else
                FormMain.DefInstance.strSystemSecurityCode = aucDataChar.GetString(bytTempStringArray, 0, intFound)
            End If

            'Input voltages
            FormMain.stVerifySetup.sngInputAValue = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)
            FormMain.stVerifySetup.sngInputBValue = bcServize.BytesToFloat(bytBinaryDatabase, intIndex)

        Catch ex As Exception
            ' A failure partway through leaves the settings parsed so far overwritten and the rest
            ' unchanged; the error is shown and not rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Parse Binary Database")
        End Try

    End Sub

    'Converts Verify Mode parameters into a byte array
    Public Sub CreateBinaryVerifyModeInfo()

        Dim bcServize As New BinaryConvertor.Convertor
        Dim aucDataChar As Encoding = System.Text.Encoding.ASCII

        Dim intSpace As Integer
        Dim intIndex As Integer = 0

        Try

            'set all to zero
            For intSpace = 0 To 254
                ' The array is cleared but not reallocated, so it keeps its 256 elements, and only
                ' the two input voltages are then written at its start.
                bytBinaryVerifyModeInfo(intSpace) = 0
            Next

            'Input Voltages
            bcServize.FloatToBytes(FormMain.stVerifySetup.sngInputAValue, bytBinaryVerifyModeInfo, intIndex)
            bcServize.FloatToBytes(FormMain.stVerifySetup.sngInputBValue, bytBinaryVerifyModeInfo, intIndex)

            ' The size is whatever FloatToBytes has advanced intIndex to after the two voltages.
            bytBinaryVerifyModeSize = CType(intIndex, Byte)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Create Binary Verify Mode Info")
        End Try

    End Sub

    'Converts Diagnostics Mode parameters into a byte
    Public Function GetDiagnosticsModeInfo() As Byte

        Dim bytCurrentDiagMode As Byte = 0

        Try
            'Setup Dig 1
            If FormMain.DefInstance.SwitchLedDig1.Value.AsBoolean = True Then
                bytCurrentDiagMode = CType(bytCurrentDiagMode Or 1, Byte)
            End If

            'Setup Dig 2
            If FormMain.DefInstance.SwitchLedDig2.Value.AsBoolean = True Then
                bytCurrentDiagMode = CType(bytCurrentDiagMode Or 2, Byte)
            End If

            'Setup Relay 1
            If FormMain.DefInstance.SwitchLedRelay1.Value.AsBoolean = True Then
                bytCurrentDiagMode = CType(bytCurrentDiagMode Or 4, Byte)
            End If

            'Setup Relay 2
            If FormMain.DefInstance.SwitchLedRelay2.Value.AsBoolean = True Then
                bytCurrentDiagMode = CType(bytCurrentDiagMode Or 8, Byte)
            End If

            Return bytCurrentDiagMode

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Get Diagnostics Mode Info")
            ' Returning 0 on error looks the same to the caller as all four outputs being off.
            Return 0
        End Try

    End Function

    'Converts Analog Output Calibration parameters into a byte array
    Public Sub CreateBinaryAnalogOutputCalInfo()

        Dim bcServize As New BinaryConvertor.Convertor
        Dim aucDataChar As Encoding = System.Text.Encoding.ASCII
        Dim intSpace As Integer
        Dim intIndex As Integer = 0

        'Convert the calibration info into binary stored in bytBinaryAnalogOutputCalInfo
        Try

            'set all to zero
            For intSpace = 0 To 254
                bytBinaryAnalogOutputCalInfo(intSpace) = 0
            Next

            ' Five floats are written in a fixed order: positive slope, positive offset, negative
            ' slope, negative offset, breakpoint. Anything reading this block must use the same
            ' order.
            bcServize.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalPosSlope, bytBinaryAnalogOutputCalInfo, intIndex)
            bcServize.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalPosOffset, bytBinaryAnalogOutputCalInfo, intIndex)
            bcServize.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalNegSlope, bytBinaryAnalogOutputCalInfo, intIndex)
            bcServize.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalNegOffset, bytBinaryAnalogOutputCalInfo, intIndex)
            bcServize.FloatToBytes(AnalogOutputCalibration.sngAnalogOutputCalBreakpoint, bytBinaryAnalogOutputCalInfo, intIndex)

            bytBinaryAnalogOutputCalSize = CType(intIndex, Byte)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "Create Binary Analog Output Cal Info")
        End Try

    End Sub

    'Writes byte array representing a database to a file
    Public Function WriteDatabase(ByRef strFileName As String, ByRef bytDatabase() As Byte, ByVal bytDatabaseSize As Byte) As Boolean

        Try

            ' FileMode.Create replaces an existing file with an empty one before writing.
            Dim fsDatabase As New FileStream(strFileName, FileMode.Create)

            'write data to a binary file
            Using BinWrite As New BinaryWriter(fsDatabase)

                'Write out data to fileStream here
                BinWrite.Write(bytDatabaseSize)
                ' Write(Byte()) writes the entire array, not just bytDatabaseSize bytes. For a
                ' 256-element buffer the file is 1 + 256 = 257 bytes, and the reader uses the
                ' leading size byte to skip the padding.
                BinWrite.Write(bytDatabase)

                BinWrite.Flush()
                ' Closing the writer, here and again when Using disposes it, also closes
                ' fsDatabase.
                BinWrite.Close()
            End Using

            Return True

        Catch Ex As Exception
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "Error Writing Database")
            Return False
        End Try

    End Function

    'Reads binary database from a file into a byte array
    Public Function ReadDatabase(ByRef strFileName As String, ByRef bytDatabase() As Byte) As Boolean

        Dim BinRead As BinaryReader = Nothing

        Try

            ' A missing file is reported and gives False before any stream is opened.
            If File.Exists(strFileName) = False Then
                MsgBox("Error opening database", MsgBoxStyle.Exclamation, "Read Database")
                Return False
            End If

            ' open the database file
            Dim fsDatabase As New FileStream(strFileName, FileMode.Open)

            ' read the data
            BinRead = New BinaryReader(fsDatabase)

            'Read in database and database size
            bytBinaryDatabaseSize = BinRead.ReadByte
            ' The size byte goes into the module's bytBinaryDatabaseSize whichever array was
            ' passed in. The caller's array is replaced with a new one of that length, or shorter
            ' if the file ends early, and it starts at the first field because the size byte has
            ' already been consumed.
            bytDatabase = BinRead.ReadBytes(bytBinaryDatabaseSize)

            BinRead.Close()

            Return True

        Catch Ex As Exception
            ' BinRead is still Nothing if opening the file failed, so only a reader that was
            ' actually created is closed.
            If BinRead IsNot Nothing Then BinRead.Close()
            MsgBox(Ex.Message, MsgBoxStyle.Exclamation, "Error Reading Database")
            Return False
        End Try

    End Function

End Module

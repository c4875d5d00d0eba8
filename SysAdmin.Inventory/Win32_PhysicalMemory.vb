''' <summary>
''' Holds only shared lookup functions with no state. Each maps one Integer code for a memory
''' module to display text. The text returned for an unmapped code is not the same in every
''' function, so check each one before comparing results.
''' </summary>
Public Class Win32_PhysicalMemory

#Region " Public Shared Methods "

#Region " FormFactor "

    ' ***********************************************************************
    ' Public Shared Function FormFactor
    ' 
    ''' <summary>
    ''' Returns a Form Factor string value for the specified value.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function FormFactor(Value As Integer) As String
        ' ----- define a default return value.
        Dim Return_String As String = "Unknown"

        ' ----- get the string value for the specified Form Factor.
        Select Case Value
            ' Unmapped values, including negatives and anything above 23, fall through to the
            ' "Unknown" default. So 0 and 99 both yield "Unknown".
            Case 0
                ' Return_string and Return_String are the same local, because Visual Basic
                ' names are not case-sensitive.
                Return_string = "Unknown"
            Case 1
                Return_string = "Other"
            Case 2
                Return_string = "SIP"
            Case 3
                Return_string = "DIP"
            Case 4
                Return_string = "ZIP"
            Case 5
                Return_string = "SOJ"
            Case 6
                Return_string = "Proprietary"
            Case 7
                Return_string = "SIMM"
            Case 8
                Return_string = "DIMM"
            Case 9
                Return_string = "TSOP"
            Case 10
                Return_string = "PGA"
            Case 11
                Return_string = "RIMM"
            Case 12
                Return_string = "SODIMM"
            Case 13
                Return_string = "SRIMM"
            Case 14
                Return_string = "SMD"
            Case 15
                Return_string = "SSMP"
            Case 16
                Return_string = "QFP"
            Case 17
                Return_string = "TQFP"
            Case 18
                Return_string = "SOIC"
            Case 19
                Return_string = "LCC"
            Case 20
                Return_string = "PLCC"
            Case 21
                Return_string = "BGA"
            Case 22
                Return_string = "FPBGA"
            Case 23
                Return_string = "LGA"
        End Select

        ' Always returns a non-empty string, since the default is "Unknown" rather than "".
        Return Return_String
    End Function

#End Region ' FormFactor

#Region " InterleavePosition "

    ' ***********************************************************************
    ' Public Shared Function InterleavePosition
    ' 
    ''' <summary>
    ''' Returns an Interleave Position string value for the specified value.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function InterleavePosition(Value As Integer) As String
        ' ----- define a default return value.
        Dim Return_String As String = ""

        ' ----- get the string value for the specified Interleave Position.
        Select Case Value
            ' Unlike FormFactor and MemoryType, the default here is an empty string. Any value
            ' other than 0, 1 or 2 yields "" rather than "Unknown", and callers that display
            ' the result should allow for that.
            Case 0
                Return_string = "Noninterleaved"
            Case 1
                Return_string = "First position"
            Case 2
                Return_string = "Second position"
        End Select

        Return Return_String
    End Function

#End Region ' InterleavePosition

#Region " MemoryType "

    ' ***********************************************************************
    ' Public Shared Function MemoryType
    ' 
    ''' <summary>
    ''' Returns a Memory Type string value for the specified value.
    ''' </summary>
    ''' <param name="Value">
    ''' Specifies the value to query
    ''' </param>
    '''
    ' ***********************************************************************
    Public Shared Function MemoryType(Value As Integer) As String
        ' ----- define a default return value.
        Dim Return_String As String = "Unknown"

        ' ----- get the string value for the specified Memory Type.
        Select Case Value
            ' Codes run from 0 to 21 with no gaps. Values of 22 or higher, and negatives, fall
            ' back to "Unknown", the same text as code 0, so an unlisted type cannot be told
            ' apart from an unknown one. For example, 21 gives "DDR-2" and 22 gives "Unknown".
            ' A new type needs its own Case here.
            Case 0
                Return_string = "Unknown"
            Case 1
                Return_string = "Other"
            Case 2
                Return_string = "DRAM"
            Case 3
                Return_string = "Synchronous DRAM"
            Case 4
                Return_string = "Cache DRAM"
            Case 5
                Return_string = "EDO"
            Case 6
                Return_string = "EDRAM"
            Case 7
                Return_string = "VRAM"
            Case 8
                Return_string = "SRAM"
            Case 9
                Return_string = "RAM"
            Case 10
                Return_string = "ROM"
            Case 11
                Return_string = "Flash"
            Case 12
                Return_string = "EEPROM"
            Case 13
                Return_string = "FEPROM"
            Case 14
                Return_string = "EPROM"
            Case 15
                Return_string = "CDRAM"
            Case 16
                Return_string = "3DRAM"
            Case 17
                Return_string = "SDRAM"
            Case 18
                Return_string = "SGRAM"
            Case 19
                Return_string = "RDRAM"
            Case 20
                Return_string = "DDR"
            Case 21
                Return_string = "DDR-2"
        End Select

        Return Return_String
    End Function

#End Region ' MemoryType

#End Region ' Public Shared Methods

End Class

''' <summary>
''' Declarations of the HEC-DSS library routines (heclib, a Windows Fortran DLL) that clsDataDSS calls. Strings are passed as value and
''' length pairs. Where the library is not installed (as on Linux) each call raises DllNotFoundException: DSS files can't be read there.
''' </summary>
Friend Module modHecDss

    ''' <summary>
    ''' Each string argument is followed by its length as a separate ByVal Integer, the form a
    ''' Fortran routine expects for character arguments; a Declare with no Ansi, Unicode or Auto
    ''' modifier marshals String as ANSI.
    ''' </summary>
    Friend Declare Function FORTRANOPENFILE Lib "heclib" (ByVal FileName As String, ByVal FileNameLength As Integer, ByVal UnitNumber As Integer) As Integer
    Friend Declare Sub FORTRANCLOSEFILE Lib "heclib" (ByRef UnitNumber As Integer)
    Friend Declare Sub ZSET Lib "heclib" (ByVal Param As String, ByVal ParamLength As Integer, ByVal Alpha As String, ByVal AlphaLength As Integer, ByRef Number As Integer)
    ''' <summary>
    ''' IFLTAB is ByRef here and in every later routine that takes it, so the library works on the
    ''' caller's own variable, and the one given to ZOPEN can be handed on to ZDTYPE, ZRRTS, ZCAT
    ''' and ZCLOSE.
    ''' </summary>
    Friend Declare Sub ZOPEN Lib "heclib" (ByRef IFLTAB As Integer, ByVal FileName As String, ByVal FileNameLength As Integer, ByRef Status As Integer)
    Friend Declare Sub ZCLOSE Lib "heclib" (ByRef IFLTAB As Integer)
    Friend Declare Sub ZDTYPE Lib "heclib" (ByRef IFLTAB As Integer, ByVal PathName As String, ByVal PathNameLength As Integer, ByRef NumValues As Integer,
                                           ByRef Exists As Integer, ByVal DataType As String, ByVal DataTypeLength As Integer, ByRef DataTypeCode As Integer)
    ''' <summary>
    ''' Values is ByRef Single, so the library receives an address it can write through; NumValues,
    ''' Offset and Status are ByRef too, so results can come back through them.
    ''' </summary>
    Friend Declare Sub ZRRTS Lib "heclib" (ByRef IFLTAB As Integer, ByVal PathName As String, ByVal PathNameLength As Integer, ByVal StartDate As String, ByVal StartDateLength As Integer,
                                          ByVal StartTime As String, ByVal StartTimeLength As Integer, ByRef NumValues As Integer, ByRef Values As Single,
                                          ByVal Units As String, ByVal UnitsLength As Integer, ByVal DataType As String, ByVal DataTypeLength As Integer,
                                          ByRef Offset As Integer, ByRef Status As Integer)
    ''' <summary>
    ''' Unlike FORTRANOPENFILE, whose unit is ByVal, every unit and flag here is ByRef, and
    ''' CatalogUnit and CondensedUnit reappear as ZCAT parameters.
    ''' </summary>
    Friend Declare Sub ZOPNCA Lib "heclib" (ByVal CatalogFile As String, ByVal CatalogFileLength As Integer, ByRef CatalogUnit As Integer, ByRef Abbreviated As Integer,
                                           ByRef Exists As Integer, ByRef CondensedUnit As Integer, ByRef NumPaths As Integer, ByRef Sorted As Integer,
                                           ByRef CondensedExists As Integer, ByRef Status As Integer, ByRef UnitNumber As Integer)
    Friend Declare Sub ZCAT Lib "heclib" (ByRef IFLTAB As Integer, ByRef CatalogUnit As Integer, ByRef CondensedUnit As Integer, ByRef Column As Integer,
                                         ByVal Instructions As String, ByVal InstructionsLength As Integer, ByRef Sort As Integer, ByRef Abbreviated As Integer,
                                         ByRef Status As Integer, ByRef UnitNumber As Integer)

End Module
